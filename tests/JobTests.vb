Imports Bokisexpress.Module1

''' <summary>
''' One test a job of Bokis Express, through Form1's menus and buttons as a user reaches them.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' DateString is MM-dd-yyyy, so characters 9 and 10 are the current year's last two digits, the
    ''' YY that dates in these tests begin with.
    ''' </summary>
    Private ReadOnly YY As String = Mid(DateString, 9, 2)

    <Fact>
    Public Sub StartOpensTheRecentBookAndReadsTheSettings()
        ' The book is made with two vouchers, so the next number read back on start is 3.
        Dim path = BookWithVouchers("senast.bok")
        ' The first line of Exportfil.txt names the viewer that reports are opened with. The mere
        ' presence of Datum.txt turns RensaDatum on, so the date box starts empty.
        IO.File.WriteAllText(applicationdatapath & "\Exportfil.txt", "notepad.exe" & vbCrLf)
        IO.File.WriteAllText(applicationdatapath & "\Datum.txt", "")
        StartBokis()
        Assert.Equal(path, bokfil)
        Assert.Equal(3, verifikationsnummer)
        Assert.Equal("notepad.exe", exportfil)
        Assert.True(RensaDatum)
        Assert.Equal("", Be.Form1.TextBox2.Text)
        ' Starting with the path as an argument opens that book and shows its business name.
        StartBokis(path)
        Assert.Equal("FIRMA AB", Trim(Be.Form1.Label6.Text))
    End Sub

    <Fact>
    Public Sub NyBokföringEmptiesTheBook()
        BookWithVouchers("ny.bok")
        Click(Be.Form1.NyBokföringToolStripMenuItem)
        ' A new book has no file name until it is saved, and the next number falls back to 1.
        Assert.Equal("", bokfil)
        Assert.Equal(1, verifikationsnummer)
        Assert.Equal(0, konto(1920).akt_saldo)
        Assert.Equal("NY BOKFÖRINGSBOK", Be.Form1.Label6.Text)
        Assert.Equal("EXEMPELBOLAGET", verksamhet.namn)
        Assert.Contains("Ge namn åt denna nya bokföringsbok. Välj Spara bokföring som... under Arkiv i menyn.", Shown)
    End Sub

    <Fact>
    Public Sub SparaSomOntoAnExistingBookCopiesTheOpenBook()
        Dim path = BookWithVouchers("a.bok")
        Dim kopia = IO.Path.Combine(Folder, "b.bok")
        ' After the Yes answer, the file in the way is replaced. DoFileCopy clears its attributes,
        ' deletes it and copies the open book over it, so the two lengths match.
        IO.File.WriteAllText(kopia, "gammal")
        Answers.Enqueue(kopia)
        Answers.Enqueue(MsgBoxResult.Yes)
        Click(Be.Form1.SparaBokföringSomToolStripMenuItem)
        Assert.Equal(kopia, bokfil)
        Assert.Equal(FileLen(path), FileLen(kopia))
        BokGet(kopia)
        Assert.Equal(3, verifikationsnummer)
    End Sub

    <Fact>
    Public Sub SparaSomImportsBalancesFromAnotherBook()
        Dim gammal = BookWithVouchers("gammal.bok")
        Click(Be.Form1.NyBokföringToolStripMenuItem)
        ' The queued answers, in order: name the new file, agree to import, choose the old book,
        ' then confirm Form2.
        Answers.Enqueue(IO.Path.Combine(Folder, "import.bok"))
        Answers.Enqueue(MsgBoxResult.Yes)
        Answers.Enqueue(gammal)
        Answers.Enqueue(New Action(Of Form)(Sub(f) Be.Form2.Button1.PerformClick()))
        Click(Be.Form1.SparaBokföringSomToolStripMenuItem)
        BokGet(IO.Path.Combine(Folder, "import.bok"))
        ' The old bank balance, -400 + 1250 = 850, becomes the opening balance. The income account
        ' starts at 0, 1910 (used by neither voucher) has no name, and no voucher is carried over.
        Assert.Equal(850, konto(1920).ing_saldo)
        Assert.Equal(0, konto(3000).akt_saldo)
        Assert.Equal("", Trim(konto(1910).namn))
        Assert.Equal(1, verifikationsnummer)
        Assert.Contains("Importfilens utgående balanser bokförs som ingående balanser i den nya bokföringsboken. Dessa behöver uppdateras vilket görs under menyvalet Huvudbok.", Shown)
    End Sub

    <Fact>
    Public Sub ExporteraTillSwitchesTheViewerAndKeepsIt()
        Clean()
        IO.File.WriteAllText(applicationdatapath & "\Exportfil.txt", "bokispad.exe" & vbCrLf)
        StartBokis()
        ' Each Yes switches the viewer between bokispad.exe and notepad.exe and writes the choice
        ' to the first line of Exportfil.txt.
        Answers.Enqueue(MsgBoxResult.Yes)
        Click(Be.Form1.ExporteraTillToolStripMenuItem)
        Assert.Equal("notepad.exe", exportfil)
        Assert.Equal("notepad.exe", Trim(IO.File.ReadAllLines(applicationdatapath & "\Exportfil.txt")(0)))
        Answers.Enqueue(MsgBoxResult.Yes)
        Click(Be.Form1.ExporteraTillToolStripMenuItem)
        Assert.Equal("bokispad.exe", Trim(IO.File.ReadAllLines(applicationdatapath & "\Exportfil.txt")(0)))
    End Sub

    <Fact>
    Public Sub ArkivMessagesForSparaSkrivUtAndOmProgrammet()
        Clean()
        StartBokis()
        Click(Be.Form1.SparaToolStripMenuItem)
        Click(Be.Form1.SkrivUtToolStripMenuItem)
        Click(Be.Form1.OmProgrammetToolStripMenuItem)
        ' The messages are recorded in click order, so Shown(0), (1) and (2) belong to Spara,
        ' Skriv ut and Om programmet.
        Assert.StartsWith("All bokföring sparas direkt i den öppnade bokföringsboken.", Shown(0))
        Assert.Contains("skriver du ut från Arkivmenyn i BokisPad Express", Shown(1))
        Assert.Matches("^Bokis +Express Version 2.02", Shown(2))
    End Sub

    <Fact>
    Public Sub VoucherEntryBalancesFormatsAndCompletes()
        NewBook("inmatning.bok")
        Click(Be.Form1.GuideToolStripMenuItem)
        Click(Be.Form1.Button1)
        Dim konto0 = Be.Form1.myComboBoxArray(0)
        konto0.Text = "19"
        ' The account lists are filled in number order, and 1910 KASSA is the first account that
        ' begins with 19.
        Raise(konto0, "OnKeyUp", New KeyEventArgs(Keys.D9))
        Assert.Equal("1910 KASSA", konto0.Text)
        Be.Form1.myTextBoxArray(0).Text = "100.5"
        Raise(Be.Form1.myTextBoxArray(0), "OnLeave", EventArgs.Empty)
        ' Val reads the point, and ValToSal writes 100.5 back with a comma and a "+" because the
        ' value is not negative.
        Assert.Equal("100,50+", Be.Form1.myTextBoxArray(0).Text)
        Raise(Be.Form1.myTextBoxArray(1), "OnEnter", EventArgs.Empty)
        ' Entering the next row offers the amount that brings the voucher to zero: 100,50 with the
        ' trailing dash.
        Assert.Equal("100,50" & Chr(150), Be.Form1.myTextBoxArray(1).Text)
        Be.Form1.myTextBoxArray(1).Text = "30,00-"
        Raise(Be.Form1.myTextBoxArray(1), "OnEnter", EventArgs.Empty)
        ' The row's own 30,00- is left out of the sum, so the offer is 100,50 again, not 70,50.
        Assert.Equal("100,50" & Chr(150), Be.Form1.myTextBoxArray(1).Text)
        Be.Form1.TextBox3.Text = "GU"
        Raise(Be.Form1.TextBox3, "OnKeyUp", New KeyEventArgs(Keys.U))
        Assert.Equal("GUIDE EXEMPEL", Be.Form1.TextBox3.Text)
        ' February has at most 29 days in DatumOK's table, so day 30 is refused.
        Be.Form1.TextBox2.Text = YY & "0230"
        Raise(Be.Form1.TextBox2, "OnLeave", EventArgs.Empty)
        Assert.Contains("Datum är felaktigt angivet. Skriv datum som ÅÅMMDD.", Shown)
        Click(Be.Form1.Button2)
        ' Button2 clears the voucher text and the account rows.
        Assert.Equal("", Be.Form1.TextBox3.Text)
        Assert.Equal("", Be.Form1.myComboBoxArray(0).Text)
    End Sub

    <Fact>
    Public Sub BokförRefusesADateOutsideTheYearAndARowWithoutAccount()
        NewBook("kontroll.bok")
        ' Both vouchers are expected to be refused, one for its date and one for an amount with no
        ' account, so the next number stays 1.
        Book("990101", "UTANFÖR", "1920 BANK", "10,00+", "3000 INTÄKTER", "10,00-")
        Assert.Contains("Datum måste ligga inom räkenskapsåret.", Shown)
        Book(YY & "0101", "UTAN KONTO", "", "10,00+", "3000 INTÄKTER", "10,00-")
        Assert.Contains("Konto saknas.", Shown)
        Assert.Equal(1, verifikationsnummer)
    End Sub

    <Fact>
    Public Sub SnabbkonteringSavesAndLoadsATemplate()
        NewBook("snabb.bok")
        Click(Be.Form1.Button3)
        ' Yes saves the filled example as a quick entry, and the menu item takes the voucher text
        ' as its caption.
        Answers.Enqueue(MsgBoxResult.Yes)
        Click(Be.Form1.ToolStripMenuItem3)
        Assert.Equal("GUIDE EXEMPEL", Be.Form1.ToolStripMenuItem3.Text)
        Click(Be.Form1.Button2)
        ' After Button2 clears the form, clicking the saved entry fills it back in.
        Click(Be.Form1.ToolStripMenuItem3)
        Assert.Equal("GUIDE EXEMPEL", Be.Form1.TextBox3.Text)
        Assert.Equal("1920 BANK", Be.Form1.myComboBoxArray(0).Text)
        Assert.Equal("400,00" & Chr(150), Be.Form1.myTextBoxArray(0).Text)
        ' The example uses three accounts (1920, 6900, 2640), so row 3 stays empty.
        Assert.Equal("", Be.Form1.myComboBoxArray(3).Text)
    End Sub

    <Fact>
    Public Sub DagbokListsHoldTheAccountsAndVouchers()
        BookWithVouchers("dagbok.bok")
        Dim konton = Report(Be.Form1.KontolistaToolStripMenuItem, "Konto.txt")
        Assert.Contains("KONTOLISTA FÖR FIRMA AB", konton)
        Assert.Contains("1910 KASSA", konton)
        Dim ver = Report(Be.Form1.VerifikationslistaToolStripMenuItem, "Ver.txt")
        ' Only the year of the first voucher's date is fixed, hence the four free digits. Amounts
        ' end in their sign: the dash for negative, "+" for positive.
        Assert.Matches("1 +" & YY & "\d{4} +GUIDE EXEMPEL +1920 BANK +400,00" & Chr(150), ver)
        Assert.Matches("2 +" & YY & "0110 +FAKTURA 1 +1920 BANK +1250,00\+", ver)
        Assert.Matches("3000 INTÄKTER +1000,00" & Chr(150), ver)
    End Sub

    <Fact>
    Public Sub HuvudbokSaldolistaAndKontoutdrag()
        BookWithVouchers("huvudbok.bok")
        Dim saldo = Report(Be.Form1.SaldolistaToolStripMenuItem, "Saldo.txt")
        ' The bank opens at 0,00 and closes at -400 + 1250 = 850.
        Assert.Matches("1920 BANK +0,00 +850,00\+", saldo)
        Assert.Matches("3000 INTÄKTER +1000,00" & Chr(150), saldo)

        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                ' Form4's list holds "SAMTLIGA KONTON" first and
                                                ' then each named account, as UpdateComboBoxes fills
                                                ' it.
                                                Be.Form4.ListBox1.SelectedItem = "1920 BANK"
                                                Be.Form4.Button1.PerformClick()
                                            End Sub))
        Dim utdrag = Report(Be.Form1.KontoutdragToolStripMenuItem, "Utdrag.txt")
        Assert.Contains("KONTOUTDRAG 1920 BANK FÖR FIRMA AB", utdrag)
        ' The invoice row shows its amount and then the running balance: 850 after the earlier
        ' -400.
        Assert.Matches("FAKTURA 1 +1250,00\+ +850,00\+", utdrag)
        Assert.DoesNotContain("KONTOUTDRAG 3000", utdrag)
        ' Form1 must be usable again once the account dialog has closed.
        Assert.True(Be.Form1.Enabled)

        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                Be.Form4.ListBox1.SelectedItem = "SAMTLIGA KONTON"
                                                Be.Form4.Button1.PerformClick()
                                            End Sub))
        utdrag = Report(Be.Form1.KontoutdragToolStripMenuItem, "Utdrag.txt")
        Assert.Contains("KONTOUTDRAG 1920 BANK FÖR FIRMA AB", utdrag)
        ' Choosing SAMTLIGA KONTON gives a statement for each account. The pattern requires the
        ' invoice line under the 3000 heading, before any later heading.
        Assert.Matches("(?s)KONTOUTDRAG 3000 INTÄKTER FÖR FIRMA AB(?:(?!KONTOUTDRAG).)*FAKTURA 1 +1000,00" & Chr(150), utdrag)
    End Sub

    <Fact>
    Public Sub IngåendeBalansSavesAndChecksTheBalance()
        NewBook("balans.bok")
        Click(Be.Form1.IngåendeBalansToolStripMenuItem)
        Dim f3 = Be.Form3
        ' Form3's list holds only accounts below 3000, so both 1910 and 2010 appear in it.
        f3.ComboBox1.Text = "1910 KASSA"
        f3.TextBox1.Text = "1000,00+"
        Click(f3.Button1)
        Assert.Equal(1000, konto(1910).ing_saldo)
        ' An opening balance sets both ing_saldo and akt_saldo.
        Assert.Equal(1000, konto(1910).akt_saldo)
        Click(f3.Button2)
        ' With only 1000 on the debit side, the opening balances do not sum to zero, so closing
        ' warns and hides the form. The saved value still survives a reload.
        Assert.Contains("Debetsumman är inte lika med kreditsumman! De ingående saldona är fel!", Shown)
        Assert.False(f3.Visible)

        BokGet(bokfil)
        Assert.Equal(1000, konto(1910).ing_saldo)
        Shown.Clear()
        Click(Be.Form1.IngåendeBalansToolStripMenuItem)
        f3.ComboBox1.Text = "2010 EGET KAPITAL"
        f3.TextBox1.Text = "1000,00-"
        ' 1000,00- on 2010 balances the 1000,00+ on 1910, so closing gives no message.
        Click(f3.Button1)
        Click(f3.Button2)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub MomsrapportHoldsTheVatAccounts()
        BookWithVouchers("moms.bok")
        Dim moms = Report(Be.Form1.MomsrapportToolStripMenuItem, "Moms.txt")
        ' The purchase of 400 holds 80 of paid VAT, and the invoice of 1250 holds 250 of charged
        ' VAT. 2640 is listed before 2610.
        Assert.Matches("2640 INGÅENDE MOMS +80,00\+", moms)
        Assert.Matches("2610 UTGÅENDE MOMS +250,00" & Chr(150), moms)
        Assert.True(moms.IndexOf("2640") < moms.IndexOf("2610"))
    End Sub

    <Fact>
    Public Sub BalansrapportKlassiskAndUtförlig()
        BookWithVouchers("balansrapport.bok")
        For Each item In {Be.Form1.BalansrapportKlassiskToolStripMenuItem, Be.Form1.BalansrapportUtförligToolStripMenuItem}
            Dim balans = Report(item, "Balans.txt")
            Assert.Matches("1920 BANK +0,00 +850,00", balans)
            Assert.Matches("SUMMA TILLGÅNGAR +850,00", balans)
            ' The result is 1000 income less 320 cost = 680. Assets are the bank's 850, which
            ' equals 680 plus the net VAT owed, 250 - 80 = 170.
            Assert.Matches("REDOVISAT RESULTAT +680,00", balans)
            Assert.Matches("SUMMA SKULDER OCH EGET KAPITAL +850,00", balans)
        Next
    End Sub

    <Fact>
    Public Sub ResultatrapportKlassiskAndUtförlig()
        BookWithVouchers("resultat.bok")
        Dim klassisk = Report(Be.Form1.ResultatrapportKlassiskToolStripMenuItem, "Resultat.txt")
        Assert.Matches("NETTOOMSÄTTNING +1000,00", klassisk)
        ' This report prints a leading minus, unlike the trailing sign from ValToSal.
        Assert.Matches("6900 ÖVR KOSTNADER +-320,00", klassisk)
        Assert.Matches("REDOVISAT RESULTAT +680,00", klassisk)
        Dim utforlig = Report(Be.Form1.ResultatrapportUtförligToolStripMenuItem, "Resultat.txt")
        Assert.Matches("(?s)3000 INTÄKTER +1000,00.*?SUMMA +1000,00", utforlig)
        Assert.Matches("REDOVISAT RESULTAT +680,00", utforlig)
    End Sub

    <Fact>
    Public Sub ReportsStopWhileAccounts9000To9999DoNotNetToZero()
        NewBook("obalans.bok")
        ' The 10 booked on 9100 leaves that account nonzero. The balance list is still produced,
        ' but the balance report stops with the message.
        Book(YY & "0105", "AVSTÄMNING", "9100 AVSTÄMNING", "10,00+", "1920 BANK", "10,00-")
        Report(Be.Form1.SaldolistaToolStripMenuItem, "Saldo.txt")
        Click(Be.Form1.BalansrapportKlassiskToolStripMenuItem)
        Assert.Contains("Något av konton 9000-9999 har ett saldo som inte är noll. Dessa konton måste ha saldo noll om rapport ska visas.", Shown)
    End Sub

    <Fact>
    Public Sub EgenRapportWritesTheSemicolonFileAndRefusesASemicolonInAName()
        BookWithVouchers("egen.bok")
        Dim fil = IO.Path.Combine(Folder, "egen.txt")
        Answers.Enqueue(fil)
        Click(Be.Form1.EgenRapportToolStripMenuItem)
        Dim rader = IO.File.ReadAllLines(fil)
        ' The file is semicolon-separated, with number and name first and the opening and closing
        ' balances last.
        Assert.Contains(rader, Function(r) r.StartsWith("1920;BANK") AndAlso r.EndsWith(";0,00;850,00"))
        Assert.Contains("Rapporten är klar.", Shown)

        ' VerPut takes the name from the fifth character on, so "1930 A;B" gives account 1930 the
        ' name "A;B", and that semicolon then blocks the report.
        Book(YY & "0111", "SEMIKOLON", "1930 A;B", "10,00+", "1920 BANK", "10,00-")
        Click(Be.Form1.EgenRapportToolStripMenuItem)
        Assert.Contains("Semikolon (;) har använts i beskrivande text för konto. Därför kan rapporten inta skapas. Se Handboken för mer information.", Shown)
        Assert.Empty(Answers)
    End Sub

    <Fact>
    Public Sub SäkerhetskopiaCopiesTheBookOnOpening()
        Dim path = BookWithVouchers("kopia.bok")
        Click(Be.Form1.BackupToolStripMenuItem)
        ' Backup.txt exists while backups are on. Opening the book then copies it to a .bak file
        ' beside it, of equal length.
        Assert.True(IO.File.Exists(applicationdatapath & "\Backup.txt"))
        Answers.Enqueue(path)
        Click(Be.Form1.ÖppnaBokföringToolStripMenuItem)
        Assert.Equal(FileLen(path), FileLen(IO.Path.Combine(Folder, "kopia.bak")))
        Click(Be.Form1.BackupToolStripMenuItem)
        Assert.False(IO.File.Exists(applicationdatapath & "\Backup.txt"))
    End Sub

    <Fact>
    Public Sub RensaDatumClearsTheDateAfterEachVoucher()
        NewBook("datum.bok")
        Click(Be.Form1.RensaDatumToolStripMenuItem)
        ' Datum.txt exists while RensaDatum is on, and VerPut empties the date box after each
        ' voucher.
        Assert.True(IO.File.Exists(applicationdatapath & "\Datum.txt"))
        Book(YY & "0105", "DATUM", "1920 BANK", "10,00+", "3000 INTÄKTER", "10,00-")
        Assert.Equal(2, verifikationsnummer)
        Assert.Equal("", Be.Form1.TextBox2.Text)
        Click(Be.Form1.RensaDatumToolStripMenuItem)
        Assert.False(IO.File.Exists(applicationdatapath & "\Datum.txt"))
        ' Turning the option off fills in today's date as YYMMDD, built from DateString's year,
        ' month and day.
        Assert.Equal(YY & Mid(DateString, 1, 2) & Mid(DateString, 4, 2), Be.Form1.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub RensaKontolistanRemovesUnusedAccounts()
        BookWithVouchers("rensa.bok")
        Answers.Enqueue(MsgBoxResult.Yes)
        ' Yes removes the names of accounts that no voucher uses, such as 1000 and 1910, while
        ' 1920 and 6900 keep theirs. The change is also written to the file.
        Click(Be.Form1.RensaKontolistanToolStripMenuItem)
        Assert.Equal("", Trim(konto(1000).namn))
        Assert.Equal("BANK", Trim(konto(1920).namn))
        Assert.Equal("ÖVR KOSTNADER", Trim(konto(6900).namn))
        Assert.DoesNotContain("1910 KASSA", Be.Form1.ComboBox1.Items.Cast(Of String)())
        BokGet(bokfil)
        Assert.Equal("", Trim(konto(1910).namn))
    End Sub

    <Fact>
    Public Sub TrialStopsBokförPastOneHundredVouchers()
        NewBook("prov.bok")
        For i = 1 To 100
            Book(YY & "0105", "V" & i, "1920 BANK", "1,00+", "3000 INTÄKTER", "1,00-")
        Next
        ' Without a licence, VerPut disables Button1 once the next number passes the limit: after
        ' the 100th voucher it is 101, which is above 100.
        Assert.Equal(101, verifikationsnummer)
        Assert.False(Be.Form1.Button1.Enabled)
        Assert.Contains("I denna version av programmet kan max 100 verifikationer bokföras.", Shown)
        Click(Be.Form1.NyBokföringToolStripMenuItem)
        BokGet(IO.Path.Combine(Folder, "prov.bok"))
        ' The reopened book still holds 100 vouchers, so the button stays off.
        Assert.False(Be.Form1.Button1.Enabled)
    End Sub

    <Fact>
    Public Sub TrialLocksHuvudbokAndRapporterPastThreeMonths()
        NewBook("tremanader.bok")
        Book(YY & "0101", "JANUARI", "1920 BANK", "10,00+", "3000 INTÄKTER", "10,00-")
        Book(YY & "0401", "APRIL", "1920 BANK", "10,00+", "3000 INTÄKTER", "10,00-")
        ' Vouchers dated 0101 and 0401 still leave the menus enabled.
        Assert.True(Be.Form1.RapporterToolStripMenuItem.Enabled)
        ' One more day, 0402, locks Huvudbok and Rapporter, and VerPut shows the three-month
        ' message.
        Book(YY & "0402", "APRIL", "1920 BANK", "10,00+", "3000 INTÄKTER", "10,00-")
        Assert.False(Be.Form1.HuvudbokToolStripMenuItem.Enabled)
        Assert.False(Be.Form1.RapporterToolStripMenuItem.Enabled)
        Assert.Contains(Shown, Function(m) m.StartsWith("Bokföringen omfattar nu mer än tre bokföringsmånader."))
    End Sub
End Class

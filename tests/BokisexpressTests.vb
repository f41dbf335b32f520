Imports Bokisexpress
Imports Bokisexpress.Module1

''' <summary>
''' Each test drives the program's forms and then checks the module state that the forms and Module1
''' share: bokfil, konto, verksamhet and verifikationsnummer.
''' </summary>
Public Class BokisexpressTests

    <Fact>
    Public Sub StartWithoutBookGivesAnUnnamedNewBook()
        Clean()
        StartBokis()
        Assert.Equal("", bokfil)
        ' The title stays the bare program name while no book has a name; a named book gets the
        ' form "file name - program name", which DoFileCopy sets.
        Assert.Equal("Bokis Express", Be.Form1.Text)
        Assert.Equal("NY BOKFÖRINGSBOK", Be.Form1.Label6.Text)
    End Sub

    <Fact>
    Public Sub SaveAsWritesANewBookWithTheChartOfAccountsAndProperties()
        Dim path = NewBook("firma.bok")
        Assert.Equal(path, bokfil)
        Assert.Equal("KASSA", Trim(konto(1910).namn))
        Assert.Equal("FIRMA AB", Trim(verksamhet.namn))
        Assert.Equal("FIRMA AB", Trim(Be.Form1.Label6.Text))
        ' UpdateComboBoxes writes each named account as its number, one space and its trimmed
        ' name, which is the exact text matched here.
        Assert.Contains("1920 BANK", Be.Form1.ComboBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub EgenskaperSavesThePropertiesAndRefusesAWrongDate()
        Dim path = NewBook("egenskaper.bok")
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                ' 261331 has month 13, outside the 1-12 range that
                                                ' the date check accepts, so the refusal message is
                                                ' expected.
                                                Be.Form2.TextBox5.Text = "261331"
                                                Be.Form2.Button1.PerformClick()
                                            End Sub))
        ' After the refusal, Button2 closes the properties form without saving.
        Answers.Enqueue(New Action(Of Form)(Sub(f) Be.Form2.Button2.PerformClick()))
        Click(Be.Form1.EgenskaperToolStripMenuItem)
        Assert.Contains("Datum är felaktigt angivet. Skriv datum som ÅÅMMDD.", Shown)
        ' The end date therefore keeps its default: the current year's last two digits followed by
        ' 1231.
        Assert.Equal(CInt(Mid(DateString, 9, 2) & "1231"), verksamhet.slutdatum)

        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                Be.Form2.TextBox1.Text = "NY FIRMA AB"
                                                Be.Form2.TextBox4.Text = "260201"
                                                Be.Form2.Button1.PerformClick()
                                            End Sub))
        Click(Be.Form1.EgenskaperToolStripMenuItem)
        ' Starting a new book empties the in-memory state, so reading the file back with BokGet
        ' shows that the new name and start date were written to disk.
        Click(Be.Form1.NyBokföringToolStripMenuItem)
        BokGet(path)
        Assert.Equal("NY FIRMA AB", Trim(verksamhet.namn))
        Assert.Equal(260201, verksamhet.startdatum)
        Assert.Equal("Licens saknas.", Be.Form1.Label8.Text)
    End Sub

    <Fact>
    Public Sub BokförBooksABalancedVoucherAndRefusesAnUnbalancedOne()
        NewBook("bokfor.bok")
        Click(Be.Form1.Button3)
        ' Setting row 2 of the example to 90,00+ breaks its zero sum, so the voucher is refused
        ' and the next number stays 1.
        Be.Form1.myTextBoxArray(2).Text = "90,00+"
        Click(Be.Form1.Button1)
        Assert.Contains("Debetsumman är inte lika med kreditsumman.", Shown)
        Assert.Equal(1, verifikationsnummer)

        Click(Be.Form1.Button3)
        ' The example has 400,00 with a Chr(150) dash on 1920. SalToVal turns the dash into a
        ' trailing minus, so the balance is -400, and 6900 gets +320.
        Click(Be.Form1.Button1)
        Assert.Equal(2, verifikationsnummer)
        ' VerPut raises the next number after saving and writes it to TextBox1, so one booking
        ' gives 2.
        Assert.Equal("2", Be.Form1.TextBox1.Text)
        Assert.Equal(-400, konto(1920).akt_saldo)
        Assert.Equal(320, konto(6900).akt_saldo)
        ' TextBox3 holds the voucher text and is expected to be empty once the voucher is booked.
        Assert.Equal("", Be.Form1.TextBox3.Text)
    End Sub

    <Fact>
    Public Sub ÖppnaBokföringGivesBackTheAccountsAndTheNextVoucherNumber()
        Dim path = NewBook("oppna.bok")
        Click(Be.Form1.Button3)
        Click(Be.Form1.Button1)
        Click(Be.Form1.NyBokföringToolStripMenuItem)
        ' A new book resets the balance, so the -400 checked below can only come from the reopened
        ' file.
        Assert.Equal(0, konto(1920).akt_saldo)

        Answers.Enqueue(path)
        Click(Be.Form1.ÖppnaBokföringToolStripMenuItem)
        Assert.Equal(path, bokfil)
        ' A next number of 2 means one voucher is stored, at record 1 + 2290 = 2291.
        Assert.Equal(2, verifikationsnummer)
        Assert.Equal(-400, konto(1920).akt_saldo)
        Assert.Equal("FIRMA AB", Trim(Be.Form1.Label6.Text))
    End Sub

    <Fact>
    Public Sub VerktygShowsTheChecksAsTheSettingFilesStand()
        Clean()
        StartBokis()
        Click(Be.Form1.BackupToolStripMenuItem)
        Assert.True(Be.Form1.BackupToolStripMenuItem.Checked)
        ' Backup.txt and Datum.txt work as on/off flags by their presence alone. An empty
        ' Datum.txt still turns RensaDatum on when the Verktyg menu reads the flags again.
        IO.File.Delete(applicationdatapath & "\Backup.txt")
        IO.File.WriteAllText(applicationdatapath & "\Datum.txt", "")
        Click(Be.Form1.VerktygToolStripMenuItem)
        Assert.False(Be.Form1.BackupToolStripMenuItem.Checked)
        Assert.True(Be.Form1.RensaDatumToolStripMenuItem.Checked)
        Assert.True(RensaDatum)
        Click(Be.Form1.KalkylatornToolStripMenuItem)
        ' The test expects the message shown when the calculator cannot be found.
        Assert.Contains("Bokis Express hittar inte kalkylatorn som följde med din Windowsinstallation. Kontrollera att den är rätt installerad på din dator.", Shown)
    End Sub
End Class

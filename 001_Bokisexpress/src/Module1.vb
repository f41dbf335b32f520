Partial Module Module1

    'Här finns de generella procedurer som används av programmet.

    'Definiera variabler som är öppna hela programmet.

    Public verksamhet As verksamhetsinfo                   'Root
    Public komplettering As verksamhetskomplettering       'Kompletterar root
    Public verifikation As verifikationsinfo               'Array med varje verifikation
    Public autoverifikation As verifikationsinfo           'Array med varje autoverifikation
    ''' <summary>
    ''' The code uses 1000 to 9999 for accounts and index 10000 for an extra record.
    ''' </summary>
    Public konto(10000) As kontoinfo                       '1001 till 9999
    Public verifikationsnummer As Integer = 1              'Löpnummer
    Public text(1000) As String                            'Array som innehåller noteringsraden.
    Public bokfil As String = ""                           'Standard bokföringsfil
    Public exportfil As String = "bokispad.exe"            'Standard sökväg och fil för export av bokför. bok
    Public applicationdatapath As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
    Public userdocumentspath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    Public ProgrameName As String = "Bokis Express"
    Public ProgrameVersion As String = "2.02"
    Public ProgrameCopyright As String = "2016 Lena Ekholm"
    Public program As programinfo
    Public FileNum As Integer = 0                          'Nästa bokföringspost
    Public beta As Boolean = False                         'Används för att markera betaversioner
    ''' <summary>
    ''' Dates are six-digit yymmdd.
    ''' </summary>
    Public startdatum As String = "140101"                 'Standardstartdatum
    Public slutdatum As String = "141231"                  'Standardslutdatum
    Public backupfil As filepath                           'Sökväg till backupfilen.
    Public verifikationsmax As Integer = 100               'Max antal verifikationer osom kan bokföras i version utan licens
    Public licens As Boolean = False                       'Ger grön ikon och "licens ok"
    Public verifikationsdatum_min As Integer = 999999      'Minsta verifikationsdatum.
    Public verifikationsdatum_max As Integer = 0           'Största verifikationsdatum.
    Public RensaDatum As Boolean = False                   'Rensa datumfältet för varje ny bokföringsrad.

    '********************************************
    'Ny bokföringsbok. Töm bokföringsdatabasen
    Public Sub BokNy()
        Dim h As Integer
        Dim a As Integer
        Dim i As Integer

        Form1.Cursor = Cursors.WaitCursor

        'Vi kontrollerar om den föregående bokföringsboken finns.
        If System.IO.File.Exists(bokfil) = True Then
            'Gör den föregående skrivskyddad
            System.IO.File.SetAttributes(bokfil, IO.FileAttributes.ReadOnly)
        End If

        'Vi töm filnamnet
        bokfil = ""

        verifikationsnummer = 1

        With verksamhet

            'Töm kontodatabasen.
            For h = 1000 To 9999
                konto(h).ing_saldo = 0
                konto(h).akt_saldo = 0
                konto(h).namn = " "
            Next h

            'Töm noteringsraden i verifikationen.
            For a = 1 To 999
                ' Clears indexes 1 to 999.
                text(a) = ""
            Next a

            'Standardvärden i egenskaper
            .namn = "EXEMPELBOLAGET"
            ' DateString is "MM-dd-yyyy", so characters 9-10 are the two-digit year, giving yymmdd
            ' dates.
            .startdatum = Mid(DateString, 9, 2) & "0101"
            .slutdatum = Mid(DateString, 9, 2) & "1231"

        End With

        'Överför till komplettering.

        komplettering.organisationsnummer = ""
        komplettering.nyckel = ""

        'Tömmer Autoverifikationer.
        For i = 0 To 9
            ' One structure is reused for all ten slots. Only the menu text keeps each slot's
            ' default label, the slot digit.
            autoverifikation.text = Trim(i.ToString)
            For h = 0 To 9
                autoverifikation.konto(h) = 0
                autoverifikation.belopp(h) = 0
            Next h
            'Töm menyn också.
            Form1.myToolStripMenuItemArray(i).Text = Trim(autoverifikation.text)
        Next i

        ' Sentinels are placed outside the six-digit yymmdd range, so the first voucher date
        ' replaces both.
        verifikationsdatum_min = 999999              'Minsta verifikationsdatum.
        verifikationsdatum_max = 0                   'Största verifikationsdatum.

        'Huvudbild.
        Form1.TextBox1.Text = verifikationsnummer
        Form1.Label6.Text = "NY BOKFÖRINGSBOK"
        Form1.Label7.Text = ""
        Form1.Label8.Text = "Licens saknas."
        ' Builds yyMMdd from the same DateString, and the caret goes after the six digits.
        Form1.TextBox2.Text = Mid(DateString, 9, 2) & Mid(DateString, 1, 2) & Mid(DateString, 4, 2)
        Form1.TextBox2.SelectionStart = 6
        Form1.TextBox3.Text = ""

        'Updatera kontolistor
        UpdateComboBoxes()

        'Dropdownlistorna får inte vara för långa.
        Form3.ComboBox1.DropDownHeight = 106

        For i = 0 To 9

            'Töm inmatningstexten.
            Form1.myTextBoxArray(i).Clear()

            'Töm och minimera kontovalen.
            Form1.myComboBoxArray(i).Text = ""
            Form1.myComboBoxArray(i).DropDownHeight = 106
        Next i


        'Tillåter nu utskrift
        Form1.Text = ProgrameName
        Form1.Button1.Enabled = True
        Form2.Button1.Enabled = True
        Form1.IngåendeBalansToolStripMenuItem.Enabled = True
        Form1.RapporterToolStripMenuItem.Enabled = True
        Form1.HuvudbokToolStripMenuItem.Enabled = True
        Form1.SparaToolStripMenuItem.Enabled = True
        Form1.SparaBokföringSomToolStripMenuItem.Enabled = True
        Form1.VerktygToolStripMenuItem.Enabled = True
        Form1.SnabbkonteringToolStripMenuItem.Enabled = True
        Form1.EgenskaperToolStripMenuItem.Enabled = True
        Form1.TextBox3.Focus()

        'Töm Datum
        If RensaDatum = True Then
            Form1.TextBox2.Text = ""
            Form1.TextBox2.Focus()
        End If

        'Fil
        RecentPut("")

        ' BokGet leaves the book file open, and it is closed here.
        FileClose(FileNum)

        MsgBox("Ge namn åt denna nya bokföringsbok. Välj Spara bokföring som... under Arkiv i menyn.", MsgBoxStyle.Information, "Meddelande")

    End Sub

    '********************************************
    'Hämta bokföringsbok. Töm bokföringsdatabasen
    Public Sub BokGet(ByVal bokfil As String)
        Dim konto1 As Integer
        Dim fillangd As Integer
        Dim recentfil As Integer

        Form1.Cursor = Cursors.WaitCursor

        ' Any runtime error in this routine, including a missing file at SetAttr, goes to
        ' bokgeterror. That path blanks Recent.txt and ends the program.
        On Error GoTo bokgeterror

        'Stäng nuvarande fil.
        FileClose(FileNum)

        'Gör nuvarande filer skrivbara, utifall de inte redan är det.
        SetAttr(bokfil, FileAttribute.Normal)

        'Öppna samma fil för att läsa.
        FileNum = FreeFile()
        fillangd = Len(verksamhet)

        ' The same file is opened again and again with different record widths, so record n means
        ' byte offset (n - 1) times that width. Changing the length of any of these structures
        ' moves every offset and makes old files unreadable.
        FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)

        FileGet(FileNum, program, 1)


        'Vi kontrollerar om det är en bok skapad av detta program.

        If Mid(program.namn, 1, 5) <> "Bokis" Then
            'Det är inte en riktig bokföringsbok.
            MsgBox("Filen programmet försöker öppna är ingen bokföringsbok. Av säkerhetsskäl avbryts programkörningen.", MsgBoxStyle.Critical, "Varning")

            'Rensa recent.txt
            recentfil = FreeFile()
            FileOpen(recentfil, applicationdatapath & "\Recent.txt", OpenMode.Output)
            PrintLine(recentfil, "")
            FileClose(recentfil)

            ' End terminates at once, without the usual form closing.
            FileClose(FileNum)

            End
        End If

        'Hämtar information om Verksamheten.
        FileGet(FileNum, verksamhet, 2)

        FileClose(FileNum)

        fillangd = Len(komplettering)

        'Hämta Komplettering
        FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)

        FileGet(FileNum, komplettering, 21)

        ' The check depends on the company name, so verksamhet has to be read before this.
        If NyckelOK(Trim(verksamhet.namn), Trim(komplettering.organisationsnummer), Trim(komplettering.nyckel)) Then
            Form1.Label8.Text = "Licens till:"
            licens = True
        Else
            Form1.Label8.Text = "Licens saknas."
            licens = False
        End If

        FileClose(FileNum)

        'Hämta Kontoinformation.

        FileNum = FreeFile()

        fillangd = Len(konto(1000))

        FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)

        ' Reads 9001 records, including record 10000, which BokPut writes with the random value.
        For konto1 = 1000 To 10000
            FileGet(FileNum, konto(konto1), konto1)
        Next konto1

        konto(10000).namn = ""
        ' Forces the value read from record 10000 to a non-negative whole number.
        konto(10000).ing_saldo = Math.Abs(Math.Round(konto(10000).ing_saldo))
        FileClose(FileNum)

        'Hämta autoverifikation.
        FileNum = FreeFile()
        fillangd = Len(verifikation)
        FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
        ' Record 2 at voucher width holds the backup path, and records 3-12 hold the ten
        ' quick-entry templates. BokPut writes the same positions.
        FileGet(FileNum, backupfil, 2)

        For konto1 = 0 To 9
            FileGet(FileNum, autoverifikation, konto1 + 3)

            'För att trimma bort skräp vi kan ha från textfilen
            If Trim(autoverifikation.text) <> "" Then
                Form1.myToolStripMenuItemArray(konto1).Text = Trim(autoverifikation.text)
            Else
                autoverifikation.text = Trim(konto1.ToString)
            End If

        Next konto1

        'Vi kontrollerar vilken version av programmet som bokföringsbokenn skapats i.
        'Endast den som skapat boken kan mata in i den. Andra kan endast se historik.
        If Trim(program.namn) <> ProgrameName Then
            'Obehöriga kan endast läsa data. Ingen utskrift tillåts.
            Form1.Button1.Enabled = False
            Form2.Button1.Enabled = False
            Form1.IngåendeBalansToolStripMenuItem.Enabled = False
            Form1.RapporterToolStripMenuItem.Enabled = False
            Form1.SparaToolStripMenuItem.Enabled = False
            Form1.SparaBokföringSomToolStripMenuItem.Enabled = False
            Form1.VerktygToolStripMenuItem.Enabled = False
            Form1.SnabbkonteringToolStripMenuItem.Enabled = False
            Form1.EgenskaperToolStripMenuItem.Enabled = False

            MsgBox("Bokföringsboken är inte skapad av denna version av programmet. Det går att läsa boken men inte skriva i den eller se några rapporter.", MsgBoxStyle.Information, "Meddelande")
        Else
            'Tillåter nu utskrift.
            Form1.Button1.Enabled = True
            Form2.Button1.Enabled = True
            Form1.IngåendeBalansToolStripMenuItem.Enabled = True
            Form1.RapporterToolStripMenuItem.Enabled = True
            Form1.SparaToolStripMenuItem.Enabled = True
            Form1.SparaBokföringSomToolStripMenuItem.Enabled = True
            Form1.VerktygToolStripMenuItem.Enabled = True
            Form1.SnabbkonteringToolStripMenuItem.Enabled = True
            Form1.EgenskaperToolStripMenuItem.Enabled = True

        End If

        'Beräkna nästa verifikationsnummer utifrån filens längd

        If Math.Abs(LOF(FileNum) - 290000) < 0.1 Then
            verifikationsnummer = 1
        Else
            ' Vouchers are taken to start after 2290 records of voucher width, so each further
            ' record is one voucher. With a record length of 100, a file of 229500 bytes gives 5 +
            ' 1 = 6. This relies on fillangd still being Len(verifikation) and on FileNum still
            ' being open.
            verifikationsnummer = (LOF(FileNum) - 2290 * fillangd) / fillangd + 1
        End If


        Form1.TextBox1.Text = verifikationsnummer.ToString

        'Ge namn till fil och titel till Form1

        If Len(bokfil) > 4 Then
            ' InStrRev returns 0 when there is no backslash, so the whole string is used as the
            ' title.
            Form1.Text = Mid(bokfil, InStrRev(bokfil, "\") + 1) & " - " & ProgrameName
        End If

        Form1.TextBox1.Text = verifikationsnummer

        'Läs innehållet i verksamhetstextruten.
        Form1.Label6.Text = verksamhet.namn
        Form1.Label7.Text = ""
        Form1.HuvudbokToolStripMenuItem.Enabled = True
        Form1.RapporterToolStripMenuItem.Enabled = True

        'Fil
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Recent.txt") Then
            SetAttr(applicationdatapath & "\Recent.txt", FileAttribute.Normal)
        End If

        recentfil = FreeFile()
        FileOpen(recentfil, applicationdatapath & "\Recent.txt", OpenMode.Output)
        PrintLine(recentfil, bokfil)
        FileClose(recentfil)

        UpdateComboBoxes()

        integritetskontrollera()

        'Skapa en .bak-fil om backup är aktiverad.
        If Len(bokfil) > 4 And Trim(program.namn) = ProgrameName And My.Computer.FileSystem.FileExists(applicationdatapath & "\Backup.txt") Then
            ' The last four characters are replaced, so "name.xyz" gets the backup "name.bak".
            If My.Computer.FileSystem.FileExists(Left(bokfil, Len(bokfil) - 4) & ".bak") Then
                'Gör nuvarande filer skrivbara, utifall de inte redan är det.
                SetAttr(Left(bokfil, Len(bokfil) - 4) & ".bak", FileAttribute.Normal)
            End If
            ' FileCopy fails on an open file, so the book is closed first. It is then reopened at
            ' voucher width so FileNum stays open as before.
            FileClose(FileNum)
            FileCopy(bokfil, Left(bokfil, Len(bokfil) - 4) & ".bak")
            FileNum = FreeFile()
            fillangd = Len(verifikation)
            FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
        End If

        'Kontrollera om versionen är över 3-månaders testandet och lås bokföringen om numret överskrids.
        If Trim(program.namn) = ProgrameName Then
            If licens = False Then
                If Locked() = True Then
                    MsgBox("Bokföringen omfattar nu mer än tre bokföringsmånader. Programmet begränsar tillgången till Huvudbok och Rapporter. Full tillgång fås igen då licens köpts.")
                End If
            End If
        End If

        'Kontrollera om verifikationslimiten är överskriden.
        'Observera att detta bara gäller om det verkligen är min version som gäller.
        If Trim(program.namn) = ProgrameName Then
            ' With a limit of 100, a book holding 100 vouchers gives number 101 and is stopped
            ' when unlicensed.
            If verifikationsnummer > verifikationsmax Then
                If licens = False Then
                    'Stoppa fortsatt bokföring.
                    Form1.Button1.Enabled = False
                    MsgBox("I denna version av programmet kan max " & verifikationsmax & " verifikationer bokföras.", MsgBoxStyle.Information, "Meddelande")
                End If
            End If
        End If

        Exit Sub

        'Om det inte går att vare sig läsa eller skriva från filen.
bokgeterror:
        MsgBox("Det gick inte att läsa eller skriva i bokföringsboken. Av säkerhetsskäl avslutas nu Bokis Express.", MsgBoxStyle.Critical, "Felmeddelande")

        'Rensa recent.txt
        recentfil = FreeFile()
        FileOpen(recentfil, applicationdatapath & "\Recent.txt", OpenMode.Output)
        PrintLine(recentfil, "")
        FileClose(recentfil)

        End

    End Sub

    '********************************************
    'Lagra bokföringsboken. Töm bokföringsdatabasen
    Public Sub BokPut(ByVal file As String)

        Dim h As Integer
        Dim i As Integer
        Dim fillangd As Integer
        Dim recentfil As Integer

        Form1.Cursor = Cursors.WaitCursor

        On Error GoTo bokputerror

        'Om filen redan finns, plocka bort för att skriva över.
        If My.Computer.FileSystem.FileExists(file) Then
            'Gör skrivskyddad fil till skrivbar.
            SetAttr(file, FileAttribute.Normal)

            ' The old file is deleted rather than overwritten, so no stale bytes stay past the new
            ' data. BokGet derives the voucher number from the file length.
            My.Computer.FileSystem.DeleteFile(file)
        End If

        'Lagra konton, verifikationer och verksamhetsinformation.

        FileNum = FreeFile()

        ' Account h is record h, so account 1000 starts at 999 account widths. Everything written
        ' at the other widths (records 1-2, 21 and 2-12) has to end before that offset, or it
        ' overwrites accounts.
        FileOpen(FileNum, file, OpenMode.Random, , , Len(konto(10000)))

        'Spara ner kontoinformation

        For h = 1000 To 9999
            konto(h).namn = " "
            konto(h).ing_saldo = 0
            konto(h).akt_saldo = 0
            FilePut(FileNum, konto(h), h)
        Next h


        konto(10000).namn = " "
        Randomize()
        ' Rnd is in [0, 1), so the stored value is a whole number from 100000 to 999999.
        konto(10000).ing_saldo = Int((900000 * Rnd()) + 100000)
        konto(10000).akt_saldo = 1
        FilePut(FileNum, konto(10000), 10000)

        FileClose(FileNum)
        'Tar bort eventuell noteringstext i det sista elementet.
        konto(10000).namn = ""

        fillangd = Len(verksamhet)

        'Lagra information om programversionen
        FileOpen(FileNum, file, OpenMode.Random, , , fillangd)

        With program
            .version = ProgrameVersion
            .copyright = ProgrameCopyright
            .namn = ProgrameName
            FilePut(FileNum, program, 1)
        End With

        'Lagra information om verksamheten.
        With verksamhet
            If .namn = "" Then
                .namn = "EXEMPELBOLAGET"
            End If

            ' Defaults are only filled in when the date is zero.
            If .startdatum = 0 Then
                .startdatum = Mid(DateString, 9, 2) & "0101"
            End If

            If .slutdatum = 0 Then
                .slutdatum = Mid(DateString, 9, 2) & "1231"
            End If

            FilePut(FileNum, verksamhet, 2)
        End With

        FileClose(FileNum)

        'Lagra information om kontroll av licensnyckel.
        FileOpen(FileNum, file, OpenMode.Random, , , Len(komplettering))

        ' The key fields are overwritten in memory as well as in the file, so a freshly written
        ' book never carries a key.
        komplettering.organisationsnummer = "**********"
        komplettering.nyckel = "**********"
        FilePut(FileNum, komplettering, 21)
        FileClose(FileNum)

        'Lagra autoverifikationer.

        FileOpen(FileNum, file, OpenMode.Random, , , Len(verifikation))

        'Töm sökväg till backupfilen.
        backupfil.path = ""

        FilePut(FileNum, backupfil, 2)

        For h = 0 To 9
            autoverifikation.text = Trim(h.ToString)

            'Töm autoverifikation.
            For i = 0 To 9
                autoverifikation.konto(i) = 0
                autoverifikation.belopp(i) = 0
            Next i

            FilePut(FileNum, autoverifikation, h + 3)

        Next h

        'Fil
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Recent.txt") Then
            SetAttr(applicationdatapath & "\Recent.txt", FileAttribute.Normal)
        End If
        recentfil = FreeFile()
        FileOpen(recentfil, applicationdatapath & "\Recent.txt", OpenMode.Output)
        PrintLine(recentfil, bokfil)
        FileClose(recentfil)

        'Ge titel till Form1

        If Len(bokfil) > 4 Then
            Form1.Text = Mid(bokfil, InStrRev(bokfil, "\") + 1) & " - " & ProgrameName
        End If

        Exit Sub

        'Om det inte går att vare sig läsa eller skriva från filen.
bokputerror:
        MsgBox("Det gick inte att läsa eller skriva i bokföringsboken. Av säkerhetsskäl avslutas nu Bokis Express.", MsgBoxStyle.Critical, "Felmeddelande")
        End

    End Sub

End Module

' Menu and toolbar handlers for the main bookkeeping form: opening a book, starting list and
' report routines, picking the export viewer, cleaning the account list and toggling two settings.
' Settings are kept as small files under applicationdatapath. Exportfil.txt stores the name of the
' chosen viewer. Backup.txt and Datum.txt act as on/off switches simply by existing. The open book
' is a random-access file shared through FileNum and normally opened with the record length of
' verifikation. Any handler that must read or write records of another size closes it and reopens
' it with the verification length before returning. Most report handlers first refuse to run while
' bokfil is empty.
Imports System.IO
Imports System.Math
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the export viewer between the two known programs and saves the choice. Any other
    ''' stored value falls back to the first viewer without asking. The file is rewritten even when
    ''' the user keeps the current choice.
    ''' </summary>
    Private Sub ExporteraTillToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExporteraTillToolStripMenuItem.Click
        Dim filedata As Integer
        Dim svar As MsgBoxResult
        ' The question is worded so that Yes means changing to the other viewer; No, the default
        ' button, keeps the current one.
        If exportfil = "bokispad.exe" Then
            svar = MsgBox("Listor, utdrag och rapporter exporteras nu till Bokis Express eget visningsprogram, BokisPad Express. Du kan också välja att exportera till Anteckningar (NotePad). Vill du välja Anteckningar?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Val av exportfil")
            If svar = MsgBoxResult.Cancel Then Exit Sub
            If svar = MsgBoxResult.Yes Then
                exportfil = "notepad.exe"
                MsgBox("Du har valt Anteckningar. I Anteckningar måste du, om du inte får raka kolumner, välja ett teckensnitt där varje tecken tar upp lika stor plats så som t ex Fixedsys, Normal, Storlek 9 eller Courier New, Normal, Storlek 10 eller Lucida Console, Normal, Storlek 10.", MsgBoxStyle.Information, "Val av exportfil")
            End If
        ElseIf exportfil = "notepad.exe" Then
            svar = MsgBox("Listor, utdrag och rapporter exporteras nu till Anteckningar (NotePad). Du kan också välja att exportera till Bokis Express eget visningsprogram, BokisPad Express. Vill du välja BokisPad Express?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Val av exportfil")
            If svar = MsgBoxResult.Cancel Then Exit Sub
            If svar = MsgBoxResult.Yes Then
                exportfil = "bokispad.exe"
                MsgBox("Du har valt BokisPad Express.", MsgBoxStyle.Information, "Val av exportfil")
            End If
        Else
            exportfil = "bokispad.exe"
        End If
        ' Clears attributes such as read-only first, because opening the file in Output mode
        ' truncates and overwrites it.
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Exportfil.txt") = True Then
            SetAttr(applicationdatapath & "\Exportfil.txt", vbNormal)
        End If
        ' FreeFile picks an unused file number so this write does not clash with FileNum, which
        ' holds the book open.
        filedata = FreeFile()
        FileOpen(filedata, applicationdatapath & "\Exportfil.txt", OpenMode.Output)
        PrintLine(filedata, exportfil)
        FileClose(filedata)
    End Sub
    ''' <summary>
    ''' The book is closed before the dialog so another file can be loaded into FileNum. Every path
    ''' that does not load a new book reopens the previous one with the verification record length,
    ''' leaving FileNum in the state the rest of the form expects.
    ''' </summary>
    Private Sub ÖppnaBokföringToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ÖppnaBokföringToolStripMenuItem.Click
        If bokfil <> "" Then FileClose(FileNum)
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            If bokfil <> "" Then FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))
        ElseIf My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) = False Then
            MsgBox("Den bokföringsbok som du försöker öppna finns ej. Om du vill öppna en ny boföringsbok väljer du Ny bokföring... och sedan Spara bokföring som... under Arkiv i menyn.", MsgBoxStyle.Information, "Öppna bokföring...")
            If bokfil <> "" Then FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))
        Else
            ' BokGet loads the chosen book and RecentPut records it in the recent list; bokfil is
            ' set before both, so they act on the new path.
            bokfil = OpenFileDialog1.FileName
            BokGet(bokfil)
            RecentPut(bokfil)
            ' The title shows only the part after the last backslash, for example
            ' "C:\Docs\firma.bok" gives "firma.bok - " followed by ProgrameName.
            If Len(bokfil) > 4 Then
                Me.Text = Mid(bokfil, InStrRev(bokfil, "\") + 1) & " - " & ProgrameName
            End If
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Each report handler below needs a named book before running its routine. Afterwards it sets
    ''' the cursor back to the default.
    ''' </summary>
    Private Sub VerifikationslistaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VerifikationslistaToolStripMenuItem.Click
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If
        Verifikationslista(1)
        Cursor = Cursors.Default
    End Sub
    Private Sub KontolistaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KontolistaToolStripMenuItem.Click
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If
        Kontolista()
        Cursor = Cursors.Default
    End Sub
    Private Sub SaldolistaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaldolistaToolStripMenuItem.Click
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If
        Saldolista()
        Cursor = Cursors.Default
    End Sub
    Private Sub MomsrapportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MomsrapportToolStripMenuItem.Click
        Momsrapport()
        Cursor = Cursors.Default
    End Sub
    Private Sub KontoutdragToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KontoutdragToolStripMenuItem.Click
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If
        Form4.ShowDialog()
        Cursor = Cursors.Default
    End Sub
    Private Sub IngåendeBalansToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IngåendeBalansToolStripMenuItem.Click
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If
        Form3.Show()
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The book file is marked read-only before the program stops. End then terminates at once,
    ''' without form closing events.
    ''' </summary>
    Private Sub AvslutaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvslutaToolStripMenuItem.Click
        ' Stoppa programmet
        If File.Exists(bokfil) Then
            File.SetAttributes(bokfil, FileAttributes.ReadOnly)
        End If
        End
    End Sub
    Private Sub EgenskaperToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EgenskaperToolStripMenuItem.Click
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If
        Form2.ShowDialog()
        Cursor = Cursors.Default
    End Sub
    Private Sub SkrivUtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkrivUtToolStripMenuItem.Click
        MsgBox("Välj någon lista, något utdrag eller någon rapport under Dagbok, Huvudbok eller Rapporter i menyn. Listan/utdraget/rapporten exporteras till BokisPad Express eller det program du valt som exportprogram. När listan/utdraget/rapporten visas på skärmen skriver du ut från Arkivmenyn i BokisPad Express eller det valda exportprogrammet." & vbCr & vbCr & "Om du inte använder BokisPad Express måste du i det program du valt använda ett teckensnitt där varje tecken tar upp lika stor plats så som t ex Fixedsys, Normal, Storlek 9 eller Courier New, Normal, Storlek 10 eller Lucida Console, Normal, Storlek 10.", MsgBoxStyle.Information, "Skriv ut")
    End Sub
    Private Sub OmProgrammetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OmProgrammetToolStripMenuItem.Click
        MsgBox(ProgrameName.Substring(0, 5) & " " & Trim(ProgrameName).Substring(5) & " Version " & Trim(ProgrameVersion) & vbCr & vbCr & "All användning av detta program sker på egen risk! " & vbCr & "Information om licensavgiften finns i handboken. " & vbCr & vbCr & "© " & Trim(ProgrameCopyright), MsgBoxStyle.Information, "Om programmet")
    End Sub
    Private Sub KalkylatornToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KalkylatornToolStripMenuItem.Click
        ' If Shell cannot start the calculator, the error jumps to Fel and a message is shown
        ' instead.
        On Error GoTo Fel
        Shell("Calc.exe", AppWinStyle.NormalFocus, False)
        Exit Sub
Fel:
        MsgBox("Bokis Express hittar inte kalkylatorn som följde med din Windowsinstallation. Kontrollera att den är rätt installerad på din dator.", MsgBoxStyle.Information, "Meddelande")
    End Sub
    Private Sub HandbokToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HandbokToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.bokforing.example/handbok/express.htm")
    End Sub
    ''' <summary>
    ''' Exports the balance list as a semicolon-separated text file through EgenRapport, after
    ''' checks and a save dialog that avoids overwriting a file by accident.
    ''' </summary>
    Private Sub EgenRapportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EgenRapportToolStripMenuItem.Click
        Dim a As Short
        Dim svar As MsgBoxResult
        Dim fil As String
        On Error GoTo Fel
        ' A verifikationsnummer of 1 means no verification has been booked yet, so there is
        ' nothing to report.
        If verifikationsnummer = 1 Then
            MsgBox("Inga verifikationer har bokförts.", MsgBoxStyle.Information, "Meddelande")
            Exit Sub
        End If
        MsgBox("Saldolistan sparas som en textfil med semikolon (;) som avgränsare mellan fälten. Filen kan läsas och behandlas vidare i kalkylprogram t ex Excel. Tecknen för debet (+) och kredit (-) skrivs före saldot.", MsgBoxStyle.Information, "Egen rapport")
        ' Semicolon is the field separator, so a single account name containing one would shift
        ' the columns; every account from 1000 to 9999 is checked before any file is written.
        For a = 1000 To 9999
            If InStr(konto(a).namn, ";") <> 0 Then
                MsgBox("Semikolon (;) har använts i beskrivande text för konto. Därför kan rapporten inta skapas. Se Handboken för mer information.", MsgBoxStyle.Exclamation, "Egen rapport")
                Exit Sub
            End If
        Next a
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog1.Filter = "Rapporter (*.txt) |*.txt"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        fil = SaveFileDialog1.FileName
        If My.Computer.FileSystem.FileExists(SaveFileDialog1.FileName) Then
            svar = MsgBox("Filen finns redan. Allt som sparats i filen försvinner om du ersätter den. Vill du ersätta den?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Spara som...")
            ' On No, the dialog is shown again in the same folder with the same name until the
            ' user picks a file that does not exist or cancels.
            If svar = MsgBoxResult.No Then
                Do
                    SaveFileDialog1.InitialDirectory = Mid(fil, 1, InStrRev(fil, "\"))
                    SaveFileDialog1.FileName = Mid(fil, InStrRev(fil, "\") + 1)
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Loop Until My.Computer.FileSystem.FileExists(SaveFileDialog1.FileName) = False
                fil = SaveFileDialog1.FileName
                EgenRapport(fil)
            ElseIf svar = MsgBoxResult.Yes Then
                EgenRapport(fil)
            End If
        Else
            EgenRapport(fil)
        End If
        Cursor = Cursors.Default
        MsgBox("Rapporten är klar.", MsgBoxStyle.Information, "Egen rapport")
        Exit Sub
' Any error during the export, including a failed write in EgenRapport, shows this message. The
' program then ends at once.
Fel:
        MsgBox("Det gick inte att spara. Kontrollera att enheten Du vill spara till är klar. Du kan inte spara filen om den redan används av ett annat program. Av säkerhetsskäl avslutas nu Bokis Express.", MsgBoxStyle.Exclamation, "Felmeddelande")
        End
    End Sub
    ''' <summary>
    ''' The search runs on each key release that adds text. It is skipped when the box is empty and
    ''' after Backspace or Delete, so removing characters does not start a new search.
    ''' </summary>
    Private Sub TextBox3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyUp
        If TextBox3.Text = "" Then
        ElseIf e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then
            Exit Sub
        Else
            TextSearch()
        End If
    End Sub
    Private Sub BalansrapportKlassiskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BalansrapportKlassiskToolStripMenuItem.Click
        Balansrapport()
        Cursor = Cursors.Default
    End Sub
    Private Sub ResultatrapportKlassiskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultatrapportKlassiskToolStripMenuItem.Click
        Resultatrapport()
        Cursor = Cursors.Default
    End Sub
    Private Sub BalansrapportUtförligToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BalansrapportUtförligToolStripMenuItem.Click
        BalansrapportNy()
        Cursor = Cursors.Default
    End Sub
    Private Sub ResultatrapportUtförligToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultatrapportUtförligToolStripMenuItem.Click
        ResultatrapportNy()
        Cursor = Cursors.Default
    End Sub
    Private Sub GuideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuideToolStripMenuItem.Click
        Button3_Click(sender, e)
    End Sub
    Private Sub LicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.bokforing.example/mail.php")
    End Sub
    ''' <summary>
    ''' Blanks every account that is not used by any verification or autoverification and has zero
    ''' opening and current balances. It then writes the whole account table back to the book.
    ''' </summary>
    Private Sub RensaKontolistanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RensaKontolistanToolStripMenuItem.Click
        ' Deklarera variabler
        Dim Svar As MsgBoxResult
        Dim a, b, c As Integer
        Dim found As Boolean = False
        ' Kontrollera att en fil är öppen
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If
        Svar = MsgBox("Denna åtgärd går inte att ändra! Ta en säkerhetskopia av bokföringsboken innan du börjar. Vill du ta bort alla oanvända konton?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Rensa kontolistan")
        If Svar = MsgBoxResult.No Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        ' Kontrollera i alla verifikationer och alla autoverifikationer om respektive konto finns med
        For a = 1000 To 9999
            ' An account with a blank name is skipped without scanning, so it always falls through
            ' to the clearing test with found still false.
            If Trim(konto(a).namn) = "" Then
            Else
                ' Verifications are numbered from 1 to verifikationsnummer - 1 and stored from
                ' record 2291 onwards, so verification b is read from record b + 2290. Each one
                ' has ten account slots.
                For b = 1 To verifikationsnummer - 1
                    FileGet(FileNum, verifikation, b + 2290)
                    For c = 0 To 9
                        ' Accounts are matched by comparing their Str forms, so slot value 1930
                        ' matches account 1930 as the string " 1930".
                        If Str(verifikation.konto(c)) = Str(a) Then
                            found = True
                        End If
                    Next
                Next
                ' Autoverifications are read only if no verification used the account. They sit in
                ' records 3 to 12, and entries with blank text are ignored.
                If found = False Then
                    For b = 0 To 9
                        FileGet(FileNum, autoverifikation, 3 + b)
                        If Trim(autoverifikation.text) <> "" Then
                            For c = 0 To 9
                                If Str(autoverifikation.konto(c)) = Str(a) Then
                                    found = True
                                End If
                            Next
                        End If
                    Next
                End If
            End If
            ' Balances are compared against 0.001 instead of exact zero, so tiny rounding residues
            ' still count as empty. Cleared accounts get a single space as name, which Trim treats
            ' as blank elsewhere.
            If found = False And Abs(konto(a).akt_saldo) < 0.001 And Abs(konto(a).ing_saldo) < 0.001 Then
                konto(a).namn = " "
                konto(a).ing_saldo = 0
                konto(a).akt_saldo = 0
            Else
                found = False
            End If
        Next a
        ' Account records have a different length from verification records. The book is reopened
        ' with the length of konto(1000), and each account a is written to record a. Then it is
        ' reopened with the verification length FileNum normally uses.
        FileClose(FileNum)
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(konto(1000)))
        For a = 1000 To 9999
            FilePut(FileNum, konto(a), a)
        Next a
        FileClose(FileNum)
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))
        ' Refreshes the combo boxes so cleared accounts no longer appear as choices.
        UpdateComboBoxes()
        Cursor = Cursors.Default
        MsgBox("Kontolistan är rensad. Kontrollera med en saldolista att allt stämmer.", MsgBoxStyle.Information, "Rensa kontolistan")
    End Sub
    Private Sub SnabbkonteringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SnabbkonteringToolStripMenuItem.Click

    End Sub
    Private Sub BalansrapportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BalansrapportToolStripMenuItem.Click

    End Sub
    ''' <summary>
    ''' Backup.txt and Datum.txt may have been deleted or made by hand, so the two checks are set
    ''' from the files each time the menu opens, as at the start.
    ''' </summary>
    Private Sub VerktygToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerktygToolStripMenuItem.Click
        BackupToolStripMenuItem.Checked = My.Computer.FileSystem.FileExists(applicationdatapath & "\Backup.txt")
        RensaDatum = My.Computer.FileSystem.FileExists(applicationdatapath & "\Datum.txt")
        RensaDatumToolStripMenuItem.Checked = RensaDatum
    End Sub
    ''' <summary>
    ''' The menu check mirrors whether Backup.txt exists. Turning backup off deletes the file;
    ''' turning it on writes it with an explanatory line, and the file's presence is what enables
    ''' the backup.
    ''' </summary>
    Private Sub BackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupToolStripMenuItem.Click
        Dim filedata As Object
        If BackupToolStripMenuItem.Checked = True Then
            If My.Computer.FileSystem.FileExists(applicationdatapath & "\Backup.txt") = True Then
                ' Attributes are reset before Kill so a read-only marker file can still be
                ' deleted.
                SetAttr(applicationdatapath & "\Backup.txt", vbNormal)
                Kill(applicationdatapath & "\Backup.txt")
            End If
            MsgBox("Programmet kommer inte längre att spara en säkerhetskopia av bokföringboken.", MsgBoxStyle.Information, "Meddelande")
            BackupToolStripMenuItem.Checked = False
        Else
            If My.Computer.FileSystem.FileExists(applicationdatapath & "\Backup.txt") = True Then
                SetAttr(applicationdatapath & "\Backup.txt", vbNormal)
            End If
            filedata = FreeFile()
            FileOpen(filedata, applicationdatapath & "\Backup.txt", OpenMode.Output)
            PrintLine(filedata, "Om denna fil tas bort kommer Bokis Express inte längre att spara en säkerhetskopia av bokföringsboken.")
            FileClose(filedata)
            MsgBox("Programmet sparar en säkerhetskopia varje gång du öppnar en bokföringsbok. Kopian sparas i samma mapp som bokföringsboken och får samma namn förutom att extensionen ändras från .bok till .bak", MsgBoxStyle.Information, "Meddelande")
            BackupToolStripMenuItem.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Datum.txt works the same way as Backup.txt, but in the opposite sense: its presence means
    ''' the date field is left empty. RensaDatum caches the state for code that fills in the date.
    ''' </summary>
    Private Sub RensaDatumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RensaDatumToolStripMenuItem.Click
        If RensaDatumToolStripMenuItem.Checked = True Then
            If My.Computer.FileSystem.FileExists(applicationdatapath & "\Datum.txt") = True Then
                SetAttr(applicationdatapath & "\Datum.txt", vbNormal)
                Kill(applicationdatapath & "\Datum.txt")
            End If
            MsgBox("Programmet kommer att fylla i datum vid bokföring av en verifikation.", MsgBoxStyle.Information, "Meddelande")
            RensaDatumToolStripMenuItem.Checked = False
            RensaDatum = False
            ' DateString is month-day-year, so characters 9–10 give the last two year digits, 1–2
            ' the month and 4–5 the day. Together they build a six-digit YYMMDD date.
            TextBox2.Text = Mid(DateString, 9, 2) & Mid(DateString, 1, 2) & Mid(DateString, 4, 2)
            ' Places the caret after the six digits so typing continues at the end of the
            ' filled-in date.
            TextBox2.SelectionStart = 6
        Else
            Dim filedata As Object
            If My.Computer.FileSystem.FileExists(applicationdatapath & "\Datum.txt") = True Then
                SetAttr(applicationdatapath & "\Datum.txt", vbNormal)
            End If
            filedata = FreeFile()
            FileOpen(filedata, applicationdatapath & "\Datum.txt", OpenMode.Output)
            PrintLine(filedata, "Om denna fil tas bort kommer Bokis Express att fylla i datum vid bokföring av en verifikation.")
            FileClose(filedata)
            MsgBox("Programmet kommer inte längre att fylla i datum vid bokföring av en verifikation.", MsgBoxStyle.Information, "Meddelande")
            RensaDatumToolStripMenuItem.Checked = True
            RensaDatum = True
            ' With the setting on, the date field is cleared so the user types each date by hand.
            TextBox2.Text = ""
        End If
    End Sub
End Class

' Posts a voucher from the form and creates a new book file. Button1_Click checks the date, text,
' accounts and amounts in the ten row controls, fills the shared verifikation record, hands it to
' VerPut and then runs Button2_Click. The Save As handler picks a new file name and writes or
' copies the book into it. When no book was open, it can also import business data, the chart of
' accounts and ten quick-entry templates from another book. That import uses random-access
' FileGet/FilePut, reopening the file with each section's own record length, and the code relies
' on the shared fields bokfil, FileNum, verksamhet, konto and the control arrays.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks run in a fixed order and the first failure shows a message and leaves, so nothing is
    ''' written until every check passes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Kontroll att konton med belopp noll inte utgör en verifikation. Annars, kontroll att alla belopp summerar till samma.
        ' om ok skriv i huvudbok och verifikationsfil
        Dim i As Integer
        Dim insatt As Double
        Dim allanoll As Boolean
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", vbCritical, "Felmeddelande")
            Exit Sub
        End If
        ' The date is entered as six digits, yyMMdd, so it can be compared as a number with the
        ' fiscal-year bounds below.
        If DatumOK(TextBox2.Text) = False Then
            MsgBox("Datum är felaktigt angivet. Skriv datum som ÅÅMMDD.", vbCritical, "Felmeddelande")
            TextBox2.Focus()
            Exit Sub
        End If
        If (CDbl(TextBox2.Text) < verksamhet.startdatum) Or (CDbl(TextBox2.Text) > verksamhet.slutdatum) Then
            MsgBox("Datum måste ligga inom räkenskapsåret.", vbCritical, "Felmeddelande")
            TextBox2.Focus()
            Exit Sub
        End If
        If Trim(TextBox3.Text) = "" Then
            MsgBox("Beskrivande text saknas.", vbCritical, "Felmeddelande")
            TextBox3.Focus()
            Exit Sub
        End If
        ' A row with an amount but no account is rejected; a row with both empty is skipped; a
        ' non-empty account must pass KontoOK, which shows its own message.
        For i = 0 To 9
            If Trim(myComboBoxArray(i).Text) = "" Then
                If Trim(myTextBoxArray(i).Text) <> "" Then
                    MsgBox("Konto saknas.", vbCritical, "Felmeddelande")
                    myComboBoxArray(i).Focus()
                    Exit Sub
                End If
            ElseIf KontoOK(myComboBoxArray(i).Text) = False Then
                myComboBoxArray(i).Focus()
                Exit Sub
            End If
        Next
        ' allanoll stays True only when every amount box is blank, and insatt adds up the signed
        ' amounts that SalToVal reads from the boxes.
        allanoll = True
        insatt = 0
        For i = 0 To 9
            If Trim(myTextBoxArray(i).Text) = "" Then
            Else
                allanoll = False
                insatt = insatt + SalToVal(myTextBoxArray(i).Text)
            End If
        Next
        If allanoll Then
            MsgBox("Belopp måste anges.", vbCritical, "Felmeddelande")
            Exit Sub
        End If
        ' Debits and credits cancel out, so a balanced voucher sums to zero; a leftover of more
        ' than 0.01 either way is refused.
        If Math.Abs(insatt) > 0.01 Then
            MsgBox("Debetsumman är inte lika med kreditsumman.", vbCritical, "Felmeddelande")
            Exit Sub
        End If
        ' Checks that the number format works: parsing "99999999,99+" must give 99999999.99 within
        ' 0.001, otherwise the stored amounts could be read wrongly.
        If Math.Abs(SalToVal("99999999,99+") - 99999999.99) > 0.001 Then
            MsgBox("Ändra datorns inställningar av tal till standard.", vbCritical, "Felmeddelande")
            Exit Sub
        End If
        verifikation.datum = TextBox2.Text
        verifikation.text = TextBox3.Text
        For i = 0 To 9
            ' The account number is the first four characters of the combo text, so "1920 BANK"
            ' gives 1920; an empty row gives 0.
            verifikation.konto(i) = Val(Mid(myComboBoxArray(i).Text, 1, 4))
            verifikation.belopp(i) = SalToVal(myTextBoxArray(i).Text)
        Next
        ' VerPut writes the filled verifikation record, and Button2_Click then runs with the same
        ' sender and event arguments.
        VerPut()
        Button2_Click(sender, e)
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Detta är en guide
        Button2_Click(sender, e)
        ' DateString is MM-dd-yyyy, so characters 9–10, 1–2 and 4–5 give the yyMMdd form that
        ' DatumOK expects.
        TextBox2.Text = Mid(DateString, 9, 2) + Mid(DateString, 1, 2) + Mid(DateString, 4, 2)
        TextBox3.Text = "GUIDE EXEMPEL"
        ' In the example the two amounts ending in "+" add up to 400,00, the amount entered on the
        ' bank row, which ends in a different sign character.
        myComboBoxArray(0).Text = "1920 BANK"
        myTextBoxArray(0).Text = "400,00" & Chr(150)
        myComboBoxArray(1).Text = "6900 ÖVR KOSTNADER"
        myTextBoxArray(1).Text = "320,00+"
        myComboBoxArray(2).Text = "2640 INGÅENDE MOMS"
        myTextBoxArray(2).Text = "80,00+"
        ' Puts the caret at the end of the description text.
        TextBox3.SelectionStart = Len(TextBox3.Text)
        MsgBox("Guiden har fyllt i ett exempel på hur en verifikation kan bokföras. Om muspekaren hålls stilla över något inmatningsfält visas förklarande information. Programmet accepterar inte inmatning av gemena (små) bokstäver." + vbCr + vbCr + "För att ge namn åt en ny bokföringsbok, välj Spara bokföring som... under Arkiv i menyn. En redan sparad bokföringsbok öppnas med Öppna bokföring... under Arkiv i menyn." + vbCr + vbCr + "Klicka först på OK!", vbInformation, "Guide")
    End Sub


    Private Sub NyBokföringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NyBokföringToolStripMenuItem.Click
        BokNy()
        Cursor = Cursors.Default
    End Sub

    Private Sub SparaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SparaToolStripMenuItem.Click
        MsgBox("All bokföring sparas direkt i den öppnade bokföringsboken. Bokföringsboken kan sparas under att annat namn. Välj då Spara bokföring som... ", vbInformation, "Meddelande")
    End Sub

    Private Sub SparaBokföringSomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SparaBokföringSomToolStripMenuItem.Click
        ' ingenBokfil is True exactly when bokfil was empty on entry, and only then is the import
        ' or new-chart step offered.
        Dim ingenBokfil As Boolean = False ' True means no bok file was properly connected to FileNum 
        Dim bokfilOld, importfil As String
        Dim ersättSvar As MsgBoxResult
        Dim nollkontonamn(10000) As Object, fillangd As Integer
        Dim summa As Double
        Dim i, kontonr, importnr, postnr, mallkonto As Integer
        bokfilOld = bokfil
        If bokfil = "" Then ingenBokfil = True
        ' Any runtime error below jumps to Fel, which ends the program.
        On Error GoTo Fel
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' Cancelling here leaves bokfil unchanged.
        If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        bokfil = SaveFileDialog1.FileName
        If bokfil = bokfilOld Then
            MsgBox("Bokföringsboken är redan sparad med detta namn.", vbInformation, "Meddelande")
            Exit Sub
        End If
        If My.Computer.FileSystem.FileExists(SaveFileDialog1.FileName) = True Then
            ersättSvar = MsgBox("Bokföringsboken finns redan. Allt som sparats i bokföringsboken försvinner om du ersätter den. Vill du ersätta den?", vbCritical + MsgBoxStyle.YesNo, "Spara som...")
            If ersättSvar = MsgBoxResult.No Then
                ' The dialog is shown again in the folder of the last chosen file until a name
                ' that does not exist is picked; Cancel leaves the sub.
                Do
                    SaveFileDialog1.InitialDirectory = Mid(bokfil, 1, InStrRev(bokfil, "\"))
                    SaveFileDialog1.FileName = Mid(bokfil, InStrRev(bokfil, "\") + 1)
                    If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
                Loop While My.Computer.FileSystem.FileExists(SaveFileDialog1.FileName)
                bokfil = SaveFileDialog1.FileName
                ' With no previous book, BokPut writes a new one at the chosen path; otherwise the
                ' open book is copied to the new name.
                If bokfilOld = "" Then BokPut(bokfil)
                If bokfil <> bokfilOld And ingenBokfil = False Then DoFileCopy(bokfilOld, bokfil)
            ElseIf ersättSvar = MsgBoxResult.Yes Then
                If bokfilOld = "" Then BokPut(bokfil)
                If bokfil <> bokfilOld And ingenBokfil = False Then DoFileCopy(bokfilOld, bokfil)
            End If
        Else
            If bokfilOld = "" Then BokPut(bokfil)
            If bokfil <> bokfilOld And ingenBokfil = False Then DoFileCopy(bokfilOld, bokfil)
        End If
        If ingenBokfil Then
            Me.Cursor = Cursors.Default
            Dim hjsvar As MsgBoxResult
            hjsvar = MsgBox("Kontoplan, balanser och snabbkonteringar kan importeras från en annan bokföringsbok som väljs i nästa steg. Vill du välja en bokföringsbok att importera från?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Import")
            If hjsvar = MsgBoxResult.Yes Then
                ' Hit kommer man endast om man vill importera
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
                importfil = OpenFileDialog1.FileName
                ' The import file is made writable while it is read and set back to read-only once
                ' the templates are copied.
                If IO.File.Exists(importfil) Then IO.File.SetAttributes(importfil, IO.FileAttributes.Normal)
                If importfil = bokfil Then
                    MsgBox("Du kan inte importera från samma bokföringsbok som du importerar till. Importen avbryts.", vbCritical, "Felmeddelande")
                    Exit Sub
                End If
                ' FileNum is reopened on the new book with the record length of verksamhet,
                ' because the record length fixes where each record number sits in the file.
                FileClose(FileNum)
                fillangd = Len(verksamhet)
                FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
                importnr = FreeFile()
                ' importera från gammal bokföringsbok.
                FileOpen(importnr, importfil, OpenMode.Random, , , fillangd)
                FileGet(importnr, program, 1)
                ' Record 1 must hold a program name starting with "Bokis"; any other file ends the
                ' program.
                If Mid(program.namn, 1, 5) <> "Bokis" Then
                    MsgBox("Filen programmet försöker öppna är ingen bokföringsbok. Av säkerhetsskäl avbryts programkörningen.", vbCritical, "Varning")
                    End
                End If
                FileGet(importnr, verksamhet, 2)
                ' The fiscal year of the new book is reset to the current calendar year, as yyMMdd
                ' text built from DateString.
                verksamhet.startdatum = (Mid(DateString, 9, 2) + "0101")
                verksamhet.slutdatum = (Mid(DateString, 9, 2) + "1231")
                FilePut(FileNum, verksamhet, 2)
                FileClose(FileNum)
                FileClose(importnr)
                ' komplettering
                fillangd = Len(komplettering)
                FileOpen(importnr, importfil, OpenMode.Random, , , fillangd)
                ' Record 21, read with the length of komplettering, is copied unchanged.
                FileGet(importnr, komplettering, 21)
                FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
                FilePut(FileNum, komplettering, 21)
                FileClose(FileNum)
                FileClose(importnr)
                ' kontoplan
                fillangd = Len(konto(1000))
                FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
                FileOpen(importnr, importfil, OpenMode.Random, , , fillangd)
                ' Record 10000 works as a marker: its akt_saldo must exceed 0.5, otherwise the
                ' chart cannot be imported and the program ends.
                FileGet(importnr, konto(10000), 10000)
                If konto(10000).akt_saldo <= 0.5 Then
                    FileClose(importnr)
                    MsgBox("Det går inte att importera kontoplanen eftersom bokföringsboken du vill importera från använder kontoplan BAS 96 eller tidigare. Av säkerhetsskäl avslutas programmet.", vbExclamation, "Felmeddelande")
                    End
                End If
                For i = 1000 To 9999
                    FileGet(importnr, konto(i), i)
                    ' An account with a zero balance gets its name blanked to a space and
                    ' ing_saldo set to 0, and its old name is kept in nollkontonamn; accounts
                    ' 1000–2999 with a balance carry akt_saldo into ing_saldo, and higher accounts
                    ' reset akt_saldo to 0.
                    If System.Math.Abs(konto(i).akt_saldo) < 0.001 Then
                        ' Nollställ balanser till 0 i nya boken
                        nollkontonamn(i) = konto(i).namn
                        konto(i).namn = " "
                        konto(i).ing_saldo = 0
                    Else
                        If i < 3000 Then
                            konto(i).ing_saldo = konto(i).akt_saldo
                        Else
                            konto(i).akt_saldo = 0
                        End If
                    End If
                    FilePut(FileNum, konto(i), i)
                Next i
                summa = 0
                ' If the carried opening balances of 1000–2999 do not sum to zero within 0.001,
                ' the user is told to adjust them under Huvudbok.
                For kontonr = 1000 To 2999
                    summa = summa + konto(kontonr).ing_saldo
                Next
                If System.Math.Abs(summa) > 0.001 Then MsgBox("Importfilens utgående balanser bokförs som ingående balanser i den nya bokföringsboken. Dessa behöver uppdateras vilket görs under menyvalet Huvudbok.", vbInformation, "Meddelande")
                FileClose(importnr)
                UpdateComboBoxes()
                konto(10000).namn = ""
                FileClose(FileNum)
                fillangd = Len(verifikation)
                FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
                FileOpen(importnr, importfil, OpenMode.Random, , , fillangd)
                ' f runs 65–74, so postnr covers template records 3–12 in the verifikation record
                ' length, for example f = 65 gives record 3.
                For f As Integer = 65 To 74
                    postnr = f - 62
                    FileGet(importnr, autoverifikation, postnr)
                    For i = 0 To 9
                        mallkonto = autoverifikation.konto(i)
                        ' A template account whose name was blanked above gets its name back; this
                        ' needs FileNum reopened with the konto length and then back with the
                        ' verifikation length, and clearing nollkontonamn restores each account
                        ' only once.
                        If mallkonto <> 0 And Trim(nollkontonamn(mallkonto)) <> "" Then
                            FileClose(FileNum)
                            fillangd = Len(konto(1000))
                            FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
                            FileGet(FileNum, konto(mallkonto), mallkonto)
                            konto(mallkonto).namn = Trim(nollkontonamn(mallkonto))
                            FilePut(FileNum, konto(mallkonto), mallkonto)
                            FileClose(FileNum)
                            fillangd = Len(verifikation)
                            FileOpen(FileNum, bokfil, OpenMode.Random, , , fillangd)
                            nollkontonamn(mallkonto) = ""
                        End If
                    Next i
                    ' A template with no text is named after its position, so f = 65 gives "0" and
                    ' f = 74 gives "9".
                    If Trim(autoverifikation.text) = "" Then autoverifikation.text = Val(f - 65).ToString()
                    FilePut(FileNum, autoverifikation, postnr)
                Next f
                If IO.File.Exists(importfil) Then IO.File.SetAttributes(importfil, IO.FileAttributes.ReadOnly)
                FileClose(importnr)
                ' snabbkonteringarnas namn i menyn
                For i = 0 To 9
                    ' Menu item i takes its caption from template record i + 3, the same records
                    ' just written.
                    FileGet(FileNum, autoverifikation, i + 3)
                    If autoverifikation.text <> "" Then myToolStripMenuItemArray(i).Text = Trim(autoverifikation.text)
                Next i
            Else ' no selection for import bok is done
                ' Without an import, a new chart of accounts can be generated into the new book
                ' instead.
                If MsgBox("Ska programmet skapa en kontoplan anpassad till förenklat årsbokslut?.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Skapa konton") = MsgBoxResult.Yes Then
                    MakeKontoplan(bokfil)
                End If
            End If ' Import
            MsgBox("Kontrollera uppgifterna och ändra vid fel i egenskapsfönstret som visas i nästa steg. Det går också att ändra detta senare.", vbInformation, "Meddelande")
            Me.Cursor = Cursors.Default
            ' Form2 is shown modally so the properties can be checked before the label shows the
            ' business name.
            Form2.ShowDialog()
            Label6.Text = verksamhet.namn
            Label7.Text = ""
        End If
        Exit Sub
' Any runtime error after On Error GoTo lands here, shows a message and ends the whole program.
Fel:
        MsgBox("Ett allvarligt undantagsfel uppstod då du försökte spara bokföringsboken eller vid importering. Av säkerhetsskäl avslutas programmet", vbCritical, "Felmeddelande")
        End
    End Sub

End Class

' Posts vouchers to a random-access ledger file, converts and checks amounts, account numbers and
' dates, refreshes the account pickers, and writes text listings of vouchers and accounts. In the
' ledger file named by bokfil, each account record sits at the record number equal to its account
' number, and voucher n sits at record n + 2290. The shared FileNum handle is closed and reopened
' with whichever record length the next access needs. VerPut sends the ten row amounts through
' SalToVal and Value into account balances, then stores the voucher; ValToSal turns amounts back
' into signed text for the listings. Each listing is written to a file under applicationdatapath
' and opened through Shell with exportfil.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Partial Module Module1

    Sub VerPut()

        ' Any read or write error jumps to Fel, which shows a message and ends the whole program.
        On Error GoTo Fel

        ' Reopens the ledger with the length of one account record, so FilePut record numbers
        ' address account slots.
        FileClose(FileNum)
        FileNum = FreeFile()
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(konto(1000)))

        'Bokför beloppen

        Dim n As Integer

        With Form1
            For n = 0 To 9
                ' VB "And" does not short-circuit, so Value runs even on an empty box; it returns
                ' 0 there. Rows whose magnitude is below 0.001 are skipped.
                If .myTextBoxArray(n).Text <> "" And Math.Abs(Value(.myTextBoxArray(n).Text)) > 0.001 Then
                    ' Val reads the leading number of the combo text, e.g. "3010 Försäljning"
                    ' gives 3010.
                    Dim kontonr As Integer = Val(Mid(.myComboBoxArray(n).Text, 1, 5))
                    ' Mid from position 5 starts at the space after a four-digit number, so the
                    ' trimmed name is "Försäljning".
                    konto(kontonr).namn = Trim(Mid(.myComboBoxArray(n).Text, 5))
                    ' SalToVal handles a trailing minus sign, so credits lower the running
                    ' balance.
                    konto(kontonr).akt_saldo += SalToVal(.myTextBoxArray(n).Text)
                    FilePut(FileNum, konto(kontonr), kontonr)
                End If
            Next
        End With

        FileClose(FileNum)
        ' Rebuilds every account list so that names edited in the rows appear there.
        UpdateComboBoxes()

        FileNum = FreeFile()

        'Spara verifikationen

        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))
        ' Voucher 1 goes to record 2291, the same offset Verifikationslista reads from.
        FilePut(FileNum, verifikation, verifikationsnummer + 2290)
        ' The text cache is filled only for voucher numbers below 999.
        If verifikationsnummer < 999 Then text(verifikationsnummer) = Trim(verifikation.text)

        verifikationsdatum_min = Math.Min(verifikation.datum, verifikationsdatum_min)
        verifikationsdatum_max = Math.Max(verifikation.datum, verifikationsdatum_max)

        ' The counter always points at the next free voucher number; a value of 1 means nothing
        ' has been posted.
        verifikationsnummer += 1
        Form1.TextBox1.Text = verifikationsnummer.ToString

        If RensaDatum Then Form1.TextBox2.Text = ""

        If Not licens Then
            If Locked() Then
                MsgBox("Bokföringen omfattar nu mer än tre bokföringsmånader. Programmet har begränsat tillgång till Huvudbok och Rapporter. Full tillgång fås igen då licens köpts.")
            End If
        End If

        If verifikationsnummer > verifikationsmax And Not licens Then
            Form1.Button1.Enabled = False
            MsgBox("I denna version av programmet kan max " & verifikationsmax & " verifikationer bokföras.", MsgBoxStyle.Information, "Meddelande")
        End If

        Exit Sub

Fel:

        MsgBox("Det gick inte att läsa eller skriva i bokföringsboken. Av säkerhetsskäl avslutas nu Bokis Express.", MsgBoxStyle.Critical, "Felmeddelande")
        End

    End Sub

    Function Value(ByVal dectal As String) As Double

        Dim i As Short

        ' A blank or whitespace-only amount counts as zero.
        If Trim(dectal) = "" Then Return 0

        ' Val stops at a comma, so the limit is checked on the part before it; "150000000,5" is
        ' replaced by "99999999.99".
        If Math.Abs(Val(dectal)) > 99999999.99 Then
            MsgBox("Belopp mindre än 100 miljoner kan bokföras. Programmet justerar beloppet.", MsgBoxStyle.Critical, "Felmeddelande")
            If Val(dectal) < 0 Then dectal = "-99999999.99" Else dectal = "99999999.99"
        End If

        ' Turns decimal commas into points so that Val reads them, e.g. "12,50" becomes "12.50",
        ' which gives 12.5.
        For i = 1 To Len(dectal)
            If Mid(dectal, i, 1) = "," Then dectal = Left(dectal, i - 1) & "." & Right(dectal, Len(dectal) - i)
        Next i

        Return Val(dectal)

    End Function

    Function SalToVal(ByRef saldo As String) As Double

        ' saldo is ByRef, so the caller's string also gets the Chr(150) sign replaced by "-".
        saldo = saldo.Replace(Chr(150), "-"c)
        If Trim(saldo) = "" Then Return 0
        ' A trailing "-" marks a negative amount: Val reads "125,00-" as 125, which becomes -125.
        If Right(saldo, 1) = "-" Then Return -1 * Value(saldo)
        Return Value(saldo)

    End Function

    Function ValToSal(ByRef varde As Double, ByRef formering As String) As String

        Dim sal As String

        ' Negatives are written as the absolute value followed by Chr(150); all other values get
        ' "+".
        If varde < 0 Then
            sal = String.Format("{0:" & formering & "}", Math.Abs(varde)) & Chr(150)
        Else
            sal = String.Format("{0:" & formering & "}", varde) & "+"
        End If

        ' When a zero formats as "0,00", the sign is replaced by a space so zero carries no sign.
        If Trim(sal) = "0,00+" Or Trim(sal) = "0,00" & Chr(150) Then sal = Left(sal, Len(sal) - 1) & " "
        Return sal

    End Function

    Function KontoOK(ByVal konto As String) As Boolean

        ' Starts as True and stays True unless one of the checks below fails.
        KontoOK = True

        ' The first five characters must give 1000–9999, e.g. "999 Kassa" fails.
        If Val(Mid(konto, 1, 5)) > 9999 Or Val(Mid(konto, 1, 5)) < 1000 Then
            MsgBox("Kontonumret ska vara 1000-9999 och följas av ett mellanslag.", MsgBoxStyle.Critical, "Felmeddelande")
            Return False
        Else
            If Trim(Mid(konto, 5)) = "" Then
                MsgBox("Kontot saknar beskrivande text.", MsgBoxStyle.Critical, "Felmeddelande")
                Return False
            End If
        End If

    End Function

    Function DatumOK(ByVal Datum As String) As Boolean

        ' Gives February 29 days; the leap-year check on the next lines narrows this.
        Static dutal(13) As Short
        dutal(1) = 31 : dutal(2) = 29 : dutal(3) = 31 : dutal(4) = 30 : dutal(5) = 31 : dutal(6) = 30 : dutal(7) = 31 : dutal(8) = 31 : dutal(9) = 30 : dutal(10) = 31 : dutal(11) = 30 : dutal(12) = 31

        DatumOK = False

        ' Expects YYMMDD. "230229" fails because 23 Mod 4 is 3, while "240229" passes.
        If Len(Datum) = 6 Then
            If Val(Mid(Datum, 1, 2)) < 0 Then Exit Function
            If Val(Mid(Datum, 3, 2)) < 1 Or Val(Mid(Datum, 3, 2)) > 12 Then Exit Function
            If Mid(Datum, 3, 2) = "02" And Mid(Datum, 5, 2) = "29" And Val(Mid(Datum, 1, 2)) Mod 4 <> 0 Then Exit Function
            If Val(Mid(Datum, 5, 2)) > dutal(Val(Mid(Datum, 3, 2))) Or Val(Mid(Datum, 5, 2)) < 1 Then Exit Function
            DatumOK = True
        End If

    End Function

    Sub UpdateComboBoxes()

        Dim kontoTexten As String

        Form3.ComboBox1.Items.Clear()
        Form4.ListBox1.Items.Clear()

        ' The first list row is the all-accounts entry, so account rows in Form4 start at index 1.
        Form4.ListBox1.Items.Add("SAMTLIGA KONTON")

        Dim n As Integer

        For n = 0 To 9
            Form1.myComboBoxArray(n).Items.Clear()
        Next

        For n = 1000 To 9999
            If Trim(konto(n).namn) <> "" Then
                kontoTexten = Trim(n.ToString) & " " & Trim(konto(n).namn)
                ' Only accounts below 3000 are offered in Form3's combo box.
                If n < 3000 Then Form3.ComboBox1.Items.Add(kontoTexten)
                Form4.ListBox1.Items.Add(kontoTexten)
                For i = 0 To 9
                    Form1.myComboBoxArray(i).Items.Add(kontoTexten)
                Next
            End If
        Next

    End Sub

    Sub DoFileCopy(ByVal bokfilOld As String, ByVal bokfil As String)

        ' Releases the ledger handle so the target file can be deleted and the new copy opened.
        FileClose(FileNum)

        If My.Computer.FileSystem.FileExists(bokfil) Then
            ' Clears attributes such as read-only before deleting an existing target.
            SetAttr(bokfil, FileAttribute.Normal)
            My.Computer.FileSystem.DeleteFile(bokfil)
        End If

        FileCopy(bokfilOld, bokfil)
        ' After the copy, the source ledger is set to read-only.
        If IO.File.Exists(bokfilOld) Then IO.File.SetAttributes(bokfilOld, IO.FileAttributes.ReadOnly)

        ' The window title takes the part of the path after the last backslash.
        If Len(bokfil) > 4 Then Form1.Text = Mid(bokfil, InStrRev(bokfil, "\") + 1) & " - " & ProgrameName

        RecentPut(bokfil)

        FileNum = FreeFile()
        ' Leaves FileNum open on the new ledger with voucher-sized records.
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))

    End Sub

    Sub Verifikationslista(ByRef first As Short)

        On Error GoTo Fel

        Dim ver As Integer

        Form1.Cursor = Cursors.WaitCursor

        If verifikationsnummer = 1 Then
            MsgBox("Inga verifikationer har bokförts.", MsgBoxStyle.Information, "Meddelande")
            Exit Sub
        End If

        ' Closes the ledger while the output file is opened; it is reopened below for reading
        ' vouchers.
        FileClose(FileNum)
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Ver.txt") Then SetAttr(applicationdatapath & "\Ver.txt", FileAttribute.Normal)

        ver = FreeFile()
        FileOpen(ver, applicationdatapath & "\Ver.txt", OpenMode.Output)

        PrintLine(ver)
        PrintLine(ver, Tab(2), "VERIFIKATIONSLISTA FÖR " & verksamhet.namn)
        PrintLine(ver, Tab(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper & " (www.bokforing.example)")
        PrintLine(ver, Tab(2), "RÄKENSKAPSÅR " & _
                  String.Format("{0:0#####}", verksamhet.startdatum) & "-" & _
                  String.Format("{0:0#####}", verksamhet.slutdatum))
        PrintLine(ver)
        PrintLine(ver, Tab(2), "VER", Tab(8), "DATUM", Tab(15), "TEXT", Tab(39), "KONTO", Tab(64), "BELOPP")
        PrintLine(ver, Tab(2), New String("-", 68))

        FileNum = FreeFile()
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))

        Dim vernr As Object
        ' Lists every voucher from first up to the last one posted.
        For vernr = first To verifikationsnummer - 1

            FileGet(FileNum, verifikation, vernr + 2290)
            Print(ver, Tab(2), Trim(vernr), Tab(8), String.Format("{0:0#####}", verifikation.datum), Tab(15), verifikation.text)

            Dim i As Short
            For i = 0 To 9
                ' An account number of 0 marks an unused voucher row.
                If verifikation.konto(i) <> 0 Then
                    Print(ver, Tab(39), Trim(Str(verifikation.konto(i))) & " " & konto(verifikation.konto(i)).namn)
                    ' Right-aligns the amount in 12 characters: "125,00+" has 7 characters, so 5
                    ' spaces are added before it.
                    PrintLine(ver, Tab(58), Space(12 - Len((ValToSal(verifikation.belopp(i), "#######0.00")))) & ValToSal(verifikation.belopp(i), "#######0.00"))
                End If
            Next

        Next

        FileClose(ver)

        ' Opens the finished text file in the external program named by exportfil.
        Shell(exportfil & " """ & applicationdatapath & "\Ver.txt""", AppWinStyle.NormalFocus)
        Exit Sub

Fel:

        If ver <> 0 Then FileClose(ver) ' FileClose(0) would close the ledger too.
        MsgBox("Ett oväntat fel uppstod vid generering av verifikationslista.", MsgBoxStyle.Critical, "Felmeddelande")

    End Sub

    Sub Kontolista()

        On Error GoTo Fel

        Form1.Cursor = Cursors.WaitCursor

        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Konto.txt") Then SetAttr(applicationdatapath & "\Konto.txt", FileAttribute.Normal)

        Dim konton As Integer = FreeFile()
        FileOpen(konton, applicationdatapath & "\Konto.txt", OpenMode.Output)

        PrintLine(konton)
        PrintLine(konton, Tab(2), "KONTOLISTA FÖR " & verksamhet.namn)
        PrintLine(konton, Tab(2), "BOKFÖRINGSPROGRAM BOKIS EXPRESS (www.bokforing.example)")
        PrintLine(konton, Tab(2), "RÄKENSKAPSÅR " & String.Format("{0:0#####}", verksamhet.startdatum) & "-" & String.Format("{0:0#####}", verksamhet.slutdatum))
        PrintLine(konton, Tab(2), New String("-", 68))

        Dim kontonr As Short
        ' Walks the whole account number range in ascending order and skips slots that have no
        ' name.
        For kontonr = 1000 To 9999
            If Trim(konto(kontonr).namn) <> "" Then
                Print(konton, Tab(2), String.Format("{0:####}", kontonr) & " " & konto(kontonr).namn)
            End If
        Next

        FileClose(konton)
        Shell(exportfil & " """ & applicationdatapath & "\Konto.txt""", AppWinStyle.NormalFocus)
        Exit Sub

Fel:
        If konton <> 0 Then FileClose(konton) ' FileClose(0) would close the ledger too.
        MsgBox("Ett oväntat fel uppstod vid generering av kontolista.", MsgBoxStyle.Critical, "Felmeddelande")

    End Sub

End Module

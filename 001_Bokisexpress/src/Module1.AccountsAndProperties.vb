' Builds account statements, saves single account records, the recent-ledger path and business and
' licence properties, and checks an opened ledger for consistency. The ledger is one random-access
' file read and written through the shared file number FileNum. It holds records of different
' types at fixed record numbers: properties at 2, supplementary data at 21, each account at its
' own account number, and vouchers from 2291. FileNum is reopened with the record length of
' whatever type is accessed. The routines that reopen it end by leaving it open with the voucher
' record length, which integritetskontrollera reads with.
Partial Module Module1

    Sub Kontoutdrag(ByVal kontonummer As Integer)

        On Error GoTo felmeddelande

        Form1.Cursor = Cursors.WaitCursor

        ' SetAttr with vbNormal clears attributes such as read-only, so the Output open below can
        ' overwrite the previous statement.
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Utdrag.txt") = True Then
            SetAttr(applicationdatapath & "\Utdrag.txt", vbNormal)
        End If

        Dim kontoname As String
        Dim utdragfil As Integer = FreeFile()
        FileOpen(utdragfil, applicationdatapath & "\Utdrag.txt", OpenMode.Output, , , 32767)

        Dim k1 As Short
        For k1 = 1000 To 9999
            ' And binds tighter than Or, so this reads (named And kontonummer = 10000) Or k1 =
            ' kontonummer. Passing 10000 prints every named account. Passing, for example, 1930
            ' prints only that account, even if it has no name.
            If Trim(konto(k1).namn) <> "" And kontonummer = 10000 Or k1 = kontonummer Then
                kontoname = Trim(Str(k1) & " " & konto(k1).namn)
                ' The running balance starts from the opening balance and grows by each matching
                ' voucher amount.
                Dim saldo As Double = konto(k1).ing_saldo
                PrintLine(utdragfil)
                PrintLine(utdragfil, TAB(2), "KONTOUTDRAG " & kontoname & " FÖR " & verksamhet.namn)
                PrintLine(utdragfil, TAB(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper & " (www.program.example)")
                PrintLine(utdragfil, TAB(2), "RÄKENSKAPSÅR " & String.Format("{0:0#####}", verksamhet.startdatum) & "-" & String.Format("{0:0#####}", verksamhet.slutdatum))
                If verifikationsnummer > 1 Then PrintLine(utdragfil, TAB(2), "FRÅN OCH MED VER. 1 TILL OCH MED VER. " & verifikationsnummer - 1)
                PrintLine(utdragfil)
                PrintLine(utdragfil, TAB(2), "VER", TAB(8), "DATUM", TAB(15), "TEXT", TAB(45), "BELOPP", TAB(65), "SALDO")
                PrintLine(utdragfil, TAB(2), New String("-"c, 68))
                Print(utdragfil, TAB(15), "INGÅENDE SALDO")
                ' Padding with spaces right-aligns the amount in a 13-character column.
                PrintLine(utdragfil, TAB(57), Space(13 - Len(ValToSal(konto(k1).ing_saldo, "########0.00"))) + ValToSal(konto(k1).ing_saldo, "########0.00"))

                Dim verifiknummer_cnt, kontopos As Object

                FileClose(FileNum)
                FileNum = FreeFile()
                ' Vouchers are stored at record number voucher + 2290, so voucher 1 is record
                ' 2291; the record length must be the voucher length for these positions to hold.
                FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))
                For verifiknummer_cnt = 1 To verifikationsnummer - 1
                    FileGet(FileNum, verifikation, verifiknummer_cnt + 2290)
                    ' Each voucher has ten account/amount slots. A voucher that uses the account
                    ' in two slots prints two lines.
                    For kontopos = 0 To 9
                        ' The account number is taken back from the first four characters of
                        ' kontoname. Str(1930) gives " 1930", and the Trim above makes "1930 Bank"
                        ' yield 1930.
                        If verifikation.konto(kontopos) = Val(Left(kontoname, 4)) Then
                            Print(utdragfil, TAB(2), Trim(CStr(verifiknummer_cnt)), TAB(8), String.Format("{0:0#####}", verifikation.datum), TAB(15), verifikation.text)
                            Print(utdragfil, TAB(39), Space(12 - Len(ValToSal(verifikation.belopp(kontopos), "#######0.00"))) + ValToSal(verifikation.belopp(kontopos), "#######0.00"))
                            saldo += verifikation.belopp(kontopos)
                            PrintLine(utdragfil, TAB(57), Space(13 - Len(ValToSal(saldo, "#######0.00"))) + ValToSal(saldo, "########0.00"))
                        End If
                    Next
                Next

                PrintLine(utdragfil)
            End If
        Next
        FileClose(utdragfil)

        ' Hands the finished text file to the program in exportfil for display.
        Shell(exportfil & " """ & applicationdatapath & "\Utdrag.txt""", AppWinStyle.NormalFocus)

        Exit Sub

felmeddelande:

        If utdragfil <> 0 Then FileClose(utdragfil) ' FileClose(0) would close the ledger too.
        MsgBox("Ett oväntat fel uppstod vid generering av kontoutdrag.", MsgBoxStyle.Critical, "Felmeddelande")

    End Sub

    ''' <summary>
    ''' Writes one account at the record number equal to its account number, using the account
    ''' record length. It then restores the voucher record length and rebuilds the combo boxes from
    ''' the updated accounts.
    ''' </summary>
    Sub KontoPut(ByVal kontonummer As Integer)
        FileClose(FileNum)
        FileNum = FreeFile()
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(konto(1000)))
        FilePut(FileNum, konto(kontonummer), kontonummer)
        FileClose(FileNum)
        FileNum = FreeFile()
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))
        'skapa uppdaterade comboboxar
        UpdateComboBoxes()
    End Sub

    ''' <summary>
    ''' Output mode truncates the file, so Recent.txt holds only the path just written.
    ''' </summary>
    Sub RecentPut(ByVal bokfil As String)
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Recent.txt") = True Then
            SetAttr(applicationdatapath & "\Recent.txt", vbNormal)
        End If
        Dim recentfil As Integer = FreeFile()
        FileOpen(recentfil, applicationdatapath & "\Recent.txt", OpenMode.Output, , , -1)
        PrintLine(recentfil, bokfil)
        FileClose(recentfil)
    End Sub

    Sub EgenskaperPut(ByVal bokfil As String)
        FileClose(FileNum)
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verksamhet))
        verksamhet.namn = Form2.TextBox1.Text
        verksamhet.startdatum = CInt(Form2.TextBox4.Text)
        verksamhet.slutdatum = CInt(Form2.TextBox5.Text)
        If verksamhet.namn = "" Then verksamhet.namn = "NY VERKSAMHET"
        ' DateString is MM-dd-yyyy, so Mid(…, 9, 2) gives the two-digit year; in 2024 a missing
        ' start date becomes 240101 and a missing end date becomes 241231.
        If verksamhet.startdatum = 0 Then verksamhet.startdatum = CInt(Mid(DateString, 9, 2) & "0101")
        If verksamhet.slutdatum = 0 Then verksamhet.slutdatum = CInt(Mid(DateString, 9, 2) & "1231")
        FilePut(FileNum, verksamhet, 2)
        FileClose(FileNum)

        'uppdatera licensinformation
        If Form2.TextBox2.Text <> "**********" Then komplettering.organisationsnummer = Form2.TextBox2.Text
        ' A field still showing the mask keeps the stored value. Hyphens and spaces are then
        ' stripped, so "556677-8899" is stored as "5566778899".
        komplettering.organisationsnummer = komplettering.organisationsnummer.Replace("-", "")
        komplettering.organisationsnummer = komplettering.organisationsnummer.Replace(" ", "")
        If Form2.TextBox3.Text <> "**********" Then komplettering.nyckel = Form2.TextBox3.Text
        komplettering.nyckel = komplettering.nyckel.Replace("-", "")
        komplettering.nyckel = komplettering.nyckel.Replace(" ", "")
        ' The licence flag and label follow NyckelOK's result on the trimmed name, organisation
        ' number and key.
        If NyckelOK(Trim(verksamhet.namn), Trim(komplettering.organisationsnummer), Trim(komplettering.nyckel)) Then
            Form1.Label8.Text = "Licens till:"
            licens = True
        Else
            licens = False
            Form1.Label8.Text = "Licens saknas."
        End If

        ' The supplementary record uses its own record length at record 21, so the file is
        ' reopened with that length before writing.
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(komplettering))
        FilePut(FileNum, komplettering, 21)
        FileClose(FileNum)

        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation))

        Form1.Label6.Text = verksamhet.namn
        Form1.Label7.Text = ""
    End Sub


    ''' <summary>
    ''' Makes two passes over all vouchers. The first checks that every used slot names an existing
    ''' account. The second recomputes each account's balance and compares it with the stored
    ''' current balance. On any mismatch it shows an error, blanks Recent.txt, closes the ledger and
    ''' ends the program.
    ''' </summary>
    Sub integritetskontrollera()

        Dim konton_cnt, verifiknummer_cnt, kontopos As Integer
        Dim start_saldo As Double

        For verifiknummer_cnt = 1 To verifikationsnummer - 1
            FileGet(FileNum, verifikation, verifiknummer_cnt + 2290)
            ' Only vouchers 1 to 998 have their text cached in text.
            If verifiknummer_cnt < 999 Then
                text(verifiknummer_cnt) = Trim(verifikation.text)
            End If
            For kontopos = 0 To 9
                Dim konto_index As Short = verifikation.konto(kontopos)
                ' Account 0 marks an unused slot and is skipped.
                If Not (konto_index = 0) Then
                    If Trim(konto(konto_index).namn) = "" Then
                        'fel
                        MsgBox("Bokföringsboken du försöker öppna är skadad och kan inte läsas av Bokis Express. Av säkerhetsskäl avslutas nu programmet.", MsgBoxStyle.Critical, "Felmeddelande")
                        'ta bort filen från recentfil
                        Dim recentfil As Integer = FreeFile()
                        FileOpen(recentfil, applicationdatapath & "\Recent.txt", OpenMode.Output, , , -1)
                        PrintLine(recentfil, "")
                        FileClose(recentfil)
                        FileClose(FileNum)

                        End
                    End If
                End If
            Next kontopos
            ' The minimum and maximum are not reset here, so they combine with whatever values
            ' they held before the call.
            verifikationsdatum_min = Math.Min(verifikation.datum, verifikationsdatum_min)
            verifikationsdatum_max = Math.Max(verifikation.datum, verifikationsdatum_max)
        Next verifiknummer_cnt

        For konton_cnt = 1000 To 9999
            ' Only accounts whose trimmed name differs from konto(10000).namn are checked.
            If Trim(konto(konton_cnt).namn) <> konto(10000).namn Then
                start_saldo = konto(konton_cnt).ing_saldo
                For verifiknummer_cnt = 1 To verifikationsnummer - 1
                    FileGet(FileNum, verifikation, verifiknummer_cnt + 2290)
                    For kontopos = 0 To 9
                        If verifikation.konto(kontopos) = konton_cnt Then
                            start_saldo += verifikation.belopp(kontopos)
                        End If
                    Next kontopos
                Next verifiknummer_cnt
                ' Example: an opening balance of 100 with voucher amounts +50 and -30 gives 120. A
                ' stored 120.0004 passes the 0.001 tolerance, but 120.01 fails.
                If Math.Abs(start_saldo - konto(konton_cnt).akt_saldo) > 0.001 Then
                    'fel
                    MsgBox("Bokföringsboken du försöker öppna är skadad och kan inte läsas av Bokis Express. Av säkerhetsskäl avslutas nu programmet.", MsgBoxStyle.Critical, "Felmeddelande")
                    'ta bort filen från recentfil
                    Dim recentfil As Integer = FreeFile()
                    FileOpen(recentfil, applicationdatapath & "\Recent.txt", OpenMode.Output, , , -1)
                    PrintLine(recentfil, "")
                    FileClose(recentfil)
                    FileClose(FileNum)
                    End
                End If
            End If
        Next konton_cnt
    End Sub

End Module

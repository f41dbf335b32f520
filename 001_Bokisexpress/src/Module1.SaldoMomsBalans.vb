' Builds three fixed-column plain-text reports from the in-memory konto account table: a balance
' list, a VAT reconciliation and a balance sheet. Each routine follows the same path. It runs its
' guard checks, resets the attributes of any earlier report file and opens that file for output on
' a free handle. It then writes a header from verksamhet and verifikationsnummer, walks
' account-number ranges of konto, closes the file and hands its quoted path to the exportfil
' program through Shell. A run-time error jumps to a per-routine handler that closes the handle if
' one was taken and shows a message.
Partial Module Module1


    Public Sub Saldolista()

        'Detta förfarande skapar en (pdf)rapport över alla konton
        'med saldo och deras ingående och utgående saldon.
        On Error GoTo Felhantering
        Form1.Cursor = Cursors.WaitCursor

        Dim r As Integer

        
        ' An earlier report file may carry attributes such as read-only; resetting them to Normal
        ' lets the Output open below overwrite it instead of failing.
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Saldo.txt") Then SetAttr(applicationdatapath & "\Saldo.txt", FileAttribute.Normal)
        ' r stays 0 until FreeFile returns, which the error handler uses to tell whether a handle
        ' was taken.
        r = FreeFile()

        FileOpen(r, applicationdatapath & "\Saldo.txt", OpenMode.Output)

        PrintLine(r)
        PrintLine(r, TAB(2), "SALDOLISTA FÖR " & verksamhet.namn)
        PrintLine(r, TAB(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper & " (www.bokforing.example)")
        ' For numeric dates the 0##### pattern forces at least six digits, so 10101 prints as
        ' 010101.
        PrintLine(r, TAB(2), "RÄKENSKAPSÅR " & String.Format("{0:0#####}", verksamhet.startdatum) & "-" & String.Format("{0:0#####}", verksamhet.slutdatum))
        ' The last posted voucher is verifikationsnummer - 1; at 1 nothing has been posted and the
        ' range line is left out.
        If verifikationsnummer > 1 Then PrintLine(r, TAB(2), "FRÅN OCH MED VER. 1 TILL OCH MED VER. " & CStr(verifikationsnummer - 1))
        PrintLine(r)
        PrintLine(r, TAB(34), "INGÅENDE SALDO", TAB(56), "UTGÅENDE SALDO")
        PrintLine(r, TAB(2), New String("-", 68))

        'Tillgångar och skulder

        For t As Short = 1000 To 2999
            ' Accounts 1000-2999 show both opening and current balance; slots whose trimmed name
            ' is blank are skipped.
            If Trim(konto(t).namn) <> "" Then
                Print(r, TAB(2), Trim(t) & " " & konto(t).namn)
                ' Amounts are right-aligned in a 13-character field: a 7-character value such as
                ' 1234.50 gets 6 leading spaces. A value longer than 13 characters gives Space a
                ' negative count, which raises an error and ends in the handler.
                Print(r, TAB(35), Space(13 - Len(ValToSal(konto(t).ing_saldo, "########0.00"))) & ValToSal(konto(t).ing_saldo, "########0.00"))
                PrintLine(r, TAB(57), Space(13 - Len(ValToSal(konto(t).akt_saldo, "########0.00"))) & ValToSal(konto(t).akt_saldo, "########0.00"))
            End If
        Next

        'Kostnader och intäkter

        For t As Short = 3000 To 9999
            ' Accounts 3000-9999 print only the current balance, so their opening column stays
            ' empty.
            If Trim(konto(t).namn) <> "" Then
                Print(r, TAB(2), Trim(t) & " " & konto(t).namn)
                PrintLine(r, TAB(57), Space(13 - Len(ValToSal(konto(t).akt_saldo, "########0.00"))) & ValToSal(konto(t).akt_saldo, "########0.00"))
            End If
        Next

        FileClose(r)

        ' The path is wrapped in quotes so a data folder containing spaces reaches exportfil as
        ' one argument.
        Shell(exportfil & " """ & applicationdatapath & "\Saldo.txt""", AppWinStyle.NormalFocus)

        Exit Sub

Felhantering:

        If r <> 0 Then FileClose(r) ' FileClose(0) would close the ledger too.
        MsgBox("Ett oväntat fel uppstod vid generering av saldolista.", MsgBoxStyle.Critical, "Felmeddelande")

    End Sub

    Public Sub Momsrapport()

        'Detta förfarande genomför en avstämning
        'av momskonton innan en momsdeklaration upprättas.
        On Error GoTo Felhantering
        Form1.Cursor = Cursors.WaitCursor

        Dim r As Integer


        ' With no vouchers posted the routine returns before opening the file, so an earlier
        ' Moms.txt is left as it was.
        If verifikationsnummer = 1 Then
            MsgBox("Inga verifikationer har bokförts.", MsgBoxStyle.Information, "Meddelande")
            Exit Sub
        End If


        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Moms.txt") Then SetAttr(applicationdatapath & "\Moms.txt", FileAttribute.Normal)
        r = FreeFile()

        FileOpen(r, applicationdatapath & "\Moms.txt", OpenMode.Output)

        PrintLine(r)
        PrintLine(r, TAB(2), "UNDERLAG TILL MOMSRAPPORT FÖR " & Trim(verksamhet.namn))
        PrintLine(r, TAB(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper & " (www.bokforing.example)")
        PrintLine(r, TAB(2), "RÄKENSKAPSÅR " & String.Format("{0:0#####}", verksamhet.startdatum) & "-" & String.Format("{0:0#####}", verksamhet.slutdatum))
        If verifikationsnummer > 1 Then PrintLine(r, TAB(2), "TILL OCH MED VERIFIKATION " & CStr(verifikationsnummer - 1))
        PrintLine(r)
        PrintLine(r, TAB(34), "              ", TAB(56), "         SALDO")
        PrintLine(r, TAB(2), New String("-", 68))

        ' The 2640-2649 range is listed first, then 2610-2639. An account is listed only when its
        ' trimmed name differs from the name held in slot 10000, which is the comparison value
        ' here instead of a blank test.
        For t As Short = 2640 To 2649
            If Trim(konto(t).namn) <> konto(10000).namn Then
                Print(r, TAB(2), Trim(t) & " " & konto(t).namn)
                PrintLine(r, TAB(57), Space(13 - Len(ValToSal(konto(t).akt_saldo, "########0.00"))) & ValToSal(konto(t).akt_saldo, "########0.00"))
            End If
        Next

        For t As Short = 2610 To 2639
            If Trim(konto(t).namn) <> konto(10000).namn Then
                Print(r, TAB(2), Trim(t) & " " & konto(t).namn)
                PrintLine(r, TAB(57), Space(13 - Len(ValToSal(konto(t).akt_saldo, "########0.00"))) & ValToSal(konto(t).akt_saldo, "########0.00"))
            End If
        Next

        FileClose(r)
        Shell(exportfil & " """ & applicationdatapath & "\Moms.txt""", AppWinStyle.NormalFocus)
        Exit Sub

Felhantering:

        If r <> 0 Then FileClose(r) ' FileClose(0) would close the ledger too.
        MsgBox("Ett oväntat fel uppstod vid generering av momsrapport.", MsgBoxStyle.Critical, "Felmeddelande")

    End Sub

    Public Sub Balansrapport()

        'Detta förfarande skapar en balansräkning per 
        'slutet av räkenskapsåret.
        On Error GoTo Felhantering
        Form1.Cursor = Cursors.WaitCursor

        Dim r As Integer
        Dim t As Short
        Dim resultat As Double
        Dim summatillgangar As Double 'Bearbetningsfält
        Dim summaskuldereget As Double


        ' kontointervall is checked before the voucher check; when it returns False the routine
        ' exits without writing Balans.txt.
        If Not kontointervall() Then Exit Sub

        If verifikationsnummer = 1 Then
            MsgBox("Inga verifikationer har bokförts.", MsgBoxStyle.Information, "Meddelande")
            Exit Sub
        End If


        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Balans.txt") Then SetAttr(applicationdatapath & "\Balans.txt", FileAttribute.Normal)
        r = FreeFile()

        FileOpen(r, applicationdatapath & "\Balans.txt", OpenMode.Output)

        PrintLine(r)
        PrintLine(r, TAB(2), "BALANSRAPPORT FÖR " & Trim(verksamhet.namn))
        PrintLine(r, TAB(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper & " (www.bokforing.example)")
        PrintLine(r, TAB(2), "RÄKENSKAPSÅR " & String.Format("{0:0#####}", verksamhet.startdatum) & "-" & String.Format("{0:0#####}", verksamhet.slutdatum))
        ' Str keeps a leading space for positive numbers, which supplies the gap after VER.
        PrintLine(r, TAB(2), "FR.O.M VER. 1  T.O.M VER." & Str(verifikationsnummer - 1))
        PrintLine(r)
        PrintLine(r, "                                        ING.BALANS         UTG.BALANS")
        PrintLine(r, TAB(2), New String("-", 68))

        summaskuldereget = 0
        summatillgangar = 0

        PrintLine(r, TAB(2), "TILLGÅNGAR")
        PrintLine(r)

        ' The sum runs over every account in the range, named or not; only printing depends on the
        ' name test.
        For t = 1000 To 1599
            If Trim(konto(t).namn) <> konto(10000).namn Then
                PrintLine(r, TAB(6), Str(t) + " " + konto(t).namn, TAB(38), RFormat(konto(t).ing_saldo), TAB(57), RFormat(konto(t).akt_saldo))
            End If
            summatillgangar += konto(t).akt_saldo
        Next t


        ' summaskuldereget first collects asset subtotals: 1000-1599 here, plus 1600-1999 below,
        ' giving SUMMA TILLGÅNGAR. summatillgangar is reset and reused as the per-section
        ' accumulator.
        summaskuldereget = summatillgangar
        summatillgangar = 0

        For t = 1600 To 1999
            If Trim(konto(t).namn) <> konto(10000).namn Then
                PrintLine(r, TAB(6), Str(t) + " " + konto(t).namn, TAB(38), RFormat(konto(t).ing_saldo), TAB(57), RFormat(konto(t).akt_saldo))
            End If
            summatillgangar += konto(t).akt_saldo
        Next t

        summaskuldereget += summatillgangar
        summatillgangar = 0

        PrintLine(r)
        PrintLine(r, TAB(2), "SUMMA TILLGÅNGAR", TAB(57), RFormat(summaskuldereget))
        PrintLine(r)

        summaskuldereget = 0

        PrintLine(r, TAB(2), "SKULDER OCH EGET KAPITAL")
        PrintLine(r)
        PrintLine(r, TAB(4), "SKULDER")

        For t = 2300 To 2999
            If Trim(konto(t).namn) <> konto(10000).namn Then
                ' Liability, reserve and equity balances are printed with the sign flipped, so a
                ' negative stored balance shows as a positive amount.
                PrintLine(r, TAB(6), Str(t) + " " + konto(t).namn, TAB(38), RFormat(-1 * konto(t).ing_saldo), TAB(57), RFormat(-1 * konto(t).akt_saldo))
            End If
            summatillgangar += konto(t).akt_saldo
        Next t

        PrintLine(r, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summatillgangar))
        PrintLine(r)

        ' summaskuldereget restarts from the liabilities sum, still in stored sign, and then gains
        ' the reserves and equity sums.
        summaskuldereget = summatillgangar
        summatillgangar = 0

        PrintLine(r, TAB(4), "OBESKATTADE RESERVER OCH AVSÄTTNINGAR")

        For t = 2100 To 2299
            If Trim(konto(t).namn) <> konto(10000).namn Then
                PrintLine(r, TAB(6), Str(t) + " " + konto(t).namn, TAB(38), RFormat(-1 * konto(t).ing_saldo), TAB(57), RFormat(-1 * konto(t).akt_saldo))
            End If

            summatillgangar += konto(t).akt_saldo
        Next t

        PrintLine(r, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summatillgangar))
        PrintLine(r)

        summaskuldereget += summatillgangar
        summatillgangar = 0

        PrintLine(r, TAB(4), "EGET KAPITAL")

        For t = 2000 To 2099
            If Trim(konto(t).namn) <> konto(10000).namn Then
                PrintLine(r, TAB(6), Str(t) + " " + konto(t).namn, TAB(38), RFormat(-1 * konto(t).ing_saldo), TAB(57), RFormat(-1 * konto(t).akt_saldo))
            End If
            summatillgangar += konto(t).akt_saldo
        Next t

        summaskuldereget += summatillgangar
        ' resultatet supplies the result that is added to equity after the equity sum's sign flip.
        resultat = resultatet()

        ' The result line is skipped when its magnitude is within 0.001 of zero, so rounding
        ' leftovers don't print.
        If Math.Abs(resultat) > 0.001 Then PrintLine(r, TAB(12), "REDOVISAT RESULTAT", TAB(57), RFormat(resultat))
        PrintLine(r, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summatillgangar + resultat))
        PrintLine(r)

        ' Worked example: liabilities -300, reserves -100, equity -500 and resultat 200 give
        ' summaskuldereget -900, then 900 + 200 = 1100.
        summaskuldereget = -1 * summaskuldereget + resultat

        PrintLine(r, TAB(2), "SUMMA SKULDER OCH EGET KAPITAL", TAB(57), RFormat(summaskuldereget))
        PrintLine(r)

        FileClose(r)
        Shell(exportfil & " """ & applicationdatapath & "\Balans.txt""", AppWinStyle.NormalFocus)

        Exit Sub

Felhantering:

        If r <> 0 Then FileClose(r) ' FileClose(0) would close the ledger too.
        MsgBox("Ett oväntat fel uppstod vid generering av balansrapport.", MsgBoxStyle.Critical, "Felmeddelande")

    End Sub

End Module

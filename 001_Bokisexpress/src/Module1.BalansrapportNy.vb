' Writes a balance sheet report as a fixed-column text file, Balans.txt in applicationdatapath,
' then opens it with the program named by exportfil. Balances come from the shared konto array,
' indexed by account number. Fixed number ranges are grouped under headings, and each group ends
' with a SUMMA of its current balances. Asset groups are printed as stored. Equity and liability
' groups are printed with their sign flipped, and the value from resultatet is added to equity.
' Errors after setup jump to FEL, which closes the file if one is open and shows a message.
Imports System.Math

Partial Module Module1


    ''' <summary>
    ''' Each account row has the opening balance (ing_saldo) at column 38 and the current balance
    ''' (akt_saldo) at column 57. Group and grand totals use only akt_saldo, so they appear in the
    ''' current-balance column alone.
    ''' </summary>
    Public Sub BalansrapportNy()

        Dim i As Integer
        ' Short holds every account number used here (1000 to 2999) and also the index 10000 used
        ' for name comparison.
        Dim k As Short

        Dim resultat As Double
        ' summa collects one group at a time and is reset to 0 after each SUMMA line. summasumma
        ' collects the group sums for the grand total of one side of the sheet.
        Dim summasumma, summa As Double

        summa = 0
        summasumma = 0

        ' When kontointervall returns False, the report is dropped before the cursor, file or
        ' error handler is touched.
        If kontointervall() = False Then

            Exit Sub

        End If

        Form1.Cursor = Windows.Forms.Cursors.WaitCursor

        On Error GoTo FEL

        ' verifikationsnummer is treated as the next number to be used, so 1 or less means nothing
        ' has been booked. With 58, the header reads "T.O.M VER. 57", and Str adds a leading space
        ' before it.
        If verifikationsnummer <= 1 Then

            MsgBox("Inga verifikationer har bokförts.", MsgBoxStyle.Information, "Meddelande")

            Exit Sub

        End If

        ' Resets any attributes on an earlier report, such as read-only, so that opening it for
        ' Output can overwrite it.
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Balans.txt") Then

            SetAttr(applicationdatapath & "\Balans.txt", FileAttribute.Normal)

        End If


        ' i stays 0 until this point, and the handler at FEL checks for 0 so it won't close a file
        ' that was never opened.
        i = FreeFile()

        FileOpen(i, applicationdatapath & "\Balans.txt", OpenMode.Output)

        PrintLine(i)
        PrintLine(i, TAB(2), "BALANSRAPPORT FÖR " & Trim(verksamhet.namn))
        PrintLine(i, TAB(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper & " (www.bokforingsprogram.example)")
        ' The "000000" format pads each date value to six digits, so 10101 prints as 010101.
        PrintLine(i, TAB(2), "RÄKENSKAPSÅR " & verksamhet.startdatum.ToString("000000") & "-" & verksamhet.slutdatum.ToString("000000"))
        PrintLine(i, TAB(2), "FR.O.M VER. 1  T.O.M VER." & Str(verifikationsnummer - 1))
        PrintLine(i)
        ' The two captions line up over the column-38 and column-57 values printed below them.
        PrintLine(i, "                                        ING.BALANS         UTG.BALANS")
        PrintLine(i, TAB(2), New String("-", 68))
        summasumma = 0
        summa = 0

        ' Tillgångar

        PrintLine(i, TAB(2), "TILLGÅNGAR")
        PrintLine(i)

        PrintLine(i, TAB(4), "IMMATERIELLA ANLÄGGNINGSTILLGÅNGAR")

        ' Every account in the range is added to the sum, but only accounts whose trimmed name
        ' differs from the name of entry 10000 get their own line. An account left out of the
        ' listing still counts in SUMMA.
        For k = 1000 To 1099

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        ' This is a plain assignment rather than +=, because this is the first asset group and it
        ' starts the asset grand total.
        summasumma = summa
        summa = 0

        PrintLine(i, TAB(4), "BYGGNADER OCH MARKANLÄGGNINGAR")

        For k = 1100 To 1129

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        ' The second range adds into the same summa, so this group covers two separate ranges,
        ' 1100–1129 and 1150–1179.
        For k = 1150 To 1179

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "MARK OCH ANDRA TILLGÅNGAR SOM INTE FÅR SKRIVAS AV")

        ' This group likewise joins the ranges 1130–1149 and 1180–1199, which fill the gaps left
        ' by the previous group.
        For k = 1130 To 1149

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next


        For k = 1180 To 1199

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "MASKINER OCH INVENTARIER")

        For k = 1200 To 1299

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0


        PrintLine(i, TAB(4), "ÖVRIGA ANLÄGGNINGSTILLGÅNGAR")

        For k = 1300 To 1399

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "VARULAGER")

        For k = 1400 To 1499

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "KUNDFORDRINGAR")

        For k = 1500 To 1599

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "ÖVRIGA FORDRINGAR")

        ' A single group spans three hundreds, 1600 to 1899.
        For k = 1600 To 1899

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "KASSA OCH BANK")

        For k = 1900 To 1999

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(konto(k).ing_saldo), TAB(57), RFormat(konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        ' Asset total is the sum of all nine group sums, taken as stored with no sign change.
        PrintLine(i, TAB(2), "SUMMA TILLGÅNGAR", TAB(57), RFormat(summasumma))
        PrintLine(i)

        ' Avsluta med summarad

        summasumma = 0
        PrintLine(i)

        PrintLine(i, TAB(2), "SKULDER OCH EGET KAPITAL")
        PrintLine(i)

        PrintLine(i, TAB(4), "EGET KAPITAL")

        For k = 2000 To 2099

            If Trim(konto(k).namn) <> konto(10000).namn Then

                ' Equity and liability balances are negated only for display. An akt_saldo of
                ' -50000 prints as 50000, while summa keeps the raw value.
                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(-1 * konto(k).ing_saldo), TAB(57), RFormat(-1 * konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next


        ' The result enters only the printed equity figures. It is never added to summa, so it
        ' must be added back at each total that should include it.
        resultat = resultatet() ' Returnerar vinst eller förlust.

        ' Values within 0.001 of zero are treated as no result, which keeps rounding leftovers off
        ' the report.
        If Abs(resultat) > 0.001 Then

            PrintLine(i, TAB(12), "REDOVISAT RESULTAT", TAB(57), RFormat(resultat))

        End If

        ' Example: equity balances summing to -50000 with a resultat of 12000 print SUMMA 62000.
        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat((-1 * summa) + resultat))
        PrintLine(i)

        ' summasumma takes the raw equity sum without resultat. resultat is added once at the end
        ' so it is not counted twice.
        summasumma = summa
        summa = 0

        PrintLine(i, TAB(4), "OBESKATTADE RESERVER")

        For k = 2100 To 2199

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(-1 * konto(k).ing_saldo), TAB(57), RFormat(-1 * konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "AVSÄTTNINGAR")

        For k = 2200 To 2299

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(-1 * konto(k).ing_saldo), TAB(57), RFormat(-1 * konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "LÅNESKULDER")

        For k = 2300 To 2399

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(-1 * konto(k).ing_saldo), TAB(57), RFormat(-1 * konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "SKATTESKULDER")

        ' Tax debts (2500–2799) are printed before supplier debts (2400–2499), so the output order
        ' is not the numeric order. The grand total is unaffected because it is a plain sum.
        For k = 2500 To 2799

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(-1 * konto(k).ing_saldo), TAB(57), RFormat(-1 * konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "LEVERANTÖRSSKULDER")

        For k = 2400 To 2499

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(-1 * konto(k).ing_saldo), TAB(57), RFormat(-1 * konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summa))
        PrintLine(i)

        summasumma += summa
        summa = 0

        PrintLine(i, TAB(4), "ÖVRIGA SKULDER")

        ' This last range ends at 2999, so every account from 2000 to 2999 falls in some group.
        For k = 2800 To 2999

            If Trim(konto(k).namn) <> konto(10000).namn Then

                PrintLine(i, TAB(6), Str(k) & " " & konto(k).namn, TAB(38), RFormat(-1 * konto(k).ing_saldo), TAB(57), RFormat(-1 * konto(k).akt_saldo))

            End If

            summa += konto(k).akt_saldo

        Next

        PrintLine(i, TAB(4), "SUMMA", TAB(57), RFormat(-1 * summa))
        PrintLine(i)

        summasumma += summa
        summa = 0
        ' Raw liability and equity sums are negated and resultat is added here. Example: a raw
        ' total of -200000 with a resultat of 12000 gives 212000, to be set against SUMMA
        ' TILLGÅNGAR.
        summasumma = (-1 * summasumma) + resultat

        PrintLine(i, TAB(2), "SUMMA SKULDER OCH EGET KAPITAL", TAB(57), RFormat(summasumma))
        PrintLine(i)

        ' Avsluta med summarad

        FileClose(i)

        ' The path is wrapped in quotes so that a folder name with spaces reaches exportfil as a
        ' single argument. The window opens with focus.
        Shell(exportfil & " """ & applicationdatapath & "\Balans.txt""", AppWinStyle.NormalFocus)

        Exit Sub

' Reached for any runtime error after On Error was set. The report file may be partly written at
' that point.
FEL:

        If i <> 0 Then FileClose(i) ' FileClose(0) would close the ledger too.
        MsgBox("Ett oväntat fel uppstod vid generering av balansrapport.", MsgBoxStyle.Critical, "Felmeddelande")

    End Sub


End Module

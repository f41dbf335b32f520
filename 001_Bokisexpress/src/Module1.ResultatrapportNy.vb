' Builds a plain-text income statement from the global account table konto and opens it in an
' external program. ResultatrapportNy first asks kontointervall to confirm that accounts 9000–9999
' net to zero. It then walks fixed account-number ranges in report order, printing each named
' account and a subtotal per group while accumulating the overall result. Every sum negates
' akt_saldo, so a negative balance counts as income; resultatet applies the same rule to 3000–9999
' in one sum. RFormat right-aligns every amount in a 13-character field so the columns line up.
Partial Module Module1

   ''' <summary>
   ''' Writes Resultat.txt in applicationdatapath and passes its quoted path to the program named in
   ''' exportfil. Groups appear in report order rather than account order, but together the ranges
   ''' cover every account from 3000 to 8999 exactly once. The final total therefore equals the
   ''' negated sum of those accounts, so moved ranges must keep that partition.
   ''' </summary>
   Public Sub ResultatrapportNy()
      Dim kontonr As Short
      Dim BOKFÖRT_RESULTAT As Double
      Dim REDOVISAT_RESULTAT As Double
      Dim utfil As Integer


      kontonr = 0

      ' This handler covers only the kontointervall check; from the next On Error onward failures
      ' jump to Fel, so the 999 message appears only for errors raised before the file is created.
      On Error GoTo 999

      ' If the 9000–9999 balances do not net to zero, kontointervall has already warned the user
      ' and the report stops before any file is touched.
      If Not kontointervall() Then Exit Sub
      BOKFÖRT_RESULTAT = 0

      'Utskriftsfil skapas
      '====================

      On Error GoTo Fel
      Form1.Cursor = Cursors.WaitCursor
      ' verifikationsnummer is treated as the next free voucher number, so a value above 1 means
      ' at least one voucher exists; with 5, the header reads "T.O.M VER. 4".
      If verifikationsnummer > 1 Then
         If My.Computer.FileSystem.FileExists(applicationdatapath & "\Resultat.txt") Then
            ' Resetting the attributes lets the Output open below overwrite a file left read-only.
            SetAttr(applicationdatapath & "\Resultat.txt", vbNormal)
         End If

         ' utfil stays 0 until this assignment, which is how the Fel handler knows whether a file
         ' is open.
         utfil = FreeFile()
         FileOpen(utfil, applicationdatapath & "\Resultat.txt", OpenMode.Output)

         PrintLine(utfil) '----- Rubriken -------------------------------------------
         PrintLine(utfil, TAB(2), "RESULTATRAPPORT FÖR " & Trim(verksamhet.namn))
         PrintLine(utfil, TAB(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper() & " (www.accounting-app.example)")
         PrintLine(utfil, TAB(2), "RÄKENSKAPSÅR " & verksamhet.startdatum.ToString("000000") & "-" & verksamhet.slutdatum.ToString("000000"))
         PrintLine(utfil, TAB(2), "FR.O.M VER. 1  T.O.M VER." & Str(verifikationsnummer - 1))
         PrintLine(utfil)
         ' The two BELOPP headings sit above the column-43 line amounts and the column-57 group
         ' subtotals, each 13 characters wide from RFormat.
         PrintLine(utfil, "                                                 BELOPP        BELOPP")
         PrintLine(utfil, TAB(2), New String("-"c, 68))

         PrintLine(utfil, TAB(2), "INTÄKTER")
         PrintLine(utfil)

         PrintLine(utfil, TAB(4), "FÖRSÄLJNING OCH UTFÖRT ARBETE SAMT ÖVRIGA INTÄKTER")
         ' Each group restarts its subtotal here and adds it into BOKFÖRT_RESULTAT after printing
         ' SUMMA.
         REDOVISAT_RESULTAT = 0
         For kontonr = 3000 To 3199
            ' Accounts whose trimmed name equals the name of konto(10000) are neither printed nor
            ' summed. The balance is negated for the line and the subtotal: -5000 on 3010 prints
            ' 5000.00 and raises the subtotal by 5000, while 1200 on a cost account prints
            ' -1200.00 and lowers it.
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         For kontonr = 3500 To 3999
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr

         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         PrintLine(utfil, TAB(4), "BIL- OCH BOSTADSFÖRMÅN M M")
         REDOVISAT_RESULTAT = 0
         ' Accounts 3200–3499 form their own group, which is why the first group needs two
         ' separate loops around them.
         For kontonr = 3200 To 3499
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         PrintLine(utfil, TAB(4), "RÄNTEINTÄKTER M M")
         REDOVISAT_RESULTAT = 0
         For kontonr = 8300 To 8399
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         PrintLine(utfil, TAB(2), "KOSTNADER")
         PrintLine(utfil)
         PrintLine(utfil, TAB(4), "VAROR OCH LEGOARBETEN")
         REDOVISAT_RESULTAT = 0
         ' 4700–4899 is skipped here and reported in the next group together with 5000–6999 and
         ' 7900–7979.
         For kontonr = 4000 To 4699
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         For kontonr = 4900 To 4999
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT


         PrintLine(utfil, TAB(4), "ÖVRIGA EXTERNA KOSTNADER")
         REDOVISAT_RESULTAT = 0
         For kontonr = 4700 To 4899
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         For kontonr = 5000 To 6999
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         For kontonr = 7900 To 7979
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         PrintLine(utfil, TAB(4), "ANSTÄLLD PERSONAL")
         REDOVISAT_RESULTAT = 0
         For kontonr = 7000 To 7699
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         PrintLine(utfil, TAB(4), "RÄNTEKOSTNADER M M")
         REDOVISAT_RESULTAT = 0
         For kontonr = 7980 To 7999
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         For kontonr = 8000 To 8299
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         ' 8300–8399 were already reported as interest income, so this group jumps over them.
         For kontonr = 8400 To 8799
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT


         PrintLine(utfil, TAB(2), "AVSKRIVNINGAR M M")
         PrintLine(utfil)
         PrintLine(utfil, TAB(4), "AVSKRIVNINGAR OCH NEDSKRIVNINGAR")
         REDOVISAT_RESULTAT = 0
         For kontonr = 7700 To 7899
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         PrintLine(utfil, TAB(4), "BOKSLUTSDISPOSITIONER")
         REDOVISAT_RESULTAT = 0
         For kontonr = 8800 To 8899
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         PrintLine(utfil, TAB(4), "SKATTER")
         REDOVISAT_RESULTAT = 0
         For kontonr = 8900 To 8989
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr
         PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(REDOVISAT_RESULTAT))
         PrintLine(utfil)
         BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT

         REDOVISAT_RESULTAT = 0
         ' This silent pass only measures the net of 8990–8999, so the section below is printed
         ' only when that net differs from zero by more than 0.001.
         For kontonr = 8990 To 8999
            If Trim(konto(kontonr).namn) <> konto(10000).namn Then
               REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
            End If
         Next kontonr

         If Math.Abs(REDOVISAT_RESULTAT) > 0.001 Then
            PrintLine(utfil, TAB(4), "BOKFÖRT RESULTAT")
            REDOVISAT_RESULTAT = 0
            For kontonr = 8990 To 8999
               If Trim(konto(kontonr).namn) <> konto(10000).namn Then
                  ' Unlike the other sections, these lines print the balance without negation and
                  ' the SUMMA line prints the absolute value, while the amount added to
                  ' BOKFÖRT_RESULTAT still uses the negated sign.
                  PrintLine(utfil, TAB(6), Str(kontonr) & " " & konto(kontonr).namn, TAB(43), RFormat(konto(kontonr).akt_saldo))
                  REDOVISAT_RESULTAT -= 1 * konto(kontonr).akt_saldo
               End If
            Next kontonr
            PrintLine(utfil, TAB(4), "SUMMA", TAB(57), RFormat(Math.Abs(REDOVISAT_RESULTAT)))
            PrintLine(utfil)
            BOKFÖRT_RESULTAT += REDOVISAT_RESULTAT
         End If

         ' When the total is within 0.001 of zero, no result line is written.
         If Math.Abs(BOKFÖRT_RESULTAT) > 0.001 Then
            PrintLine(utfil, TAB(2), "REDOVISAT RESULTAT", TAB(57), RFormat(BOKFÖRT_RESULTAT))
         End If

         PrintLine(utfil)
         PrintLine(utfil)

         ' Closing before Shell ensures the external program reads the complete file.
         FileClose(utfil)
         'Öppna filen med lämpligt kalkylprogram
         Shell(exportfil & " """ & applicationdatapath & "\Resultat.txt""", AppWinStyle.NormalFocus)
      Else
         MsgBox("Inga verifikationer har bokförts.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Meddelande")
      End If

      Exit Sub
' Any failure while writing the file or starting the external program lands here.
Fel: MsgBox("Ett oväntat fel uppstod vid generering av resultatrapport.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Felmeddelande")
      If utfil <> 0 Then FileClose(utfil) ' FileClose(0) would close the ledger too.
      Exit Sub
999: MsgBox("Oväntat fel uppstod när rapporten skulle exporteras till kalkylprogrammet.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Felmeddelande")
   End Sub

   ''' <summary>
   ''' Returns True when the negated balances of named accounts 9000–9999 sum to within 0.001 of
   ''' zero; otherwise it warns and returns False. Only the sum is tested, so balances that cancel,
   ''' such as 100 on 9010 and -100 on 9020, still pass.
   ''' </summary>
   Public Function kontointervall() As Boolean
      Dim x As Short
      Dim summa As Double

      kontointervall = True
      summa = 0
      For x = 9000 To 9999
         If Trim(konto(x).namn) <> konto(10000).namn Then summa -= 1 * konto(x).akt_saldo
      Next x

      If Math.Abs(summa) > 0.001 Then
         MsgBox("Något av konton 9000-9999 har ett saldo som inte är noll. Dessa konton måste ha saldo noll om rapport ska visas.", vbOKOnly + vbCritical, "Varning!")
         kontointervall = False
         Exit Function
      End If


   End Function

   ''' <summary>
   ''' Returns the negated sum of all named accounts 3000–9999; balances totalling -25000 yield
   ''' 25000. Once kontointervall has confirmed 9000–9999 net to zero, this matches the report's
   ''' final total within the 0.001 tolerance.
   ''' </summary>
   Public Function resultatet() As Double
      Dim x As Short
      Dim summa As Double

      summa = 0
      For x = 3000 To 9999
         If Trim(konto(x).namn) <> konto(10000).namn Then summa -= 1 * konto(x).akt_saldo
      Next x

      resultatet = summa

   End Function

   ''' <summary>
   ''' Formats with two decimals using the current culture's separator, then pads on the left to 13
   ''' characters: 1054.2 becomes "1054.20", seven characters, so six spaces precede it. A formatted
   ''' value longer than 13 characters gives Space a negative count, which raises an error.
   ''' </summary>
   Public Function RFormat(value As Double) As String
      Dim formaterat As String, utfyllt As String
      'Returnerar ett formaterat värde. Till exempel 1054.20 som kommer
      'att bli formaterad till utseendet "    1054.20".

      formaterat = value.ToString("0.00")

      utfyllt = Space(13 - Len(Trim(formaterat))) & Trim(formaterat)
      RFormat = utfyllt
   End Function
End Module

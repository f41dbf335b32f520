' Writes a profit and loss report for the current fiscal year to Resultat.txt in the application
' data folder, then opens it with the program named by exportfil. Balances from konto are grouped
' into sections by account number range. Each section's subtotal in sum1 is added to the running
' total, which is printed after each major block. The report is only produced when kontointervall
' returns True and at least one voucher exists; a runtime error after setup closes the file and
' shows an error box.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Partial Module Module1

  Sub Resultatrapport()
    'Utskrift av resultatrapport

    Dim kontonr As Short
    Dim f1 As Integer
    Dim sum1, total As Double
    ' If kontointervall returns False, the routine returns before any output or error handling is
    ' set up.
    If Not kontointervall() Then
      Exit Sub
    End If
    total = 0
    ' From here on, any runtime error jumps to fel, which closes the output file if one was
    ' opened.
    On Error GoTo fel
    Form1.Cursor = Cursors.WaitCursor
    If verifikationsnummer = 1 Then
      MsgBox("Inga verifikationer har bokförts.", MsgBoxStyle.Information, "Meddelande")
      Exit Sub
    End If


    ' Resetting the attributes lets Output mode overwrite a copy left read-only.
    If My.Computer.FileSystem.FileExists(applicationdatapath & "\Resultat.txt") Then
      SetAttr(applicationdatapath & "\Resultat.txt", vbNormal)
    End If
    f1 = FreeFile()
    FileOpen(f1, applicationdatapath & "\Resultat.txt", OpenMode.Output)

    PrintLine(f1)
    PrintLine(f1, VB.TAB(2), "RESULTATRAPPORT FÖR " & Trim(verksamhet.namn))
    PrintLine(f1, VB.TAB(2), "BOKFÖRINGSPROGRAM " & ProgrameName.ToUpper & " (www.bokforing.example)")
    ' The format pads each date value to at least six digits, so 1234 prints as 001234.
    PrintLine(f1, VB.TAB(2), "RÄKENSKAPSÅR " & String.Format("{0:0#####}", verksamhet.startdatum) & "-" & String.Format("{0:0#####}", verksamhet.slutdatum))
    PrintLine(f1, VB.TAB(2), "FR.O.M VER. 1  T.O.M VER." & Str(verifikationsnummer - 1))
    PrintLine(f1)
    PrintLine(f1, "                                                 BELOPP        BELOPP")
    PrintLine(f1, VB.TAB(2), New String("-"c, 68))


    PrintLine(f1, VB.TAB(4), "INTÄKTER")
    sum1 = 0
    ' Accounts whose trimmed name equals the name stored at konto(10000) are skipped. Balances are
    ' negated so credits show as positive: akt_saldo -5000 prints 5000 and adds 5000 to sum1.
    For kontonr = 3000 To 3999
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1 * konto(kontonr).akt_saldo
      End If
    Next kontonr
    PrintLine(f1)
    PrintLine(f1, VB.TAB(2), "NETTOOMSÄTTNING", VB.TAB(57), RFormat(sum1))

    PrintLine(f1)
    total = total + sum1
    PrintLine(f1, VB.TAB(4), "VARUKOSTNADER")
    sum1 = 0
    For kontonr = 4000 To 4999
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1 * konto(kontonr).akt_saldo
      End If
    Next kontonr
    PrintLine(f1)
    PrintLine(f1, VB.TAB(4), "PERSONALKOSTNADER")
    ' Personnel costs (7000-7699) are printed before accounts 5000-6999 and depreciation
    ' (7700-7999), so the printed order differs from account number order.
    For kontonr = 7000 To 7699
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1.0# * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1.0# * konto(kontonr).akt_saldo
      End If
    Next kontonr
    PrintLine(f1)
    PrintLine(f1, VB.TAB(4), "ÖVRIGA EXTERNA KOSTNADER")
    For kontonr = 5000 To 6999
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1.0# * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1.0# * konto(kontonr).akt_saldo
      End If
    Next kontonr

    PrintLine(f1)
    PrintLine(f1, VB.TAB(4), "AVSKRIVNINGAR")
    For kontonr = 7700 To 7999
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1 * konto(kontonr).akt_saldo
      End If
    Next kontonr
    PrintLine(f1)
    total = total + sum1
    PrintLine(f1, VB.TAB(2), "BRUTTORESULTAT", VB.TAB(57), RFormat(total))

    PrintLine(f1)
    PrintLine(f1, VB.TAB(4), "FINANSIELLA OCH EXTRAORDINÄRA POSTER")
    sum1 = 0
    For kontonr = 8000 To 8799
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1 * konto(kontonr).akt_saldo
      End If
    Next kontonr
    PrintLine(f1)
    total = total + sum1
    PrintLine(f1, VB.TAB(2), "RESULTAT EFTER FINANSIELLA OCH EXTRAORDINÄRA POSTER", VB.TAB(57), RFormat(total))

    PrintLine(f1)
    PrintLine(f1, VB.TAB(4), "BOKSLUTSDISPOSITIONER")
    sum1 = 0
    For kontonr = 8800 To 8899
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1 * konto(kontonr).akt_saldo
      End If
    Next kontonr
    PrintLine(f1)
    PrintLine(f1, VB.TAB(4), "SKATTER")
    For kontonr = 8900 To 8989
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(-1 * konto(kontonr).akt_saldo))
        sum1 = sum1 - 1 * konto(kontonr).akt_saldo
      End If
    Next kontonr
    PrintLine(f1)
    total = total + sum1
    PrintLine(f1, VB.TAB(2), "RESULTAT EFTER BOKSLUTSDISPOSITIONER OCH SKATTER", VB.TAB(57), RFormat(total))

    PrintLine(f1)
    sum1 = 0
    ' The first pass only tests whether anything is posted to 8990-8999, so that the heading is
    ' omitted when the sum is zero.
    For kontonr = 8990 To 8999
      If Trim(konto(kontonr).namn) <> konto(10000).namn Then
        sum1 = sum1 - 1 * konto(kontonr).akt_saldo
      End If
    Next kontonr
    If Math.Abs(sum1) > 0.001 Then
      PrintLine(f1, VB.TAB(4), "BOKFÖRT RESULTAT")
      sum1 = 0
      For kontonr = 8990 To 8999
        If Trim(konto(kontonr).namn) <> konto(10000).namn Then
          ' Unlike the other sections, these balances print without negation.
          PrintLine(f1, VB.TAB(6), Str(kontonr) & " " & konto(kontonr).namn, VB.TAB(43), RFormat(konto(kontonr).akt_saldo))
          sum1 = sum1 - 1 * konto(kontonr).akt_saldo
        End If
      Next kontonr
      PrintLine(f1)
      PrintLine(f1, VB.TAB(2), "RESULTAT SOM BOKFÖRTS", VB.TAB(57), RFormat(Math.Abs(sum1)))
      PrintLine(f1)
      ' Adding the booked result cancels it from total. For example, a result of 10000 offset by
      ' akt_saldo 10000 on 8999 gives sum1 -10000 and total 0.
      total = total + sum1
    End If

    ' The reported result line appears only when total is non-zero, which happens when no booked
    ' result exactly offsets it.
    If Math.Abs(total) > 0.001 Then
      PrintLine(f1, VB.TAB(2), "REDOVISAT RESULTAT", VB.TAB(57), RFormat(total))
    End If
    PrintLine(f1)
    PrintLine(f1)
    FileClose(f1)
    ' The file name is quoted so that paths containing spaces reach exportfil as a single
    ' argument.
    Shell(exportfil & " " & Chr(34) & applicationdatapath & "\Resultat.txt" & Chr(34), AppWinStyle.NormalFocus)
    Exit Sub
fel:
    If f1 <> 0 Then FileClose(f1) ' FileClose(0) would close the ledger too.
    MsgBox("Ett oväntat fel uppstod vid generering av resultatrapport.", MsgBoxStyle.Critical, "Felmeddelande")
  End Sub

End Module

' Defines the fixed-length records kept in a random-access bookkeeping file and the routines that
' read and write the shared account array, the quick-entry record and the main form. Record sizes
' come from the VBFixedString and VBFixedArray attributes. Each FileOpen picks its record length
' from one of these structures, so account records and verification records share one file at
' different positions. Snabbkontering and MakeKontoplan close and reopen the shared FileNum, write
' account records, refresh the combo boxes and leave the file open with the verification record
' length. EgenRapport, TextSearch, NyckelOK and Locked read the shared arrays and counters and
' switch form controls on or off.
Partial Module Module1
    ''' <summary>
    ''' The three fixed strings total 15 + 5 + 28 = 48 characters, so the record length stays the
    ''' same whatever text is assigned.
    ''' </summary>
    Public Structure programinfo
        <VBFixedString(15)> Public namn As String 'IM-bokföring' mm.
        <VBFixedString(5)> Public version As String 'Ver x.xx'
        <VBFixedString(28)> Public copyright As String
    End Structure

    ''' <summary>
    ''' The 40-character name limit is enforced by the fixed string length when the record is
    ''' written; longer text is cut.
    ''' </summary>
    Public Structure verksamhetsinfo
        <VBFixedString(40)> Public namn As String    'Max 40 tecken
        Public startdatum As Integer         'yyyymmdd (Integer, ej long)
        Public slutdatum As Integer
    End Structure

    ''' <summary>
    ''' The 40-character key field matches the upper limit that NyckelOK accepts for a key to try.
    ''' </summary>
    Public Structure verksamhetskomplettering
        <VBFixedString(40)> Public organisationsnummer As String
        <VBFixedString(40)> Public nyckel As String
    End Structure

    ''' <summary>
    ''' VBFixedArray(9) gives indices 0 to 9, which is ten account/amount pairs, one per row of
    ''' Form1's ten combo box and text box rows.
    ''' </summary>
    Public Structure verifikationsinfo
        Public datum As Integer
        <VBFixedString(23)> Public text As String
        <VBFixedArray(9)> Public konto() As Short
        <VBFixedArray(9)> Public belopp() As Double
    End Structure

    Public Structure filepath
        <VBFixedString(127)> Public path As String
    End Structure

    ''' <summary>
    ''' Account records are stored at the record number equal to the account number, so konto(1920)
    ''' is written to and read from record 1920.
    ''' </summary>
    Public Structure kontoinfo
        <VBFixedString(13)> Public namn As String
        Public ing_saldo As Double
        Public akt_saldo As Double
    End Structure

    'För att beräkna om föreg.år kan redigeras som ingående saldon

    Public Function Snabbkontering(ByRef sknr As Integer) As Boolean
        ' Returns True only after a save or a load finishes; every Exit Function leaves the
        ' function's implicit result at its default False.
        Dim rad As Short
        Dim kontonr, kontorad As Integer
        Dim kontotext As Object = "" 'Kontonummer som text
        Dim Korrekt As Boolean = True

        'Spara pågående kontering som snabbkontering
        Dim Ifyllt As Boolean = False
        ' Decides between saving and loading: if the description or any of the ten rows has text,
        ' the form is saved to slot sknr, otherwise slot sknr is loaded into the form.
        If Trim(Form1.TextBox3.Text) <> "" Then Ifyllt = True 'Textvalidering
        rad = 0
        Do Until Ifyllt = True
            If Trim(Form1.myComboBoxArray(rad).Text) <> "" Then Ifyllt = True
            If Trim(Form1.myTextBoxArray(rad).Text) <> "" Then Ifyllt = True
            rad = rad + 1
            If rad = 10 Then Exit Do
        Loop
        If Ifyllt = True Then
            If MsgBox("Ska ifyllda fält sparas som snabbkontering?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Snabbkontering") = MsgBoxResult.No Then
                Korrekt = False : Exit Function
            End If

            'Validitetskontroll
            If Trim(Form1.TextBox3.Text) = "" Then
                MsgBox("Beskrivande text saknas.", MsgBoxStyle.Critical, "Felmeddelande")
                Form1.TextBox3.Focus() : Korrekt = False : Exit Function
            End If
            rad = 0
            Do Until rad = 10
                If Form1.myComboBoxArray(rad).Text <> "" Then
                    If Not KontoOK(Form1.myComboBoxArray(rad).Text) Then
                        Form1.myComboBoxArray(rad).Focus() : Korrekt = False : Exit Function
                    End If
                End If
                ' Each amount is parsed and re-formatted to two decimals; a zero amount becomes
                ' "0,00 " and is then blanked so empty rows stay empty.
                Form1.myTextBoxArray(rad).Text = ValToSal(SalToVal(Form1.myTextBoxArray(rad).Text), "#######0.00")
                If Form1.myTextBoxArray(rad).Text = ("0,00" & " ") Then Form1.myTextBoxArray(rad).Text = ""
                rad = rad + 1
            Loop

            autoverifikation.text = Trim(Form1.TextBox3.Text)
            rad = 0
            Do Until rad = 10
                ' Val reads the leading number from the first five characters, so a combo text
                ' such as "1920 BANK" yields 1920, and a blank row yields 0.
                autoverifikation.konto(rad) = CShort(Val(Trim(Mid(Form1.myComboBoxArray(rad).Text, 1, 5))))
                autoverifikation.belopp(rad) = SalToVal(Trim(Form1.myTextBoxArray(rad).Text))
                rad = rad + 1
            Loop

            'Kontona sparas i bokfilen.
            FileClose(FileNum)

            FileNum = FreeFile()
            ' The file is reopened with the account record length so each record number below
            ' addresses an account record.
            FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(konto(1000)))
            kontorad = 0
            Do Until kontorad = 10
                ' Only rows with an amount whose absolute value exceeds 0.001 write their account,
                ' which stores the name typed after the number.
                If Form1.myTextBoxArray(kontorad).Text <> "" And Math.Abs(Value(Form1.myTextBoxArray(kontorad).Text)) > 0.001 Then
                    kontonr = CInt(Val(Mid(Form1.myComboBoxArray(kontorad).Text, 1, 5)))
                    ' Mid from position 5 takes the text after a four-digit number, which Trim
                    ' then strips of its leading space.
                    konto(kontonr).namn = Trim(Mid(Form1.myComboBoxArray(kontorad).Text, 5))
                    konto(kontonr).akt_saldo = konto(kontonr).akt_saldo
                    FilePut(FileNum, konto(kontonr), kontonr)
                End If
                kontorad = kontorad + 1
            Loop
            FileClose(FileNum)
            UpdateComboBoxes()

            FileNum = FreeFile()
            ' Reopened with the verification record length; quick entries occupy record 3 + sknr,
            ' so slot 1 is record 4. FileNum stays open afterwards.
            FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation)) 'Dubbelt, men håller inte säkert.
            FilePut(FileNum, autoverifikation, 3 + sknr)

        Else
            'Om båda TextBoxes och ComboBoxes är tomma
            FileGet(FileNum, autoverifikation, 3 + sknr)
            ' A stored description that equals the slot number itself is not copied into the
            ' description box.
            If Trim(autoverifikation.text) <> CStr(sknr) Then Form1.TextBox3.Text = Trim(autoverifikation.text)

            rad = 0
            Do Until rad = 10
                Form1.myComboBoxArray(rad).Text = Trim(Str(autoverifikation.konto(rad)))
                kontotext = Trim(Str(autoverifikation.konto(rad)))
                Form1.myComboBoxArray(rad).Text = kontotext + " " + Trim(konto(Val(kontotext)).namn)
                ' Accounts from 1000 to 9999 that have no stored name trigger a notice, since the
                ' row would otherwise show a number without a name.
                If kontotext >= "1000" And kontotext <= 9999 Then
                    If Trim(konto(CInt(kontotext)).namn) = "" Then
                        MsgBox("Konto " + kontotext + " saknar beskrivande text. Det kan bero på att kontot inte tagits med vid importen då det haft saldo noll. Skriv till text om du vill använda det eller använd ett annat konto. Om du använder ett annat konto kan du spara snabbkonteringen på nytt.", MsgBoxStyle.Information, "Meddelande")
                    End If
                End If
                Form1.myTextBoxArray(rad).Text = ValToSal(SalToVal(Str(autoverifikation.belopp(rad))), "#######0.00")
                ' A stored account 0 shows as just "0" and is cleared, and a zero amount is
                ' cleared below, so unused rows come back empty.
                If Trim(Form1.myComboBoxArray(rad).Text) = "0" Then Form1.myComboBoxArray(rad).Text = ""
                If Form1.myTextBoxArray(rad).Text = ("0,00" & " ") Then Form1.myTextBoxArray(rad).Text = ""
                rad = rad + 1
            Loop

        End If
        Return Korrekt 'No other option here.
    End Function


    ''' <summary>
    ''' Writes a fixed starting chart of accounts, one record per account number. Only namn is set;
    ''' the balance fields are written with whatever values the konto array already holds.
    ''' </summary>
    Public Sub MakeKontoplan(ByVal bokfil As String)
        Dim i As Short

        FileClose(FileNum)
        ' FileNum is reused without FreeFile, so it relies on the number the previous close
        ' released.
        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(konto(1000)))

        i = 1000
        konto(i).namn = "IM ANL.TILLG"
        FilePut(FileNum, konto(i), i)

        i = 1110
        konto(i).namn = "BYGGNADER"
        FilePut(FileNum, konto(i), i)

        i = 1130
        konto(i).namn = "MARK"
        FilePut(FileNum, konto(i), i)

        i = 1150
        konto(i).namn = "MARKANL"
        FilePut(FileNum, konto(i), i)

        i = 1220
        konto(i).namn = "MASK & INVENT"
        FilePut(FileNum, konto(i), i)

        i = 1300
        konto(i).namn = "ÖVR ANL.TILLG"
        FilePut(FileNum, konto(i), i)

        i = 1400
        konto(i).namn = "VARULAGER"
        FilePut(FileNum, konto(i), i)

        i = 1500
        konto(i).namn = "KUNDFORDR"
        FilePut(FileNum, konto(i), i)

        i = 1600
        konto(i).namn = "ÖVR FORDR"
        FilePut(FileNum, konto(i), i)

        i = 1910
        konto(i).namn = "KASSA"
        FilePut(FileNum, konto(i), i)

        i = 1920
        konto(i).namn = "BANK"
        FilePut(FileNum, konto(i), i)

        i = 2010
        konto(i).namn = "EGET KAPITAL"
        FilePut(FileNum, konto(i), i)

        i = 2640
        konto(i).namn = "INGÅENDE MOMS"
        FilePut(FileNum, konto(i), i)

        i = 2390
        konto(i).namn = "ÖVR LÅNESKULD"
        FilePut(FileNum, konto(i), i)

        ' Account 1220 is written a second time, so its record and array entry end up named
        ' INVENTARIER.
        i = 1220
        konto(i).namn = "INVENTARIER"
        FilePut(FileNum, konto(i), i)

        i = 2440
        konto(i).namn = "LEV.SKULDER"
        FilePut(FileNum, konto(i), i)

        i = 2510
        konto(i).namn = "SKATTESKULD"
        FilePut(FileNum, konto(i), i)

        i = 2610
        konto(i).namn = "UTGÅENDE MOMS"
        FilePut(FileNum, konto(i), i)

        i = 2620
        konto(i).namn = "UTG MOMS RED1"
        FilePut(FileNum, konto(i), i)

        i = 2630
        konto(i).namn = "UTG MOMS RED2"
        FilePut(FileNum, konto(i), i)

        i = 2650
        konto(i).namn = "MOMSREDOVISN"
        FilePut(FileNum, konto(i), i)

        i = 2900
        konto(i).namn = "ÖVR SKULDER"
        FilePut(FileNum, konto(i), i)

        i = 2330
        konto(i).namn = "CHECKR.KREDIT"
        FilePut(FileNum, konto(i), i)

        i = 3000
        konto(i).namn = "INTÄKTER"
        FilePut(FileNum, konto(i), i)

        i = 3100
        konto(i).namn = "MOMSFRIA INT"
        FilePut(FileNum, konto(i), i)

        i = 3200
        konto(i).namn = "BIL & BOSTAD"
        FilePut(FileNum, konto(i), i)

        i = 3740
        konto(i).namn = "ÖRESUTJÄMNING"
        FilePut(FileNum, konto(i), i)

        i = 4000
        konto(i).namn = "INKÖP"
        FilePut(FileNum, konto(i), i)

        i = 6900
        konto(i).namn = "ÖVR KOSTNADER"
        FilePut(FileNum, konto(i), i)

        i = 7000
        konto(i).namn = "PERSONALKOSTN"
        FilePut(FileNum, konto(i), i)

        i = 7700
        konto(i).namn = "NEDSKRIVNING"
        FilePut(FileNum, konto(i), i)

        i = 7810
        konto(i).namn = "AVS IMMAT"
        FilePut(FileNum, konto(i), i)

        i = 7820
        konto(i).namn = "AVS FASTIGHET"
        FilePut(FileNum, konto(i), i)

        i = 7830
        konto(i).namn = "AVS INVENT"
        FilePut(FileNum, konto(i), i)

        i = 2050
        konto(i).namn = "AVS EXP.FOND"
        FilePut(FileNum, konto(i), i)

        i = 2060
        konto(i).namn = "ERSÄTTN.FOND"
        FilePut(FileNum, konto(i), i)

        i = 2070
        konto(i).namn = "SKOGSKONTO"
        FilePut(FileNum, konto(i), i)

        i = 8310
        konto(i).namn = "RÄNTEINTÄKT"
        FilePut(FileNum, konto(i), i)

        i = 8410
        konto(i).namn = "RÄNTEKOSTNAD"
        FilePut(FileNum, konto(i), i)

        i = 2080
        konto(i).namn = "PER.FONDER"
        FilePut(FileNum, konto(i), i)

        FileClose(FileNum)

        'Filer skapade

        FileOpen(FileNum, bokfil, OpenMode.Random, , , Len(verifikation)) 'För säkerhets skull
        ' Reopened with the verification record length, so callers that read verifications through
        ' FileNum find it in that mode.
        UpdateComboBoxes()
    End Sub

    ''' <summary>
    ''' Writes one semicolon-separated line per named account from 1000 to 9999 in the form
    ''' number;name;opening balance;current balance. Accounts with blank names are skipped.
    ''' </summary>
    Public Sub EgenRapport(ByVal sparfil As String)
        Dim fn As Integer
        Dim i As Integer

        'Spara konton som egen rapport

        fn = FreeFile()
        ' Any error while opening or writing jumps to Fel, which closes the file and shows a
        ' message instead of propagating the error.
        On Error GoTo Fel
        Form1.Cursor = Cursors.WaitCursor
        FileOpen(fn, sparfil, OpenMode.Output)
        For i = 1000 To 9999
            If Trim(konto(i).namn) <> "" Then
                Print(fn, i.ToString("####") & ";" & konto(i).namn & ";")
                Print(fn, konto(i).ing_saldo.ToString("########0.00") & ";")
                PrintLine(fn, konto(i).akt_saldo.ToString("########0.00"))
            End If
        Next
        FileClose(fn)
        Exit Sub
Fel:
        FileClose(fn)
        MsgBox("Ett oväntat fel uppstod vid generering av egen rapport.", MsgBoxStyle.Critical, "Felmeddelande")
    End Sub

    ''' <summary>
    ''' Autocompletes the description box from earlier verification texts. It scans from the newest,
    ''' index verifikationsnummer - 1, down to 1 and stops at the first empty entry.
    ''' </summary>
    Public Sub TextSearch()
        'Söker efter tidigare text som börjar med texten i textboxen och kompletterar.
        Dim typedText As String

        typedText = Form1.TextBox3.Text
        Dim i As Integer

        For i = verifikationsnummer - 1 To 1 Step (-1)
            If text(i) = "" Then
                Exit For
            End If
            ' The first stored text that starts with what was typed replaces the box content; the
            ' added tail is selected so further typing overwrites it. For example, typing "Hy"
            ' against "Hyra lokal" selects the 8 characters after position 2.
            If Mid(text(i), 1, Len(Form1.TextBox3.Text)) = Form1.TextBox3.Text Then
                Form1.TextBox3.Text = text(i)
                Form1.TextBox3.SelectionLength = Len(Form1.TextBox3.Text) - Len(typedText)
                Form1.TextBox3.SelectionStart = Len(typedText)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False without touching the form when any input is empty, when the key is longer than
    ''' 40 characters, or when no usable name characters remain.
    ''' </summary>
    Public Function NyckelOK(ByVal Namn As String, ByVal Nummer As String, ByVal NyckelTry As String) As Boolean
        Dim i As Integer
        Dim Nyckel As String
        Dim Valid As Boolean = False

        If Namn = "" Or Nummer = "" Or NyckelTry = "" Or Len(NyckelTry) > 40 Then Exit Function
        Namn = Namn.Replace(" ", "")

        i = 0
        Do While i < Len(Namn)
            ' Removes every character that sorts after "Z", leaving uppercase letters, digits and
            ' punctuation; the index advances only when nothing is removed.
            If Namn(i) > "Z" Then
                Namn = Namn.Substring(0, i) & Namn.Substring(i + 1)
            Else
                i = i + 1
            End If
        Loop
        If Namn = "" Then Exit Function

        ' Both strings are doubled together until the shorter has at least 36 characters, so the
        ' character loop below can read paired positions.
        Do Until Math.Min(Len(Namn), Len(Nummer)) >= 36
            Namn = Namn & Namn
            Nummer = Nummer & Nummer
        Loop

        Nyckel = ""
        Do Until Len(Nyckel) >= 36
            ' Each name character is shifted by the digit d at the same position of the number:
            ' even positions move down by (d Mod 3 + 1) * d and odd positions move up by (d Mod 3
            ' + 3) * d. Val of a non-digit gives 0, which means no shift.
            For i = 0 To Math.Min(Len(Namn), Len(Nummer)) - 1
                If i Mod 2 = 0 Then
                    Nyckel = Nyckel & Chr(Asc(Namn.Chars(i)) - (Val(Nummer.Chars(i)) Mod 3 + 1) * Val(Nummer.Chars(i)))
                End If
                If i Mod 2 = 1 Then
                    Nyckel = Nyckel & Chr(Asc(Namn.Chars(i)) + (Val(Nummer.Chars(i)) Mod 3 + 3) * Val(Nummer.Chars(i)))
                End If
            Next i
            ' Easily confused characters and punctuation are dropped, and the next loop drops
            ' anything outside "2" to "z". Whole passes repeat until at least 36 characters
            ' remain.
            Nyckel = Nyckel.Replace("-", "")
            Nyckel = Nyckel.Replace("0", "")
            Nyckel = Nyckel.Replace("O", "")
            Nyckel = Nyckel.Replace("o", "")
            Nyckel = Nyckel.Replace("1", "")
            Nyckel = Nyckel.Replace("l", "")
            Nyckel = Nyckel.Replace("'", "")
            Nyckel = Nyckel.Replace(",", "")
            Nyckel = Nyckel.Replace(";", "")
            Nyckel = Nyckel.Replace("´", "")
            Nyckel = Nyckel.Replace("`", "")
            Nyckel = Nyckel.Replace("_", "")
            Nyckel = Nyckel.Replace("]", "")
            Nyckel = Nyckel.Replace("[", "")
            Nyckel = Nyckel.Replace("^", "")
            Nyckel = Nyckel.Replace("=", "")
            Nyckel = Nyckel.Replace("\", "")
            Nyckel = Nyckel.Replace("I", "")

            i = 0
            Do While i < Len(Nyckel)
                If Nyckel.Chars(i) > "z" Or Nyckel.Chars(i) < "2" Then
                    Nyckel = Nyckel.Substring(0, i) & Nyckel.Substring(i + 1)
                Else
                    i = i + 1
                End If
            Loop
        Loop

        ' The grouping separators are stripped again, so the effect is that the first 30 derived
        ' characters are compared exactly with the key that was tried.
        Nyckel = Nyckel.Substring(0, 6) & " - " & Nyckel.Substring(6, 6) & " - " & Nyckel.Substring(12, 6) & _
        " - " & Nyckel.Substring(18, 6) & " - " & Nyckel.Substring(24, 6)

        Nyckel = Nyckel.Replace("-", "")
        Nyckel = Nyckel.Replace(" ", "")
        If Nyckel = NyckelTry Then
            Valid = True
            ' A matching key switches on Button1 and the report and ledger menus; a mismatch
            ' leaves them as they were.
            Form1.Button1.Enabled = True
            Form1.RapporterToolStripMenuItem.Enabled = True
            Form1.HuvudbokToolStripMenuItem.Enabled = True
        End If

        Return Valid
    End Function

    ''' <summary>
    ''' Returns True and disables the ledger and report menus when the latest verification date lies
    ''' more than three steps of 100 past the earliest one. It returns the default False when only
    ''' verification number 1 exists or the span is within that limit.
    ''' </summary>
    Public Function Locked() As Boolean
        If verifikationsnummer = 1 Then Exit Function
        Dim i As Integer = verifikationsdatum_min
        Dim x As Integer
        For x = 1 To 3
            i = i + 100
            ' After each step of 100, if characters 3 and 4 of the six-digit formatted value read
            ' 13, the value loses 1200 and gains 10000.
            If Mid(Trim(Format(i, "000000")), 3, 2) = "13" Then i = i - 1200 + 10000
        Next

        If verifikationsdatum_max > i Then
            Locked = True
            Form1.HuvudbokToolStripMenuItem.Enabled = False
            Form1.RapporterToolStripMenuItem.Enabled = False
        Else
            Exit Function
        End If
    End Function

End Module

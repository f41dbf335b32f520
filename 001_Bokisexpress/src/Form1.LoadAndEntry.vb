' Sets up and runs the main entry form: on load it picks the book file from the command line or
' from Recent.txt, reads the export path and option flags from marker files in
' applicationdatapath, and wires ten amount boxes, ten account combo boxes and ten menu items to
' shared handlers. Each shared handler finds its row by matching the sender's Name against
' myTextBoxArray, myComboBoxArray or myToolStripMenuItemArray. The amount handlers format entries
' and fill in the balancing amount, and the account handler completes typed numbers from konto. On
' closing, the book file is marked read-only.
Option Explicit On
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The attribute is set only if the file exists, so an unsaved book with an empty bokfil is
        ' skipped.
        If File.Exists(bokfil) Then File.SetAttributes(bokfil, FileAttributes.ReadOnly)

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Upper bound 9 gives ten slots per array, one per row of the ten amount boxes and ten
        ' combo boxes.
        ReDim verifikation.konto(9), verifikation.belopp(9), autoverifikation.konto(9), autoverifikation.belopp(9)

        ' Must run before any row handler can fire, since every handler indexes the three control
        ' arrays built here.
        KontoBeloppEvents()

        'Gör aktiva kontot till det som visades vid senaste anväDnandet av programmet.
        Dim filenr, filenr2 As Integer

        ' The whole command line is taken as the book path.
        bokfil = Command$

        If Len(bokfil) > 3 Then
            ' A quoted argument has its first and last characters stripped, so "X" becomes X. This
            ' assumes the quotes wrap the whole argument.
            If InStr(Command$, Chr(34)) > 0 Then
                bokfil = Mid(Command$, 2, Len(Command$) - 2)
            End If
            BokGet(bokfil)
        End If

        ' Recent.txt is consulted only when no path came from the command line. Its attribute is
        ' reset to Normal before it is read.
        If (My.Computer.FileSystem.FileExists(applicationdatapath & "\Recent.txt") And bokfil = "") Then
            'Öppna filmappen.
            SetAttr(applicationdatapath & "\Recent.txt", FileAttribute.Normal)
            filenr = FreeFile()
            FileOpen(filenr, applicationdatapath & "\Recent.txt", OpenMode.Input)
            ' Only the first field of Recent.txt is read into bokfil.
            Input(filenr, bokfil)
            FileClose(filenr)
            If My.Computer.FileSystem.FileExists(bokfil) Then
                BokGet(bokfil)
            Else
                ' A remembered path whose file no longer exists is dropped, so the form opens as a
                ' new book.
                bokfil = ""
            End If
        End If

        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Exportfil.txt") Then
            SetAttr(applicationdatapath & "\Exportfil.txt", FileAttribute.Normal)
            filenr2 = FreeFile()
            FileOpen(filenr2, applicationdatapath & "\Exportfil.txt", OpenMode.Input)
            Input(filenr2, exportfil)
            FileClose(filenr2)
        End If

        Text = ProgrameName

        If Len(bokfil) > 4 Then
            ' The title shows only the file name, taken after the last backslash.
            Text = Mid(bokfil, InStrRev(bokfil, "\") + 1) & " - " & ProgrameName
        End If


        If bokfil = "" Then
            Label6.Text = "NY BOKFÖRINGSBOK"
            Label7.Text = "För instruktion klicka på knappen Guide."
        Else
            Label6.Text = verksamhet.namn
            Label7.Text = ""
        End If

        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Backup.txt") Then
            BackupToolStripMenuItem.Checked = True
        End If

        ' The presence of Datum.txt switches on RensaDatum. Without that file, the date box is
        ' prefilled with today's date.
        If My.Computer.FileSystem.FileExists(applicationdatapath & "\Datum.txt") Then
            RensaDatumToolStripMenuItem.Checked = True
            RensaDatum = True
        Else
            ' DateString is MM-dd-yyyy, so positions 9–10, 1–2 and 4–5 give the YYMMDD form that
            ' TextBox2_Leave expects. Setting SelectionStart to 6 puts the caret after it.
            TextBox2.Text = Mid(DateString, 9, 2) & Mid(DateString, 1, 2) & Mid(DateString, 4, 2)
            TextBox2.SelectionStart = 6
        End If

        Cursor = Cursors.Default

        If beta Then
            MsgBox("Detta är en betaversion av programmet och därför osäkert att använda. Du använder det helt på egen risk. Maximalt " & verifikationsmax & " verifikationer kan bokföras och räkenskapsårets början kan inte ändras i denna version av programmet.", MsgBoxStyle.Information, ProgrameName)
        End If

    End Sub

    Private Sub KontoBeloppEvents()

        myTextBoxArray = New TextBox() {TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13}

        myComboBoxArray = New ComboBox() {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8, ComboBox9, ComboBox10}

        myToolStripMenuItemArray = New ToolStripMenuItem() {ToolStripMenuItem0, ToolStripMenuItem1, ToolStripMenuItem2, ToolStripMenuItem3, ToolStripMenuItem4, ToolStripMenuItem5, ToolStripMenuItem6, ToolStripMenuItem7, ToolStripMenuItem8, ToolStripMenuItem9}


        ' The code below dynamically adds events to the menuitems and textboxes
        For Each myTextBox As TextBox In myTextBoxArray
            AddHandler myTextBox.Leave, AddressOf TextBoxLeaveEvent
            AddHandler myTextBox.KeyPress, AddressOf TextBoxKeyPressEvent
            AddHandler myTextBox.Enter, AddressOf TextBoxEnterEvent
        Next myTextBox

        For Each myComboBox As ComboBox In myComboBoxArray
            AddHandler myComboBox.KeyPress, AddressOf ComboBoxKeyPressEvent
            AddHandler myComboBox.KeyUp, AddressOf ComboBoxKeyUpEvent
        Next myComboBox

        For Each myToolStripMenuItem As ToolStripMenuItem In myToolStripMenuItemArray
            AddHandler myToolStripMenuItem.Click, AddressOf ToolStripMenuClick
        Next myToolStripMenuItem


    End Sub

    Private Sub TextBoxLeaveEvent(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim myTextBox As TextBox = CType(sender, TextBox)

        ' Checks which textbox name is equal to control name
        For i As Integer = 0 To 9
            If myTextBox.Name = myTextBoxArray(i).Name Then
                ' The text is round-tripped through SalToVal and ValToSal to normalise its format.
                ' The resulting zero string "0,00 " is then blanked, so unused rows stay empty.
                myTextBoxArray(i).Text = ValToSal(SalToVal(myTextBoxArray(i).Text), "#######0.00")
                If myTextBoxArray(i).Text = "0,00 " Then myTextBoxArray(i).Text = ""
            End If
        Next

    End Sub

    Private Sub TextBoxKeyPressEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim myTextBox As TextBox = CType(sender, TextBox)

        For i As Integer = 0 To 9
            If myTextBox.Name = myTextBoxArray(i).Name Then

                ' A typed point is turned into a comma before the filter below, so both keys enter
                ' the decimal separator.
                If e.KeyChar.ToString.Equals(".") = True Then e.KeyChar = ","c

                ' Digits, comma, plus, minus and control keys such as Backspace pass. Every other
                ' key is swallowed through e.Handled.
                If Char.IsNumber(e.KeyChar) Or e.KeyChar.ToString.Equals(",") Or e.KeyChar.ToString.Equals("+") Or e.KeyChar.ToString.Equals("-") Or Char.IsControl(e.KeyChar) Then

                Else
                    e.Handled = True
                End If
            End If
        Next i
    End Sub

    Private Sub TextBoxEnterEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myTextBox As TextBox = CType(sender, TextBox)
        Dim summa As Double = 0

        ' Here the summan of all the textboxes calculates.

        For i As Integer = 0 To 9
            summa += SalToVal(myTextBoxArray(i).Text)
            ' Each hyphen is swapped for Chr(150) after the sum has been taken, so this
            ' replacement does not affect the total.
            myTextBoxArray(i).Text = myTextBoxArray(i).Text.Replace("-"c, Chr(150))
        Next

        For i As Integer = 0 To 9
            If myTextBox.Name = myTextBoxArray(i).Name Then
                ' The entered box receives the negated sum of the other rows, so the voucher
                ' balances. For example, rows of 100,00 and -30,00 fill an empty third box with
                ' -70,00, and turn -30,00 in the second box into -100,00 when the third is empty.
                ' Differences under 0.005 count as balanced.
                If Math.Abs(0 - summa) > 0.005 Then myTextBoxArray(i).Text = ValToSal(SalToVal(myTextBoxArray(i).Text) - summa, "#######0.00")

            End If
        Next i
    End Sub

    Private Sub ComboBoxKeyPressEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim myComboBox As ComboBox = CType(sender, ComboBox)

        For i As Integer = 0 To 9

            ' Lower-case letters are upper-cased as they are typed.
            If myComboBox.Name = myComboBoxArray(i).Name Then
                If Char.IsLower(e.KeyChar) Then

                    e.KeyChar = CChar(e.KeyChar.ToString.ToUpper)
                End If

            End If
        Next i
    End Sub

    Private Sub ComboBoxKeyUpEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim typedText As String
        Dim x As Integer
        Dim myComboBox As ComboBox = CType(sender, ComboBox)

        For i As Integer = 0 To 9
            If myComboBox.Name = myComboBoxArray(i).Name Then
                If myComboBoxArray(i).Text = "" Then Exit Sub
                ' Completing on Backspace or Delete would undo the user's erasing.
                If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then Exit Sub

                typedText = Trim(myComboBoxArray(i).Text)
                ' Scans account numbers 1000 to 9999 and takes the first one whose digits start
                ' with the typed text and whose konto name is not blank. For example, typing 19
                ' may yield "1910 name" with everything after "19" selected, so further typing
                ' overwrites the suggestion. If nothing matches, the text is left as typed. Text
                ' longer than four characters never matches.
                x = 1000
                Do
                    If Mid(x.ToString, 1, Len(myComboBoxArray(i).Text)) = myComboBoxArray(i).Text And Trim(konto(x).namn) <> "" Then
                        myComboBoxArray(i).Text = x.ToString & " " & Trim(konto(x).namn)
                        myComboBoxArray(i).SelectionLength = Len(Trim(myComboBoxArray(i).Text)) - Len(typedText)
                        myComboBoxArray(i).SelectionStart = Len(typedText)
                        Exit Do
                    End If
                    x += 1
                Loop Until x > 9999
            End If
        Next
    End Sub

    Private Sub ToolStripMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myToolStripMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        ' Quick entries need a named book file, so the user is sent to save it first.
        If bokfil = "" Then
            MsgBox("Bokföringsboken har inget namn. Välj Spara bokföring som... under Arkiv i menyn och ge den ett namn.", MsgBoxStyle.Critical, "Felmeddelande")
            Exit Sub
        End If

        For i As Integer = 0 To 9
            If myToolStripMenuItem.Name = myToolStripMenuItemArray(i).Name Then
                ' Snabbkontering(i) decides whether the entry went through. On False, the menu
                ' item keeps its old caption.
                If Snabbkontering(i) = False Then Exit Sub

                ' On success, the item is relabelled with TextBox3's text, or with its index when
                ' that box is empty.
                If TextBox3.Text <> "" Then
                    myToolStripMenuItemArray(i).Text = TextBox3.Text
                Else
                    myToolStripMenuItemArray(i).Text = i.ToString
                End If

            End If
        Next i


    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' The date box accepts only digits and control keys.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Leave
        If TextBox2.Text <> "" Then
            ' An invalid date only triggers a warning, and focus still leaves the box. An empty
            ' box is not checked.
            If DatumOK(TextBox2.Text) = False Then
                MsgBox("Datum är felaktigt angivet. Skriv datum som ÅÅMMDD.", MsgBoxStyle.Critical, "Felmeddelande")
            End If
        End If

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox3.Text = ""
        ' All ten account and amount rows are cleared along with TextBox3.
        For i As Integer = 0 To 9
            myComboBoxArray(i).Text = ""
            myTextBoxArray(i).Text = ""
        Next

        TextBox3.Focus()
        ' With RensaDatum on, the date is cleared too and focus moves to it, overriding the
        ' earlier focus on TextBox3.
        If RensaDatum = True Then
            TextBox2.Text = ""
            TextBox2.Focus()
        End If

    End Sub
End Class

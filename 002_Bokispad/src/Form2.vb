''' <summary>
''' Implements a find dialog that searches the main form's text box for this form's text, ignoring
''' case, and selects one match per click. The shared fields keep the resume position and hit count
''' between clicks. A finished pass hides the dialog, reports whether anything was found and starts
''' over.
''' </summary>
Public Class Form2
    Dim starta, hits

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Hiding rather than closing keeps the resume position for the next time the dialog is
        ' shown.
        Me.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        ' New search text restarts the search from the first character.
        starta = 1
        hits = 0
        Button1.Text = "Sök"
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim slut, x, orig, sok, origText, sokText
        orig = Len(Form1.TextBox1.Text)
        sok = Len(TextBox1.Text)

        sokText = UCase(TextBox1.Text)
        origText = UCase(Form1.TextBox1.Text)


        ' Last 1-based start where a match still fits: 10 characters searched for 3 gives 8.
        slut = orig - sok + 1
        If sok = 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        For x = starta To slut

            If Mid(origText, x, sok) = sokText Then
                Button1.Text = "Sök nästa"
                ' Mid counts from 1 but SelectionStart counts from 0, hence x - 1.
                Form1.TextBox1.SelectionStart = x - 1
                Form1.TextBox1.SelectionLength = sok
                Form1.TextBox1.ScrollToCaret()
                Form1.TextBox1.Focus()
                ' Resuming one past the match start also finds overlapping matches: "AA" in "AAA"
                ' hits at 1 and 2.
                starta = x + 1
                hits = hits + 1
                Cursor.Current = Cursors.Default
                Exit For
            End If
        Next

        ' The loop leaves x past slut only when no match ended it early, or when it did not run
        ' at all, so this marks a finished pass.
        If x > slut Then
            Button1.Text = "Sök"
            Me.Visible = False
            Cursor.Current = Cursors.Default
            If hits = 0 Then MsgBox("Texten är genomsökt. Det blev inga träffar.", MsgBoxStyle.Information, "Sök")
            If hits > 0 Then MsgBox("Texten är genomsökt.", MsgBoxStyle.Information, "Sök")

            starta = 1
            hits = 0

        End If

    End Sub

    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class

''' <summary>
''' Asks for an account from a list and hands its number to Kontoutdrag, hiding the form afterwards
''' on every path. Any error raised along the way is caught and reported as bad input.
''' </summary>
Public Class Form4

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Button1.Focus()
        Me.Hide()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo Badinput
        If ListBox1.Text = "" Then
            MsgBox("Välj konto först!", MsgBoxStyle.Critical, "Felmeddelande")
            Me.Hide()
            Exit Sub
        End If
        Dim kontonr As Integer = Val(Mid(ListBox1.Text, 1, 5))
        ' A list entry that does not start with a number yields 0 and is passed on as 10000.
        If kontonr = 0 Then
            Kontoutdrag(10000)
        Else
            Kontoutdrag(kontonr)
        End If

        ListBox1.Focus()
        Me.Hide()
        Exit Sub

Badinput:
        MsgBox("Felaktig inmatning!", MsgBoxStyle.Exclamation, "Felmeddelande")
        Me.Hide()

    End Sub

End Class

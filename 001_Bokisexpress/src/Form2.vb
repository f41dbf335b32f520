''' <summary>
''' Shows the open ledger's business, licence and fiscal-year values for editing; on OK both dates
''' must pass DatumOK before EgenskaperPut reads the text boxes back and writes them to the ledger
''' file.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' Shows the open book's values each time the dialog opens. Dates are shown as six digits.
    ''' </summary>
    Private Sub Form2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged also fires when the dialog hides, so the fields are refilled only on
        ' showing.
        If Not Me.Visible Then Exit Sub
        TextBox1.Text = Trim(verksamhet.namn)
        TextBox2.Text = Trim(komplettering.organisationsnummer)
        TextBox3.Text = Trim(komplettering.nyckel)
        TextBox4.Text = Format(verksamhet.startdatum, "000000")
        TextBox5.Text = Format(verksamhet.slutdatum, "000000")
        TextBox1.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For Each datum As TextBox In New TextBox() {TextBox4, TextBox5}
            If DatumOK(datum.Text) = False Then
                MsgBox("Datum är felaktigt angivet. Skriv datum som ÅÅMMDD.", MsgBoxStyle.Critical, "Felmeddelande")
                datum.Focus()
                Exit Sub
            End If
        Next
        EgenskaperPut(bokfil)
        ' Setting DialogResult closes the modal dialog.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class

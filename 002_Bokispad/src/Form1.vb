Public Class Form1
    Dim rad As Integer

    ''' <summary>
    ''' Shows the file that Bokis Express names on the command line. A quoted path loses its first
    ''' and last character, as in Bokis Express's own Form1_Load. The file is read with Visual
    ''' Basic's file functions, so in the encoding that PrintLine wrote it in.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim fil As String = Command$
        Dim filnr As Integer
        Dim innehall As String = ""

        If InStr(fil, Chr(34)) > 0 Then fil = Mid(fil, 2, Len(fil) - 2)
        If Not My.Computer.FileSystem.FileExists(fil) Then Exit Sub

        filnr = FreeFile()
        FileOpen(filnr, fil, OpenMode.Input)
        Do Until EOF(filnr)
            innehall = innehall & LineInput(filnr) & vbCrLf
        Loop
        FileClose(filnr)
        TextBox1.Text = innehall
        TextBox1.SelectionStart = 0
    End Sub

    Private Sub SökToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SökToolStripMenuItem.Click
        Form2.Show()
        Form2.TextBox1.Focus()
    End Sub

    Private Sub SkrivUtToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SkrivUtToolStripMenuItem.Click
        If PrintDialog1.ShowDialog() = DialogResult.OK Then PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        rad = 0
    End Sub

    ''' <summary>
    ''' Prints as many lines as fit between the margins, in the text box's fixed-width font, and
    ''' asks for another page while lines are left.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim rader() As String = TextBox1.Lines
        Dim hojd As Single = TextBox1.Font.GetHeight(e.Graphics)
        Dim y As Single = e.MarginBounds.Top

        ' Mono's printing through CUPS draws a page unit as a point, not as a hundredth of an inch,
        ' and hands every page the same Graphics, so the scale is set anew, not multiplied.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not TypeOf PrintDocument1.PrintController Is System.Drawing.Printing.PreviewPrintController Then e.Graphics.Transform = New System.Drawing.Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)

        Do While rad < rader.Length AndAlso y + hojd <= e.MarginBounds.Bottom
            e.Graphics.DrawString(rader(rad), TextBox1.Font, System.Drawing.Brushes.Black, e.MarginBounds.Left, y)
            y += hojd
            rad += 1
        Loop
        e.HasMorePages = rad < rader.Length
    End Sub

End Class

Imports Bokisexpress.Module1

Public Class BokispadTests

    <Fact>
    Public Sub ShowsTheReportNamedOnItsCommandLine()
        NewBook("visa.bok")
        Click(Be.Form1.Button3)
        Click(Be.Form1.Button1)
        Report(Be.Form1.SaldolistaToolStripMenuItem, "Saldo.txt")
        ' The path reaches Form1_Load as the command line, the same way Bokis Express hands a
        ' report to its viewer.
        Dim pad = StartPad(applicationdatapath & "\Saldo.txt")
        Assert.Contains("SALDOLISTA FÖR FIRMA AB", pad.TextBox1.Text)
        Assert.Contains("1920 BANK", pad.TextBox1.Text)
        ' ValToSal writes -400 as 400,00 followed by the Chr(150) dash, and the viewer shows that
        ' character as it was written.
        Assert.Contains("400,00" & Chr(150), pad.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub SökNästaSelectsTheNextMatch()
        Dim pad = StartPad("")
        pad.TextBox1.Text = "ABC x abc y ABC"
        Click(pad.SökToolStripMenuItem)
        Dim sok = Bokispad.My.MyProject.Forms.Form2
        sok.TextBox1.Text = "abc"
        Click(sok.Button1)
        ' The search ignores case. "abc" first matches "ABC" at 0, then the lowercase "abc" at 6,
        ' after "ABC x ".
        Assert.Equal(0, pad.TextBox1.SelectionStart)
        Assert.Equal("Sök nästa", sok.Button1.Text)
        Click(sok.Button1)
        Assert.Equal(6, pad.TextBox1.SelectionStart)
        Assert.Equal(3, pad.TextBox1.SelectionLength)
        ' The third click selects the last "ABC" at 12. The fourth finds nothing more, reports the
        ' end and hides the search form.
        Click(sok.Button1)
        Click(sok.Button1)
        Assert.Contains("Texten är genomsökt.", Shown)
        Assert.False(sok.Visible)
    End Sub

    <Fact>
    Public Sub PrintingLaysALongTextOutOverSeveralPagesAtOneScale()
        Dim pad = StartPad("")
        ' 150 lines do not fit between one page's margins, so PrintPage must set HasMorePages and
        ' run again.
        pad.TextBox1.Text = String.Join(vbCrLf, Enumerable.Range(1, 150).Select(Function(i) "RAD " & i))
        Dim controller As New OneGraphicsPrintController
        pad.PrintDocument1.PrintController = controller
        pad.PrintDocument1.Print()
        Assert.True(controller.Scales.Count > 1)
        ' Every page must be drawn at the first page's scale. Under Mono the scale is set to 0.72
        ' anew on each page; if it were compounded on the shared Graphics, page two would be at
        ' 0.72 × 0.72 = 0.5184.
        Assert.All(controller.Scales, Sub(s) Assert.Equal(controller.Scales(0), s))
    End Sub

    ''' <summary>
    ''' Hands every page the same Graphics, as Mono's printing through CUPS does, and keeps the
    ''' scale that each page was drawn at.
    ''' </summary>
    Private Class OneGraphicsPrintController
        Inherits System.Drawing.Printing.PrintController
        ''' <summary>
        ''' One bitmap Graphics is returned for every page, so a transform set while drawing one
        ''' page is still in place on the next.
        ''' </summary>
        Private ReadOnly Page As Drawing.Graphics = Drawing.Graphics.FromImage(New Drawing.Bitmap(850, 1100))
        Public ReadOnly Scales As New List(Of Single)

        Public Overrides Function OnStartPage(document As Drawing.Printing.PrintDocument, e As Drawing.Printing.PrintPageEventArgs) As Drawing.Graphics
            Return Page
        End Function

        Public Overrides Sub OnEndPage(document As Drawing.Printing.PrintDocument, e As Drawing.Printing.PrintPageEventArgs)
            ' Elements(0) is the matrix's horizontal scale, read once the page has been drawn.
            Scales.Add(Page.Transform.Elements(0))
        End Sub
    End Class
End Class

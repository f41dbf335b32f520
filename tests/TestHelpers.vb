Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Bokisexpress
Imports Bokisexpress.Module1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the programs' own Form1 default instances as their compiler-made Main does, with a
''' command line of the test's choosing, and answers the dialogs that the programs open: every
''' message box with one button is clicked and its text kept in Shown; a question, a file dialog or
''' another modal form takes the next item in Answers (a MsgBoxResult, a path, or a Sub).
''' </summary>
Module TestHelpers
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "bokis-tests")
    Public Answers As New Queue(Of Object)
    Public Shown As New List(Of String)
    Private WithEvents Clock As Timer
    Private ReadOnly Busy As New List(Of Form)

    <DllImport("__Internal")>
    Private Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    ''' <summary>
    ''' The arguments as the system hands them to a program, quotes taken off; answers are reset.
    ''' </summary>
    Private Sub SetCommandLine(ByVal argv As String())
        mono_runtime_set_main_args(argv.Length, argv)
        Listen()
    End Sub

    Sub Listen()
        Answers.Clear()
        Shown.Clear()
        If Clock Is Nothing Then
            Clock = New Timer With {.Interval = 50}
            Clock.Start()
        End If
    End Sub

    ''' <summary>
    ''' Raises a control's event as Windows Forms does, e.g. Raise(box, "OnEnter", EventArgs.Empty).
    ''' </summary>
    Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Function Be() As Bokisexpress.My.MyProject.MyForms
        Return Bokisexpress.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Bokis Express's start: a fresh Form1 default instance shown with the given command line.
    ''' </summary>
    Sub StartBokis(ByVal ParamArray args As String())
        SetCommandLine({"Bokisexpress.exe"}.Concat(args).ToArray())
        Be.Form1 = Nothing
        Be.Form1.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' BokisPad's start, as Bokis Express's Shell gives it: bokispad.exe "file".
    ''' </summary>
    Function StartPad(ByVal file As String) As Bokispad.Form1
        SetCommandLine({"bokispad.exe", file})
        Bokispad.My.MyProject.Forms.Form1 = Nothing
        Bokispad.My.MyProject.Forms.Form1.Show()
        Application.DoEvents()
        Return Bokispad.My.MyProject.Forms.Form1
    End Function

    ''' <summary>
    ''' An empty folder for the books, and no settings left in applicationdatapath.
    ''' </summary>
    Sub Clean()
        For Each f In {"Recent.txt", "Exportfil.txt", "Backup.txt", "Datum.txt"}
            If IO.File.Exists(applicationdatapath & "\" & f) Then IO.File.Delete(applicationdatapath & "\" & f)
        Next
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        IO.Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>
    ''' Arkiv > Ny bokföring after a clean start, then Spara bokföring som: the chart of
    ''' accounts, then Egenskaper with the company name.
    ''' </summary>
    Function NewBook(ByVal name As String) As String
        Clean()
        StartBokis()
        Click(Be.Form1.NyBokföringToolStripMenuItem)
        Dim path = IO.Path.Combine(Folder, name)
        Answers.Enqueue(path)
        Answers.Enqueue(MsgBoxResult.No)
        Answers.Enqueue(MsgBoxResult.Yes)
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                Be.Form2.TextBox1.Text = "FIRMA AB"
                                                Be.Form2.Button1.PerformClick()
                                            End Sub))
        Click(Be.Form1.SparaBokföringSomToolStripMenuItem)
        Return path
    End Function

    ''' <summary>
    ''' Fills the voucher rows of Form1 as a user types them, then clicks Bokför.
    ''' </summary>
    Sub Book(ByVal datum As String, ByVal text As String, ByVal ParamArray rows As String())
        Be.Form1.TextBox2.Text = datum
        Be.Form1.TextBox3.Text = text
        For i = 0 To rows.Length \ 2 - 1
            Be.Form1.myComboBoxArray(i).Text = rows(2 * i)
            Be.Form1.myTextBoxArray(i).Text = rows(2 * i + 1)
        Next
        Click(Be.Form1.Button1)
    End Sub

    ''' <summary>
    ''' Clicks a menu item or button as a user does, once the windows are enabled again after a dialog.
    ''' </summary>
    Sub Click(ByVal item As Object)
        Application.DoEvents()
        item.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A book with two vouchers: the Guide's example, and a sale of 1000 plus 250 in VAT.
    ''' </summary>
    Function BookWithVouchers(ByVal name As String) As String
        Dim path = NewBook(name)
        Click(Be.Form1.Button3)
        Click(Be.Form1.Button1)
        Book(Mid(DateString, 9, 2) & "0110", "FAKTURA 1", "1920 BANK", "1250,00+", "3000 INTÄKTER", "1000,00-", "2610 UTGÅENDE MOMS", "250,00-")
        Return path
    End Function

    ''' <summary>
    ''' Runs a list or report from its menu and gives back the file it wrote in applicationdatapath.
    ''' The viewer is the harmless true, as the test host has no BokisPad on its PATH.
    ''' </summary>
    Function Report(ByVal item As ToolStripMenuItem, ByVal file As String) As String
        exportfil = "true"
        If IO.File.Exists(applicationdatapath & "\" & file) Then IO.File.Delete(applicationdatapath & "\" & file)
        Click(item)
        Return IO.File.ReadAllText(applicationdatapath & "\" & file)
    End Function

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Visible AndAlso o.Modal)
        If f Is Nothing OrElse Busy.Contains(f) Then Exit Sub
        Busy.Add(f)
        f.BeginInvoke(New MethodInvoker(Sub() Answer(f)))
    End Sub

    Private Sub Answer(ByVal f As Form)
        If f.GetType().Name = "MessageBoxForm" Then
            Dim buttons = CType(Field(f, "buttons"), Button()).Where(Function(b) b IsNot Nothing)
            Dim wanted As Object = MsgBoxResult.Ok
            Shown.Add(CStr(Field(f, "msgbox_text")))
            If buttons.Count() > 1 Then wanted = Answers.Dequeue()
            buttons.First(Function(b) String.Equals(b.Text, wanted.ToString(), StringComparison.OrdinalIgnoreCase)).PerformClick()
        ElseIf f.GetType().Name = "DialogForm" Then
            Dim dialog = Field(f, "owner")
            CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = CStr(Answers.Dequeue())
            CType(Field(dialog, "openSaveButton"), Button).PerformClick()
        Else
            CType(Answers.Dequeue(), Action(Of Form))(f)
        End If
        Busy.Remove(f)
    End Sub

    Private Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t = o.GetType()
        Do Until t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(o)
    End Function
End Module

' Main form class: a designer-generated partial class that declares the form's dialogs, menu
' items, labels and picture box as WithEvents fields, plus three public arrays for text boxes,
' combo boxes and menu items. The constructor builds the controls through InitializeComponent.
' Dispose releases the components container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and assigning a new instance to a
    ''' field moves those handlers over to the new object.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' These ten numbered menu items share one type, so they can be stored together in
    ''' myToolStripMenuItemArray.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents KalkylatornToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BalansrapportKlassiskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BalansrapportUtförligToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResultatrapportKlassiskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResultatrapportUtförligToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RensaKontolistanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RensaDatumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    '# -----------------------------------------------------------------------------
    '# Global variables
    '# -----------------------------------------------------------------------------

    Public myTextBoxArray() As TextBox
    ''' <summary>
    ''' These arrays are declared without bounds, so each stays Nothing until an array is assigned,
    ''' and indexing one before that throws a NullReferenceException.
    ''' </summary>
    Public myComboBoxArray() As ComboBox
    Public myToolStripMenuItemArray() As ToolStripMenuItem

    ''' <summary>
    ''' InitializeComponent creates the controls, so every WithEvents field is Nothing until this
    ''' call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the container throws.
        Try
            ' components is Nothing when the form holds no container-owned components, and it is
            ' released only on an explicit Dispose, never from the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

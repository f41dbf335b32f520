Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Designer"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArkivToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NyBokföringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖppnaBokföringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SparaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SparaBokföringSomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EgenskaperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExporteraTillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SkrivUtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AvslutaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DagbokToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SnabbkonteringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.KontolistaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.VerifikationslistaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HuvudbokToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaldolistaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.IngåendeBalansToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.KontoutdragToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RapporterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MomsrapportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.BalansrapportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalansrapportKlassiskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalansrapportUtförligToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResultatrapportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResultatrapportKlassiskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResultatrapportUtförligToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.EgenRapportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerktygToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RensaDatumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.RensaKontolistanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.KalkylatornToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HjälpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HandbokToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.LicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.OmProgrammetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArkivToolStripMenuItem, Me.DagbokToolStripMenuItem, Me.HuvudbokToolStripMenuItem, Me.RapporterToolStripMenuItem, Me.VerktygToolStripMenuItem, Me.HjälpToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(663, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArkivToolStripMenuItem
        '
        Me.ArkivToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NyBokföringToolStripMenuItem, Me.ÖppnaBokföringToolStripMenuItem, Me.ToolStripSeparator1, Me.SparaToolStripMenuItem, Me.SparaBokföringSomToolStripMenuItem, Me.ToolStripSeparator2, Me.EgenskaperToolStripMenuItem, Me.ToolStripSeparator3, Me.ExporteraTillToolStripMenuItem, Me.ToolStripSeparator4, Me.SkrivUtToolStripMenuItem, Me.ToolStripSeparator5, Me.AvslutaToolStripMenuItem})
        Me.ArkivToolStripMenuItem.Name = "ArkivToolStripMenuItem"
        Me.ArkivToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.ArkivToolStripMenuItem.Text = "&Arkiv"
        '
        'NyBokföringToolStripMenuItem
        '
        Me.NyBokföringToolStripMenuItem.Name = "NyBokföringToolStripMenuItem"
        Me.NyBokföringToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NyBokföringToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.NyBokföringToolStripMenuItem.Text = "Ny bokföring..."
        '
        'ÖppnaBokföringToolStripMenuItem
        '
        Me.ÖppnaBokföringToolStripMenuItem.Name = "ÖppnaBokföringToolStripMenuItem"
        Me.ÖppnaBokföringToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ÖppnaBokföringToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ÖppnaBokföringToolStripMenuItem.Text = "Öppna bokföring..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(214, 6)
        '
        'SparaToolStripMenuItem
        '
        Me.SparaToolStripMenuItem.Name = "SparaToolStripMenuItem"
        Me.SparaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SparaToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SparaToolStripMenuItem.Text = "Spara"
        '
        'SparaBokföringSomToolStripMenuItem
        '
        Me.SparaBokföringSomToolStripMenuItem.Name = "SparaBokföringSomToolStripMenuItem"
        Me.SparaBokföringSomToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SparaBokföringSomToolStripMenuItem.Text = "Spara bokföring som..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(214, 6)
        '
        'EgenskaperToolStripMenuItem
        '
        Me.EgenskaperToolStripMenuItem.Name = "EgenskaperToolStripMenuItem"
        Me.EgenskaperToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.EgenskaperToolStripMenuItem.Text = "Egenskaper..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(214, 6)
        '
        'ExporteraTillToolStripMenuItem
        '
        Me.ExporteraTillToolStripMenuItem.Name = "ExporteraTillToolStripMenuItem"
        Me.ExporteraTillToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ExporteraTillToolStripMenuItem.Text = "Exportera till..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(214, 6)
        '
        'SkrivUtToolStripMenuItem
        '
        Me.SkrivUtToolStripMenuItem.Name = "SkrivUtToolStripMenuItem"
        Me.SkrivUtToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SkrivUtToolStripMenuItem.Text = "Skriv ut..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(214, 6)
        '
        'AvslutaToolStripMenuItem
        '
        Me.AvslutaToolStripMenuItem.Name = "AvslutaToolStripMenuItem"
        Me.AvslutaToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.AvslutaToolStripMenuItem.Text = "Avsluta"
        '
        'DagbokToolStripMenuItem
        '
        Me.DagbokToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SnabbkonteringToolStripMenuItem, Me.ToolStripSeparator6, Me.KontolistaToolStripMenuItem, Me.ToolStripSeparator7, Me.VerifikationslistaToolStripMenuItem})
        Me.DagbokToolStripMenuItem.Name = "DagbokToolStripMenuItem"
        Me.DagbokToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.DagbokToolStripMenuItem.Text = "&Dagbok"
        '
        'SnabbkonteringToolStripMenuItem
        '
        Me.SnabbkonteringToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem0, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.SnabbkonteringToolStripMenuItem.Name = "SnabbkonteringToolStripMenuItem"
        Me.SnabbkonteringToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SnabbkonteringToolStripMenuItem.Text = "Snabbkontering"
        '
        'ToolStripMenuItem0
        '
        Me.ToolStripMenuItem0.Name = "ToolStripMenuItem0"
        Me.ToolStripMenuItem0.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem0.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem0.Text = "0"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem1.Text = "1"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem2.Text = "2"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem3.Text = "3"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem4.Text = "4"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D5), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem5.Text = "5"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D6), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem6.Text = "6"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D7), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem7.Text = "7"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D8), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem8.Text = "8"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D9), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripMenuItem9.Text = "9"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(159, 6)
        '
        'KontolistaToolStripMenuItem
        '
        Me.KontolistaToolStripMenuItem.Name = "KontolistaToolStripMenuItem"
        Me.KontolistaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.KontolistaToolStripMenuItem.Text = "Kontolista"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(159, 6)
        '
        'VerifikationslistaToolStripMenuItem
        '
        Me.VerifikationslistaToolStripMenuItem.Name = "VerifikationslistaToolStripMenuItem"
        Me.VerifikationslistaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.VerifikationslistaToolStripMenuItem.Text = "Verifikationslista"
        '
        'HuvudbokToolStripMenuItem
        '
        Me.HuvudbokToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaldolistaToolStripMenuItem, Me.ToolStripSeparator8, Me.IngåendeBalansToolStripMenuItem, Me.ToolStripSeparator9, Me.KontoutdragToolStripMenuItem})
        Me.HuvudbokToolStripMenuItem.Name = "HuvudbokToolStripMenuItem"
        Me.HuvudbokToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.HuvudbokToolStripMenuItem.Text = "H&uvudbok"
        '
        'SaldolistaToolStripMenuItem
        '
        Me.SaldolistaToolStripMenuItem.Name = "SaldolistaToolStripMenuItem"
        Me.SaldolistaToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SaldolistaToolStripMenuItem.Text = "Saldolista"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(174, 6)
        '
        'IngåendeBalansToolStripMenuItem
        '
        Me.IngåendeBalansToolStripMenuItem.Name = "IngåendeBalansToolStripMenuItem"
        Me.IngåendeBalansToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.IngåendeBalansToolStripMenuItem.Text = "Ingående balans..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(174, 6)
        '
        'KontoutdragToolStripMenuItem
        '
        Me.KontoutdragToolStripMenuItem.Name = "KontoutdragToolStripMenuItem"
        Me.KontoutdragToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.KontoutdragToolStripMenuItem.Text = "Kontoutdrag..."
        '
        'RapporterToolStripMenuItem
        '
        Me.RapporterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MomsrapportToolStripMenuItem, Me.ToolStripSeparator10, Me.BalansrapportToolStripMenuItem, Me.ResultatrapportToolStripMenuItem, Me.ToolStripSeparator11, Me.EgenRapportToolStripMenuItem})
        Me.RapporterToolStripMenuItem.Name = "RapporterToolStripMenuItem"
        Me.RapporterToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.RapporterToolStripMenuItem.Text = "&Rapporter"
        '
        'MomsrapportToolStripMenuItem
        '
        Me.MomsrapportToolStripMenuItem.Name = "MomsrapportToolStripMenuItem"
        Me.MomsrapportToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.MomsrapportToolStripMenuItem.Text = "Momsrapport"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(158, 6)
        '
        'BalansrapportToolStripMenuItem
        '
        Me.BalansrapportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BalansrapportKlassiskToolStripMenuItem, Me.BalansrapportUtförligToolStripMenuItem})
        Me.BalansrapportToolStripMenuItem.Name = "BalansrapportToolStripMenuItem"
        Me.BalansrapportToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.BalansrapportToolStripMenuItem.Text = "Balansrapport"
        '
        'BalansrapportKlassiskToolStripMenuItem
        '
        Me.BalansrapportKlassiskToolStripMenuItem.Name = "BalansrapportKlassiskToolStripMenuItem"
        Me.BalansrapportKlassiskToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.BalansrapportKlassiskToolStripMenuItem.Text = "klassisk"
        '
        'BalansrapportUtförligToolStripMenuItem
        '
        Me.BalansrapportUtförligToolStripMenuItem.Name = "BalansrapportUtförligToolStripMenuItem"
        Me.BalansrapportUtförligToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.BalansrapportUtförligToolStripMenuItem.Text = "utförlig"
        '
        'ResultatrapportToolStripMenuItem
        '
        Me.ResultatrapportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResultatrapportKlassiskToolStripMenuItem, Me.ResultatrapportUtförligToolStripMenuItem})
        Me.ResultatrapportToolStripMenuItem.Name = "ResultatrapportToolStripMenuItem"
        Me.ResultatrapportToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ResultatrapportToolStripMenuItem.Text = "Resultatrapport"
        '
        'ResultatrapportKlassiskToolStripMenuItem
        '
        Me.ResultatrapportKlassiskToolStripMenuItem.Name = "ResultatrapportKlassiskToolStripMenuItem"
        Me.ResultatrapportKlassiskToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ResultatrapportKlassiskToolStripMenuItem.Text = "klassisk"
        '
        'ResultatrapportUtförligToolStripMenuItem
        '
        Me.ResultatrapportUtförligToolStripMenuItem.Name = "ResultatrapportUtförligToolStripMenuItem"
        Me.ResultatrapportUtförligToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ResultatrapportUtförligToolStripMenuItem.Text = "utförlig"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(158, 6)
        '
        'EgenRapportToolStripMenuItem
        '
        Me.EgenRapportToolStripMenuItem.Name = "EgenRapportToolStripMenuItem"
        Me.EgenRapportToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.EgenRapportToolStripMenuItem.Text = "Egen rapport"
        '
        'VerktygToolStripMenuItem
        '
        Me.VerktygToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupToolStripMenuItem, Me.ToolStripSeparator16, Me.RensaDatumToolStripMenuItem, Me.RensaKontolistanToolStripMenuItem, Me.ToolStripSeparator14, Me.KalkylatornToolStripMenuItem})
        Me.VerktygToolStripMenuItem.Name = "VerktygToolStripMenuItem"
        Me.VerktygToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.VerktygToolStripMenuItem.Text = "&Verktyg"
        '
        'RensaDatumToolStripMenuItem
        '
        Me.RensaDatumToolStripMenuItem.Name = "RensaDatumToolStripMenuItem"
        Me.RensaDatumToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RensaDatumToolStripMenuItem.Text = "Rensa datum..."
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.BackupToolStripMenuItem.Text = "Säkerhetskopia..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(179, 6)
        '
        'RensaKontolistanToolStripMenuItem
        '
        Me.RensaKontolistanToolStripMenuItem.Name = "RensaKontolistanToolStripMenuItem"
        Me.RensaKontolistanToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RensaKontolistanToolStripMenuItem.Text = "Rensa kontolistan..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(179, 6)
        '
        'KalkylatornToolStripMenuItem
        '
        Me.KalkylatornToolStripMenuItem.Name = "KalkylatornToolStripMenuItem"
        Me.KalkylatornToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.KalkylatornToolStripMenuItem.Text = "Kalkylatorn"
        '
        'HjälpToolStripMenuItem
        '
        Me.HjälpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HandbokToolStripMenuItem, Me.GuideToolStripMenuItem, Me.ToolStripSeparator13, Me.LicenseToolStripMenuItem, Me.ToolStripSeparator12, Me.OmProgrammetToolStripMenuItem})
        Me.HjälpToolStripMenuItem.Name = "HjälpToolStripMenuItem"
        Me.HjälpToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.HjälpToolStripMenuItem.Text = "&Hjälp"
        '
        'HandbokToolStripMenuItem
        '
        Me.HandbokToolStripMenuItem.Name = "HandbokToolStripMenuItem"
        Me.HandbokToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HandbokToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.HandbokToolStripMenuItem.Text = "Handbok"
        '
        'GuideToolStripMenuItem
        '
        Me.GuideToolStripMenuItem.Name = "GuideToolStripMenuItem"
        Me.GuideToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.GuideToolStripMenuItem.Text = "Guide"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(171, 6)
        '
        'LicenseToolStripMenuItem
        '
        Me.LicenseToolStripMenuItem.Name = "LicenseToolStripMenuItem"
        Me.LicenseToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.LicenseToolStripMenuItem.Text = "Licens"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(171, 6)
        '
        'OmProgrammetToolStripMenuItem
        '
        Me.OmProgrammetToolStripMenuItem.Name = "OmProgrammetToolStripMenuItem"
        Me.OmProgrammetToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.OmProgrammetToolStripMenuItem.Text = "Om programmet..."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Verifikation:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(91, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Datum:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(149, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Text:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(356, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Konto:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(531, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Belopp:"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.HighlightText
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(28, 60)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(57, 21)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "1"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Verifikationsnumreringen är automatisk")
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(89, 60)
        Me.TextBox2.MaxLength = 6
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(57, 21)
        Me.TextBox2.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.TextBox2, "Skriv datum som ÅÅMMDD")
        '
        'TextBox3
        '
        Me.TextBox3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(152, 60)
        Me.TextBox3.MaxLength = 23
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(201, 21)
        Me.TextBox3.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TextBox3, "Namn på affärshändelsens motpart eller beskrivning av vad verifikationen avser")
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(359, 60)
        Me.ComboBox1.MaxLength = 18
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox1.Sorted = True
        Me.ComboBox1.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ComboBox1, "Skriv eller välj ur listan")
        '
        'TextBox4
        '
        Me.TextBox4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(534, 60)
        Me.TextBox4.MaxLength = 12
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox4.Size = New System.Drawing.Size(105, 21)
        Me.TextBox4.TabIndex = 10
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox4, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox2
        '
        Me.ComboBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(359, 87)
        Me.ComboBox2.MaxLength = 18
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox2.Sorted = True
        Me.ComboBox2.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ComboBox2, "Skriv eller välj ur listan")
        '
        'TextBox5
        '
        Me.TextBox5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(534, 88)
        Me.TextBox5.MaxLength = 12
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox5.Size = New System.Drawing.Size(105, 21)
        Me.TextBox5.TabIndex = 12
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox5, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox3
        '
        Me.ComboBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(359, 114)
        Me.ComboBox3.MaxLength = 18
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox3.Sorted = True
        Me.ComboBox3.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ComboBox3, "Skriv eller välj ur listan")
        '
        'TextBox6
        '
        Me.TextBox6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(534, 115)
        Me.TextBox6.MaxLength = 12
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox6.Size = New System.Drawing.Size(105, 21)
        Me.TextBox6.TabIndex = 14
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox6, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox4
        '
        Me.ComboBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(359, 141)
        Me.ComboBox4.MaxLength = 18
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox4.Sorted = True
        Me.ComboBox4.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.ComboBox4, "Skriv eller välj ur listan")
        '
        'TextBox7
        '
        Me.TextBox7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(534, 142)
        Me.TextBox7.MaxLength = 12
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox7.Size = New System.Drawing.Size(105, 21)
        Me.TextBox7.TabIndex = 16
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox7, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox5
        '
        Me.ComboBox5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(359, 168)
        Me.ComboBox5.MaxLength = 18
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox5.Sorted = True
        Me.ComboBox5.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.ComboBox5, "Skriv eller välj ur listan")
        '
        'TextBox8
        '
        Me.TextBox8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(534, 169)
        Me.TextBox8.MaxLength = 12
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox8.Size = New System.Drawing.Size(105, 21)
        Me.TextBox8.TabIndex = 18
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox8, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox6
        '
        Me.ComboBox6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(359, 195)
        Me.ComboBox6.MaxLength = 18
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox6.Sorted = True
        Me.ComboBox6.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.ComboBox6, "Skriv eller välj ur listan")
        '
        'TextBox9
        '
        Me.TextBox9.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(534, 196)
        Me.TextBox9.MaxLength = 12
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox9.Size = New System.Drawing.Size(105, 21)
        Me.TextBox9.TabIndex = 20
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox9, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox7
        '
        Me.ComboBox7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(359, 222)
        Me.ComboBox7.MaxLength = 18
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox7.Sorted = True
        Me.ComboBox7.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.ComboBox7, "Skriv eller välj ur listan")
        '
        'TextBox10
        '
        Me.TextBox10.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(534, 223)
        Me.TextBox10.MaxLength = 12
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox10.Size = New System.Drawing.Size(105, 21)
        Me.TextBox10.TabIndex = 22
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox10, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox8
        '
        Me.ComboBox8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(359, 249)
        Me.ComboBox8.MaxLength = 18
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox8.Sorted = True
        Me.ComboBox8.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.ComboBox8, "Skriv eller välj ur listan")
        '
        'TextBox11
        '
        Me.TextBox11.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(534, 250)
        Me.TextBox11.MaxLength = 12
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox11.Size = New System.Drawing.Size(105, 21)
        Me.TextBox11.TabIndex = 24
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox11, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox9
        '
        Me.ComboBox9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(359, 276)
        Me.ComboBox9.MaxLength = 18
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox9.Sorted = True
        Me.ComboBox9.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.ComboBox9, "Skriv eller välj ur listan")
        '
        'TextBox12
        '
        Me.TextBox12.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(534, 277)
        Me.TextBox12.MaxLength = 12
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox12.Size = New System.Drawing.Size(105, 21)
        Me.TextBox12.TabIndex = 26
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox12, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'ComboBox10
        '
        Me.ComboBox10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(359, 303)
        Me.ComboBox10.MaxLength = 18
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox10.Sorted = True
        Me.ComboBox10.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.ComboBox10, "Skriv eller välj ur listan")
        '
        'TextBox13
        '
        Me.TextBox13.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(534, 304)
        Me.TextBox13.MaxLength = 12
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox13.Size = New System.Drawing.Size(105, 21)
        Me.TextBox13.TabIndex = 28
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox13, "Avsluta beloppet med plus (+) för debet eller minus (-) för kredit")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(402, 348)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "Bokför"
        Me.ToolTip1.SetToolTip(Me.Button1, "Skriver i bokföringsboken och rensar inmatningsfälten")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(483, 348)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "Rensa"
        Me.ToolTip1.SetToolTip(Me.Button2, "Rensar inmatningsfälten")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(564, 348)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "Guide"
        Me.ToolTip1.SetToolTip(Me.Button3, "Visar guide")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.CheckFileExists = False
        Me.OpenFileDialog1.CheckPathExists = False
        Me.OpenFileDialog1.DefaultExt = "*.bok"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Bokföringsbok (*.bok)|*.bok"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "*.bok"
        Me.SaveFileDialog1.Filter = "Bokföringsbok (*.bok)|*.bok"
        Me.SaveFileDialog1.OverwritePrompt = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 353)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Label6"
        Me.Label6.UseMnemonic = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 366)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Label7"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 334)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Licens saknas."
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.bokisexpress
        Me.PictureBox1.Location = New System.Drawing.Point(28, 88)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(325, 236)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'Form1
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(663, 396)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.ComboBox9)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class

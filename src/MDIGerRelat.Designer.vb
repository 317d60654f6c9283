<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIGerRelat
    Inherits VBLibrary.VB6MdiForm

    'The MDIForm overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Visual Basic Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Visual Basic Form Designer
    ' It can be modified using the Visual Basic Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIGerRelat))
        Me.ImageList2 = New VBLibrary.VB6ImageList()
        Me.ImageList2_Control = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New VBLibrary.VB6Timer(Me.components)
        Me.Toolbar = New VBLibrary.VB6Toolbar()
        Me.Toolbar_Control = New System.Windows.Forms.ToolStrip()
        Me.Toolbar_Button1 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button2 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button3 = New System.Windows.Forms.ToolStripLabel()
        Me.Toolbar_Button4 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button5 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar_Button99 = New System.Windows.Forms.ToolStripButton()
        Me.stBar = New VBLibrary.VB6StatusBar()
        Me.stBar_Control = New System.Windows.Forms.StatusStrip()
        Me.stBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBar_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.picSelEmp = New VBLibrary.VB6PictureBox()
        Me.cbEmpresa = New VBLibrary.VB6ComboBox()
        Me.cmdFecha = New VBLibrary.VB6CommandButton()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.MenuStrip1 = New VBLibrary.VB6MainMenu()
        Me.mnuArquivo = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_001 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArqOpc_002 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_003 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArqOpc_004 = New VBLibrary.VB6Menu()
        Me.mnuCadastros = New VBLibrary.VB6Menu()
        Me.mnuCadOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuDesenv = New VBLibrary.VB6Menu()
        Me.mnuDesenvOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuRelat = New VBLibrary.VB6Menu()
        Me.mnuRelatOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuAjuda = New VBLibrary.VB6Menu()
        Me.mnuAjuOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuAjuOpc_001 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAjuOpc_002 = New VBLibrary.VB6Menu()
        CType(Me.ImageList2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Toolbar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Toolbar_Control.SuspendLayout()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stBar_Control.SuspendLayout()
        CType(Me.picSelEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picSelEmp.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList2
        '
        Me.ImageList2.ImageList = Me.ImageList2_Control
        Me.ImageList2.MaskColor = System.Drawing.Color.Silver
        Me.ImageList2.Name = "ImageList2"
        Me.ImageList2.Name6 = "ImageList2"
        Me.ImageList2.ParentForm = Me
        Me.ImageList2_Control.ImageStream = CType(resources.GetObject("ImageList2_Control.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2_Control.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2_Control.Images.SetKeyName(0, "")
        Me.ImageList2_Control.Images.SetKeyName(1, "")
        Me.ImageList2_Control.Images.SetKeyName(2, "")
        Me.ImageList2_Control.Images.SetKeyName(3, "")
        '
        'Timer1
        '
        Me.Timer1.Name6 = "Timer1"
        Me.Timer1.ParentForm = Me
        '
        'Toolbar
        '
        Me.Toolbar.ButtonHeight = 329.7451!
        Me.Toolbar.ButtonWidth = 345.0425!
        Me.Toolbar.ImageList = Me.ImageList2
        Me.Toolbar.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.Size = New System.Drawing.Size(2, 2)
        Me.Toolbar.ToolStrip = Me.Toolbar_Control
        '
        'Toolbar_Control
        '
        Me.Toolbar_Control.AllowItemReorder = True
        Me.Toolbar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Control.ImageList = Me.ImageList2.ImageList
        Me.Toolbar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Toolbar_Button1, Me.Toolbar_Button2, Me.Toolbar_Button3, Me.Toolbar_Button4, Me.Toolbar_Button5, Me.Toolbar_Button99})
        Me.Toolbar_Control.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar_Control.Name = "Toolbar_Control"
        Me.Toolbar_Control.Size = New System.Drawing.Size(620, 25)
        Me.Toolbar_Control.TabIndex = 5
        '
        'Toolbar_Button1
        '
        Me.Toolbar_Button1.AutoSize = False
        Me.Toolbar_Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button1.ImageIndex = 0
        Me.Toolbar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button1.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button1.Name = "Toolbar_Button1"
        Me.Toolbar_Button1.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button1.Tag = "Key" & Chr(13) & "SAI" & Chr(10)
        Me.Toolbar_Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button1.ToolTipText = "Encerra o Módulo"
        '
        'Toolbar_Button2
        '
        Me.Toolbar_Button2.AutoSize = False
        Me.Toolbar_Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button2.ImageIndex = 1
        Me.Toolbar_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button2.Name = "Toolbar_Button2"
        Me.Toolbar_Button2.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button2.Tag = "Key" & Chr(13) & "EMPRESA" & Chr(10)
        Me.Toolbar_Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button2.ToolTipText = "Seleção de Empresa"
        '
        'Toolbar_Button3
        '
        Me.Toolbar_Button3.AutoSize = False
        Me.Toolbar_Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button3.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button3.Name = "Toolbar_Button3"
        Me.Toolbar_Button3.Size = New System.Drawing.Size(0, 22)
        Me.Toolbar_Button3.Tag = "Style" & Chr(13) & "4" & Chr(10)
        Me.Toolbar_Button3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Toolbar_Button4
        '
        Me.Toolbar_Button4.AutoSize = False
        Me.Toolbar_Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button4.ImageIndex = 2
        Me.Toolbar_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button4.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button4.Name = "Toolbar_Button4"
        Me.Toolbar_Button4.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button4.Tag = "Key" & Chr(13) & "CALC" & Chr(10)
        Me.Toolbar_Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button4.ToolTipText = "Abre calculadora do Windows"
        '
        'Toolbar_Button5
        '
        Me.Toolbar_Button5.AutoSize = False
        Me.Toolbar_Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button5.ImageIndex = 3
        Me.Toolbar_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar_Button5.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button5.Name = "Toolbar_Button5"
        Me.Toolbar_Button5.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button5.Tag = "Key" & Chr(13) & "AJUDA" & Chr(10)
        Me.Toolbar_Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button5.ToolTipText = "Abre a ajuda on-line"
        '
        'Toolbar_Button99
        '
        Me.Toolbar_Button99.AutoSize = False
        Me.Toolbar_Button99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar_Button99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar_Button99.Image = CType(resources.GetObject("Toolbar_Button99.Image"), System.Drawing.Image)
        Me.Toolbar_Button99.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar_Button99.Name = "Toolbar_Button99"
        Me.Toolbar_Button99.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar_Button99.Tag = "Key" & Chr(13) & "GRAVATELA" & Chr(10)
        Me.Toolbar_Button99.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar_Button99.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar_Button99.ToolTipText = "Grava a tela"
        '
        'stBar
        '
        Me.stBar.Location = New System.Drawing.Point(0, 333)
        Me.stBar.Name = "stBar"
        Me.stBar.Size = New System.Drawing.Size(2, 2)
        Me.stBar.StatusStrip = Me.stBar_Control
        '
        'stBar_Control
        '
        Me.stBar_Control.BackColor = System.Drawing.SystemColors.Control
        Me.stBar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stBar_Panel1, Me.stBar_Panel2, Me.stBar_Panel3})
        Me.stBar_Control.Location = New System.Drawing.Point(0, 333)
        Me.stBar_Control.Name = "stBar_Control"
        Me.stBar_Control.ShowItemToolTips = True
        Me.stBar_Control.Size = New System.Drawing.Size(620, 22)
        Me.stBar_Control.TabIndex = 4
        '
        'stBar_Panel1
        '
        Me.stBar_Panel1.AutoSize = False
        Me.stBar_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel1.DoubleClickEnabled = True
        Me.stBar_Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel1.Name = "stBar_Panel1"
        Me.stBar_Panel1.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel1.Tag = "MinWidth" & Chr(13) & "2000" & Chr(10)
        Me.stBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel1.ToolTipText = "DSN em uso"
        '
        'stBar_Panel2
        '
        Me.stBar_Panel2.AutoSize = False
        Me.stBar_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel2.DoubleClickEnabled = True
        Me.stBar_Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel2.Name = "stBar_Panel2"
        Me.stBar_Panel2.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel2.Tag = "AutoSize" & Chr(13) & "1" & Chr(10)
        Me.stBar_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel2.ToolTipText = "Empresa selecionada"
        '
        'stBar_Panel3
        '
        Me.stBar_Panel3.AutoSize = False
        Me.stBar_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stBar_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel3.DoubleClickEnabled = True
        Me.stBar_Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel3.Name = "stBar_Panel3"
        Me.stBar_Panel3.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel3.ToolTipText = "Versão do Módulo"
        '
        'picSelEmp
        '
        Me.picSelEmp.BackColor = System.Drawing.SystemColors.Control
        Me.picSelEmp.BorderStyle = VBLibrary.VB6BorderStyleConstants.Fixed3D
        Me.picSelEmp.Controls.Add(Me.cbEmpresa)
        Me.picSelEmp.Controls.Add(Me.cmdFecha)
        Me.picSelEmp.Controls.Add(Me.Label1)
        Me.picSelEmp.Dock = System.Windows.Forms.DockStyle.Top
        Me.picSelEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picSelEmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picSelEmp.Location = New System.Drawing.Point(0, 49)
        Me.picSelEmp.Name = "picSelEmp"
        Me.picSelEmp.Size = New System.Drawing.Size(620, 29)
        Me.picSelEmp.TabIndex = 0
        '
        'cbEmpresa
        '
        Me.cbEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEmpresa.Location = New System.Drawing.Point(109, 2)
        Me.cbEmpresa.Name = "cbEmpresa"
        Me.cbEmpresa.Size = New System.Drawing.Size(441, 21)
        Me.cbEmpresa.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropDownList
        Me.cbEmpresa.TabIndex = 2
        '
        'cmdFecha
        '
        Me.cmdFecha.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFecha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecha.Location = New System.Drawing.Point(556, 2)
        Me.cmdFecha.Name = "cmdFecha"
        Me.cmdFecha.Size = New System.Drawing.Size(49, 22)
        Me.cmdFecha.TabIndex = 1
        Me.cmdFecha.Text = "&Fecha"
        Me.cmdFecha.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Selecione Empresa"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArquivo, Me.mnuCadastros, Me.mnuDesenv, Me.mnuRelat, Me.mnuAjuda})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(620, 24)
        Me.MenuStrip1.TabIndex = 3
        '
        'mnuArquivo
        '
        Me.mnuArquivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArqOpc_000, Me.mnuArqOpc_001, Me.mnuArqOpc_002, Me.mnuArqOpc_003, Me.mnuArqOpc_004})
        Me.mnuArquivo.Name = "mnuArquivo"
        Me.mnuArquivo.Size = New System.Drawing.Size(55, 20)
        Me.mnuArquivo.Text = "&Arquivo"
        '
        'mnuArqOpc_000
        '
        Me.mnuArqOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_000.Name = "mnuArqOpc_000"
        Me.mnuArqOpc_000.Size = New System.Drawing.Size(181, 22)
        Me.mnuArqOpc_000.Text = "Seleção de &Empresa..."
        '
        'mnuArqOpc_001
        '
        Me.mnuArqOpc_001.Name = "mnuArqOpc_001"
        Me.mnuArqOpc_001.Size = New System.Drawing.Size(178, 6)
        '
        'mnuArqOpc_002
        '
        Me.mnuArqOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_002.Name = "mnuArqOpc_002"
        Me.mnuArqOpc_002.Size = New System.Drawing.Size(181, 22)
        Me.mnuArqOpc_002.Text = "&Mostra títulos Toolbar"
        '
        'mnuArqOpc_003
        '
        Me.mnuArqOpc_003.Name = "mnuArqOpc_003"
        Me.mnuArqOpc_003.Size = New System.Drawing.Size(178, 6)
        '
        'mnuArqOpc_004
        '
        Me.mnuArqOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_004.Name = "mnuArqOpc_004"
        Me.mnuArqOpc_004.Size = New System.Drawing.Size(181, 22)
        Me.mnuArqOpc_004.Text = "&Sair"
        '
        'mnuCadastros
        '
        Me.mnuCadastros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadOpc_000})
        Me.mnuCadastros.Name = "mnuCadastros"
        Me.mnuCadastros.Size = New System.Drawing.Size(66, 20)
        Me.mnuCadastros.Text = "&Cadastros"
        '
        'mnuCadOpc_000
        '
        Me.mnuCadOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCadOpc_000.Name = "mnuCadOpc_000"
        Me.mnuCadOpc_000.Size = New System.Drawing.Size(156, 22)
        Me.mnuCadOpc_000.Text = "&Informações Alvo"
        '
        'mnuDesenv
        '
        Me.mnuDesenv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDesenvOpc_000})
        Me.mnuDesenv.Name = "mnuDesenv"
        Me.mnuDesenv.Size = New System.Drawing.Size(101, 20)
        Me.mnuDesenv.Text = "&Desenvolvimento"
        '
        'mnuDesenvOpc_000
        '
        Me.mnuDesenvOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuDesenvOpc_000.Name = "mnuDesenvOpc_000"
        Me.mnuDesenvOpc_000.Size = New System.Drawing.Size(179, 22)
        Me.mnuDesenvOpc_000.Text = "&Definição de Relatório"
        '
        'mnuRelat
        '
        Me.mnuRelat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatOpc_000})
        Me.mnuRelat.Name = "mnuRelat"
        Me.mnuRelat.Size = New System.Drawing.Size(66, 20)
        Me.mnuRelat.Text = "&Relatórios"
        '
        'mnuRelatOpc_000
        '
        Me.mnuRelatOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuRelatOpc_000.Name = "mnuRelatOpc_000"
        Me.mnuRelatOpc_000.Size = New System.Drawing.Size(122, 22)
        Me.mnuRelatOpc_000.Text = "&Emissão..."
        '
        'mnuAjuda
        '
        Me.mnuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAjuOpc_000, Me.mnuAjuOpc_001, Me.mnuAjuOpc_002})
        Me.mnuAjuda.Name = "mnuAjuda"
        Me.mnuAjuda.Size = New System.Drawing.Size(46, 20)
        Me.mnuAjuda.Text = "Aj&uda"
        '
        'mnuAjuOpc_000
        '
        Me.mnuAjuOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAjuOpc_000.Name = "mnuAjuOpc_000"
        Me.mnuAjuOpc_000.Size = New System.Drawing.Size(181, 22)
        Me.mnuAjuOpc_000.Text = "&Procurar ajuda sobre..."
        '
        'mnuAjuOpc_001
        '
        Me.mnuAjuOpc_001.Name = "mnuAjuOpc_001"
        Me.mnuAjuOpc_001.Size = New System.Drawing.Size(178, 6)
        '
        'mnuAjuOpc_002
        '
        Me.mnuAjuOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAjuOpc_002.Name = "mnuAjuOpc_002"
        Me.mnuAjuOpc_002.Size = New System.Drawing.Size(181, 22)
        Me.mnuAjuOpc_002.Text = "&Sobre o Humanus..."
        '
        'MDIGerRelat
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(620, 355)
        Me.Controls.Add(Me.stBar)
        Me.Controls.Add(Me.picSelEmp)
        Me.Controls.Add(Me.Toolbar_Control)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stBar_Control)
        Me.HelpContextID = 160000000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(42, 144)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(636, 394)
        Me.Name = "MDIGerRelat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "V 2.00.003 (001)"
        Me.Text = "CR Gerador de Relatórios V.8.0"
        Me.Controls.SetChildIndex(Me.stBar_Control, 0)
        Me.Controls.SetChildIndex(Me.MenuStrip1, 0)
        Me.Controls.SetChildIndex(Me.Toolbar, 0)
        Me.Controls.SetChildIndex(Me.Toolbar_Control, 0)
        Me.Controls.SetChildIndex(Me.picSelEmp, 0)
        Me.Controls.SetChildIndex(Me.stBar, 0)
        CType(Me.ImageList2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Toolbar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Toolbar_Control.ResumeLayout(False)
        Me.Toolbar_Control.PerformLayout()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stBar_Control.ResumeLayout(False)
        Me.stBar_Control.PerformLayout()
        CType(Me.picSelEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picSelEmp.ResumeLayout(False)
        Me.picSelEmp.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ImageList2 As VBLibrary.VB6ImageList
    Public WithEvents Timer1 As VBLibrary.VB6Timer
    Public WithEvents Toolbar As VBLibrary.VB6Toolbar
    Public WithEvents stBar As VBLibrary.VB6StatusBar
    Public WithEvents picSelEmp As VBLibrary.VB6PictureBox
    Public WithEvents cbEmpresa As VBLibrary.VB6ComboBox
    Public WithEvents cmdFecha As VBLibrary.VB6CommandButton
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents MenuStrip1 As VBLibrary.VB6MainMenu
    Public WithEvents mnuArquivo As VBLibrary.VB6Menu
    Public WithEvents mnuArqOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuArqOpc_001 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuArqOpc_002 As VBLibrary.VB6Menu
    Public WithEvents mnuArqOpc_003 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuArqOpc_004 As VBLibrary.VB6Menu
    Public WithEvents mnuCadastros As VBLibrary.VB6Menu
    Public WithEvents mnuCadOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuDesenv As VBLibrary.VB6Menu
    Public WithEvents mnuDesenvOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuRelat As VBLibrary.VB6Menu
    Public WithEvents mnuRelatOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuAjuda As VBLibrary.VB6Menu
    Public WithEvents mnuAjuOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuAjuOpc_001 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAjuOpc_002 As VBLibrary.VB6Menu
    Public WithEvents Toolbar_Control As System.Windows.Forms.ToolStrip
    Public WithEvents Toolbar_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button2 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button3 As System.Windows.Forms.ToolStripLabel
    Public WithEvents Toolbar_Button4 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar_Button99 As System.Windows.Forms.ToolStripButton
    Public WithEvents ImageList2_Control As System.Windows.Forms.ImageList
    Public WithEvents stBar_Control As System.Windows.Forms.StatusStrip
    Public WithEvents stBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stBar_Panel3 As System.Windows.Forms.ToolStripStatusLabel
End Class

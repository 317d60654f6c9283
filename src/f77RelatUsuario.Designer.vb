<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77RelatUsuario
    Inherits VBLibrary.VB6Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label8 As VBLibrary.VB6Label
    Public WithEvents Label9 As VBLibrary.VB6Label
    Public WithEvents txTitAdicional As VBLibrary.VB6TextBox
    Public WithEvents cbModulo As VBLibrary.VB6ComboBox
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents chkDestExp As VBLibrary.VB6CheckBox
    Public WithEvents txRegProc As VBLibrary.VB6TextBox
    Public WithEvents cmdPlst As VBLibrary.VB6CommandButton
    Public WithEvents frSelEspecif As VBLibrary.VB6Frame
    Public WithEvents txOpc_003 As VBLibrary.VB6TextBox
    Public WithEvents txOpc_002 As VBLibrary.VB6TextBox
    Public WithEvents txOpc_001 As VBLibrary.VB6TextBox
    Public WithEvents txOpc_004 As VBLibrary.VB6TextBox
    Public WithEvents opOpc_003 As VBLibrary.VB6OptionButton
    Public WithEvents opOpc_002 As VBLibrary.VB6OptionButton
    Public WithEvents opOpc_001 As VBLibrary.VB6OptionButton
    Public WithEvents opOpc_004 As VBLibrary.VB6OptionButton
    Public WithEvents lbTitOpc_003 As VBLibrary.VB6Label
    Public WithEvents lbTitOpc_002 As VBLibrary.VB6Label
    Public WithEvents lbTitOpc_001 As VBLibrary.VB6Label
    Public WithEvents lbTitOpc_004 As VBLibrary.VB6Label
    Public WithEvents txNmRel As VBLibrary.VB6TextBox
    Public WithEvents CMDialog1_old As VBLibrary.VB6CommonDialog
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label24 As VBLibrary.VB6Label

    'Note: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77RelatUsuario))
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.Label9 = New VBLibrary.VB6Label()
        Me.Label8 = New VBLibrary.VB6Label()
        Me.txTitAdicional = New VBLibrary.VB6TextBox()
        Me.cbModulo = New VBLibrary.VB6ComboBox()
        Me.PL1 = New CRPLst80.PL()
        Me.chkDestExp = New VBLibrary.VB6CheckBox()
        Me.txRegProc = New VBLibrary.VB6TextBox()
        Me.cmdPlst = New VBLibrary.VB6CommandButton()
        Me.frSelEspecif = New VBLibrary.VB6Frame()
        Me.txOpc_003 = New VBLibrary.VB6TextBox()
        Me.txOpc_002 = New VBLibrary.VB6TextBox()
        Me.txOpc_001 = New VBLibrary.VB6TextBox()
        Me.txOpc_004 = New VBLibrary.VB6TextBox()
        Me.opOpc_003 = New VBLibrary.VB6OptionButton()
        Me.opOpc_002 = New VBLibrary.VB6OptionButton()
        Me.opOpc_001 = New VBLibrary.VB6OptionButton()
        Me.opOpc_004 = New VBLibrary.VB6OptionButton()
        Me.lbTitOpc_003 = New VBLibrary.VB6Label()
        Me.lbTitOpc_002 = New VBLibrary.VB6Label()
        Me.lbTitOpc_001 = New VBLibrary.VB6Label()
        Me.lbTitOpc_004 = New VBLibrary.VB6Label()
        Me.txNmRel = New VBLibrary.VB6TextBox()
        Me.CMDialog1_old = New VBLibrary.VB6CommonDialog()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.Label3 = New VBLibrary.VB6Label()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label24 = New VBLibrary.VB6Label()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frSelEspecif.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.Picture1.Controls.Add(Me.Label9)
        Me.Picture1.Controls.Add(Me.Label8)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(379, 49)
        Me.Picture1.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Emissão de Relatório"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(24, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(259, 13)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Gera e imprime ou exporta os dados conforme opção."
        '
        'txTitAdicional
        '
        Me.txTitAdicional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTitAdicional.Location = New System.Drawing.Point(9, 200)
        Me.txTitAdicional.MaxLength = 50
        Me.txTitAdicional.Name = "txTitAdicional"
        Me.txTitAdicional.Size = New System.Drawing.Size(359, 20)
        Me.txTitAdicional.TabIndex = 22
        Me.txTitAdicional.TabStop = False
        '
        'cbModulo
        '
        Me.cbModulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbModulo.Location = New System.Drawing.Point(9, 112)
        Me.cbModulo.Name = "cbModulo"
        Me.cbModulo.Size = New System.Drawing.Size(358, 21)
        Me.cbModulo.Style = VBLibrary.VBRUN.ComboBoxConstants.vbComboDropDownList
        Me.cbModulo.TabIndex = 19
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(293, 80)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 24
        '
        'chkDestExp
        '
        Me.chkDestExp.BackColor = System.Drawing.SystemColors.Control
        Me.chkDestExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDestExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDestExp.Location = New System.Drawing.Point(4, 334)
        Me.chkDestExp.Name = "chkDestExp"
        Me.chkDestExp.Size = New System.Drawing.Size(142, 17)
        Me.chkDestExp.TabIndex = 18
        Me.chkDestExp.Text = "Destinado à Exportação"
        Me.ToolTip1.SetToolTip(Me.chkDestExp, "Gera somente os campos da linha detalhe.")
        Me.chkDestExp.UseVisualStyleBackColor = False
        '
        'txRegProc
        '
        Me.txRegProc.Enabled = False
        Me.txRegProc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txRegProc.Location = New System.Drawing.Point(280, 332)
        Me.txRegProc.Name = "txRegProc"
        Me.txRegProc.Size = New System.Drawing.Size(89, 20)
        Me.txRegProc.TabIndex = 17
        '
        'cmdPlst
        '
        Me.cmdPlst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlst.Enabled = False
        Me.cmdPlst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlst.Location = New System.Drawing.Point(345, 156)
        Me.cmdPlst.Name = "cmdPlst"
        Me.cmdPlst.Picture = CType(resources.GetObject("cmdPlst.Picture"), System.Drawing.Image)
        Me.cmdPlst.Size = New System.Drawing.Size(24, 22)
        Me.cmdPlst.TabIndex = 15
        Me.cmdPlst.Text = "..."
        Me.cmdPlst.UseVisualStyleBackColor = False
        '
        'frSelEspecif
        '
        Me.frSelEspecif.BackColor = System.Drawing.SystemColors.Control
        Me.frSelEspecif.Controls.Add(Me.txOpc_003)
        Me.frSelEspecif.Controls.Add(Me.txOpc_002)
        Me.frSelEspecif.Controls.Add(Me.txOpc_001)
        Me.frSelEspecif.Controls.Add(Me.txOpc_004)
        Me.frSelEspecif.Controls.Add(Me.opOpc_003)
        Me.frSelEspecif.Controls.Add(Me.opOpc_002)
        Me.frSelEspecif.Controls.Add(Me.opOpc_001)
        Me.frSelEspecif.Controls.Add(Me.opOpc_004)
        Me.frSelEspecif.Controls.Add(Me.lbTitOpc_003)
        Me.frSelEspecif.Controls.Add(Me.lbTitOpc_002)
        Me.frSelEspecif.Controls.Add(Me.lbTitOpc_001)
        Me.frSelEspecif.Controls.Add(Me.lbTitOpc_004)
        Me.frSelEspecif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frSelEspecif.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frSelEspecif.Location = New System.Drawing.Point(9, 224)
        Me.frSelEspecif.Name = "frSelEspecif"
        Me.frSelEspecif.Size = New System.Drawing.Size(360, 101)
        Me.frSelEspecif.TabIndex = 2
        Me.frSelEspecif.TabStop = False
        Me.frSelEspecif.Text = "Seleção Específica"
        '
        'txOpc_003
        '
        Me.txOpc_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOpc_003.Location = New System.Drawing.Point(20, 68)
        Me.txOpc_003.Name = "txOpc_003"
        Me.txOpc_003.Size = New System.Drawing.Size(317, 20)
        Me.txOpc_003.TabIndex = 14
        Me.txOpc_003.Visible = False
        '
        'txOpc_002
        '
        Me.txOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOpc_002.Location = New System.Drawing.Point(20, 68)
        Me.txOpc_002.Name = "txOpc_002"
        Me.txOpc_002.Size = New System.Drawing.Size(297, 20)
        Me.txOpc_002.TabIndex = 13
        Me.txOpc_002.Visible = False
        '
        'txOpc_001
        '
        Me.txOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOpc_001.Location = New System.Drawing.Point(20, 68)
        Me.txOpc_001.Name = "txOpc_001"
        Me.txOpc_001.Size = New System.Drawing.Size(297, 20)
        Me.txOpc_001.TabIndex = 12
        Me.txOpc_001.Visible = False
        '
        'txOpc_004
        '
        Me.txOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOpc_004.Location = New System.Drawing.Point(20, 68)
        Me.txOpc_004.Name = "txOpc_004"
        Me.txOpc_004.Size = New System.Drawing.Size(297, 20)
        Me.txOpc_004.TabIndex = 8
        Me.txOpc_004.Visible = False
        '
        'opOpc_003
        '
        Me.opOpc_003.BackColor = System.Drawing.SystemColors.Control
        Me.opOpc_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opOpc_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opOpc_003.Location = New System.Drawing.Point(172, 24)
        Me.opOpc_003.Name = "opOpc_003"
        Me.opOpc_003.Size = New System.Drawing.Size(70, 17)
        Me.opOpc_003.TabIndex = 6
        Me.opOpc_003.TabStop = True
        Me.opOpc_003.Text = "Opção 3"
        Me.opOpc_003.UseVisualStyleBackColor = False
        Me.opOpc_003.Visible = False
        '
        'opOpc_002
        '
        Me.opOpc_002.BackColor = System.Drawing.SystemColors.Control
        Me.opOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opOpc_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opOpc_002.Location = New System.Drawing.Point(96, 24)
        Me.opOpc_002.Name = "opOpc_002"
        Me.opOpc_002.Size = New System.Drawing.Size(70, 17)
        Me.opOpc_002.TabIndex = 5
        Me.opOpc_002.TabStop = True
        Me.opOpc_002.Text = "Opção 2"
        Me.opOpc_002.UseVisualStyleBackColor = False
        Me.opOpc_002.Visible = False
        '
        'opOpc_001
        '
        Me.opOpc_001.BackColor = System.Drawing.SystemColors.Control
        Me.opOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opOpc_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opOpc_001.Location = New System.Drawing.Point(20, 24)
        Me.opOpc_001.Name = "opOpc_001"
        Me.opOpc_001.Size = New System.Drawing.Size(70, 17)
        Me.opOpc_001.TabIndex = 4
        Me.opOpc_001.TabStop = True
        Me.opOpc_001.Text = "Opção 1"
        Me.opOpc_001.UseVisualStyleBackColor = False
        Me.opOpc_001.Visible = False
        '
        'opOpc_004
        '
        Me.opOpc_004.BackColor = System.Drawing.SystemColors.Control
        Me.opOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opOpc_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opOpc_004.Location = New System.Drawing.Point(248, 24)
        Me.opOpc_004.Name = "opOpc_004"
        Me.opOpc_004.Size = New System.Drawing.Size(70, 17)
        Me.opOpc_004.TabIndex = 3
        Me.opOpc_004.TabStop = True
        Me.opOpc_004.Text = "Opção 4"
        Me.opOpc_004.UseVisualStyleBackColor = False
        Me.opOpc_004.Visible = False
        '
        'lbTitOpc_003
        '
        Me.lbTitOpc_003.BackColor = System.Drawing.SystemColors.Control
        Me.lbTitOpc_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitOpc_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTitOpc_003.Location = New System.Drawing.Point(17, 51)
        Me.lbTitOpc_003.Name = "lbTitOpc_003"
        Me.lbTitOpc_003.Size = New System.Drawing.Size(86, 13)
        Me.lbTitOpc_003.TabIndex = 11
        Me.lbTitOpc_003.Text = "Label4"
        Me.lbTitOpc_003.Visible = False
        '
        'lbTitOpc_002
        '
        Me.lbTitOpc_002.AutoSize = True
        Me.lbTitOpc_002.BackColor = System.Drawing.SystemColors.Control
        Me.lbTitOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitOpc_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTitOpc_002.Location = New System.Drawing.Point(17, 51)
        Me.lbTitOpc_002.Name = "lbTitOpc_002"
        Me.lbTitOpc_002.Size = New System.Drawing.Size(39, 13)
        Me.lbTitOpc_002.TabIndex = 10
        Me.lbTitOpc_002.Text = "Label3"
        Me.lbTitOpc_002.Visible = False
        '
        'lbTitOpc_001
        '
        Me.lbTitOpc_001.AutoSize = True
        Me.lbTitOpc_001.BackColor = System.Drawing.SystemColors.Control
        Me.lbTitOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitOpc_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTitOpc_001.Location = New System.Drawing.Point(17, 51)
        Me.lbTitOpc_001.Name = "lbTitOpc_001"
        Me.lbTitOpc_001.Size = New System.Drawing.Size(39, 13)
        Me.lbTitOpc_001.TabIndex = 9
        Me.lbTitOpc_001.Text = "Label2"
        Me.lbTitOpc_001.Visible = False
        '
        'lbTitOpc_004
        '
        Me.lbTitOpc_004.BackColor = System.Drawing.SystemColors.Control
        Me.lbTitOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitOpc_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTitOpc_004.Location = New System.Drawing.Point(17, 51)
        Me.lbTitOpc_004.Name = "lbTitOpc_004"
        Me.lbTitOpc_004.Size = New System.Drawing.Size(137, 13)
        Me.lbTitOpc_004.TabIndex = 7
        Me.lbTitOpc_004.Text = "Label1"
        Me.lbTitOpc_004.Visible = False
        '
        'txNmRel
        '
        Me.txNmRel.Enabled = False
        Me.txNmRel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNmRel.Location = New System.Drawing.Point(9, 157)
        Me.txNmRel.Name = "txNmRel"
        Me.txNmRel.Size = New System.Drawing.Size(332, 20)
        Me.txNmRel.TabIndex = 0
        Me.txNmRel.TabStop = False
        '
        'CMDialog1_old
        '
        Me.CMDialog1_old.ColorDialog = Nothing
        Me.CMDialog1_old.FontDialog = Nothing
        Me.CMDialog1_old.FontSize = 8.0!
        Me.CMDialog1_old.Name = "CMDialog1"
        Me.CMDialog1_old.Name6 = "CMDialog1"
        Me.CMDialog1_old.OpenFileDialog = Nothing
        Me.CMDialog1_old.ParentForm = Me
        Me.CMDialog1_old.PrintDialog = Nothing
        Me.CMDialog1_old.SaveFileDialog = Nothing
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(379, 39)
        Me.CRTBAR1.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Window
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(6, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Título Adicional"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Módulos do Sistema"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(157, 335)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Registros Processados:"
        '
        'Label24
        '
        Me.Label24.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Window
        Me.Label24.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Location = New System.Drawing.Point(6, 141)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(147, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Escolha o Relatório Desejado"
        '
        'f77RelatUsuario
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(379, 365)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.txTitAdicional)
        Me.Controls.Add(Me.cbModulo)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.chkDestExp)
        Me.Controls.Add(Me.txRegProc)
        Me.Controls.Add(Me.cmdPlst)
        Me.Controls.Add(Me.frSelEspecif)
        Me.Controls.Add(Me.txNmRel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label24)
        Me.HelpContextID = 160400000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(116, 102)
        Me.MaxButton = False
        Me.MDIChild = True
        Me.Name = "f77RelatUsuario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Relatórios"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frSelEspecif.ResumeLayout(False)
        Me.frSelEspecif.PerformLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Public txOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)
    Public opOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public lbTitOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        Me.InitializeComponent()
        Me.txOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)(New VBLibrary.VB6TextBox() {Me.txOpc_003, Me.txOpc_002, Me.txOpc_001, Me.txOpc_004})
        Me.opOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {Me.opOpc_003, Me.opOpc_002, Me.opOpc_001, Me.opOpc_004})
        Me.lbTitOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)(New VBLibrary.VB6Label() {Me.lbTitOpc_003, Me.lbTitOpc_002, Me.lbTitOpc_001, Me.lbTitOpc_004})
        Me.ObjectIsInitializing = False
    End Sub

End Class

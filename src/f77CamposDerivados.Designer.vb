<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77CamposDerivados
    Inherits VBLibrary.VB6Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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

    Public opTpCmpDeriv As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)

    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label16 As VBLibrary.VB6Label
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents lstCampos As VBLibrary.VB6ListBox
    Public WithEvents lstTabelas As VBLibrary.VB6ListBox
    Public WithEvents Frame1 As VBLibrary.VB6Frame
    Public WithEvents opTpCmpDeriv_002 As VBLibrary.VB6OptionButton
    Public WithEvents opTpCmpDeriv_001 As VBLibrary.VB6OptionButton
    Public WithEvents opTpCmpDeriv_000 As VBLibrary.VB6OptionButton
    Public WithEvents frFuncao As VBLibrary.VB6Frame
    Public WithEvents txLinFuncao As VBLibrary.VB6TextBox
    Public WithEvents lstFuncao As VBLibrary.VB6ListBox
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents frTextoFixo As VBLibrary.VB6Frame
    Public WithEvents txTextoFixo As VBLibrary.VB6TextBox
    Public WithEvents Label5 As VBLibrary.VB6Label
    Public WithEvents frExprComp As VBLibrary.VB6Frame
    Public WithEvents Frame2 As VBLibrary.VB6Frame
    Public WithEvents cmdSoma As VBLibrary.VB6CommandButton
    Public WithEvents cmdDivide As VBLibrary.VB6CommandButton
    Public WithEvents cmdMult As VBLibrary.VB6CommandButton
    Public WithEvents cmdSubtrai As VBLibrary.VB6CommandButton
    Public WithEvents frConst As VBLibrary.VB6Frame
    Public WithEvents cmdConstOK As VBLibrary.VB6CommandButton
    Public WithEvents txConstante As VBLibrary.VB6TextBox
    Public WithEvents txExprComp As VBLibrary.VB6TextBox
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents lbDescr As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents Label3 As VBLibrary.VB6Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77CamposDerivados))
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.Label6 = New VBLibrary.VB6Label()
        Me.Label16 = New VBLibrary.VB6Label()
        Me.lstCampos = New VBLibrary.VB6ListBox()
        Me.lstTabelas = New VBLibrary.VB6ListBox()
        Me.Frame1 = New VBLibrary.VB6Frame()
        Me.opTpCmpDeriv_002 = New VBLibrary.VB6OptionButton()
        Me.opTpCmpDeriv_001 = New VBLibrary.VB6OptionButton()
        Me.opTpCmpDeriv_000 = New VBLibrary.VB6OptionButton()
        Me.frFuncao = New VBLibrary.VB6Frame()
        Me.txLinFuncao = New VBLibrary.VB6TextBox()
        Me.lstFuncao = New VBLibrary.VB6ListBox()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.frTextoFixo = New VBLibrary.VB6Frame()
        Me.txTextoFixo = New VBLibrary.VB6TextBox()
        Me.Label5 = New VBLibrary.VB6Label()
        Me.frExprComp = New VBLibrary.VB6Frame()
        Me.Frame2 = New VBLibrary.VB6Frame()
        Me.cmdSoma = New VBLibrary.VB6CommandButton()
        Me.cmdDivide = New VBLibrary.VB6CommandButton()
        Me.cmdMult = New VBLibrary.VB6CommandButton()
        Me.cmdSubtrai = New VBLibrary.VB6CommandButton()
        Me.frConst = New VBLibrary.VB6Frame()
        Me.cmdConstOK = New VBLibrary.VB6CommandButton()
        Me.txConstante = New VBLibrary.VB6TextBox()
        Me.txExprComp = New VBLibrary.VB6TextBox()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.lbDescr = New VBLibrary.VB6Label()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label3 = New VBLibrary.VB6Label()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.Frame1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.frFuncao, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.frTextoFixo, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.frExprComp, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.Frame2, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.frConst, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        CType(Me.Picture1, System.Windows.Forms.Control).Controls.Add(Me.Label6)
        CType(Me.Picture1, System.Windows.Forms.Control).Controls.Add(Me.Label16)
        CType(Me.Picture1, System.Windows.Forms.Control).Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Picture1, System.Windows.Forms.Control).Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        CType(Me.Picture1, System.Windows.Forms.Control).Size = New System.Drawing.Size(504, 49)
        CType(Me.Picture1, System.Windows.Forms.Control).TabIndex = 27
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        CType(Me.Label6, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Label6, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Label6, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 4)
        Me.Label6.Name = "Label6"
        CType(Me.Label6, System.Windows.Forms.Control).Size = New System.Drawing.Size(112, 13)
        CType(Me.Label6, System.Windows.Forms.Control).TabIndex = 28
        CType(Me.Label6, System.Windows.Forms.Label).Text = "Campos Derivados"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        CType(Me.Label16, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Label16, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Label16, System.Windows.Forms.Control).Location = New System.Drawing.Point(24, 24)
        Me.Label16.Name = "Label16"
        CType(Me.Label16, System.Windows.Forms.Control).Size = New System.Drawing.Size(271, 13)
        CType(Me.Label16, System.Windows.Forms.Control).TabIndex = 29
        CType(Me.Label16, System.Windows.Forms.Label).Text = "Define os campos virtuais, derivados dos campos reais. "
        '
        'lstCampos
        '
        CType(Me.lstCampos, System.Windows.Forms.ListBox).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.lstCampos, System.Windows.Forms.Control).Location = New System.Drawing.Point(256, 104)
        Me.lstCampos.Name = "lstCampos"
        CType(Me.lstCampos, System.Windows.Forms.Control).Size = New System.Drawing.Size(240, 108)
        CType(Me.lstCampos, System.Windows.Forms.Control).TabIndex = 2
        '
        'lstTabelas
        '
        CType(Me.lstTabelas, System.Windows.Forms.ListBox).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.lstTabelas, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 104)
        Me.lstTabelas.Name = "lstTabelas"
        CType(Me.lstTabelas, System.Windows.Forms.Control).Size = New System.Drawing.Size(240, 108)
        CType(Me.lstTabelas, System.Windows.Forms.Control).TabIndex = 0
        '
        'Frame1
        '
        CType(Me.Frame1, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.Frame1, System.Windows.Forms.Control).Controls.Add(Me.opTpCmpDeriv_002)
        CType(Me.Frame1, System.Windows.Forms.Control).Controls.Add(Me.opTpCmpDeriv_001)
        CType(Me.Frame1, System.Windows.Forms.Control).Controls.Add(Me.opTpCmpDeriv_000)
        CType(Me.Frame1, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Frame1, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Frame1, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 216)
        Me.Frame1.Name = "Frame1"
        CType(Me.Frame1, System.Windows.Forms.Control).Size = New System.Drawing.Size(489, 45)
        CType(Me.Frame1, System.Windows.Forms.Control).TabIndex = 4
        CType(Me.Frame1, System.Windows.Forms.GroupBox).TabStop = False
        CType(Me.Frame1, System.Windows.Forms.GroupBox).Text = "Tipo de Campo Derivado"
        '
        'opTpCmpDeriv_002
        '
        Me.opTpCmpDeriv_002.BackColor = System.Drawing.SystemColors.Control
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.Control).Location = New System.Drawing.Point(384, 20)
        Me.opTpCmpDeriv_002.Name = "opTpCmpDeriv_002"
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.Control).Size = New System.Drawing.Size(95, 18)
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.Control).TabIndex = 19
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.RadioButton).TabStop = True
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.ButtonBase).Text = "&Texto Fixo"
        CType(Me.opTpCmpDeriv_002, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'opTpCmpDeriv_001
        '
        Me.opTpCmpDeriv_001.BackColor = System.Drawing.SystemColors.Control
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.Control).Location = New System.Drawing.Point(192, 20)
        Me.opTpCmpDeriv_001.Name = "opTpCmpDeriv_001"
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.Control).Size = New System.Drawing.Size(147, 22)
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.Control).TabIndex = 6
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.RadioButton).TabStop = True
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.ButtonBase).Text = "&Expressão Composta"
        CType(Me.opTpCmpDeriv_001, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'opTpCmpDeriv_000
        '
        Me.opTpCmpDeriv_000.BackColor = System.Drawing.SystemColors.Control
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.RadioButton).Checked = True
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.Control).Location = New System.Drawing.Point(41, 20)
        Me.opTpCmpDeriv_000.Name = "opTpCmpDeriv_000"
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.Control).Size = New System.Drawing.Size(76, 18)
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.Control).TabIndex = 5
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.RadioButton).TabStop = True
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.ButtonBase).Text = "&Função"
        CType(Me.opTpCmpDeriv_000, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'frFuncao
        '
        CType(Me.frFuncao, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.frFuncao, System.Windows.Forms.Control).Controls.Add(Me.txLinFuncao)
        CType(Me.frFuncao, System.Windows.Forms.Control).Controls.Add(Me.lstFuncao)
        CType(Me.frFuncao, System.Windows.Forms.Control).Controls.Add(Me.Label2)
        CType(Me.frFuncao, System.Windows.Forms.Control).Controls.Add(Me.Label1)
        CType(Me.frFuncao, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.frFuncao, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.frFuncao, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 268)
        Me.frFuncao.Name = "frFuncao"
        CType(Me.frFuncao, System.Windows.Forms.Control).Size = New System.Drawing.Size(489, 133)
        CType(Me.frFuncao, System.Windows.Forms.Control).TabIndex = 7
        CType(Me.frFuncao, System.Windows.Forms.GroupBox).TabStop = False
        CType(Me.frFuncao, System.Windows.Forms.GroupBox).Text = "Função"
        '
        'txLinFuncao
        '
        CType(Me.txLinFuncao, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.txLinFuncao, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 32)
        Me.txLinFuncao.Name = "txLinFuncao"
        CType(Me.txLinFuncao, System.Windows.Forms.Control).Size = New System.Drawing.Size(469, 20)
        CType(Me.txLinFuncao, System.Windows.Forms.Control).TabIndex = 9
        '
        'lstFuncao
        '
        CType(Me.lstFuncao, System.Windows.Forms.ListBox).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.lstFuncao, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 70)
        Me.lstFuncao.Name = "lstFuncao"
        CType(Me.lstFuncao, System.Windows.Forms.Control).Size = New System.Drawing.Size(469, 56)
        CType(Me.lstFuncao, System.Windows.Forms.Control).TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        CType(Me.Label2, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Label2, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Label2, System.Windows.Forms.Control).Location = New System.Drawing.Point(9, 16)
        Me.Label2.Name = "Label2"
        CType(Me.Label2, System.Windows.Forms.Control).Size = New System.Drawing.Size(106, 13)
        CType(Me.Label2, System.Windows.Forms.Control).TabIndex = 16
        CType(Me.Label2, System.Windows.Forms.Label).Text = "Selecione um campo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        CType(Me.Label1, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Label1, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Label1, System.Windows.Forms.Control).Location = New System.Drawing.Point(9, 54)
        Me.Label1.Name = "Label1"
        CType(Me.Label1, System.Windows.Forms.Control).Size = New System.Drawing.Size(221, 13)
        CType(Me.Label1, System.Windows.Forms.Control).TabIndex = 10
        CType(Me.Label1, System.Windows.Forms.Label).Text = "Escolha a Função após a Seleção do Campo"
        '
        'frTextoFixo
        '
        CType(Me.frTextoFixo, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.frTextoFixo, System.Windows.Forms.Control).Controls.Add(Me.txTextoFixo)
        CType(Me.frTextoFixo, System.Windows.Forms.Control).Controls.Add(Me.Label5)
        CType(Me.frTextoFixo, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.frTextoFixo, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.frTextoFixo, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 268)
        Me.frTextoFixo.Name = "frTextoFixo"
        CType(Me.frTextoFixo, System.Windows.Forms.Control).Size = New System.Drawing.Size(489, 101)
        CType(Me.frTextoFixo, System.Windows.Forms.Control).TabIndex = 17
        CType(Me.frTextoFixo, System.Windows.Forms.GroupBox).TabStop = False
        CType(Me.frTextoFixo, System.Windows.Forms.GroupBox).Text = "Texto Fixo"
        '
        'txTextoFixo
        '
        CType(Me.txTextoFixo, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.txTextoFixo, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 52)
        CType(Me.txTextoFixo, System.Windows.Forms.TextBoxBase).MaxLength = 40
        Me.txTextoFixo.Name = "txTextoFixo"
        CType(Me.txTextoFixo, System.Windows.Forms.Control).Size = New System.Drawing.Size(465, 20)
        CType(Me.txTextoFixo, System.Windows.Forms.Control).TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        CType(Me.Label5, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Label5, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Label5, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 36)
        Me.Label5.Name = "Label5"
        CType(Me.Label5, System.Windows.Forms.Control).Size = New System.Drawing.Size(34, 13)
        CType(Me.Label5, System.Windows.Forms.Control).TabIndex = 21
        CType(Me.Label5, System.Windows.Forms.Label).Text = "Texto"
        '
        'frExprComp
        '
        CType(Me.frExprComp, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.frExprComp, System.Windows.Forms.Control).Controls.Add(Me.Frame2)
        CType(Me.frExprComp, System.Windows.Forms.Control).Controls.Add(Me.frConst)
        CType(Me.frExprComp, System.Windows.Forms.Control).Controls.Add(Me.txExprComp)
        CType(Me.frExprComp, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.frExprComp, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.frExprComp, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 268)
        Me.frExprComp.Name = "frExprComp"
        CType(Me.frExprComp, System.Windows.Forms.Control).Size = New System.Drawing.Size(489, 133)
        CType(Me.frExprComp, System.Windows.Forms.Control).TabIndex = 11
        CType(Me.frExprComp, System.Windows.Forms.GroupBox).TabStop = False
        CType(Me.frExprComp, System.Windows.Forms.GroupBox).Text = "Expressão Composta"
        '
        'Frame2
        '
        CType(Me.Frame2, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.cmdSoma)
        CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.cmdDivide)
        CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.cmdMult)
        CType(Me.Frame2, System.Windows.Forms.Control).Controls.Add(Me.cmdSubtrai)
        CType(Me.Frame2, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Frame2, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Frame2, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 40)
        Me.Frame2.Name = "Frame2"
        CType(Me.Frame2, System.Windows.Forms.Control).Size = New System.Drawing.Size(85, 38)
        CType(Me.Frame2, System.Windows.Forms.Control).TabIndex = 22
        CType(Me.Frame2, System.Windows.Forms.GroupBox).TabStop = False
        '
        'cmdSoma
        '
        Me.cmdSoma.BackColor = System.Drawing.SystemColors.Control
        CType(Me.cmdSoma, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmdSoma, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.cmdSoma, System.Windows.Forms.Control).Location = New System.Drawing.Point(4, 12)
        Me.cmdSoma.Name = "cmdSoma"
        CType(Me.cmdSoma, System.Windows.Forms.Control).Size = New System.Drawing.Size(17, 21)
        CType(Me.cmdSoma, System.Windows.Forms.Control).TabIndex = 26
        CType(Me.cmdSoma, System.Windows.Forms.ButtonBase).Text = "+"
        CType(Me.cmdSoma, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'cmdDivide
        '
        Me.cmdDivide.BackColor = System.Drawing.SystemColors.Control
        CType(Me.cmdDivide, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmdDivide, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.cmdDivide, System.Windows.Forms.Control).Location = New System.Drawing.Point(64, 12)
        Me.cmdDivide.Name = "cmdDivide"
        CType(Me.cmdDivide, System.Windows.Forms.Control).Size = New System.Drawing.Size(17, 21)
        CType(Me.cmdDivide, System.Windows.Forms.Control).TabIndex = 25
        CType(Me.cmdDivide, System.Windows.Forms.ButtonBase).Text = "/"
        CType(Me.cmdDivide, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'cmdMult
        '
        Me.cmdMult.BackColor = System.Drawing.SystemColors.Control
        CType(Me.cmdMult, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmdMult, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.cmdMult, System.Windows.Forms.Control).Location = New System.Drawing.Point(44, 12)
        Me.cmdMult.Name = "cmdMult"
        CType(Me.cmdMult, System.Windows.Forms.Control).Size = New System.Drawing.Size(17, 21)
        CType(Me.cmdMult, System.Windows.Forms.Control).TabIndex = 24
        CType(Me.cmdMult, System.Windows.Forms.ButtonBase).Text = "*"
        CType(Me.cmdMult, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'cmdSubtrai
        '
        Me.cmdSubtrai.BackColor = System.Drawing.SystemColors.Control
        CType(Me.cmdSubtrai, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmdSubtrai, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.cmdSubtrai, System.Windows.Forms.Control).Location = New System.Drawing.Point(24, 12)
        Me.cmdSubtrai.Name = "cmdSubtrai"
        CType(Me.cmdSubtrai, System.Windows.Forms.Control).Size = New System.Drawing.Size(17, 21)
        CType(Me.cmdSubtrai, System.Windows.Forms.Control).TabIndex = 23
        CType(Me.cmdSubtrai, System.Windows.Forms.ButtonBase).Text = "-"
        CType(Me.cmdSubtrai, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'frConst
        '
        CType(Me.frConst, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.frConst, System.Windows.Forms.Control).Controls.Add(Me.cmdConstOK)
        CType(Me.frConst, System.Windows.Forms.Control).Controls.Add(Me.txConstante)
        CType(Me.frConst, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.frConst, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.frConst, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 80)
        Me.frConst.Name = "frConst"
        CType(Me.frConst, System.Windows.Forms.Control).Size = New System.Drawing.Size(285, 41)
        CType(Me.frConst, System.Windows.Forms.Control).TabIndex = 13
        CType(Me.frConst, System.Windows.Forms.GroupBox).TabStop = False
        CType(Me.frConst, System.Windows.Forms.GroupBox).Text = "Constante"
        '
        'cmdConstOK
        '
        Me.cmdConstOK.BackColor = System.Drawing.SystemColors.Control
        CType(Me.cmdConstOK, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmdConstOK, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.cmdConstOK, System.Windows.Forms.Control).Location = New System.Drawing.Point(248, 16)
        Me.cmdConstOK.Name = "cmdConstOK"
        CType(Me.cmdConstOK, System.Windows.Forms.Control).Size = New System.Drawing.Size(25, 19)
        CType(Me.cmdConstOK, System.Windows.Forms.Control).TabIndex = 15
        CType(Me.cmdConstOK, System.Windows.Forms.ButtonBase).Text = "OK"
        CType(Me.cmdConstOK, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = False
        '
        'txConstante
        '
        CType(Me.txConstante, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.txConstante, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 16)
        Me.txConstante.Name = "txConstante"
        CType(Me.txConstante, System.Windows.Forms.Control).Size = New System.Drawing.Size(229, 20)
        CType(Me.txConstante, System.Windows.Forms.Control).TabIndex = 14
        '
        'txExprComp
        '
        CType(Me.txExprComp, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.txExprComp, System.Windows.Forms.Control).Location = New System.Drawing.Point(12, 20)
        Me.txExprComp.Name = "txExprComp"
        CType(Me.txExprComp, System.Windows.Forms.Control).Size = New System.Drawing.Size(465, 20)
        CType(Me.txExprComp, System.Windows.Forms.Control).TabIndex = 12
        '
        'CRTBAR1
        '
        CType(Me.CRTBAR1, VBLibrary.VB6UserControl).Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        CType(Me.CRTBAR1, VBLibrary.VB6UserControl).AutoRedraw = True
        CType(Me.CRTBAR1, VBLibrary.VB6UserControl).BackColor = System.Drawing.SystemColors.Control
        CType(Me.CRTBAR1, System.Windows.Forms.Control).Dock = System.Windows.Forms.DockStyle.Top
        CType(Me.CRTBAR1, VBLibrary.VB6UserControl).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.CRTBAR1, System.Windows.Forms.Control).Location = New System.Drawing.Point(0, 49)
        CType(Me.CRTBAR1, VBLibrary.VB6UserControl).Name = "CRTBAR1"
        CType(Me.CRTBAR1, System.Windows.Forms.Control).Size = New System.Drawing.Size(504, 39)
        CType(Me.CRTBAR1, System.Windows.Forms.Control).TabIndex = 30
        '
        'lbDescr
        '
        Me.lbDescr.BackColor = System.Drawing.SystemColors.Control
        CType(Me.lbDescr, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.lbDescr, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.lbDescr, System.Windows.Forms.Control).Location = New System.Drawing.Point(8, 408)
        Me.lbDescr.Name = "lbDescr"
        CType(Me.lbDescr, System.Windows.Forms.Control).Size = New System.Drawing.Size(477, 29)
        CType(Me.lbDescr, System.Windows.Forms.Control).TabIndex = 20
        CType(Me.lbDescr, System.Windows.Forms.Label).Text = "Informe o comprimento do texto a ser extraido, o início sempre deve ser 1."
        Me.lbDescr.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        CType(Me.Label4, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Label4, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Label4, System.Windows.Forms.Control).Location = New System.Drawing.Point(254, 88)
        Me.Label4.Name = "Label4"
        CType(Me.Label4, System.Windows.Forms.Control).Size = New System.Drawing.Size(45, 13)
        CType(Me.Label4, System.Windows.Forms.Control).TabIndex = 3
        CType(Me.Label4, System.Windows.Forms.Label).Text = "Campos"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        CType(Me.Label3, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.Label3, System.Windows.Forms.Control).ForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.Label3, System.Windows.Forms.Control).Location = New System.Drawing.Point(6, 88)
        Me.Label3.Name = "Label3"
        CType(Me.Label3, System.Windows.Forms.Control).Size = New System.Drawing.Size(45, 13)
        CType(Me.Label3, System.Windows.Forms.Control).TabIndex = 1
        CType(Me.Label3, System.Windows.Forms.Label).Text = "Tabelas"
        '
        'f77CamposDerivados
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        CType(Me, System.Windows.Forms.Form).AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(504, 450)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.lstCampos)
        Me.Controls.Add(Me.lstTabelas)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.frFuncao)
        Me.Controls.Add(Me.frTextoFixo)
        Me.Controls.Add(Me.frExprComp)
        Me.Controls.Add(Me.lbDescr)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.HelpContextID = 160403000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(93, 80)
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77CamposDerivados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Estrutura do Relatório"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.Picture1, System.Windows.Forms.Control).PerformLayout()
        CType(Me.Frame1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.frFuncao, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.frFuncao, System.Windows.Forms.Control).PerformLayout()
        CType(Me.frTextoFixo, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.frTextoFixo, System.Windows.Forms.Control).PerformLayout()
        CType(Me.frExprComp, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.frExprComp, System.Windows.Forms.Control).PerformLayout()
        CType(Me.Frame2, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.frConst, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.frConst, System.Windows.Forms.Control).PerformLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

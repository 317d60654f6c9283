Partial Friend Class f77EstruturaRelatorioEdita
    Inherits VBLibrary.VB6Form

#Region "Vb6 Form Designer"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77EstruturaRelatorioEdita))
        Me.ImageList1 = New VBLibrary.VB6ImageList
        Me.ImageList1_Control = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar = New VBLibrary.VB6Toolbar
        Me.ToolBar_Control = New System.Windows.Forms.ToolStrip
        Me.ToolBar_Button1 = New System.Windows.Forms.ToolStripButton
        Me.ToolBar_Button2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolBar_Button3 = New System.Windows.Forms.ToolStripButton
        Me.ToolBar_Button4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolBar_Button5 = New System.Windows.Forms.ToolStripButton
        Me.ToolBar_Button6 = New System.Windows.Forms.ToolStripButton
        Me.ToolBar_Button7 = New System.Windows.Forms.ToolStripButton
        Me.Picture2 = New VBLibrary.VB6PictureBox
        Me.lblTitulo = New VBLibrary.VB6Label
        Me.Label10 = New VBLibrary.VB6Label
        Me.Frame7 = New VBLibrary.VB6Frame
        Me.txLargForm = New VBLibrary.VB6TextBox
        Me.Frame6 = New VBLibrary.VB6Frame
        Me.opTamFonte_002 = New VBLibrary.VB6OptionButton
        Me.opTamFonte_001 = New VBLibrary.VB6OptionButton
        Me.opTamFonte_000 = New VBLibrary.VB6OptionButton
        Me.Frame5 = New VBLibrary.VB6Frame
        Me.opOrientacao_001 = New VBLibrary.VB6OptionButton
        Me.opOrientacao_000 = New VBLibrary.VB6OptionButton
        Me.Frame3 = New VBLibrary.VB6Frame
        Me.opModoImp_001 = New VBLibrary.VB6OptionButton
        Me.opModoImp_000 = New VBLibrary.VB6OptionButton
        Me.frDefCampo = New VBLibrary.VB6Frame
        Me.cmdDefCmpCancela = New VBLibrary.VB6CommandButton
        Me.cmdDefCmdOK = New VBLibrary.VB6CommandButton
        Me.Frame4 = New VBLibrary.VB6Frame
        Me.ckTotaliza = New VBLibrary.VB6CheckBox
        Me.ckPagNova = New VBLibrary.VB6CheckBox
        Me.ckControleQuebra = New VBLibrary.VB6CheckBox
        Me.opTpCampo_001 = New VBLibrary.VB6OptionButton
        Me.opTpCampo_000 = New VBLibrary.VB6OptionButton
        Me.Frame2 = New VBLibrary.VB6Frame
        Me.txOrdemCampo = New VBLibrary.VB6TextBox
        Me.cmdMascara = New VBLibrary.VB6CommandButton
        Me.txTitCampo = New VBLibrary.VB6TextBox
        Me.txTamCampo = New VBLibrary.VB6TextBox
        Me.label5 = New VBLibrary.VB6Label
        Me.Label12 = New VBLibrary.VB6Label
        Me.Label14 = New VBLibrary.VB6Label
        Me.Frame1 = New VBLibrary.VB6Frame
        Me.opTpRel_001 = New VBLibrary.VB6OptionButton
        Me.opTpRel_000 = New VBLibrary.VB6OptionButton
        Me.lstCmpDeriv = New VBLibrary.VB6ListBox
        Me.lstCampos = New VBLibrary.VB6ListBox
        Me.lstTabelas = New VBLibrary.VB6ListBox
        Me.txTitRelat = New VBLibrary.VB6TextBox
        Me.txCodRelat = New VBLibrary.VB6TextBox
        Me.txDenominacao = New VBLibrary.VB6TextBox
        Me.lstCmpRelat = New VBLibrary.VB6ListBox
        Me.cmdCmpDeriv = New VBLibrary.VB6CommandButton
        Me.PL1 = New CRPLst80.PL
        Me.lblTabela = New VBLibrary.VB6Label
        Me.Label8 = New VBLibrary.VB6Label
        Me.Label4 = New VBLibrary.VB6Label
        Me.Label3 = New VBLibrary.VB6Label
        Me.Label2 = New VBLibrary.VB6Label
        Me.Label1 = New VBLibrary.VB6Label
        Me.Label7 = New VBLibrary.VB6Label
        Me.Label6 = New VBLibrary.VB6Label
        Me.MenuStrip1 = New VBLibrary.VB6MainMenu
        Me.mnuArquivo = New VBLibrary.VB6Menu
        Me.mnuArqImport = New VBLibrary.VB6Menu
        Me.mnuArqIAlvo = New VBLibrary.VB6Menu
        Me.mnuArqIAlvoGen = New VBLibrary.VB6Menu
        Me.mnuArqHfn1 = New ToolStripSeparator
        Me.mnuArqSalvar = New VBLibrary.VB6Menu
        Me.mnuArqHfn2 = New ToolStripSeparator
        Me.mnuArqSair = New VBLibrary.VB6Menu
        Me.mnuClausulas = New VBLibrary.VB6Menu
        Me.mnuClauOpc_000 = New VBLibrary.VB6Menu
        Me.mnuClauOpc_001 = New VBLibrary.VB6Menu
        Me.mnuClauOpc_002 = New VBLibrary.VB6Menu
        Me.mnuClauOpc_003 = New ToolStripSeparator
        Me.mnuClauOpc_004 = New VBLibrary.VB6Menu
        Me.mnuAjuda = New VBLibrary.VB6Menu
        Me.mnuAjuOpc_000 = New VBLibrary.VB6Menu
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBar_Control.SuspendLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture2.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.frDefCampo.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageList = Me.ImageList1_Control
        Me.ImageList1.MaskColor = System.Drawing.Color.Silver
        Me.ImageList1.Name = "ImageList1"
        Me.ImageList1.Name6 = "ImageList1"
        Me.ImageList1.ParentForm = Me
        '
        'ImageList1_Control
        '
        Me.ImageList1_Control.ImageStream = CType(resources.GetObject("ImageList1_Control.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1_Control.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1_Control.Images.SetKeyName(0, "")
        Me.ImageList1_Control.Images.SetKeyName(1, "")
        Me.ImageList1_Control.Images.SetKeyName(2, "")
        Me.ImageList1_Control.Images.SetKeyName(3, "")
        Me.ImageList1_Control.Images.SetKeyName(4, "")
        '
        'ToolBar
        '
        Me.ToolBar.ButtonHeight = 329.7451!
        Me.ToolBar.ButtonWidth = 345.0425!
        Me.ToolBar.ImageList = Me.ImageList1
        Me.ToolBar.Location = New System.Drawing.Point(0, 73)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.Size = New System.Drawing.Size(2, 2)
        Me.ToolBar.ToolStrip = Me.ToolBar_Control
        '
        'ToolBar_Control
        '
        Me.ToolBar_Control.AllowItemReorder = True
        Me.ToolBar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar_Control.ImageList = Me.ImageList1.ImageList
        Me.ToolBar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBar_Button1, Me.ToolBar_Button2, Me.ToolBar_Button3, Me.ToolBar_Button4, Me.ToolBar_Button5, Me.ToolBar_Button6, Me.ToolBar_Button7})
        Me.ToolBar_Control.Location = New System.Drawing.Point(0, 73)
        Me.ToolBar_Control.Name = "ToolBar_Control"
        Me.ToolBar_Control.Size = New System.Drawing.Size(655, 25)
        Me.ToolBar_Control.TabIndex = 51
        '
        'ToolBar_Button1
        '
        Me.ToolBar_Button1.AutoSize = False
        Me.ToolBar_Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar_Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolBar_Button1.ImageIndex = 0
        Me.ToolBar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBar_Button1.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolBar_Button1.Name = "ToolBar_Button1"
        Me.ToolBar_Button1.Size = New System.Drawing.Size(23, 22)
        Me.ToolBar_Button1.Tag = "Key" & Microsoft.VisualBasic.ChrW(13) & "SAI" & Microsoft.VisualBasic.ChrW(10)
        Me.ToolBar_Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolBar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolBar_Button2
        '
        Me.ToolBar_Button2.AutoSize = False
        Me.ToolBar_Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolBar_Button2.Name = "ToolBar_Button2"
        Me.ToolBar_Button2.Size = New System.Drawing.Size(7, 22)
        Me.ToolBar_Button2.Tag = "Style" & Microsoft.VisualBasic.ChrW(13) & "3" & Microsoft.VisualBasic.ChrW(10)
        '
        'ToolBar_Button3
        '
        Me.ToolBar_Button3.AutoSize = False
        Me.ToolBar_Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar_Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolBar_Button3.ImageIndex = 1
        Me.ToolBar_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBar_Button3.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolBar_Button3.Name = "ToolBar_Button3"
        Me.ToolBar_Button3.Size = New System.Drawing.Size(23, 22)
        Me.ToolBar_Button3.Tag = "Key" & Microsoft.VisualBasic.ChrW(13) & "SALVA" & Microsoft.VisualBasic.ChrW(10)
        Me.ToolBar_Button3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolBar_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolBar_Button4
        '
        Me.ToolBar_Button4.AutoSize = False
        Me.ToolBar_Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolBar_Button4.Name = "ToolBar_Button4"
        Me.ToolBar_Button4.Size = New System.Drawing.Size(7, 22)
        Me.ToolBar_Button4.Tag = "Style" & Microsoft.VisualBasic.ChrW(13) & "3" & Microsoft.VisualBasic.ChrW(10)
        '
        'ToolBar_Button5
        '
        Me.ToolBar_Button5.AutoSize = False
        Me.ToolBar_Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar_Button5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolBar_Button5.ImageIndex = 2
        Me.ToolBar_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBar_Button5.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolBar_Button5.Name = "ToolBar_Button5"
        Me.ToolBar_Button5.Size = New System.Drawing.Size(23, 22)
        Me.ToolBar_Button5.Tag = "Key" & Microsoft.VisualBasic.ChrW(13) & "CLFIXA" & Microsoft.VisualBasic.ChrW(10)
        Me.ToolBar_Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolBar_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolBar_Button6
        '
        Me.ToolBar_Button6.AutoSize = False
        Me.ToolBar_Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar_Button6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolBar_Button6.ImageIndex = 3
        Me.ToolBar_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBar_Button6.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolBar_Button6.Name = "ToolBar_Button6"
        Me.ToolBar_Button6.Size = New System.Drawing.Size(23, 22)
        Me.ToolBar_Button6.Tag = "Key" & Microsoft.VisualBasic.ChrW(13) & "CLCOND" & Microsoft.VisualBasic.ChrW(10)
        Me.ToolBar_Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolBar_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolBar_Button7
        '
        Me.ToolBar_Button7.AutoSize = False
        Me.ToolBar_Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar_Button7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolBar_Button7.ImageIndex = 4
        Me.ToolBar_Button7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBar_Button7.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolBar_Button7.Name = "ToolBar_Button7"
        Me.ToolBar_Button7.Size = New System.Drawing.Size(23, 22)
        Me.ToolBar_Button7.Tag = "Key" & Microsoft.VisualBasic.ChrW(13) & "CLORD" & Microsoft.VisualBasic.ChrW(10)
        Me.ToolBar_Button7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolBar_Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Window
        Me.Picture2.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.Picture2.Controls.Add(Me.lblTitulo)
        Me.Picture2.Controls.Add(Me.Label10)
        Me.Picture2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(0, 0)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(655, 49)
        Me.Picture2.TabIndex = 48
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitulo.Location = New System.Drawing.Point(16, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(131, 13)
        Me.lblTitulo.TabIndex = 49
        Me.lblTitulo.Text = "Estrutura do Relatório"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(28, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(389, 13)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "Estrutura definida para o relatório, com quebras, detalhes e outras configuraçõe" & _
            "s."
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.txLargForm)
        Me.Frame7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(364, 260)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Size = New System.Drawing.Size(73, 42)
        Me.Frame7.TabIndex = 43
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Larg.Form."
        '
        'txLargForm
        '
        Me.txLargForm.Enabled = False
        Me.txLargForm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txLargForm.Location = New System.Drawing.Point(16, 16)
        Me.txLargForm.MaxLength = 3
        Me.txLargForm.Name = "txLargForm"
        Me.txLargForm.Size = New System.Drawing.Size(29, 20)
        Me.txLargForm.TabIndex = 44
        Me.txLargForm.Text = "96"
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.opTamFonte_002)
        Me.Frame6.Controls.Add(Me.opTamFonte_001)
        Me.Frame6.Controls.Add(Me.opTamFonte_000)
        Me.Frame6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(228, 260)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(129, 42)
        Me.Frame6.TabIndex = 39
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Tamanho Fonte"
        '
        'opTamFonte_002
        '
        Me.opTamFonte_002.BackColor = System.Drawing.SystemColors.Control
        Me.opTamFonte_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opTamFonte_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opTamFonte_002.Location = New System.Drawing.Point(93, 18)
        Me.opTamFonte_002.Name = "opTamFonte_002"
        Me.opTamFonte_002.Size = New System.Drawing.Size(33, 15)
        Me.opTamFonte_002.TabIndex = 42
        Me.opTamFonte_002.TabStop = True
        Me.opTamFonte_002.Text = "8"
        Me.opTamFonte_002.UseVisualStyleBackColor = False
        '
        'opTamFonte_001
        '
        Me.opTamFonte_001.BackColor = System.Drawing.SystemColors.Control
        Me.opTamFonte_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opTamFonte_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opTamFonte_001.Location = New System.Drawing.Point(57, 18)
        Me.opTamFonte_001.Name = "opTamFonte_001"
        Me.opTamFonte_001.Size = New System.Drawing.Size(30, 16)
        Me.opTamFonte_001.TabIndex = 41
        Me.opTamFonte_001.TabStop = True
        Me.opTamFonte_001.Text = "9"
        Me.opTamFonte_001.UseVisualStyleBackColor = False
        '
        'opTamFonte_000
        '
        Me.opTamFonte_000.BackColor = System.Drawing.SystemColors.Control
        Me.opTamFonte_000.Checked = True
        Me.opTamFonte_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opTamFonte_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opTamFonte_000.Location = New System.Drawing.Point(13, 18)
        Me.opTamFonte_000.Name = "opTamFonte_000"
        Me.opTamFonte_000.Size = New System.Drawing.Size(35, 16)
        Me.opTamFonte_000.TabIndex = 40
        Me.opTamFonte_000.TabStop = True
        Me.opTamFonte_000.Text = "10"
        Me.opTamFonte_000.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.opOrientacao_001)
        Me.Frame5.Controls.Add(Me.opOrientacao_000)
        Me.Frame5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(228, 216)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Size = New System.Drawing.Size(209, 41)
        Me.Frame5.TabIndex = 36
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Orientação"
        '
        'opOrientacao_001
        '
        Me.opOrientacao_001.BackColor = System.Drawing.SystemColors.Control
        Me.opOrientacao_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opOrientacao_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opOrientacao_001.Location = New System.Drawing.Point(108, 18)
        Me.opOrientacao_001.Name = "opOrientacao_001"
        Me.opOrientacao_001.Size = New System.Drawing.Size(77, 16)
        Me.opOrientacao_001.TabIndex = 38
        Me.opOrientacao_001.TabStop = True
        Me.opOrientacao_001.Text = "Paisagem"
        Me.opOrientacao_001.UseVisualStyleBackColor = False
        '
        'opOrientacao_000
        '
        Me.opOrientacao_000.BackColor = System.Drawing.SystemColors.Control
        Me.opOrientacao_000.Checked = True
        Me.opOrientacao_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opOrientacao_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opOrientacao_000.Location = New System.Drawing.Point(22, 18)
        Me.opOrientacao_000.Name = "opOrientacao_000"
        Me.opOrientacao_000.Size = New System.Drawing.Size(65, 16)
        Me.opOrientacao_000.TabIndex = 37
        Me.opOrientacao_000.TabStop = True
        Me.opOrientacao_000.Text = "Retrato"
        Me.opOrientacao_000.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.opModoImp_001)
        Me.Frame3.Controls.Add(Me.opModoImp_000)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(228, 172)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(209, 41)
        Me.Frame3.TabIndex = 33
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Modo Impressão"
        '
        'opModoImp_001
        '
        Me.opModoImp_001.BackColor = System.Drawing.SystemColors.Control
        Me.opModoImp_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opModoImp_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opModoImp_001.Location = New System.Drawing.Point(87, 16)
        Me.opModoImp_001.Name = "opModoImp_001"
        Me.opModoImp_001.Size = New System.Drawing.Size(117, 18)
        Me.opModoImp_001.TabIndex = 35
        Me.opModoImp_001.TabStop = True
        Me.opModoImp_001.Text = "Texto (Roman 17)"
        Me.ToolTip1.SetToolTip(Me.opModoImp_001, "Uso típico em impressoras matriciais que comportam o fonte Roman 17.")
        Me.opModoImp_001.UseVisualStyleBackColor = False
        '
        'opModoImp_000
        '
        Me.opModoImp_000.BackColor = System.Drawing.SystemColors.Control
        Me.opModoImp_000.Checked = True
        Me.opModoImp_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opModoImp_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opModoImp_000.Location = New System.Drawing.Point(21, 17)
        Me.opModoImp_000.Name = "opModoImp_000"
        Me.opModoImp_000.Size = New System.Drawing.Size(69, 18)
        Me.opModoImp_000.TabIndex = 34
        Me.opModoImp_000.TabStop = True
        Me.opModoImp_000.Text = "Gráfico"
        Me.opModoImp_000.UseVisualStyleBackColor = False
        '
        'frDefCampo
        '
        Me.frDefCampo.BackColor = System.Drawing.SystemColors.Control
        Me.frDefCampo.Controls.Add(Me.cmdDefCmpCancela)
        Me.frDefCampo.Controls.Add(Me.cmdDefCmdOK)
        Me.frDefCampo.Controls.Add(Me.Frame4)
        Me.frDefCampo.Controls.Add(Me.Frame2)
        Me.frDefCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frDefCampo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frDefCampo.Location = New System.Drawing.Point(448, 216)
        Me.frDefCampo.Name = "frDefCampo"
        Me.frDefCampo.Size = New System.Drawing.Size(197, 329)
        Me.frDefCampo.TabIndex = 18
        Me.frDefCampo.TabStop = False
        Me.frDefCampo.Text = "Definições do Campo"
        '
        'cmdDefCmpCancela
        '
        Me.cmdDefCmpCancela.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefCmpCancela.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefCmpCancela.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefCmpCancela.Location = New System.Drawing.Point(104, 300)
        Me.cmdDefCmpCancela.Name = "cmdDefCmpCancela"
        Me.cmdDefCmpCancela.Size = New System.Drawing.Size(85, 22)
        Me.cmdDefCmpCancela.TabIndex = 32
        Me.cmdDefCmpCancela.Text = "&Cancela"
        Me.cmdDefCmpCancela.UseVisualStyleBackColor = False
        '
        'cmdDefCmdOK
        '
        Me.cmdDefCmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefCmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefCmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefCmdOK.Location = New System.Drawing.Point(12, 300)
        Me.cmdDefCmdOK.Name = "cmdDefCmdOK"
        Me.cmdDefCmdOK.Size = New System.Drawing.Size(85, 22)
        Me.cmdDefCmdOK.TabIndex = 31
        Me.cmdDefCmdOK.Text = "&Salva Campo"
        Me.cmdDefCmdOK.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.ckTotaliza)
        Me.Frame4.Controls.Add(Me.ckPagNova)
        Me.Frame4.Controls.Add(Me.ckControleQuebra)
        Me.Frame4.Controls.Add(Me.opTpCampo_001)
        Me.Frame4.Controls.Add(Me.opTpCampo_000)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 24)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(181, 109)
        Me.Frame4.TabIndex = 25
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Tipo de Campo"
        '
        'ckTotaliza
        '
        Me.ckTotaliza.BackColor = System.Drawing.SystemColors.Control
        Me.ckTotaliza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckTotaliza.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckTotaliza.Location = New System.Drawing.Point(33, 88)
        Me.ckTotaliza.Name = "ckTotaliza"
        Me.ckTotaliza.Size = New System.Drawing.Size(88, 16)
        Me.ckTotaliza.TabIndex = 30
        Me.ckTotaliza.Text = "Totaliza"
        Me.ckTotaliza.UseVisualStyleBackColor = False
        '
        'ckPagNova
        '
        Me.ckPagNova.BackColor = System.Drawing.SystemColors.Control
        Me.ckPagNova.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckPagNova.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckPagNova.Location = New System.Drawing.Point(52, 52)
        Me.ckPagNova.Name = "ckPagNova"
        Me.ckPagNova.Size = New System.Drawing.Size(85, 17)
        Me.ckPagNova.TabIndex = 29
        Me.ckPagNova.Text = "Pág. Nova"
        Me.ckPagNova.UseVisualStyleBackColor = False
        '
        'ckControleQuebra
        '
        Me.ckControleQuebra.BackColor = System.Drawing.SystemColors.Control
        Me.ckControleQuebra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckControleQuebra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckControleQuebra.Location = New System.Drawing.Point(32, 36)
        Me.ckControleQuebra.Name = "ckControleQuebra"
        Me.ckControleQuebra.Size = New System.Drawing.Size(122, 16)
        Me.ckControleQuebra.TabIndex = 28
        Me.ckControleQuebra.Text = "Controle de Quebra"
        Me.ckControleQuebra.UseVisualStyleBackColor = False
        '
        'opTpCampo_001
        '
        Me.opTpCampo_001.BackColor = System.Drawing.SystemColors.Control
        Me.opTpCampo_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opTpCampo_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opTpCampo_001.Location = New System.Drawing.Point(12, 72)
        Me.opTpCampo_001.Name = "opTpCampo_001"
        Me.opTpCampo_001.Size = New System.Drawing.Size(78, 16)
        Me.opTpCampo_001.TabIndex = 27
        Me.opTpCampo_001.TabStop = True
        Me.opTpCampo_001.Text = "Detalhe"
        Me.opTpCampo_001.UseVisualStyleBackColor = False
        '
        'opTpCampo_000
        '
        Me.opTpCampo_000.BackColor = System.Drawing.SystemColors.Control
        Me.opTpCampo_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opTpCampo_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opTpCampo_000.Location = New System.Drawing.Point(12, 20)
        Me.opTpCampo_000.Name = "opTpCampo_000"
        Me.opTpCampo_000.Size = New System.Drawing.Size(65, 17)
        Me.opTpCampo_000.TabIndex = 26
        Me.opTpCampo_000.TabStop = True
        Me.opTpCampo_000.Text = "Quebra"
        Me.opTpCampo_000.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txOrdemCampo)
        Me.Frame2.Controls.Add(Me.cmdMascara)
        Me.Frame2.Controls.Add(Me.txTitCampo)
        Me.Frame2.Controls.Add(Me.txTamCampo)
        Me.Frame2.Controls.Add(Me.label5)
        Me.Frame2.Controls.Add(Me.Label12)
        Me.Frame2.Controls.Add(Me.Label14)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 140)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(181, 149)
        Me.Frame2.TabIndex = 19
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Definições Gerais"
        '
        'txOrdemCampo
        '
        Me.txOrdemCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOrdemCampo.Location = New System.Drawing.Point(144, 92)
        Me.txOrdemCampo.MaxLength = 3
        Me.txOrdemCampo.Name = "txOrdemCampo"
        Me.txOrdemCampo.Size = New System.Drawing.Size(29, 20)
        Me.txOrdemCampo.TabIndex = 47
        Me.txOrdemCampo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdMascara
        '
        Me.cmdMascara.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMascara.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMascara.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMascara.Location = New System.Drawing.Point(12, 120)
        Me.cmdMascara.Name = "cmdMascara"
        Me.cmdMascara.Size = New System.Drawing.Size(161, 23)
        Me.cmdMascara.TabIndex = 22
        Me.cmdMascara.Text = "Máscara/Codificação"
        Me.cmdMascara.UseVisualStyleBackColor = False
        '
        'txTitCampo
        '
        Me.txTitCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTitCampo.Location = New System.Drawing.Point(8, 35)
        Me.txTitCampo.MaxLength = 30
        Me.txTitCampo.Name = "txTitCampo"
        Me.txTitCampo.Size = New System.Drawing.Size(165, 20)
        Me.txTitCampo.TabIndex = 21
        '
        'txTamCampo
        '
        Me.txTamCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTamCampo.Location = New System.Drawing.Point(128, 64)
        Me.txTamCampo.MaxLength = 3
        Me.txTamCampo.Name = "txTamCampo"
        Me.txTamCampo.Size = New System.Drawing.Size(45, 20)
        Me.txTamCampo.TabIndex = 20
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.BackColor = System.Drawing.SystemColors.Control
        Me.label5.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label5.Location = New System.Drawing.Point(3, 95)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(134, 13)
        Me.label5.TabIndex = 46
        Me.label5.Text = "Ordem na Lista de Campos"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(6, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 13)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Título Campo"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(20, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(103, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Tamanho do Campo"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.opTpRel_001)
        Me.Frame1.Controls.Add(Me.opTpRel_000)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(448, 172)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(197, 41)
        Me.Frame1.TabIndex = 15
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Relatório"
        '
        'opTpRel_001
        '
        Me.opTpRel_001.BackColor = System.Drawing.SystemColors.Control
        Me.opTpRel_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opTpRel_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opTpRel_001.Location = New System.Drawing.Point(105, 18)
        Me.opTpRel_001.Name = "opTpRel_001"
        Me.opTpRel_001.Size = New System.Drawing.Size(72, 16)
        Me.opTpRel_001.TabIndex = 17
        Me.opTpRel_001.TabStop = True
        Me.opTpRel_001.Text = "Sintético"
        Me.opTpRel_001.UseVisualStyleBackColor = False
        '
        'opTpRel_000
        '
        Me.opTpRel_000.BackColor = System.Drawing.SystemColors.Control
        Me.opTpRel_000.Checked = True
        Me.opTpRel_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opTpRel_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opTpRel_000.Location = New System.Drawing.Point(21, 18)
        Me.opTpRel_000.Name = "opTpRel_000"
        Me.opTpRel_000.Size = New System.Drawing.Size(73, 16)
        Me.opTpRel_000.TabIndex = 16
        Me.opTpRel_000.TabStop = True
        Me.opTpRel_000.Text = "Analítico"
        Me.opTpRel_000.UseVisualStyleBackColor = False
        '
        'lstCmpDeriv
        '
        Me.lstCmpDeriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCmpDeriv.HelpContextID = 160301000
        Me.lstCmpDeriv.Location = New System.Drawing.Point(8, 448)
        Me.lstCmpDeriv.Name = "lstCmpDeriv"
        Me.lstCmpDeriv.Size = New System.Drawing.Size(209, 69)
        Me.lstCmpDeriv.TabIndex = 8
        '
        'lstCampos
        '
        Me.lstCampos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCampos.HelpContextID = 160301000
        Me.lstCampos.Location = New System.Drawing.Point(8, 320)
        Me.lstCampos.Name = "lstCampos"
        Me.lstCampos.Size = New System.Drawing.Size(209, 108)
        Me.lstCampos.TabIndex = 9
        '
        'lstTabelas
        '
        Me.lstTabelas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTabelas.HelpContextID = 160301000
        Me.lstTabelas.Location = New System.Drawing.Point(8, 180)
        Me.lstTabelas.Name = "lstTabelas"
        Me.lstTabelas.Size = New System.Drawing.Size(209, 121)
        Me.lstTabelas.TabIndex = 14
        '
        'txTitRelat
        '
        Me.txTitRelat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTitRelat.HelpContextID = 160301000
        Me.txTitRelat.Location = New System.Drawing.Point(51, 140)
        Me.txTitRelat.MaxLength = 70
        Me.txTitRelat.Name = "txTitRelat"
        Me.txTitRelat.Size = New System.Drawing.Size(561, 20)
        Me.txTitRelat.TabIndex = 2
        '
        'txCodRelat
        '
        Me.txCodRelat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodRelat.HelpContextID = 160301000
        Me.txCodRelat.Location = New System.Drawing.Point(51, 112)
        Me.txCodRelat.MaxLength = 8
        Me.txCodRelat.Name = "txCodRelat"
        Me.txCodRelat.Size = New System.Drawing.Size(81, 20)
        Me.txCodRelat.TabIndex = 0
        '
        'txDenominacao
        '
        Me.txDenominacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDenominacao.HelpContextID = 160301000
        Me.txDenominacao.Location = New System.Drawing.Point(220, 112)
        Me.txDenominacao.MaxLength = 40
        Me.txDenominacao.Name = "txDenominacao"
        Me.txDenominacao.Size = New System.Drawing.Size(389, 20)
        Me.txDenominacao.TabIndex = 1
        '
        'lstCmpRelat
        '
        Me.lstCmpRelat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCmpRelat.HelpContextID = 160301000
        Me.lstCmpRelat.Location = New System.Drawing.Point(228, 320)
        Me.lstCmpRelat.Name = "lstCmpRelat"
        Me.lstCmpRelat.Size = New System.Drawing.Size(209, 199)
        Me.lstCmpRelat.TabIndex = 6
        '
        'cmdCmpDeriv
        '
        Me.cmdCmpDeriv.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpDeriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCmpDeriv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCmpDeriv.Location = New System.Drawing.Point(44, 528)
        Me.cmdCmpDeriv.Name = "cmdCmpDeriv"
        Me.cmdCmpDeriv.Size = New System.Drawing.Size(137, 21)
        Me.cmdCmpDeriv.TabIndex = 10
        Me.cmdCmpDeriv.Text = "&Campos Derivados"
        Me.cmdCmpDeriv.UseVisualStyleBackColor = False
        '
        'PL1
        '
        Me.PL1.BackColor = System.Drawing.SystemColors.Control
        Me.PL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL1.InvisibleAtRuntime = True
        Me.PL1.KeyPreview = True
        Me.PL1.Location = New System.Drawing.Point(8, 520)
        Me.PL1.Name = "PL1"
        Me.PL1.Size = New System.Drawing.Size(22, 22)
        Me.PL1.TabIndex = 49
        '
        'lblTabela
        '
        Me.lblTabela.AutoSize = True
        Me.lblTabela.BackColor = System.Drawing.SystemColors.Control
        Me.lblTabela.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.lblTabela.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabela.ForeColor = System.Drawing.Color.Blue
        Me.lblTabela.Location = New System.Drawing.Point(228, 522)
        Me.lblTabela.Name = "lblTabela"
        Me.lblTabela.Size = New System.Drawing.Size(39, 13)
        Me.lblTabela.TabIndex = 45
        Me.lblTabela.Text = "Label5"
        '
        'Label8
        '
        Me.Label8.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Window
        Me.Label8.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(6, 432)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Campos Derivados"
        '
        'Label4
        '
        Me.Label4.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(6, 304)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Campos"
        '
        'Label3
        '
        Me.Label3.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Window
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(6, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Tabelas"
        '
        'Label2
        '
        Me.Label2.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(226, 304)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Campos do Relatório"
        '
        'Label1
        '
        Me.Label1.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(13, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Título"
        '
        'Label7
        '
        Me.Label7.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Window
        Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(144, 115)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Denominação"
        '
        'Label6
        '
        Me.Label6.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Window
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(9, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Código"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArquivo, Me.mnuClausulas, Me.mnuAjuda})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 49)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(655, 24)
        Me.MenuStrip1.TabIndex = 50
        '
        'mnuArquivo
        '
        Me.mnuArquivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArqImport, Me.mnuArqIAlvo, Me.mnuArqIAlvoGen, Me.mnuArqHfn1, Me.mnuArqSalvar, Me.mnuArqHfn2, Me.mnuArqSair})
        Me.mnuArquivo.Name = "mnuArquivo"
        Me.mnuArquivo.Size = New System.Drawing.Size(55, 20)
        Me.mnuArquivo.Text = "&Arquivo"
        '
        'mnuArqImport
        '
        Me.mnuArqImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqImport.Name = "mnuArqImport"
        Me.mnuArqImport.Size = New System.Drawing.Size(205, 22)
        Me.mnuArqImport.Text = "&Importar..."
        '
        'mnuArqIAlvo
        '
        Me.mnuArqIAlvo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqIAlvo.Name = "mnuArqIAlvo"
        Me.mnuArqIAlvo.Size = New System.Drawing.Size(205, 22)
        Me.mnuArqIAlvo.Text = "Informação &Alvo Específica"
        Me.mnuArqIAlvo.Visible = False
        '
        'mnuArqIAlvoGen
        '
        Me.mnuArqIAlvoGen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqIAlvoGen.Name = "mnuArqIAlvoGen"
        Me.mnuArqIAlvoGen.Size = New System.Drawing.Size(205, 22)
        Me.mnuArqIAlvoGen.Text = "Informação Alvo &Genérica"
        '
        'mnuArqHfn1
        '
        Me.mnuArqHfn1.Name = "mnuArqHfn1"
        Me.mnuArqHfn1.Size = New System.Drawing.Size(202, 6)
        '
        'mnuArqSalvar
        '
        Me.mnuArqSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqSalvar.Name = "mnuArqSalvar"
        Me.mnuArqSalvar.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuArqSalvar.Size = New System.Drawing.Size(205, 22)
        Me.mnuArqSalvar.Text = "&Salvar"
        '
        'mnuArqHfn2
        '
        Me.mnuArqHfn2.Name = "mnuArqHfn2"
        Me.mnuArqHfn2.Size = New System.Drawing.Size(202, 6)
        '
        'mnuArqSair
        '
        Me.mnuArqSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqSair.Name = "mnuArqSair"
        Me.mnuArqSair.Size = New System.Drawing.Size(205, 22)
        Me.mnuArqSair.Text = "Sai&r"
        '
        'mnuClausulas
        '
        Me.mnuClausulas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClauOpc_000, Me.mnuClauOpc_001, Me.mnuClauOpc_002, Me.mnuClauOpc_003, Me.mnuClauOpc_004})
        Me.mnuClausulas.Name = "mnuClausulas"
        Me.mnuClausulas.Size = New System.Drawing.Size(64, 20)
        Me.mnuClausulas.Text = "&Cláusulas"
        '
        'mnuClauOpc_000
        '
        Me.mnuClauOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuClauOpc_000.Name = "mnuClauOpc_000"
        Me.mnuClauOpc_000.Size = New System.Drawing.Size(136, 22)
        Me.mnuClauOpc_000.Text = "&Fixas"
        '
        'mnuClauOpc_001
        '
        Me.mnuClauOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuClauOpc_001.Name = "mnuClauOpc_001"
        Me.mnuClauOpc_001.Size = New System.Drawing.Size(136, 22)
        Me.mnuClauOpc_001.Text = "&Condição"
        '
        'mnuClauOpc_002
        '
        Me.mnuClauOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuClauOpc_002.Name = "mnuClauOpc_002"
        Me.mnuClauOpc_002.Size = New System.Drawing.Size(136, 22)
        Me.mnuClauOpc_002.Text = "C&lassificação"
        '
        'mnuClauOpc_003
        '
        Me.mnuClauOpc_003.Name = "mnuClauOpc_003"
        Me.mnuClauOpc_003.Size = New System.Drawing.Size(133, 6)
        '
        'mnuClauOpc_004
        '
        Me.mnuClauOpc_004.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuClauOpc_004.Name = "mnuClauOpc_004"
        Me.mnuClauOpc_004.Size = New System.Drawing.Size(136, 22)
        Me.mnuClauOpc_004.Text = "&Vínculação"
        '
        'mnuAjuda
        '
        Me.mnuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAjuOpc_000})
        Me.mnuAjuda.Name = "mnuAjuda"
        Me.mnuAjuda.Size = New System.Drawing.Size(46, 20)
        Me.mnuAjuda.Text = "Aj&uda"
        '
        'mnuAjuOpc_000
        '
        Me.mnuAjuOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAjuOpc_000.Name = "mnuAjuOpc_000"
        Me.mnuAjuOpc_000.Size = New System.Drawing.Size(120, 22)
        Me.mnuAjuOpc_000.Text = "&Conteúdo"
        '
        'f77EstruturaRelatorioEdita
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(655, 556)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolBar_Control)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.Frame6)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.frDefCampo)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.lstCmpDeriv)
        Me.Controls.Add(Me.lstCampos)
        Me.Controls.Add(Me.lstTabelas)
        Me.Controls.Add(Me.txTitRelat)
        Me.Controls.Add(Me.txCodRelat)
        Me.Controls.Add(Me.txDenominacao)
        Me.Controls.Add(Me.lstCmpRelat)
        Me.Controls.Add(Me.cmdCmpDeriv)
        Me.Controls.Add(Me.PL1)
        Me.Controls.Add(Me.lblTabela)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Picture2)
        Me.HelpContextID = 160301000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(121, 93)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77EstruturaRelatorioEdita"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Estrutura do Relatório"
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBar_Control.ResumeLayout(False)
        Me.ToolBar_Control.PerformLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture2.ResumeLayout(False)
        Me.Picture2.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.frDefCampo.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        CType(Me.PL1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77Condicao
    Inherits VBLibrary.VB6Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77Condicao))
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label16 = New VBLibrary.VB6Label()
        Me.Frame2 = New VBLibrary.VB6Frame()
        Me.txVarComp = New VBLibrary.VB6TextBox()
        Me.cmdVarCompOK = New VBLibrary.VB6CommandButton()
        Me.Frame1 = New VBLibrary.VB6Frame()
        Me.Frame3 = New VBLibrary.VB6Frame()
        Me.cmdIgual = New VBLibrary.VB6CommandButton()
        Me.cmdFechaPar = New VBLibrary.VB6CommandButton()
        Me.cmdAbrePar = New VBLibrary.VB6CommandButton()
        Me.cmdDiferente = New VBLibrary.VB6CommandButton()
        Me.cmdMenor = New VBLibrary.VB6CommandButton()
        Me.cmdMaior = New VBLibrary.VB6CommandButton()
        Me.cmdAND = New VBLibrary.VB6CommandButton()
        Me.cmdOR = New VBLibrary.VB6CommandButton()
        Me.txCondicao = New VBLibrary.VB6TextBox()
        Me.lstCampos = New VBLibrary.VB6ListBox()
        Me.lstTabelas = New VBLibrary.VB6ListBox()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label3 = New VBLibrary.VB6Label()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.Picture1.Controls.Add(Me.Label2)
        Me.Picture1.Controls.Add(Me.Label16)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(504, 49)
        Me.Picture1.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Condição"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(24, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(203, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Constroi ou altera a condição de seleção."
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txVarComp)
        Me.Frame2.Controls.Add(Me.cmdVarCompOK)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(256, 416)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(241, 57)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Constante de Comparação"
        '
        'txVarComp
        '
        Me.txVarComp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txVarComp.Location = New System.Drawing.Point(12, 20)
        Me.txVarComp.Name = "txVarComp"
        Me.txVarComp.Size = New System.Drawing.Size(169, 20)
        Me.txVarComp.TabIndex = 9
        '
        'cmdVarCompOK
        '
        Me.cmdVarCompOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVarCompOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVarCompOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVarCompOK.Location = New System.Drawing.Point(188, 19)
        Me.cmdVarCompOK.Name = "cmdVarCompOK"
        Me.cmdVarCompOK.Size = New System.Drawing.Size(45, 22)
        Me.cmdVarCompOK.TabIndex = 8
        Me.cmdVarCompOK.Text = "OK"
        Me.cmdVarCompOK.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Frame3)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 416)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(245, 57)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Operadores de Relacionamento"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.cmdIgual)
        Me.Frame3.Controls.Add(Me.cmdFechaPar)
        Me.Frame3.Controls.Add(Me.cmdAbrePar)
        Me.Frame3.Controls.Add(Me.cmdDiferente)
        Me.Frame3.Controls.Add(Me.cmdMenor)
        Me.Frame3.Controls.Add(Me.cmdMaior)
        Me.Frame3.Controls.Add(Me.cmdAND)
        Me.Frame3.Controls.Add(Me.cmdOR)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 12)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(229, 38)
        Me.Frame3.TabIndex = 10
        Me.Frame3.TabStop = False
        '
        'cmdIgual
        '
        Me.cmdIgual.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIgual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIgual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIgual.Location = New System.Drawing.Point(88, 11)
        Me.cmdIgual.Name = "cmdIgual"
        Me.cmdIgual.Size = New System.Drawing.Size(25, 22)
        Me.cmdIgual.TabIndex = 18
        Me.cmdIgual.TabStop = False
        Me.cmdIgual.Text = "="
        Me.cmdIgual.UseVisualStyleBackColor = False
        '
        'cmdFechaPar
        '
        Me.cmdFechaPar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechaPar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFechaPar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechaPar.Location = New System.Drawing.Point(200, 11)
        Me.cmdFechaPar.Name = "cmdFechaPar"
        Me.cmdFechaPar.Size = New System.Drawing.Size(25, 22)
        Me.cmdFechaPar.TabIndex = 17
        Me.cmdFechaPar.TabStop = False
        Me.cmdFechaPar.Text = ")"
        Me.cmdFechaPar.UseVisualStyleBackColor = False
        '
        'cmdAbrePar
        '
        Me.cmdAbrePar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbrePar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAbrePar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbrePar.Location = New System.Drawing.Point(60, 11)
        Me.cmdAbrePar.Name = "cmdAbrePar"
        Me.cmdAbrePar.Size = New System.Drawing.Size(25, 22)
        Me.cmdAbrePar.TabIndex = 16
        Me.cmdAbrePar.TabStop = False
        Me.cmdAbrePar.Text = "("
        Me.cmdAbrePar.UseVisualStyleBackColor = False
        '
        'cmdDiferente
        '
        Me.cmdDiferente.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDiferente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDiferente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDiferente.Location = New System.Drawing.Point(172, 11)
        Me.cmdDiferente.Name = "cmdDiferente"
        Me.cmdDiferente.Size = New System.Drawing.Size(25, 22)
        Me.cmdDiferente.TabIndex = 15
        Me.cmdDiferente.TabStop = False
        Me.cmdDiferente.Text = "<>"
        Me.cmdDiferente.UseVisualStyleBackColor = False
        '
        'cmdMenor
        '
        Me.cmdMenor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMenor.Location = New System.Drawing.Point(144, 11)
        Me.cmdMenor.Name = "cmdMenor"
        Me.cmdMenor.Size = New System.Drawing.Size(25, 22)
        Me.cmdMenor.TabIndex = 14
        Me.cmdMenor.TabStop = False
        Me.cmdMenor.Text = "<"
        Me.cmdMenor.UseVisualStyleBackColor = False
        '
        'cmdMaior
        '
        Me.cmdMaior.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMaior.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMaior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMaior.Location = New System.Drawing.Point(116, 11)
        Me.cmdMaior.Name = "cmdMaior"
        Me.cmdMaior.Size = New System.Drawing.Size(25, 22)
        Me.cmdMaior.TabIndex = 13
        Me.cmdMaior.TabStop = False
        Me.cmdMaior.Text = ">"
        Me.cmdMaior.UseVisualStyleBackColor = False
        '
        'cmdAND
        '
        Me.cmdAND.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAND.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAND.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAND.Location = New System.Drawing.Point(4, 11)
        Me.cmdAND.Name = "cmdAND"
        Me.cmdAND.Size = New System.Drawing.Size(25, 22)
        Me.cmdAND.TabIndex = 12
        Me.cmdAND.TabStop = False
        Me.cmdAND.Text = "E"
        Me.cmdAND.UseVisualStyleBackColor = False
        '
        'cmdOR
        '
        Me.cmdOR.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOR.Location = New System.Drawing.Point(32, 11)
        Me.cmdOR.Name = "cmdOR"
        Me.cmdOR.Size = New System.Drawing.Size(25, 22)
        Me.cmdOR.TabIndex = 11
        Me.cmdOR.TabStop = False
        Me.cmdOR.Text = "OU"
        Me.cmdOR.UseVisualStyleBackColor = False
        '
        'txCondicao
        '
        Me.txCondicao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCondicao.HelpContextID = 160303000
        Me.txCondicao.Location = New System.Drawing.Point(8, 268)
        Me.txCondicao.Multiline = True
        Me.txCondicao.Name = "txCondicao"
        Me.txCondicao.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txCondicao.Size = New System.Drawing.Size(489, 144)
        Me.txCondicao.TabIndex = 4
        '
        'lstCampos
        '
        Me.lstCampos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCampos.HelpContextID = 160303000
        Me.lstCampos.Location = New System.Drawing.Point(256, 113)
        Me.lstCampos.Name = "lstCampos"
        Me.lstCampos.Size = New System.Drawing.Size(240, 134)
        Me.lstCampos.TabIndex = 2
        '
        'lstTabelas
        '
        Me.lstTabelas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTabelas.HelpContextID = 160303000
        Me.lstTabelas.Location = New System.Drawing.Point(8, 113)
        Me.lstTabelas.Name = "lstTabelas"
        Me.lstTabelas.Size = New System.Drawing.Size(240, 134)
        Me.lstTabelas.TabIndex = 0
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(504, 39)
        Me.CRTBAR1.TabIndex = 22
        '
        'Label1
        '
        Me.Label1.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(6, 252)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Cláusula de Condição"
        '
        'Label4
        '
        Me.Label4.Appearance = VBLibrary.VB6AppearanceConstants.Flat
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(254, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 3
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
        Me.Label3.Location = New System.Drawing.Point(6, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tabelas"
        '
        'f77Condicao
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(504, 490)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txCondicao)
        Me.Controls.Add(Me.lstCampos)
        Me.Controls.Add(Me.lstTabelas)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.HelpContextID = 160303000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(93, 72)
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77Condicao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Estrutura do Relatório"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label16 As VBLibrary.VB6Label
    Public WithEvents Frame2 As VBLibrary.VB6Frame
    Public WithEvents txVarComp As VBLibrary.VB6TextBox
    Public WithEvents cmdVarCompOK As VBLibrary.VB6CommandButton
    Public WithEvents Frame1 As VBLibrary.VB6Frame
    Public WithEvents Frame3 As VBLibrary.VB6Frame
    Public WithEvents cmdIgual As VBLibrary.VB6CommandButton
    Public WithEvents cmdFechaPar As VBLibrary.VB6CommandButton
    Public WithEvents cmdAbrePar As VBLibrary.VB6CommandButton
    Public WithEvents cmdDiferente As VBLibrary.VB6CommandButton
    Public WithEvents cmdMenor As VBLibrary.VB6CommandButton
    Public WithEvents cmdMaior As VBLibrary.VB6CommandButton
    Public WithEvents cmdAND As VBLibrary.VB6CommandButton
    Public WithEvents cmdOR As VBLibrary.VB6CommandButton
    Public WithEvents txCondicao As VBLibrary.VB6TextBox
    Public WithEvents lstCampos As VBLibrary.VB6ListBox
    Public WithEvents lstTabelas As VBLibrary.VB6ListBox
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents Label3 As VBLibrary.VB6Label
End Class

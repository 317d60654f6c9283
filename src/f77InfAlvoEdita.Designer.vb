<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77InfAlvoEdita
    Inherits VBLibrary.VB6Form

    'Descarregar métodos substituídos pelo formulário para limpar a lista do componente.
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

    Private components As System.ComponentModel.IContainer

    ' OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    ' Ele pode ser modificado usando o Windows Form Designer.  
    ' Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77InfAlvoEdita))
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.lblTitulo = New VBLibrary.VB6Label()
        Me.Label5 = New VBLibrary.VB6Label()
        Me.frSentenca = New VBLibrary.VB6Frame()
        Me.opSentenca_001 = New VBLibrary.VB6OptionButton()
        Me.opSentenca_000 = New VBLibrary.VB6OptionButton()
        Me.Frame1 = New VBLibrary.VB6Frame()
        Me.cmdIncluiTab = New VBLibrary.VB6CommandButton()
        Me.cmdRemoveTab = New VBLibrary.VB6CommandButton()
        Me.lstTabSel = New VBLibrary.VB6ListBox()
        Me.lstTabelas = New VBLibrary.VB6ListBox()
        Me.Label3 = New VBLibrary.VB6Label()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.cmdFROM = New VBLibrary.VB6CommandButton()
        Me.cmdWHERE = New VBLibrary.VB6CommandButton()
        Me.cmdORDER = New VBLibrary.VB6CommandButton()
        Me.txComentario = New VBLibrary.VB6TextBox()
        Me.txCodInfAlvo = New VBLibrary.VB6TextBox()
        Me.txDenominacao = New VBLibrary.VB6TextBox()
        Me.frFROM = New VBLibrary.VB6Frame()
        Me.txFrom = New VBLibrary.VB6TextBox()
        Me.frWHERE = New VBLibrary.VB6Frame()
        Me.txWHERE = New VBLibrary.VB6TextBox()
        Me.frORDER = New VBLibrary.VB6Frame()
        Me.txORDER = New VBLibrary.VB6TextBox()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label7 = New VBLibrary.VB6Label()
        Me.Label6 = New VBLibrary.VB6Label()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        Me.frSentenca.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.frFROM.SuspendLayout()
        Me.frWHERE.SuspendLayout()
        Me.frORDER.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.FixedSingle
        Me.Picture1.Controls.Add(Me.lblTitulo)
        Me.Picture1.Controls.Add(Me.Label5)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(609, 49)
        Me.Picture1.TabIndex = 25
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitulo.Location = New System.Drawing.Point(8, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(100, 13)
        Me.lblTitulo.TabIndex = 26
        Me.lblTitulo.Text = "Inclusão/Edição"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(24, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(377, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Grava dados incluídos ou alterados referentes à Informação Alvo selecionada."
        '
        'frSentenca
        '
        Me.frSentenca.BackColor = System.Drawing.SystemColors.Control
        Me.frSentenca.Controls.Add(Me.opSentenca_001)
        Me.frSentenca.Controls.Add(Me.opSentenca_000)
        Me.frSentenca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frSentenca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frSentenca.Location = New System.Drawing.Point(4, 580)
        Me.frSentenca.Name = "frSentenca"
        Me.frSentenca.Size = New System.Drawing.Size(593, 44)
        Me.frSentenca.TabIndex = 22
        Me.frSentenca.TabStop = False
        Me.frSentenca.Text = "Sentença SQL"
        Me.frSentenca.Visible = False
        '
        'opSentenca_001
        '
        Me.opSentenca_001.BackColor = System.Drawing.SystemColors.Control
        Me.opSentenca_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSentenca_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opSentenca_001.Location = New System.Drawing.Point(168, 20)
        Me.opSentenca_001.Name = "opSentenca_001"
        Me.opSentenca_001.Size = New System.Drawing.Size(223, 17)
        Me.opSentenca_001.TabIndex = 24
        Me.opSentenca_001.TabStop = True
        Me.opSentenca_001.Text = "Específica do Banco de Dados em Uso"
        Me.ToolTip1.SetToolTip(Me.opSentenca_001, "Utiliza sintaxe específica do banco de dados em uso, necessita ser refeita em caso" &
        " de troca do banco.")
        Me.opSentenca_001.UseVisualStyleBackColor = False
        '
        'opSentenca_000
        '
        Me.opSentenca_000.BackColor = System.Drawing.SystemColors.Control
        Me.opSentenca_000.Checked = True
        Me.opSentenca_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSentenca_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opSentenca_000.Location = New System.Drawing.Point(41, 20)
        Me.opSentenca_000.Name = "opSentenca_000"
        Me.opSentenca_000.Size = New System.Drawing.Size(91, 17)
        Me.opSentenca_000.TabIndex = 23
        Me.opSentenca_000.TabStop = True
        Me.opSentenca_000.Text = "Genérica"
        Me.ToolTip1.SetToolTip(Me.opSentenca_000, "Utiliza sintaxe especial, não necessita ser refeita em caso de troca do bando de " &
        "dados.")
        Me.opSentenca_000.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmdIncluiTab)
        Me.Frame1.Controls.Add(Me.cmdRemoveTab)
        Me.Frame1.Controls.Add(Me.lstTabSel)
        Me.Frame1.Controls.Add(Me.lstTabelas)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(4, 424)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(593, 153)
        Me.Frame1.TabIndex = 19
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Seleção das Tabelas participantes da sentença"
        '
        'cmdIncluiTab
        '
        Me.cmdIncluiTab.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIncluiTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIncluiTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIncluiTab.Location = New System.Drawing.Point(261, 72)
        Me.cmdIncluiTab.Name = "cmdIncluiTab"
        Me.cmdIncluiTab.Size = New System.Drawing.Size(75, 21)
        Me.cmdIncluiTab.TabIndex = 10
        Me.cmdIncluiTab.Text = "&Inclui ->"
        Me.cmdIncluiTab.UseVisualStyleBackColor = False
        '
        'cmdRemoveTab
        '
        Me.cmdRemoveTab.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemoveTab.Location = New System.Drawing.Point(261, 95)
        Me.cmdRemoveTab.Name = "cmdRemoveTab"
        Me.cmdRemoveTab.Size = New System.Drawing.Size(75, 21)
        Me.cmdRemoveTab.TabIndex = 11
        Me.cmdRemoveTab.Text = "<- &Remove"
        Me.cmdRemoveTab.UseVisualStyleBackColor = False
        '
        'lstTabSel
        '
        Me.lstTabSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTabSel.Location = New System.Drawing.Point(341, 36)
        Me.lstTabSel.Name = "lstTabSel"
        Me.lstTabSel.Size = New System.Drawing.Size(245, 108)
        Me.lstTabSel.TabIndex = 12
        '
        'lstTabelas
        '
        Me.lstTabelas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTabelas.Location = New System.Drawing.Point(7, 36)
        Me.lstTabelas.Name = "lstTabelas"
        Me.lstTabelas.Size = New System.Drawing.Size(249, 108)
        Me.lstTabelas.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(339, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Tabelas Selecionadas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Tabelas do Sistema"
        '
        'cmdFROM
        '
        Me.cmdFROM.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFROM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFROM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFROM.Location = New System.Drawing.Point(76, 124)
        Me.cmdFROM.Name = "cmdFROM"
        Me.cmdFROM.Size = New System.Drawing.Size(145, 22)
        Me.cmdFROM.TabIndex = 2
        Me.cmdFROM.Text = "&Relacionamento (From)"
        Me.cmdFROM.UseVisualStyleBackColor = False
        '
        'cmdWHERE
        '
        Me.cmdWHERE.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWHERE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWHERE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWHERE.Location = New System.Drawing.Point(224, 124)
        Me.cmdWHERE.Name = "cmdWHERE"
        Me.cmdWHERE.Size = New System.Drawing.Size(145, 22)
        Me.cmdWHERE.TabIndex = 3
        Me.cmdWHERE.Text = "C&ondição"
        Me.cmdWHERE.UseVisualStyleBackColor = False
        '
        'cmdORDER
        '
        Me.cmdORDER.BackColor = System.Drawing.SystemColors.Control
        Me.cmdORDER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdORDER.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdORDER.Location = New System.Drawing.Point(372, 124)
        Me.cmdORDER.Name = "cmdORDER"
        Me.cmdORDER.Size = New System.Drawing.Size(145, 22)
        Me.cmdORDER.TabIndex = 4
        Me.cmdORDER.Text = "C&lassificação"
        Me.cmdORDER.UseVisualStyleBackColor = False
        '
        'txComentario
        '
        Me.txComentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txComentario.Location = New System.Drawing.Point(4, 348)
        Me.txComentario.Multiline = True
        Me.txComentario.Name = "txComentario"
        Me.txComentario.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txComentario.Size = New System.Drawing.Size(593, 69)
        Me.txComentario.TabIndex = 8
        '
        'txCodInfAlvo
        '
        Me.txCodInfAlvo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCodInfAlvo.Location = New System.Drawing.Point(53, 96)
        Me.txCodInfAlvo.MaxLength = 8
        Me.txCodInfAlvo.Name = "txCodInfAlvo"
        Me.txCodInfAlvo.Size = New System.Drawing.Size(73, 20)
        Me.txCodInfAlvo.TabIndex = 0
        '
        'txDenominacao
        '
        Me.txDenominacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDenominacao.Location = New System.Drawing.Point(216, 96)
        Me.txDenominacao.MaxLength = 40
        Me.txDenominacao.Name = "txDenominacao"
        Me.txDenominacao.Size = New System.Drawing.Size(377, 20)
        Me.txDenominacao.TabIndex = 1
        '
        'frFROM
        '
        Me.frFROM.BackColor = System.Drawing.SystemColors.Control
        Me.frFROM.Controls.Add(Me.txFrom)
        Me.frFROM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frFROM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frFROM.Location = New System.Drawing.Point(4, 152)
        Me.frFROM.Name = "frFROM"
        Me.frFROM.Size = New System.Drawing.Size(593, 177)
        Me.frFROM.TabIndex = 16
        Me.frFROM.TabStop = False
        Me.frFROM.Text = "Relacionamento (A expressão FROM não deve fazer parte do texto)"
        '
        'txFrom
        '
        Me.txFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFrom.Location = New System.Drawing.Point(8, 16)
        Me.txFrom.Multiline = True
        Me.txFrom.Name = "txFrom"
        Me.txFrom.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txFrom.Size = New System.Drawing.Size(577, 153)
        Me.txFrom.TabIndex = 5
        '
        'frWHERE
        '
        Me.frWHERE.BackColor = System.Drawing.SystemColors.Control
        Me.frWHERE.Controls.Add(Me.txWHERE)
        Me.frWHERE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frWHERE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frWHERE.Location = New System.Drawing.Point(4, 152)
        Me.frWHERE.Name = "frWHERE"
        Me.frWHERE.Size = New System.Drawing.Size(593, 177)
        Me.frWHERE.TabIndex = 18
        Me.frWHERE.TabStop = False
        Me.frWHERE.Text = "Condição (A expressão WHERE não deve fazer parte do texto)"
        '
        'txWHERE
        '
        Me.txWHERE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txWHERE.Location = New System.Drawing.Point(8, 16)
        Me.txWHERE.Multiline = True
        Me.txWHERE.Name = "txWHERE"
        Me.txWHERE.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txWHERE.Size = New System.Drawing.Size(577, 153)
        Me.txWHERE.TabIndex = 6
        '
        'frORDER
        '
        Me.frORDER.BackColor = System.Drawing.SystemColors.Control
        Me.frORDER.Controls.Add(Me.txORDER)
        Me.frORDER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frORDER.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frORDER.Location = New System.Drawing.Point(4, 152)
        Me.frORDER.Name = "frORDER"
        Me.frORDER.Size = New System.Drawing.Size(593, 177)
        Me.frORDER.TabIndex = 17
        Me.frORDER.TabStop = False
        Me.frORDER.Text = "Classificação (A expressão ORDER BY não deve fazer parte do texto)"
        '
        'txORDER
        '
        Me.txORDER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txORDER.Location = New System.Drawing.Point(8, 16)
        Me.txORDER.Multiline = True
        Me.txORDER.Name = "txORDER"
        Me.txORDER.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txORDER.Size = New System.Drawing.Size(577, 153)
        Me.txORDER.TabIndex = 7
        '
        'CRTBAR1
        '
        Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
        Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
        Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
        Me.CRTBAR1.Name = "CRTBAR1"
        Me.CRTBAR1.Size = New System.Drawing.Size(609, 39)
        Me.CRTBAR1.TabIndex = 28
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(2, 332)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Comentário"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(140, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Denominação"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BackStyle = VBLibrary.VB6BackStyleConstants.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(9, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Código"
        '
        'f77InfAlvoEdita
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(609, 628)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.frSentenca)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdFROM)
        Me.Controls.Add(Me.cmdWHERE)
        Me.Controls.Add(Me.cmdORDER)
        Me.Controls.Add(Me.txComentario)
        Me.Controls.Add(Me.txCodInfAlvo)
        Me.Controls.Add(Me.txDenominacao)
        Me.Controls.Add(Me.frFROM)
        Me.Controls.Add(Me.frWHERE)
        Me.Controls.Add(Me.frORDER)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.HelpContextID = 160201000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(65, 56)
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77InfAlvoEdita"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Informação Alvo"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.frSentenca.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.frFROM.ResumeLayout(False)
        Me.frFROM.PerformLayout()
        Me.frWHERE.ResumeLayout(False)
        Me.frWHERE.PerformLayout()
        Me.frORDER.ResumeLayout(False)
        Me.frORDER.PerformLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label5 As VBLibrary.VB6Label
    Public WithEvents lblTitulo As VBLibrary.VB6Label
    Public WithEvents frSentenca As VBLibrary.VB6Frame
    Public WithEvents opSentenca_001 As VBLibrary.VB6OptionButton
    Public WithEvents opSentenca_000 As VBLibrary.VB6OptionButton
    Public WithEvents Frame1 As VBLibrary.VB6Frame
    Public WithEvents cmdIncluiTab As VBLibrary.VB6CommandButton
    Public WithEvents cmdRemoveTab As VBLibrary.VB6CommandButton
    Public WithEvents lstTabSel As VBLibrary.VB6ListBox
    Public WithEvents lstTabelas As VBLibrary.VB6ListBox
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents cmdFROM As VBLibrary.VB6CommandButton
    Public WithEvents cmdWHERE As VBLibrary.VB6CommandButton
    Public WithEvents cmdORDER As VBLibrary.VB6CommandButton
    Public WithEvents txComentario As VBLibrary.VB6TextBox
    Public WithEvents txCodInfAlvo As VBLibrary.VB6TextBox
    Public WithEvents txDenominacao As VBLibrary.VB6TextBox
    Public WithEvents frFROM As VBLibrary.VB6Frame
    Public WithEvents txFrom As VBLibrary.VB6TextBox
    Public WithEvents frWHERE As VBLibrary.VB6Frame
    Public WithEvents txWHERE As VBLibrary.VB6TextBox
    Public WithEvents frORDER As VBLibrary.VB6Frame
    Public WithEvents txORDER As VBLibrary.VB6TextBox
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents Label6 As VBLibrary.VB6Label
End Class

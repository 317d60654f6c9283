<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77Classificacao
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

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f77Classificacao))
        Me.Picture1 = New VBLibrary.VB6PictureBox()
        Me.Label2 = New VBLibrary.VB6Label()
        Me.Label16 = New VBLibrary.VB6Label()
        Me.Frame1 = New VBLibrary.VB6Frame()
        Me.opClassif_001 = New VBLibrary.VB6OptionButton()
        Me.cmdVarCompOK = New VBLibrary.VB6CommandButton()
        Me.opClassif_000 = New VBLibrary.VB6OptionButton()
        Me.txClassif = New VBLibrary.VB6TextBox()
        Me.lstCampos = New VBLibrary.VB6ListBox()
        Me.lstTabelas = New VBLibrary.VB6ListBox()
        Me.CRTBAR1 = New CRToolBar80.CRTBAR()
        Me.Label1 = New VBLibrary.VB6Label()
        Me.Label4 = New VBLibrary.VB6Label()
        Me.Label3 = New VBLibrary.VB6Label()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Picture1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.Fixed3D
        Me.Picture1.Controls.Add(Me.Label2)
        Me.Picture1.Controls.Add(Me.Label16)
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(504, 49)
        Me.Picture1.TabIndex = 10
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
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Classificação"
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
        Me.Label16.Size = New System.Drawing.Size(245, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Constroi ou altera a ordem de exibição do relatório."
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.opClassif_001)
        Me.Frame1.Controls.Add(Me.cmdVarCompOK)
        Me.Frame1.Controls.Add(Me.opClassif_000)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 348)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(489, 45)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Ordem de Classificação"
        '
        'opClassif_001
        '
        Me.opClassif_001.BackColor = System.Drawing.SystemColors.Control
        Me.opClassif_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opClassif_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opClassif_001.Location = New System.Drawing.Point(104, 20)
        Me.opClassif_001.Name = "opClassif_001"
        Me.opClassif_001.Size = New System.Drawing.Size(95, 16)
        Me.opClassif_001.TabIndex = 9
        Me.opClassif_001.TabStop = True
        Me.opClassif_001.Text = "Descrescente"
        Me.opClassif_001.UseVisualStyleBackColor = False
        '
        'cmdVarCompOK
        '
        Me.cmdVarCompOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVarCompOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVarCompOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVarCompOK.Location = New System.Drawing.Point(212, 16)
        Me.cmdVarCompOK.Name = "cmdVarCompOK"
        Me.cmdVarCompOK.Size = New System.Drawing.Size(62, 22)
        Me.cmdVarCompOK.TabIndex = 8
        Me.cmdVarCompOK.Text = "OK"
        Me.cmdVarCompOK.UseVisualStyleBackColor = False
        '
        'opClassif_000
        '
        Me.opClassif_000.BackColor = System.Drawing.SystemColors.Control
        Me.opClassif_000.Checked = True
        Me.opClassif_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opClassif_000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opClassif_000.Location = New System.Drawing.Point(16, 20)
        Me.opClassif_000.Name = "opClassif_000"
        Me.opClassif_000.Size = New System.Drawing.Size(75, 16)
        Me.opClassif_000.TabIndex = 7
        Me.opClassif_000.TabStop = True
        Me.opClassif_000.Text = "Crescente"
        Me.opClassif_000.UseVisualStyleBackColor = False
        '
        'txClassif
        '
        Me.txClassif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txClassif.HelpContextID = 160304000
        Me.txClassif.Location = New System.Drawing.Point(8, 268)
        Me.txClassif.Multiline = True
        Me.txClassif.Name = "txClassif"
        Me.txClassif.ScrollBars = VBLibrary.VBRUN.ScrollBarConstants.vbVertical
        Me.txClassif.Size = New System.Drawing.Size(489, 73)
        Me.txClassif.TabIndex = 5
        '
        'lstCampos
        '
        Me.lstCampos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCampos.HelpContextID = 160304000
        Me.lstCampos.Location = New System.Drawing.Point(256, 112)
        Me.lstCampos.Name = "lstCampos"
        Me.lstCampos.Size = New System.Drawing.Size(240, 134)
        Me.lstCampos.TabIndex = 2
        '
        'lstTabelas
        '
        Me.lstTabelas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTabelas.HelpContextID = 160304000
        Me.lstTabelas.Location = New System.Drawing.Point(8, 112)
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
        Me.CRTBAR1.TabIndex = 13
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
        Me.Label1.Size = New System.Drawing.Size(127, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Cláusula de Classificação"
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
        'f77Classificacao
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
        Me.ClientSize = New System.Drawing.Size(504, 398)
        Me.Controls.Add(Me.CRTBAR1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txClassif)
        Me.Controls.Add(Me.lstCampos)
        Me.Controls.Add(Me.lstTabelas)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.HelpContextID = 160304000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(93, 76)
        Me.MaxButton = False
        Me.MinButton = False
        Me.MinimizeBox = False
        Me.Name = "f77Classificacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Estrutura do Relatório"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label16 As VBLibrary.VB6Label
    Public WithEvents Frame1 As VBLibrary.VB6Frame
    Public WithEvents opClassif_001 As VBLibrary.VB6OptionButton
    Public WithEvents cmdVarCompOK As VBLibrary.VB6CommandButton
    Public WithEvents opClassif_000 As VBLibrary.VB6OptionButton
    Public WithEvents txClassif As VBLibrary.VB6TextBox
    Public WithEvents lstCampos As VBLibrary.VB6ListBox
    Public WithEvents lstTabelas As VBLibrary.VB6ListBox
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public opClassif As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
End Class

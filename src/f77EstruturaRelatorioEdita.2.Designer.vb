Partial Class f77EstruturaRelatorioEdita
    Inherits VBLibrary.VB6Form
#Region "Código gerado pelo Assistente do Windows Form "

    Public WithEvents ImageList1 As VBLibrary.VB6ImageList
    Public WithEvents ToolBar As VBLibrary.VB6Toolbar
    Public WithEvents Picture2 As VBLibrary.VB6PictureBox
    Public WithEvents Label10 As VBLibrary.VB6Label
    Public WithEvents lblTitulo As VBLibrary.VB6Label
    Public WithEvents Frame7 As VBLibrary.VB6Frame
    Public WithEvents txLargForm As VBLibrary.VB6TextBox
    Public WithEvents Frame6 As VBLibrary.VB6Frame
    Public WithEvents opTamFonte_002 As VBLibrary.VB6OptionButton
    Public WithEvents opTamFonte_001 As VBLibrary.VB6OptionButton
    Public WithEvents opTamFonte_000 As VBLibrary.VB6OptionButton
    Public WithEvents Frame5 As VBLibrary.VB6Frame
    Public WithEvents opOrientacao_001 As VBLibrary.VB6OptionButton
    Public WithEvents opOrientacao_000 As VBLibrary.VB6OptionButton
    Public WithEvents Frame3 As VBLibrary.VB6Frame
    Public WithEvents opModoImp_001 As VBLibrary.VB6OptionButton
    Public WithEvents opModoImp_000 As VBLibrary.VB6OptionButton
    Public WithEvents frDefCampo As VBLibrary.VB6Frame
    Public WithEvents cmdDefCmpCancela As VBLibrary.VB6CommandButton
    Public WithEvents cmdDefCmdOK As VBLibrary.VB6CommandButton
    Public WithEvents Frame4 As VBLibrary.VB6Frame
    Public WithEvents ckTotaliza As VBLibrary.VB6CheckBox
    Public WithEvents ckPagNova As VBLibrary.VB6CheckBox
    Public WithEvents ckControleQuebra As VBLibrary.VB6CheckBox
    Public WithEvents opTpCampo_001 As VBLibrary.VB6OptionButton
    Public WithEvents opTpCampo_000 As VBLibrary.VB6OptionButton
    Public WithEvents Frame2 As VBLibrary.VB6Frame
    Public WithEvents txOrdemCampo As VBLibrary.VB6TextBox
    Public WithEvents cmdMascara As VBLibrary.VB6CommandButton
    Public WithEvents txTitCampo As VBLibrary.VB6TextBox
    Public WithEvents txTamCampo As VBLibrary.VB6TextBox
    Public WithEvents label5 As VBLibrary.VB6Label
    Public WithEvents Label12 As VBLibrary.VB6Label
    Public WithEvents Label14 As VBLibrary.VB6Label
    Public WithEvents Frame1 As VBLibrary.VB6Frame
    Public WithEvents opTpRel_001 As VBLibrary.VB6OptionButton
    Public WithEvents opTpRel_000 As VBLibrary.VB6OptionButton
    Public WithEvents lstCmpDeriv As VBLibrary.VB6ListBox
    Public WithEvents lstCampos As VBLibrary.VB6ListBox
    Public WithEvents lstTabelas As VBLibrary.VB6ListBox
    Public WithEvents txTitRelat As VBLibrary.VB6TextBox
    Public WithEvents txCodRelat As VBLibrary.VB6TextBox
    Public WithEvents txDenominacao As VBLibrary.VB6TextBox
    Public WithEvents lstCmpRelat As VBLibrary.VB6ListBox
    Public WithEvents cmdCmpDeriv As VBLibrary.VB6CommandButton
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents lblTabela As VBLibrary.VB6Label
    Public WithEvents Label8 As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents MenuStrip1 As VBLibrary.VB6MainMenu
    Public WithEvents mnuArquivo As VBLibrary.VB6Menu
    Public WithEvents mnuArqImport As VBLibrary.VB6Menu
    Public WithEvents mnuArqIAlvo As VBLibrary.VB6Menu
    Public WithEvents mnuArqIAlvoGen As VBLibrary.VB6Menu
    Public WithEvents mnuArqHfn1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuArqSalvar As VBLibrary.VB6Menu
#End Region
End Class

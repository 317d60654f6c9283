Partial Class f77EstruturaRelatorioEdita
    Inherits VBLibrary.VB6Form

    Public WithEvents mnuArqHfn2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuArqSair As VBLibrary.VB6Menu
    Public WithEvents mnuClausulas As VBLibrary.VB6Menu
    Public WithEvents mnuClauOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuClauOpc_001 As VBLibrary.VB6Menu
    Public WithEvents mnuClauOpc_002 As VBLibrary.VB6Menu
    Public WithEvents mnuClauOpc_003 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClauOpc_004 As VBLibrary.VB6Menu
    Public WithEvents mnuAjuda As VBLibrary.VB6Menu
    Public WithEvents mnuAjuOpc_000 As VBLibrary.VB6Menu
    Public WithEvents ToolBar_Control As System.Windows.Forms.ToolStrip
    Public WithEvents ToolBar_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolBar_Button2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolBar_Button3 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolBar_Button4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolBar_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolBar_Button6 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolBar_Button7 As System.Windows.Forms.ToolStripButton
    Public WithEvents ImageList1_Control As System.Windows.Forms.ImageList
End Class

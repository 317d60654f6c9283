' Handles pick-list selections and toolbar clicks for the report-structure edit form. PL1_Change
' either loads a target (oInfAlv) or imports a saved report. Loading a target copies its FROM,
' WHERE and ORDER clauses into the shared P_grh variables, reloads lstTabelas and clears the
' report layout. ToolBar_ButtonClick maps each button key to the matching menu handler. Both
' handlers reset the mouse pointer when they finish.
Partial Class f77EstruturaRelatorioEdita
    Inherits VBLibrary.VB6Form

    'P/ manipular obj da estrutura de rel
    Dim oEstRHd As New o76EstrRelHeader
    Dim oInfAlv As New o76InformacaoAlvo
    Dim oEstRDt As New o76EstrRelDetalhe

    Dim Sql As String = ""

    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        ' A false Status means nothing was picked, so only the pointer is reset and no state
        ' changes.
        If Not Status Then
            MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If
        On Error GoTo TrataErro

        Select Case Indice
            Case 0, 2 : GoTo BuscaInfAlvo
            Case Else : GoTo BuscaRelatorio
        End Select

BuscaInfAlvo:

        oInfAlv.CodInfAlvo = PL1.Retorno1
        oInfAlv.TpAcesso = 1
        ' Index 0 takes the database type from the login's HSIS.BDClasse, while index 2 always
        ' uses 9.
        If Indice = 0 Then
            oInfAlv.TipoBanco = CR77LibLogin.HSIS.BDClasse
        Else
            oInfAlv.TipoBanco = 9
        End If
        oInfAlv.MontaSet()
        ' All clause variables are blanked first, so WHERE and ORDER clauses left from a previous
        ' target do not carry over; only the fixed variants get new values.
        P_grhFROMFx = ""
        P_grhWHEREFx = ""
        P_grhORDERFx = ""
        P_grhWHERE = ""
        P_grhORDER = ""
        P_grhTipoSql = ""
        P_grhFROMFx = oInfAlv.FROM
        P_grhWHEREFx = oInfAlv.WHERE
        P_grhORDERFx = oInfAlv.ORDER
        P_grhTipoSql = oInfAlv.TipoBanco
        P_grhRelTabelas = oInfAlv.RelTabelas

        sCarregaTabelas(lstTabelas)

        ' The definition arrays, lists, checkboxes and counters are reset together, so nroCmpDeriv
        ' and nroCmpRelat stay zero while their lists are empty.
        VBLibrary.VB6ArrayMethods.Erase6(vtDefRel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtCmpDeriv, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        lstCmpDeriv.Clear()
        lstCmpRelat.Clear()

        ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked : ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked : ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
        txTitCampo.Text = "" : txTamCampo.Text = ""

        nroCmpDeriv = 0
        nroCmpRelat = 0

        sHabilTBar(-1)
        GoTo Saida
BuscaRelatorio:

        ' Any index other than 0 or 2 treats Retorno1 as a report code and loads that report's
        ' saved definition.
        P_grhCodRelat = PL1.Retorno1
        sImportaDef()

        GoTo Saida
TrataErro:
        ' Ignore resumes at the statement after the failing one. Any other result falls
        ' through to Saida, which restores the pointer.
        If CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Inf. Alvo") = vbIgnore Then Resume Next
Saida:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub
    Private Sub Toolbar1_ButtonClick(ByVal Button As VBLibrary.VB6Button)
    End Sub
    Private Sub ToolBar_ButtonClick(ByVal Button As VBLibrary.VB6Button) Handles ToolBar.ButtonClick
        On Error GoTo TrataErro

        ' Unknown keys skip to Saida. "SAI" leaves through Exit Sub, so that path does not reset
        ' the pointer.
        Select Case Button.Key
            Case "SAI" : GoTo Sai
            Case "SALVA" : GoTo Salvar
            Case "CLFIXA" : GoTo ClausulaFixa
            Case "CLCOND" : GoTo ClausulaCondicional
            Case "CLORD" : GoTo ClausulaOrdem
            Case "GRAVATELA" : GoTo Gravar
        End Select

        GoTo Saida

Sai:
        mnuArqSair_Click()
        Exit Sub
Salvar:
        mnuArqSalvar_click()
        GoTo Saida
ClausulaFixa:
        ' The button keys pass 0, 1 and 2 for the fixed, conditional and order clauses.
        mnuClauOpc_Click((0))
        GoTo Saida
ClausulaCondicional:
        mnuClauOpc_Click((1))
        GoTo Saida
ClausulaOrdem:
        mnuClauOpc_Click((2))
        GoTo Saida
Gravar:
        CR77LibView.sAbreGravador()
        GoTo Saida
TrataErro:
        ' An error is shown as critical, and Resume Saida still restores the pointer.
        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Saida
Saida:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' The constructor runs InitializeComponents, which builds the designer controls and then
    ''' groups them into the option-button and menu arrays that the handlers index.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        opTamFonte = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opTamFonte_002, opTamFonte_001, opTamFonte_000})
        opOrientacao = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opOrientacao_001, opOrientacao_000})
        opModoImp = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opModoImp_001, opModoImp_000})
        opTpCampo = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opTpCampo_001, opTpCampo_000})
        opTpRel = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opTpRel_001, opTpRel_000})
        mnuClauOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)(New VBLibrary.VB6Menu() {mnuClauOpc_000, mnuClauOpc_001, mnuClauOpc_002, mnuClauOpc_004})
        mnuAjuOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)(New VBLibrary.VB6Menu() {mnuAjuOpc_000})
        MyBase.ObjectIsInitializing = False
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base Dispose runs even if disposing the component list
        ' fails.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

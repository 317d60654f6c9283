''' <summary>
''' Main MDI window of the reports module: it starts the session, lets the user choose a company,
''' opens child forms from menus and toolbar, and locks itself on idle time or restricted hours.
''' Load runs initialization, the update check and the company list load, and leaves menus and
''' toolbar disabled through sSetStatus(False). cbEmpresa_Click parses the chosen company, stores it
''' in HSIS and the shared objects, and enables the UI only if GR_fVerificaAcesso allows.
''' Timer1_Timer uses the module flags I_ModBloqInatRestAcesso and I_TempoAnterior to lock forms and
''' menus, and unlocks them once CR_LoginInternoFlexivel returns a user. Toolbar buttons delegate to
''' the menu handlers by index, and GetPosMonitor keeps FMDINroTela in step with the window
''' position.
''' </summary>
Friend Class MDIGerRelat
    Inherits VBLibrary.VB6MdiForm
    ''' <summary>
    ''' Control arrays filled in InitializeComponents; the click handlers receive the array index,
    ''' so mnuArqOpc uses 0 (company), 2 (toolbar title) and 4 (exit), and mnuAjuOpc uses 0 and 2.
    ''' </summary>
    Public mnuArqOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)
    Public mnuCadOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)
    Public mnuDesenvOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)
    Public mnuRelatOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)
    Public mnuAjuOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)

    ''' <summary>
    ''' Construction runs InitializeComponents, which builds the designer controls first and only
    ''' then wraps the named menu items into the arrays, because the arrays need those items to
    ''' exist.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        mnuArqOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)(New VBLibrary.VB6Menu() {mnuArqOpc_000, mnuArqOpc_002, mnuArqOpc_004})
        mnuCadOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)(New VBLibrary.VB6Menu() {mnuCadOpc_000})
        mnuDesenvOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)(New VBLibrary.VB6Menu() {mnuDesenvOpc_000})
        mnuRelatOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)(New VBLibrary.VB6Menu() {mnuRelatOpc_000})
        mnuAjuOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)(New VBLibrary.VB6Menu() {mnuAjuOpc_000, mnuAjuOpc_002})
        MyBase.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' Enables or disables the toolbar, each of its buttons and the Cadastros, Desenv and Relat
    ''' menus together; the file menu is left alone, so Timer1_Timer disables its items separately
    ''' when locking.
    ''' </summary>
    Private Sub sSetStatus(ByVal pModo As Boolean)

        ' A failure on one control does not stop the remaining ones from being set.
        On Error Resume Next

        Toolbar.Enabled = pModo

        mnuCadastros.Enabled = pModo
        mnuDesenv.Enabled = pModo
        mnuRelat.Enabled = pModo

        Dim intNoBotao As Short

        ' Buttons are indexed from 1 to Count here.
        For intNoBotao = 1 To Toolbar.Buttons.Count
            Toolbar.Buttons.Item(intNoBotao).Enabled = pModo
        Next

    End Sub

    Private Sub cbEmpresa_Click() Handles cbEmpresa.Click
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        stBar.Panels(2).Text = ""
        cbEmpresa.ListIndex = cbEmpresa.SelectedIndex
        ' The combo text is split at the first dash: for "001 - Matriz" the code is the trimmed
        ' text before it, "001", and the name is the trimmed rest, "Matriz".
        HSIS.CodEmpresa = Trim(Strings.Left(cbEmpresa.Text, InStr(cbEmpresa.Text, "-") - 1))
        HSIS.NomeEmpresa = Trim(Mid(cbEmpresa.Text, InStr(cbEmpresa.Text, "-") + 1))
        ' Everything below runs only when the company initializes; otherwise the status panel
        ' stays blank and the selection box stays open.
        If (CR_f77IniciaEmpresa()) Then
            stBar.Panels(2).Text = HSIS.CodEmpresa & "-" & HSIS.NomeEmpresa

            ' Writes the chosen code to the registry under HKEY_LOCAL_MACHINE\SOFTWARE\Humanus
            ' plus the version, under "UltimaSelecao" and "Empresa".
            With oRegistry
                .CR_HKEY = HKEY_LOCAL_MACHINE
                .CR_PermanentKey = "SOFTWARE"
                .CR_SubKey = "Humanus\" & HSIS.VERSAO
                Call .CR_GravaValor("UltimaSelecao", "Empresa", HSIS.CodEmpresa)
            End With

            With oModObj
                .CR_NroWSAtual = HSIS.NroEstacao
                .CR_CodEmpresa = HSIS.CodEmpresa

                ' The restriction type depends on the company, so it is refreshed on every
                ' selection.
                .CR_TipoRestricao = oSegMgr.CR_TipoRestricao(HSIS.CodEmpresa)

            End With
            oAudit.CR_aCodEmpresa = HSIS.CodEmpresa

            ' The UI is enabled first and disabled again if the access check fails, so the final
            ' state follows GR_fVerificaAcesso.
            Call sSetStatus(True)

            If Not GR_GRREL.GR_fVerificaAcesso() Then
                Call sSetStatus(False)
            End If
            fVerificaChaveCripto()

            picSelEmp.Visible = False
        End If

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub


    Private Sub cmdFecha_Click() Handles cmdFecha.Click
        picSelEmp.Visible = False
        Toolbar.Buttons.Item("EMPRESA").Enabled = True
    End Sub

    Private Sub MDIForm_Load() Handles MyBase.Load
        On Error GoTo Inicio_Err

        'altera valores titulo formulario
        CR_s76SetMDI(Me)

        'exibição da toolbar
        mnuArqOpc(2).Checked = HSIS.MostraTituloTBar

        Me.WindowState = FormWindowState.Maximized

        ' Starts disabled; only a successful company selection in cbEmpresa_Click enables menus
        ' and toolbar.
        Call sSetStatus(False)

        If CR_f77Inicializa(VisualBasic6_Support.App6.PrevInstance, Command, HSIS.NroModulo) Then

            ' Only results 0 and 1 continue; any other value unloads the form.
            Select Case CR_f77VerificaAtualizacao
                Case 0, 1
                Case Else
                    GoTo Inicio_Exit
            End Select

            ' If the company list cannot be loaded, the handler returns without showing or
            ' unloading the form.
            If Not CR_f76CarregaEmpresasUsuario() Then
                Exit Sub
            End If

            fBuscaChaveClienteNaHumanus()

            stBar.Panels(3).Text = "Versão: " & gVersaoLicenca.Replace("777", "800")

            oModObj.CR_NroModulo = HSIS.NroModulo

            Dim strValor As String

            strValor = ""
            ' Module option 9, 26 is read into strValor; a value of "1" hides Toolbar_Button99.
            oFAD.CR_fGetOpcaoModulo(9, 26, strValor)
            If (strValor.Trim() = "1") Then
                Toolbar_Button99.Visible = False
            End If


            MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

            Me.Show()

            Exit Sub
        End If

        ' Reached when CR_f77Inicializa returns False; execution falls into Inicio_Exit, which
        ' unloads the form.
        GoTo Inicio_Exit

' Any error is shown and then also ends in unloading.
Inicio_Err:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical + vbOKOnly, "Carga da MDI", 0)

Inicio_Exit:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        VBLibrary.VB6Methods.Unload6(Me)

    End Sub
    Private Sub MDIForm_QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short) Handles MyBase.QueryUnload
        ' A nonzero result cancels closing, so the confirmation decides whether Unload runs.
        Cancel = CR_f76ConfirmaEncerramento()
    End Sub
    Private Sub MDIForm_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        ' Each cleanup step runs even if an earlier one fails.
        On Error Resume Next

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        CR_s77FechaCustomizacoes()

        'Fecha conexao
        HSIS.BDConexao.Close()
        HSIS.BDConexao = Nothing

        'Fim do Programa
        FMDI = Nothing

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        ' Clears any error left by a skipped step.
        Err.Number = 0

    End Sub

    Private Sub mnuAjuOpc_Click(ByRef Index As Short)

        Select Case Index
            Case 0   'Procurar ajuda sobre...

                Call CR_s77ObtemAjuda(VisualBasic6_Support.App6.HelpFile)

            Case 2  'Sobre

                picSelEmp.Visible = False

                f77InfoSessao.Show(1)

        End Select

    End Sub

    Private Sub mnuArqOpc_click(ByRef Index As Short)
        Select Case Index
            Case 0
                ' The company can be changed only while no child form is open.
                If Not ActiveForm Is Nothing Then
                    VBLibrary.VB6Methods.MsgBox6("Feche todas as telas para selecionar Empresa!", vbCritical, "Seleção")
                Else
                    picSelEmp.Visible = True
                End If


            Case 2  'Mostra título TBar

                mnuArqOpc(2).Checked = Not (mnuArqOpc(2).Checked)

                HSIS.MostraTituloTBar = mnuArqOpc(2).Checked

            Case 4  'Sair

                VBLibrary.VB6Methods.Unload6(Me)

        End Select

    End Sub

    Private Sub mnuCadOpc_Click(ByRef Index As Short)

        ' Each child-form handler hides the selection box, shows its form and, on error, reports
        ' it under its own title before Inicio_Exit restores the pointer.
        On Error GoTo Inicio_Err

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        picSelEmp.Visible = False

        Select Case Index

            Case 0   '"&Informações Alvo"

                f77InfAlvo.Show()

        End Select


Inicio_Exit:

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

Inicio_Err:

        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical + vbOKOnly, "Cadastros", 0)
        Resume Inicio_Exit

    End Sub

    Private Sub mnuDesenvOpc_Click(ByRef Index As Short)

        On Error GoTo Inicio_Err

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        picSelEmp.Visible = False

        If Index = 0 Then
            f77EstruturaRelatorio.Show()
        End If


Inicio_Exit:

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

Inicio_Err:

        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical + vbOKOnly, "Definição de Relatórios", 0)
        Resume Inicio_Exit

    End Sub
    Private Sub mnuRelatOpc_Click(ByRef Index As Short)

        On Error GoTo Inicio_Err

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        picSelEmp.Visible = False

        If Index = 0 Then
            f77RelatUsuario.Show()
        End If


Inicio_Exit:

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

Inicio_Err:

        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical + vbOKOnly, "Emissão de Relatórios", 0)
        Resume Inicio_Exit

    End Sub
    Private Sub Timer1_Timer() Handles Timer1.Timer

        Dim oLastInput As LASTINPUTINFO
        Dim I_TempoInatividade As Integer

        ' cbSize must be set before GetLastInputInfo; idle time is GetTickCount minus the last
        ' input tick, in seconds rounded: 125600 ms gives 126.
        oLastInput.cbSize = VBLibrary.VB6Methods.Len6(oLastInput)
        Call GetLastInputInfo(oLastInput)
        I_TempoInatividade = FormatNumber((GetTickCount() - oLastInput.dwTime) / 1000, 0)

        ' Lock checks run only while unlocked; I_TempoAnterior records the idle time at each
        ' unlocked tick, so after a lock it holds the idle time at which the lock happened.
        If (I_ModBloqInatRestAcesso = False) Then
            I_TempoAnterior = I_TempoInatividade
            ' Hour restrictions apply only when enabled (1) and for users whose level is not 0;
            ' inside restricted hours the lock is immediate, otherwise both branches lock only on
            ' idle time.
            If I_RestricaoHorario = 1 And HSIS.UsrNivel <> 0 Then

                If Not oModObj.CR_f77VerificaRestrHorario(HSIS.UsrNome, I_ProcGeracaoAtivo) Then
                    If (I_TempoMaxInatividade > 0) Then
                        ' The limit is in minutes: with I_TempoMaxInatividade 5 the lock comes at
                        ' 300 idle seconds; 0 turns it off.
                        If I_TempoInatividade >= (I_TempoMaxInatividade * 60) Then
                            oAudit.CR_Registra("Módulo bloqueado por limite do tempo de inatividade")
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    oAudit.CR_Registra("Módulo bloqueado por entrada em horário restrito")
                End If
            Else
                If (I_TempoMaxInatividade > 0) Then
                    If I_TempoInatividade >= (I_TempoMaxInatividade * 60) Then
                        oAudit.CR_Registra("Módulo bloqueado por limite do tempo de inatividade")
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If
            FMDI.Timer1.Interval = 1000
            I_ModBloqInatRestAcesso = True

            Call sSetStatus(False)

            FMDI.mnuArqOpc(0).Enabled = False
            FMDI.mnuArqOpc(2).Enabled = False
            FMDI.mnuArqOpc(4).Enabled = False

            picSelEmp.Visible = False

            Toolbar.Buttons.Item("EMPRESA").Enabled = False

            Dim oForm As VBLibrary.VB6Form

            ' Every visible form other than this MDI is disabled.
            For Each oForm In VisualBasic6_Support.Forms6
                If oForm.Visible And oForm.Name <> Me.Name Then
                    oForm.Enabled = False
                End If
            Next

        End If

        ' While locked with I_ProcGeracaoAtivo above 0, the login is skipped until idle time drops
        ' below the value at lock time, that is, until new input arrives; with it at 0 the login
        ' is tried on every locked tick, including the one that locked.
        If I_ProcGeracaoAtivo > 0 And I_TempoInatividade >= I_TempoAnterior Then
            Exit Sub
        End If

        Dim oLoginPerfil As CRLgnMgr80.CRPerfil

        ' A missing profile or empty user ID leaves everything locked until the next tick.
        oLoginPerfil = oLogin.CR_LoginInternoFlexivel(HSIS.UsrNome)

        If Not oLoginPerfil Is Nothing Then
            If (oLoginPerfil.CR_UserID <> "") Then
                ' The returned user replaces the session user, so a different user can take over
                ' the session.
                HSIS.UsrNivel = oLoginPerfil.CR_UserNivel
                HSIS.UsrNome = oLoginPerfil.CR_UserID
                HSIS.UsrNomeNivel = oLoginPerfil.CR_UserNomeNivel
                HSIS.UsrPrivilegioNivel = oLoginPerfil.CR_UserPrivilegioNivel
                oAudit.CR_aUserID = UCase(HSIS.UsrNome)

                Call sSetStatus(True)

                If Not GR_GRREL.GR_fVerificaAcesso() Then
                    Call sSetStatus(False)
                End If

                FMDI.mnuArqOpc(0).Enabled = True
                FMDI.mnuArqOpc(2).Enabled = True
                FMDI.mnuArqOpc(4).Enabled = True

                Dim oForm As VBLibrary.VB6Form

                ' Re-enables every disabled form, not only those the lock disabled.
                For Each oForm In VisualBasic6_Support.Forms6
                    If Not oForm.Enabled Then
                        oForm.Enabled = True
                    End If
                Next oForm

                I_ModBloqInatRestAcesso = False
                FMDI.Timer1.Interval = 1000
                I_TempoAnterior = I_TempoInatividade
                oAudit.CR_Registra("Módulo desbloqueado")
            End If
        End If

    End Sub

    Private Sub ToolBar_ButtonClick(ByVal Button As VBLibrary.VB6Button) Handles Toolbar.ButtonClick

        ' SAI, EMPRESA and AJUDA reuse the menu handlers by index, so toolbar and menu behave the
        ' same.
        Select Case Button.Key

            Case "SAI"

                Call mnuArqOpc_click(4)

            Case "EMPRESA"

                Call mnuArqOpc_click(0)

            Case "CALC"                         'Calculadora

                MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

                ' The calculator is started only if it is not already running.
                If Not (CR_f76Executando("Calculadora")) Then
                    Call Shell("calc.exe", 1)
                End If

                MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

            Case "AJUDA"                        'Ajuda

                Call mnuAjuOpc_Click(0)

            Case "GRAVATELA"
                Call sAbreGravador()

        End Select

    End Sub
    Private Sub MDIGerRelat_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        'localização da MDI
        Call GetPosMonitor()
    End Sub
    ''' <summary>
    ''' Resizing also reapplies the background image for the current custom ID.
    ''' </summary>
    Private Sub MDIGerRelat_Resize() Handles MyBase.Resize
        Call GetPosMonitor()
        CR_s76SetaImgFundo(HSIS.CustomID)
    End Sub
    Private Sub GetPosMonitor()
        'localização da MDI
        Dim Monitores As Integer = System.Windows.Forms.Screen.AllScreens.Count()
        Const PosicaoTela As Integer = 0

        If (Monitores >= 2) Then
            ' With two or more monitors, a window whose horizontal centre lies past the width of
            ' screen 0 counts as on another screen: X 1800 and width 800 give 2200, beyond 1920,
            ' so FMDINroTela becomes 1.
            If ((Me.Location.X + (Me.Size.Width \ 2)) > (System.Windows.Forms.Screen.AllScreens(PosicaoTela).Bounds.Width)) Then
                'não está na tela principal
                FMDINroTela = 1
            Else
                'está na tela principal
                FMDINroTela = 0
            End If
        Else
            FMDINroTela = 0
        End If

    End Sub
End Class

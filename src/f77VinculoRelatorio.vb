' Edits the scope, module and owner of the report held in GR_GRREL. Form_Load copies those values
' into the form's fields, fills the module and profile lists and selects the matching scope
' option. Click and change handlers mark GR_GRREL.P_grhAlterou and reset the toolbar. The toolbar
' handler writes the values back on SALVA or clears the changed flag on CANCELA. lfLoading must
' stay True while loading so that filling the controls is not counted as a user edit.
Option Explicit On
Partial Friend Class f77VinculoRelatorio
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' When True, SALVA skips copying the edited values to GR_GRREL but still flags the report as
    ''' changed.
    ''' </summary>
    Private lfCancela As Boolean
    ''' <summary>
    ''' Index of the checked scope option, 0 to 2: scope 1 takes the owner from cbPerfil and scope 2
    ''' takes it from txDono.
    ''' </summary>
    Private liEscopo As Short
    Private liNroModulo As Short
    Private liNivel As Short
    Private lsIdDono As String = ""
    ''' <summary>
    ''' True only inside Form_Load, so the handlers below ignore events raised while the controls
    ''' are filled.
    ''' </summary>
    Private lfLoading As Boolean
    Private oPerfil As New CRSegMgr80.Perfil
    Public optEscopo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        optEscopo = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optEscopo_002, optEscopo_001, optEscopo_000})
        MyBase.ObjectIsInitializing = False
    End Sub

    'Marreta por causa das subdivisões
    Private Sub sSetaPerfil()

        On Error Resume Next

        Dim II As Short

        With cbPerfil
            ' Clearing first means no matching profile leaves nothing selected; if several entries
            ' match, the last one wins.
            .ListIndex = -1
            For II = 0 To cbPerfil.ListCount - 1
                If .List(II) = GR_GRREL.P_grhIdDono Then
                    .ListIndex = II
                End If
            Next
        End With

    End Sub

    Private Sub cbModulo_Click() Handles cbModulo.Click

        ' Without this guard, loading the list would mark the report as changed.
        If lfLoading Then Exit Sub

        'Flega que houve alteração
        GR_GRREL.P_grhAlterou = True

        'Tratamento da Barra
        CRTBAR1.CR_SetBarra("00011")

    End Sub
    Private Sub cbPerfil_Click() Handles cbPerfil.Click

        If lfLoading Then Exit Sub

        'Flega que houve alteração
        GR_GRREL.P_grhAlterou = True

        'Tratamento da Barra
        CRTBAR1.CR_SetBarra("00011")
    End Sub
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo VBTrataErro

        Dim liModulo As Short

        Select Case button.Key

            Case "SAI"

                'Fecha a tela
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "SALVA"

                ' A missing module selection is stored as -1 rather than read from ItemData.
                If cbModulo.ListIndex = -1 Then
                    liModulo = -1
                Else
                    liModulo = cbModulo.ItemData(cbModulo.ListIndex)
                End If

                If Not lfCancela Then
                    GR_GRREL.P_grhEscopo = liEscopo
                    GR_GRREL.P_grhModulo = liModulo
                    ' Scope 0 leaves P_grhIdDono as it was; scope 2 stores the text upper-cased,
                    ' so "abc" becomes "ABC".
                    If liEscopo = 1 Then
                        GR_GRREL.P_grhIdDono = cbPerfil.Text
                    ElseIf liEscopo = 2 Then
                        GR_GRREL.P_grhIdDono = UCase(txDono.Text)
                    End If
                    GR_GRREL.P_grhNivel = GR_GRREL.P_grhNivel
                End If

                'Alterou
                GR_GRREL.P_grhAlterou = True
                GR_GRREL.P_EstrAlterou = -1

                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "CANCELA"

                'Alterou = não
                GR_GRREL.P_grhAlterou = False

                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

        End Select

VBTrataFim:
        ' The error path resumes here so the pointer is restored after the message.
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

VBTrataErro:
        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume VBTrataFim

    End Sub
    Private Sub Form_Load() Handles MyBase.Load

        Call CR77Lib.setaHelpContextID(Me)

        'No centro da tela
        Me.Top = (MDIGerRelat.Height - Me.Height) / 2
        Me.Left = (MDIGerRelat.Width - Me.Width) / 2

        'Enchendo a Barra Programaticamente
        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        Call CRTBAR1.CR_SetBarra("00022")

        'Flega privitegio mensagem
        lfCancela = False

        ' Set before the lists are filled and the option is checked, and cleared at the end.
        lfLoading = True

        GR_GRREL.P_grhAlterou = False

        'Loadando Módulos
        Call sLoadModulos()

        'Carrega Perfis
        Call sLoadPerfis()

        liEscopo = GR_GRREL.P_grhEscopo
        liNroModulo = GR_GRREL.P_grhModulo
        liNivel = GR_GRREL.P_grhNivel
        lsIdDono = GR_GRREL.P_grhIdDono

        optEscopo(liEscopo).Value = True

        ' Level 0 may edit both the owner text and the scope. A user whose name matches the owner,
        ' ignoring case, may change only the scope; anyone else may change neither.
        If CR77LibLogin.HSIS.UsrNivel = 0 Then 'Adm pode alterar qq dono
            txDono.Enabled = True
            frEscopo.Enabled = True
        ElseIf UCase(lsIdDono) = UCase(CR77LibLogin.HSIS.UsrNome) Then
            frEscopo.Enabled = True
        Else
            frEscopo.Enabled = False
        End If

        lfLoading = False

    End Sub

    'Marreta por causa das subdivisões
    Private Sub sSetaModulo()

        On Error Resume Next

        Dim II As Short

        ' A zero or negative module clears the selection; a positive one with no matching ItemData
        ' keeps any earlier selection.
        If liNroModulo > 0 Then
            With cbModulo
                For II = 0 To cbModulo.ListCount - 1
                    If .ItemData(II) = liNroModulo Then
                        .ListIndex = II
                    End If
                Next II
            End With
        Else
            cbModulo.ListIndex = -1
        End If

    End Sub
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        On Error Resume Next

    End Sub
    Private Sub optEscopo_Click(ByRef Index As Short)

        Dim II As Short

        ' Takes the first checked option as the new scope.
        For II = 0 To 2
            If optEscopo(II).Value Then
                liEscopo = II
                Exit For
            End If
        Next II

        txDono.Text = ""

        ' Scopes 0 and 2 do not use a module or profile, so both lists are cleared and disabled,
        ' and scope 2 puts the loaded owner back into txDono. Scope 1 restores the stored module
        ' and profile.
        If optEscopo(0).Value Or optEscopo(2).Value Then
            cbModulo.ListIndex = -1
            cbPerfil.ListIndex = -1
            Frame2.Enabled = False
            If optEscopo(2).Value Then
                txDono.Text = lsIdDono
            End If
        Else
            'Marreta por causa das subdivisões
            sSetaModulo()
            sSetaPerfil()
            Frame2.Enabled = True
        End If

        ' Only a user click marks the report changed.
        If Not lfLoading Then
            'Alterou
            GR_GRREL.P_grhAlterou = True

            'Tratamento da Barra
            CRTBAR1.CR_SetBarra("00011")
        End If

    End Sub

    Private Sub sLoadModulos()

        On Error Resume Next

        Dim vModulo As Short

        If CR77LibLogin.HSIS.UsrNivel = 0 Then

            ' Level 0 sees modules 1 to 32 except 11, 14 and 16, and each item's ItemData keeps
            ' its number so SALVA can read it back.
            For vModulo = 1 To 32

                If Not (vModulo = 11) And
                        Not (vModulo = 14) And
                        Not (vModulo = 16) Then

                    cbModulo.AddItem(CR77Lib.CR_vModulo(vModulo).Nome, -1)
                    cbModulo.ItemData(cbModulo.NewIndex) = vModulo

                End If

            Next vModulo

        Else

            ' Other users get the module list that this call builds for their user name.
            CR77Lib.oModObj.CR_s76CarregaModulos(cbModulo, CR77LibLogin.HSIS.UsrNome)

        End If

    End Sub

    Private Sub sLoadPerfis()

        On Error Resume Next

        With oPerfil
            ' Busca(True) starts the read; the loop adds each Codigo and advances with LeProximo
            ' until Retorno is no longer 0.
            .Busca(True)
            While .Retorno = 0
                cbPerfil.AddItem(.Codigo, -1)
                .LeProximo()
            End While
        End With ' oPerfil

    End Sub
    Private Sub txDono_Change() Handles txDono.Change

        If lfLoading Then Exit Sub

        'Flega que houve alteração
        GR_GRREL.P_grhAlterou = True

        'Tratamento da Barra
        CRTBAR1.CR_SetBarra("00011")
    End Sub
End Class

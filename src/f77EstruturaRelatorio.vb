' Lists the report structures the logged-in user may see in a three-column grid and sends toolbar
' commands to include, edit, delete or print them. Form_Load binds the header and detail objects
' to the shared connection and fills the module combo. Selecting a combo entry sets iModulo and
' calls sMostraGrid, which builds the user's profile list and reads the headers row by row. A grid
' click stores the row's code in P_grhCodRelat, which sExclui and the edit form read.
' P_ModoOperacao tells the edit form whether it is including or editing, and P_CodRetorno comes
' back from it.
Imports VBLibrary

Partial Friend Class f77EstruturaRelatorio
	Inherits VBLibrary.VB6Form
	Dim oEstRHd As New o76EstrRelHeader
	Dim oEstRDt As New o76EstrRelDetalhe
    Dim oPrl As New CRSegMgr80.Perfil
    Dim oUsr As New CRSegMgr80.Usuario

    ''' <summary>
    ''' Privilege indicator loaded in Form_Load and passed to every CR_f76ChecaUsrPriv call in this
    ''' form.
    ''' </summary>
    Dim lsUsrPrivInd As String = ""
    ''' <summary>
    ''' Module filter for the header query; it is 0 whenever the combo's first entry is chosen.
    ''' </summary>
    Dim iModulo As Short

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        optOrdem = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optOrdem_001, optOrdem_000})
        opDenom = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opDenom_001, opDenom_000})
        Me.ObjectIsInitializing = False
    End Sub

    Private Sub cbModulo_Click() Handles cbModulo.Click

        If cbModulo.ListIndex = 0 Then

            iModulo = 0

            ' Setting Rows to 1 drops every data row, and the next line rebuilds blank rows at
            ' about 230 twips each: a height of 4600 gives 20 rows.
            grCot.Rows = 1
            grCot.Rows = CInt(grCot.Height / 230)

            Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBInicializa)

        Else
            ' ItemData holds the module number loaded by CR_s76CarregaModulos.
            iModulo = cbModulo.ItemData(cbModulo.ListIndex)
        End If

        Call sMostraGrid()

    End Sub

    Private Sub sExclui()

        Dim RetGerencia As Short
        Dim ErrTransacao As Short = 0

        On Error GoTo ErrTrat

        ' A missing delete privilege leaves before anything is touched.
        If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivEXC, 0) Then
            Exit Sub
        End If

        If oErr.CR_Msg(12, 292, "Exclusão") <> MsgBoxResult.Yes Then GoTo ErrExc

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' A transaction is opened only when BDClasse is not 2.
        If HSIS.BDClasse <> 2 Then
            HSIS.BDConexao.BeginTrans()
        End If
        ' Marks an open transaction so that ErrTrat rolls it back. It is cleared after the commit.
        ErrTransacao = -1

        ' The detail rows are deleted before the header. A nonzero Retorno from either jumps to
        ' Desfaz.
        With Me.oEstRDt
            .CodRelat = P_grhCodRelat
            .Exclui()
            If .Retorno <> 0 Then GoTo Desfaz
        End With

        With Me.oEstRHd
            .CodRelat = P_grhCodRelat
            .Exclui()
            If .Retorno <> 0 Then GoTo Desfaz
        End With

        If HSIS.BDClasse <> 2 Then
            HSIS.BDConexao.CommitTrans()
        End If
        ErrTransacao = 0

ErrExc:
        Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBInicializa)
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
ErrTrat:
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Exclusão")

        ' ErrTransacao is -1 only between BeginTrans and CommitTrans, so errors outside that span
        ' skip the rollback.
        If ErrTransacao Then

            If HSIS.BDClasse <> 2 Then
                HSIS.BDConexao.RollbackTrans()
                ErrTransacao = 0
            End If

        End If

        Resume ErrExc
' Each Exclui reports its own error and returns Retorno 2: the whole deletion is undone.
Desfaz:
        ' Desfaz leaves through ErrExc, so the toolbar is reset and the pointer restored as on
        ' success.
        If HSIS.BDClasse <> 2 Then HSIS.BDConexao.RollbackTrans()
        GoTo ErrExc
    End Sub

    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo ErrTrat

        Select Case button.Key
            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub
            Case "INCLUI"

                ' A refused privilege goes to ErrExc, which restores the pointer set by earlier
                ' clicks.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivINC, 0) Then GoTo ErrExc

                P_ModoOperacao = 1

                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                ' The form opens modally, so the toolbar is reset only after the edit form closes.
                f77EstruturaRelatorioEdita.Show(1, Nothing)

                Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBInicializa)
            Case "EDITA"

                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivINC, 0) Then GoTo ErrExc

                P_ModoOperacao = 0

                f77EstruturaRelatorioEdita.Show(1, Nothing)

                VB6Methods.DoEvents6()
                Me.Refresh()

                ' A P_CodRetorno of 0 from the edit form leaves the toolbar in its row-selected
                ' state.
                If P_CodRetorno = 0 Then GoTo ErrExc

                Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBInicializa)
            Case "EXCLUI"
                Call sExclui()
            Case "CANCELA"

                VB6Methods.DoEvents6()
                Me.Refresh()

                Call sMostraGrid()

                ' The same bar mask that Form_Load sets.
                Call CRTBAR1.CR_SetBarra("1220201")
            Case "IMPRIME"

                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivIMP, 0) Then Exit Sub

                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                ' The print form opens non-modally.
                f77EstruturaRelatorioImprime.Show(0, Nothing)

        End Select

ErrExc:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
ErrTrat:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume ErrExc
    End Sub

    Private Sub Form_Load() Handles MyBase.Load

        Call CR77Lib.setaHelpContextID(Me)
        Me.Top = 45
        Me.Left = 45

        Call CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        Call CRTBAR1.CR_SetBarra("1220201")

        ' P_Priv.GRDefRelat supplies the privilege set for this screen.
        lsUsrPrivInd = P_Priv.GRDefRelat

        ' The default value 1 corresponds to the opDenom option at index 0.
        P_grhOpDenom = 1

        With Me.oEstRHd
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With Me.oEstRDt
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        ' Row 0 is the fixed header row. Data rows start at 1 in sMostraGrid.
        With grCot
            .Cols = 3
            .Rows = CInt(grCot.Height / 230)

            .FixedAlignment(0) = 2
            .FixedAlignment(1) = 2
            .FixedAlignment(2) = 2

            .ColWidth(0) = 1110
            .ColWidth(1) = 5000
            .ColWidth(2) = 1000

            .Row = 0
            .Col = 0
            .Text = "Código"
            .Col = 1
            .Text = "Denominação"
            .Col = 2
            .Text = "Escopo"
        End With

        If HSIS.UsrNivel = 0 Then

            cbModulo.AddItem("TODOS", -1)
            cbModulo.Enabled = False

        Else

            cbModulo.AddItem("<selecione um módulo>", -1)
            cbModulo.Enabled = True

            oModObj.CR_s76CarregaModulos(cbModulo, HSIS.UsrNome)

        End If

        ' Runs last, so the data objects are already bound when the first entry is selected.
        cbModulo.ListIndex = 0

    End Sub

    Private Sub Form_Resize() Handles MyBase.Resize

        On Error Resume Next

        ' A nonzero WindowState means minimized or maximized, and then the layout is left alone.
        If Me.WindowState Then Exit Sub

        If Me.Width <> 7920 Then Me.Width = 7920

        ' The grid fills the form and leaves 600 twips below it. With ScaleHeight 6000 and Top
        ' 500, the height becomes 4900.
        grCot.Height = Me.ScaleHeight - (grCot.Top + 600)

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        On Error Resume Next
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        oEstRHd = Nothing
        oEstRDt = Nothing
        oUsr = Nothing

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub grCot_Click() Handles grCot.Click

        With grCot
            .Col = 0

            ' A blank code cell is an unused row, so the toolbar returns to its initial state.
            If Trim(.Text) = "" Then
                Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBInicializa)
            Else
                ' The code is shared with sExclui and the edit form.
                P_grhCodRelat = .Text
                Call CRTBAR1.CR_SetBarra("2110101")
                ' Extends the selection across all columns of the row.
                .ColSel = .Cols - 1
            End If
        End With

    End Sub

    Private Sub grCot_DblClick() Handles grCot.DblClick
        With grCot
            .Col = 0

            If Trim(.Text) = "" Then
                Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBInicializa)
            Else
                P_grhCodRelat = grCot.Text

                .ColSel = .Cols - 1

                ' Simulates the Edit button, which runs the EDITA branch of CRTBAR1_Clicado.
                Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBEdita)
            End If
        End With
    End Sub

    Private Sub sMostraGrid()
        Dim sCodPerf As String = ""
        Dim iCount As Short
        Dim RetGerencia As Short


        On Error GoTo ErrTrat

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass


        ' a)  Faz as carga dos Peifs do Usuário Logado

        With grCot
            .Redraw = False
            .Clear()
            ' Profiles are collected as a comma-separated quoted list. Profiles A and B give
            ' 'A','B'.
            sCodPerf = ""

            With oUsr
                .Codigo = HSIS.UsrNome
                .BuscaPerfil(True)
                ' BuscaPerfil(True) loads the first profile and BuscaProximoPerfil each next one,
                ' until Retorno becomes nonzero.
                Do While .Retorno = 0
                    If Trim(sCodPerf) <> "" Then
                        sCodPerf = sCodPerf & ","
                    End If

                    sCodPerf = sCodPerf & "'" & .CodPerfil & "'"
                    Call .BuscaProximoPerfil()

                    VB6Methods.DoEvents6()
                Loop
            End With
        End With


        ' b)  Define qual Tipo de Seleção a Realizar nos Cabeçalhos

        With Me.oEstRHd
            .TipoBanco = HSIS.BDClasse

            ' Nonzero levels use TpAcesso 2 and filter by level, module, owner and profile list.
            If HSIS.UsrNivel = 0 Then
                .TpAcesso = 0
            Else
                .TpAcesso = 2
                .NivelAcesso = HSIS.UsrNivel
                .NroModulo = iModulo
                .IdDono = HSIS.UsrNome
                .LstPrfl = sCodPerf
            End If


            ' Option 0 selects OrdemSet 0. Every other option selects OrdemSet 1.
            If optOrdem(0).Value Then
                .OrdemSet = 0
            Else
                .OrdemSet = 1
            End If

            Call .MontaSet(1)

            ' A nonzero Retorno after MontaSet means no header was read. The cleared grid stays
            ' visible and the bar switches to "1220202".
            If .Retorno <> 0 Then
                grCot.Redraw = True
                Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

                Call CRTBAR1.CR_SetBarra("1220202")

                Exit Sub
            End If


            iCount = 1
            Do While .Retorno = 0

                grCot.Row = iCount
                grCot.Col = 0
                grCot.ColAlignment(0) = 2
                grCot.Text = .CodRelat

                grCot.Col = 1
                grCot.ColAlignment(1) = 2
                grCot.Text = .Denominacao

                grCot.Col = 2
                grCot.ColAlignment(2) = 4
                ' Escopo 0 shows as Público and 1 as Perfil. Any other value shows as Privativo.
                If .Escopo = 0 Then
                    grCot.Text = "Público"
                ElseIf .Escopo = 1 Then
                    grCot.Text = "Perfil"
                Else
                    grCot.Text = "Privativo"
                End If

                iCount = iCount + 1

                ' The grid grows one row at a time. With 20 rows, rows 1 to 19 fill, and then
                ' iCount reaches 20 and Rows becomes 21, which leaves a blank row at the end.
                If iCount > grCot.Rows - 1 Then
                    grCot.Rows = iCount + 1
                End If

                .LeProximo(1)
            Loop
        End With


ErrExc:
        grCot.Redraw = True
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
ErrTrat:
        grCot.Redraw = True
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Exibição da Tela", 0)
        Resume ErrExc
    End Sub


    ''' <summary>
    ''' Option 0 stores 1 and any other option stores 2 in the shared P_grhOpDenom. The grid is not
    ''' re-read.
    ''' </summary>
    Private Sub opDenom_Click(ByRef Index As Short)
        If Index = 0 Then
            P_grhOpDenom = 1
        Else
            P_grhOpDenom = 2
        End If
        Exit Sub
    End Sub

    Private Sub optOrdem_Click(ByRef Index As Short)
        ' A change of sort order re-reads the whole grid with the new OrdemSet.
        Call sMostraGrid()
    End Sub
End Class

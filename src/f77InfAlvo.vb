' Lists the target-information records in a grid, and runs the toolbar actions for adding,
' editing, deleting, cancelling and printing them. Clicking a grid row stores its code, database
' type and denomination in the shared P_gri* variables, then loads that record's tables into
' lstTabelas. Clicking a table loads its fields into lstCampos. The one oInfAlv object serves the
' grid listing, the table listing and the delete, with TpAcesso and TipoBanco set again before
' each MontaSet call. Form_Load must give oInfAlv its connection before the first sMostraGrid
' call.
Option Strict Off
Option Explicit On

Imports VBLibrary
Partial Friend Class f77InfAlvo
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Shared data object; properties left by one call remain in place for the next unless they are
    ''' set again.
    ''' </summary>
    Private oInfAlv As New o76InformacaoAlvo
    ''' <summary>
    ''' Raw table names, 1-based, so entry i+1 matches lstTabelas item i; sCarregaTabelas rebuilds
    ''' it on each load.
    ''' </summary>
    Private vtTabelas() As String
    ''' <summary>
    ''' Privilege indicator read in Form_Load; every privilege check in the form passes it.
    ''' </summary>
    Dim lsUsrPrivInd As String = ""

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        opDenom = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opDenom_001, opDenom_000})
        Me.ObjectIsInitializing = False
    End Sub

    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        ' Any error shows a message and resumes at Sai, so the mouse pointer is always restored.
        On Error GoTo Trata
        Select Case button.Key

            Case "SAI"
                Unload6(Me)
                Exit Sub

            Case "INCLUI"
                ' Adding and editing both require the crPrivINC privilege; a denial skips to Sai.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivINC, 0) Then GoTo Sai
                CRTBAR1.CR_SetBarra("2222122")
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                ' Mode 1 marks a new record, and EDITA sets 0; Show(1) is modal, so the toolbar
                ' click below runs only after the edit form closes.
                P_ModoOperacao = 1
                f77InfAlvoEdita.Show(1, Nothing)
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBEXC)

            Case "EDITA"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivINC, 0) Then GoTo Sai
                CRTBAR1.CR_SetBarra("2222222")
                P_ModoOperacao = 0
                f77InfAlvoEdita.Show(1, Nothing)
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBEXC)

            Case "EXCLUI"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivEXC, 0) Then GoTo Sai
                ' Only a Yes from the message box goes ahead with the delete.
                If oErr.CR_Msg(12, 292, "Confirma Exclusão") <> MsgBoxResult.Yes Then GoTo Sai
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                ' TipoBanco is assigned twice, and the later value wins, so the delete uses the
                ' database type of the selected grid row.
                With oInfAlv
                    .TipoBanco = HSIS.BDClasse
                    .CodInfAlvo = P_griCodInfAlvo
                    .TipoBanco = P_griTipoBanco
                    .Exclui()
                End With
                ' The toolbar click follows only a successful delete, one that returned 0.
                If oInfAlv.Retorno = 0 Then
                    CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBEXC)
                End If

            Case "CANCELA"
                ' Cancel rebuilds the grid from the data and resets the toolbar to its initial
                ' state string.
                sMostraGrid()
                CRTBAR1.CR_SetBarra("1222201")

            Case "IMPRIME"
                ' Exit Sub is enough here because the pointer has not been changed yet; the print
                ' form opens modeless with Show(0).
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivIMP, 0) Then Exit Sub
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                f77InfAlvoImprime.Show(0, Nothing)

        End Select
Sai:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Trata:
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", False)
        Resume Sai
    End Sub

    ''' <summary>
    ''' The connection and database class go into oInfAlv before sMostraGrid, which reads through
    ''' it.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        setaHelpContextID(Me)
        Me.Left = 45
        Me.Top = 45
        MDIGerRelat.WindowState = System.Windows.Forms.FormWindowState.Maximized
        lsUsrPrivInd = GR_GRREL.P_Priv.GRInfoAlvo
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("1222201")
        With oInfAlv
            .BD = HSIS.BDConexao
            .TpBanco = HSIS.BDClasse
            .TipoBanco = HSIS.BDClasse
        End With
        With grCot
            .Cols = 3
            ' The row count follows the grid's height, so a height of 2300 gives 10 rows, with row
            ' 0 as the header.
            .Rows = Me.grCot.Height / 230
            .FixedAlignment(0) = 2
            .FixedAlignment(1) = 2
            .FixedAlignment(2) = 2
            .ColWidth(0) = 1000
            .ColWidth(1) = 625
            .ColWidth(2) = 4250
            .Row = 0
            .Col = 0
            .Text = "Código"
            .Col = 1
            .Text = "Sql"
            .Col = 2
            .Text = "Denominação"
        End With
        ' An empty code makes sMostraGrid pick the first listed row as the current one.
        P_griCodInfAlvo = ""

        ' Option 0 selected gives 1, meaning dictionary descriptions in the table list; otherwise
        ' 2 gives raw table names.
        If opDenom(0).Value = True Then
            P_griOpDenom = 1
        Else
            P_griOpDenom = 2
        End If

        Call sMostraGrid()

    End Sub

    Private Sub Form_Paint() Handles MyBase.Paint
        ' Redrawn on every paint so the outline around the grid is not lost.
        CR_sOutline(grCot, Me)
    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        ' Errors are ignored while the form unloads.
        On Error Resume Next
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub


    Private Sub grCot_Click() Handles grCot.Click

        With grCot
            .Col = 0
            ' A blank code cell means an empty row: both lists are cleared, and the toolbar button
            ' crTBEXC is clicked instead.
            If Trim(.Text) = "" Then
                lstTabelas.Clear()
                lstCampos.Clear()
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBEXC)
                Exit Sub
            End If
            Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
            CRTBAR1.CR_SetBarra("2112101")

            P_griCodInfAlvo = .Text
            .Col = 1
            ' Maps the grid text back to a type number, the reverse of sMostraGrid; "Gen" or any
            ' other text becomes 9.
            If Trim(.Text) = "Acc" Then
                P_griTipoBanco = 0
            Else
                If Trim(.Text) = "Ora" Then
                    P_griTipoBanco = 1
                Else
                    If Trim(.Text) = "Svr" Then
                        P_griTipoBanco = 2
                    Else
                        P_griTipoBanco = 9
                    End If
                End If
            End If
            .Col = 2
            P_griDenominacao = .Text
            ' With Col 0 and ColSel 2, all three columns of the row are highlighted.
            .Col = 0
            .ColSel = 2

            sCarregaTabelas(lstTabelas, P_griCodInfAlvo)
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        End With

    End Sub


    ''' <summary>
    ''' A double-click selects the row like a single click but does not load tables; with the add
    ''' privilege it sets edit mode and clicks the toolbar's edit button.
    ''' </summary>
    Private Sub grCot_DblClick() Handles grCot.DblClick

        With grCot
            .Col = 0
            If Trim(.Text) = "" Then
                CRTBAR1.CR_BotaoAtivo(CRToolBar80.crEnumTBBotoes.crTBEXC)
                Exit Sub
            End If
            If CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivINC, 0) Then
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                P_griCodInfAlvo = .Text
                .Col = 1
                If Trim(.Text) = "Acc" Then
                    P_griTipoBanco = 0
                Else
                    If Trim(.Text) = "Ora" Then
                        P_griTipoBanco = 1
                    Else
                        If Trim(.Text) = "Svr" Then
                            P_griTipoBanco = 2
                        Else
                            P_griTipoBanco = 9
                        End If
                    End If
                End If
                .Col = 2
                P_griDenominacao = .Text
                P_ModoOperacao = 0
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBEdita)
            End If
        End With
    End Sub

    Private Sub lstTabelas_Click() Handles lstTabelas.Click
        Dim TabSel As String = ""
        Dim LoopLST As Short

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        ' Each selected item clears lstCampos before loading, so when several items are selected
        ' only the last one's fields remain.
        For LoopLST = 0 To Me.lstTabelas.ListCount - 1
            If Me.lstTabelas.Selected(LoopLST) = True Then
                ' The offset of one matches vtTabelas being 1-based.
                TabSel = vtTabelas(LoopLST + 1)

                lstCampos.Clear()

                oInfAlv.sCarregaCampos(lstCampos, TabSel)
            End If


        Next LoopLST
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub


    ''' <summary>
    ''' Reads the record's comma-separated table list, fills pLstTabelas and vtTabelas, and shows
    ''' the fields of the first table.
    ''' </summary>
    Private Sub sCarregaTabelas(ByRef pLstTabelas As VB6ListBox, ByRef PCodInfAlvo As String)
        Dim tamanho As Short
        Dim InStrAux As Short
        Dim TabLoop As Short
        Dim NomeTab As String = ""
        Dim NomeDescr As String = ""
        Dim I As Short
        On Error GoTo TrataErro

        With oInfAlv
            .CodInfAlvo = PCodInfAlvo
            .TpAcesso = 1
            .TipoBanco = P_griTipoBanco
            .opDenom = P_griOpDenom
        End With
        oInfAlv.MontaSet()
        ' Both lists are cleared before Retorno is checked, so a failed read leaves them empty.
        lstTabelas.Clear()
        lstCampos.Clear()
        If oInfAlv.Retorno <> 0 Then
            Exit Sub
        End If

        lstTabelas.SuspendLayout()
        I = 0
        P_griRelTabelas = oInfAlv.RelTabelas
        ' The loop is bounded by the trimmed length, while parsing walks the untrimmed string.
        tamanho = Len6(Trim(P_griRelTabelas))
        TabLoop = 1

        Do While TabLoop <= tamanho
            ' Each table name is followed by a comma, since the name's length is measured up to
            ' the next comma. "CLI,PED," yields CLI and PED; a last name without one ends at the
            ' comma appended to the search.
            InStrAux = InStr(TabLoop, P_griRelTabelas & ",", ",")
            NomeTab = Mid(P_griRelTabelas, TabLoop, InStrAux - TabLoop)
            ' With option 1 the list shows the dictionary description, while vtTabelas always
            ' keeps the raw name used for loading fields.
            If P_griOpDenom = 1 Then
                NomeDescr = oModObj.CR_f76GetDescrTabelaDic(NomeTab)
                lstTabelas.AddItem(NomeDescr, -1)
            Else
                lstTabelas.AddItem(NomeTab, -1)
            End If
            TabLoop = InStrAux + 1
            I = I + 1
            ReDim Preserve vtTabelas(I)
            vtTabelas(I) = NomeTab
        Loop

        If I <> 0 Then
            NomeTab = vtTabelas(1)
        End If
        lstTabelas.ResumeLayout()
        If Trim(NomeTab) <> "" Then
            oInfAlv.opDenom = P_griOpDenom
            lstCampos.SuspendLayout()
            oInfAlv.sCarregaCampos(lstCampos, NomeTab)
            lstCampos.ResumeLayout()
        End If

Sai:
        Exit Sub

TrataErro:
        ' Ignore resumes at the statement after the error; anything else leaves through Sai.
        If oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carga das Tabelas") = vbIgnore Then
            Resume Next
        End If
        Resume Sai

    End Sub

    ''' <summary>
    ''' Refills the grid with every record, using TpAcesso 0 and TipoBanco 9, and reads with
    ''' LeProximo until Retorno is non-zero.
    ''' </summary>
    Private Sub sMostraGrid()

        Dim LinhaGrid As Short
        Dim MaxLinhaGrid As Short

        On Error GoTo Trata_Erro

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        With grCot
            ' Setting Rows to 1 first drops the old data rows before the grid is resized to fit
            ' its height.
            .Rows = 1
            .Rows = Me.grCot.Height / 235
        End With

        With oInfAlv
            .TpAcesso = 0
            .TipoBanco = 9
            .MontaSet()

            ' When the very first read fails, the toolbar gets a different state and both lists
            ' are cleared.
            If .Retorno <> 0 Then
                Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
                CRTBAR1.CR_SetBarra("1222202")
                lstTabelas.Clear()
                lstCampos.Clear()
                Exit Sub
            End If

            LinhaGrid = 1
            ' MaxLinhaGrid is the last row index available. The grid gains one row each time the data
            ' goes past it.
            MaxLinhaGrid = grCot.Rows - 1
            Do While .Retorno = 0
                grCot.Row = LinhaGrid
                grCot.Col = 0
                grCot.ColAlignment(0) = 0
                grCot.Text = .CodInfAlvo
                grCot.Col = 1
                grCot.ColAlignment(1) = 2
                ' Types 0, 1 and 2 show as Acc, Ora and Svr; any other value shows as Gen.
                If .TipoBanco = 0 Then
                    grCot.Text = "Acc"
                Else
                    If .TipoBanco = 1 Then
                        grCot.Text = "Ora"
                    Else
                        If .TipoBanco = 2 Then
                            grCot.Text = "Svr"
                        Else
                            grCot.Text = "Gen"
                        End If
                    End If
                End If
                grCot.Col = 2
                grCot.ColAlignment(2) = 0
                grCot.Text = .Denominacao
                LinhaGrid = LinhaGrid + 1
                ' With 5 rows (indices 0 to 4), writing row 4 makes LinhaGrid 5, and Rows becomes
                ' 6, so the next record has a row.
                If LinhaGrid > MaxLinhaGrid Then
                    MaxLinhaGrid = LinhaGrid
                    grCot.Rows = MaxLinhaGrid + 1
                End If
                .LeProximo()
            Loop
        End With
        ' When nothing has been chosen yet, the first row's code and type become the current view.
        ' The early exit above means at least one row was written.
        If P_griCodInfAlvo = "" Then
            grCot.Row = 1
            grCot.Col = 0
            P_griCodInfAlvo = grCot.Text
            grCot.Col = 1
            ' Uses the same text-to-type mapping as the grid clicks, with "Gen" falling to 9.
            P_griTipoBanco = If(grCot.Text = "Acc", 0, If(grCot.Text = "Ora", 1, If(grCot.Text = "Svr", 2, 9)))
        End If

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Trata_Erro:
        ' If the handler does not return Ignore, the pointer is reset and the routine ends.
        If oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Exibição da Tela") = vbIgnore Then
            Resume Next
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub


    ''' <summary>
    ''' Switches between descriptions (1) and raw names (2), then reloads the current record's
    ''' tables so the list reflects the choice.
    ''' </summary>
    Private Sub opDenom_Click(ByRef Index As Short)
        If Index = 0 Then
            P_griOpDenom = 1
        Else
            P_griOpDenom = 2
        End If
        sCarregaTabelas(lstTabelas, P_griCodInfAlvo)
    End Sub
End Class

''' <summary>
''' Builds a derived report field of one of three kinds: a function applied to a table column, an
''' arithmetic expression of columns, operators and numeric constants, or fixed text. Form_Load
''' fills the table list from GR_GRREL.P_grhRelTabelas, loads the columns of the first table through
''' oEstRDt, and restores the controls from an earlier derived field when P_cpdTpCmpDeriv is
''' nonzero. Clicks on the lists and buttons edit the text boxes; sSalva then copies the kind,
''' expression, base and field type into shared GR_GRREL properties. The toolbar handler closes the
''' form only when sSalva leaves P_cpdCancela at 0. The arrays vtTabelas, vtCampos and vtTpCampo are
''' 1-based, so each is read at list position plus one.
''' </summary>
Friend Class f77CamposDerivados

    ''' <summary>
    ''' Loads a table's columns into lstCampos and the column arrays; Form_Load sets its connection,
    ''' database class and denomination option before sCarregaTabelas first uses it.
    ''' </summary>
    Private oEstRDt As New o76EstrRelDetalhe
    ''' <summary>
    ''' Passed to oEstRDt.sCarregaCampos with lstCampos and vtCampos; lstCampos_DblClick and
    ''' lstFuncao_DblClick read vtTpCampo at the selected row plus one.
    ''' </summary>
    Dim vtTpCampo(), vtSzCampo() As Short
    ''' <summary>
    ''' Field type of the expression base: 0 until a column is added or Form_Load restores
    ''' P_cpdTpCampo, and sSalva saves it for expressions.
    ''' </summary>
    Dim tpCmpAnt As Short
    ''' <summary>
    ''' Raw table names from P_grhRelTabelas, starting at index 1; the list may show dictionary
    ''' descriptions instead, but expressions always use these names.
    ''' </summary>
    Dim vtTabelas() As String
    Dim vtCampos() As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        opTpCmpDeriv = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opTpCmpDeriv_002, opTpCmpDeriv_001, opTpCmpDeriv_000})
        MyBase.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' Any failure clears the whole expression, not just the constant. When P_grhTipoSql is "9",
    ''' whole numbers get a % prefix and others a #, e.g. "5" appends " %5" and "2.5" appends "
    ''' #2.5".
    ''' </summary>
    Private Sub cmdConstOK_Click() Handles cmdConstOK.Click


        ' Acrescenta a constante à expressão composta.
        If Not VBLibrary.VB6Methods.IsNumeric6(Trim$(txConstante.Text)) Then
            CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.Critical, "Crítica")
            txExprComp.Text = ""
            Exit Sub
        End If
        'Testa se o último caracter é um operador, valida a expressão digitada
        If Right$(Trim$(txExprComp.Text), 1) <> "*" And Right$(Trim$(txExprComp.Text), 1) <> "+" _
            And Right$(Trim$(txExprComp.Text), 1) <> "-" And Right$(Trim$(txExprComp.Text), 1) <> "/" Then
            CR77Lib.oErr.CR_Msg(84, MsgBoxStyle.Critical, "Crítica")
            txExprComp.Text = ""
            Exit Sub
        End If

        If Trim$(GR_GRREL.P_grhTipoSql) = "9" Then
            ' Int drops the fraction, so "5" compares equal to 5 while "2.5" differs from 2; the
            ' comparison mixes a number with the text.
            If (Int(Me.txConstante.Text)) = Me.txConstante.Text Then
                ' Número inteiro
                txExprComp.Text = Trim$(txExprComp.Text) & " %" & txConstante.Text
            Else
                ' Numero decimal
                txExprComp.Text = Trim$(txExprComp.Text) & " #" & txConstante.Text
            End If
        Else
            ' Acrescenta a constante à expressão composta.
            txExprComp.Text = Trim$(txExprComp.Text) & " " & txConstante.Text
        End If

    End Sub

    ''' <summary>
    ''' Like the other operator buttons, appends a space and the operator after trimming;
    ''' txExprComp_Change enables them only once the expression has content.
    ''' </summary>
    Private Sub cmdDivide_Click() Handles cmdDivide.Click
        txExprComp.Text = Trim$(txExprComp.Text) & " /"
    End Sub

    Private Sub cmdMult_Click() Handles cmdMult.Click
        txExprComp.Text = Trim$(txExprComp.Text) & " *"
    End Sub

    '---------------------------------------------------------------------
    Private Sub sSalva()
        '  Carrega para CR714 as informações digitadas

        GR_GRREL.P_cpdCancela = 0
        ' Option index 0 maps to kind 1 (function), 1 to 2 (expression) and 2 to 3 (fixed text);
        ' Form_Load and opTpCmpDeriv_Click use the same mapping.
        If opTpCmpDeriv(0).Value Then
            GR_GRREL.P_cpdTpCmpDeriv = 1
        ElseIf opTpCmpDeriv(1).Value Then
            GR_GRREL.P_cpdTpCmpDeriv = 2
        Else
            GR_GRREL.P_cpdTpCmpDeriv = 3 'texto fixo
        End If

        ' Each validation exit marks P_cpdCancela: CRTBAR1_Clicado then keeps the form open, and
        ' closing it adds no field.
        If GR_GRREL.P_cpdTpCmpDeriv = 1 Then
            ' Se selecionada a opção Função, carrega função escolhida para a string
            If Trim$(Me.txLinFuncao.Text) = "" Then
                CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                ' CRTBAR1_Clicado unloads only when this flag equals 0, so any nonzero value keeps
                ' the form open.
                GR_GRREL.P_cpdCancela = True
                Exit Sub
            End If

            GR_GRREL.P_cpdExprCompl = txLinFuncao.Text
            ' Day, Month and Year store type 8 and the extraction (function 4) stores 10, the same
            ' types lstFuncao_DblClick demands of the source column.
            If GR_GRREL.P_cpdNroFuncao <> 4 Then
                GR_GRREL.P_cpdTpCampo = 8
            Else
                GR_GRREL.P_cpdTpCampo = 10
            End If

        ElseIf GR_GRREL.P_cpdTpCmpDeriv = 2 Then
            'Se a Expressão Composta estiver em branco
            If Trim$(txExprComp.Text) = "" Then
                CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                GR_GRREL.P_cpdCancela = True
                Exit Sub
            End If

            ' Base and full expression are both wrapped in parentheses; Form_Load restores the
            ' wrapped text, so saving a restored "(A + B)" unchanged stores "((A + B))".
            GR_GRREL.P_cpdCmpBase = "(" & Me.txExprComp.Text & ")"
            GR_GRREL.P_cpdExprCompl = "(" & Me.txExprComp.Text & ")"

            GR_GRREL.P_cpdNroFuncao = 0
            ' For expressions, the type comes from the columns added, not from a function.
            GR_GRREL.P_cpdTpCampo = tpCmpAnt
        Else
            ' Unlike the other kinds, this text is not trimmed, so spaces alone pass the check.
            If txTextoFixo.Text = "" Then
                CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                GR_GRREL.P_cpdCancela = True
                Exit Sub

            End If
            GR_GRREL.P_cpdCmpBase = txTextoFixo.Text
            GR_GRREL.P_cpdExprCompl = txTextoFixo.Text

            GR_GRREL.P_cpdNroFuncao = 0
            GR_GRREL.P_cpdTpCampo = 10 'Char

        End If
    End Sub

    Private Sub cmdSoma_Click() Handles cmdSoma.Click
        txExprComp.Text = Trim$(txExprComp.Text) & " +"
    End Sub

    Private Sub cmdSubtrai_Click() Handles cmdSubtrai.Click
        txExprComp.Text = Trim$(txExprComp.Text) & " -"
    End Sub

    ''' <summary>
    ''' Errors show a message, then restore the default mouse pointer through Sai.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo TrataErro

        Select Case button.Key

            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "SALVA"
                sSalva()
                ' sSalva resets the flag to 0 and sets it again on any validation failure, which
                ' keeps the form open for correction.
                If GR_GRREL.P_cpdCancela = 0 Then VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "CANCELA"
                ' Marks the derived field as cancelled before unloading.
                GR_GRREL.P_cpdCancela = True
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

        End Select

Sai:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Sai

    End Sub

    '---------------------------------------------------------------------
    Private Sub Form_Load() Handles MyBase.Load

        Call CR77Lib.setaHelpContextID(Me)

        Call CR77LibView.CR_s76CenterForm(Me)
        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("00011") 'SALVA e CANCELA

        ' Must be set before sCarregaTabelas, which calls oEstRDt.sCarregaCampos.
        oEstRDt.BD = CR77LibLogin.HSIS.BDConexao
        oEstRDt.TipoBanco = CR77LibLogin.HSIS.BDClasse
        oEstRDt.opDenom = GR_GRREL.P_grhOpDenom 'Opção de denominação a ser utilizada

        ' Until a SALVA is accepted, leaving the form (SAI or its close box) adds no field.
        GR_GRREL.P_cpdCancela = True

        'Limpa campo Expressão Composta
        Me.txLinFuncao.Text = " "
        ' A single space still counts as empty for the Trim checks in sSalva, lstFuncao_DblClick
        ' and txExprComp_Change.
        Me.txExprComp.Text = " "

        'Carrega listbox com nome das tabelas.
        Call sCarregaTabelas(Me.lstTabelas)

        'Carrega as funções
        lstFuncao.AddItem("Dia(data)     - Extrai o dia de uma data")
        lstFuncao.AddItem("Mês(data)     - Extrai o mês de uma data")
        lstFuncao.AddItem("Ano(data)     - Extrai o ano de uma data")
        lstFuncao.AddItem("Extrai(texto,início, compr.)  - Extrai parte de um texto")
        ' Preselects the first function so lstFuncao_DblClick's scan finds a selected row.
        lstFuncao.ListIndex = 0

        ' Inicializa o tipo da base da expressão composta
        tpCmpAnt = 0

        ' Selects the option of the saved kind and refills its text box; for fixed text the base
        ' holds the text itself.
        If GR_GRREL.P_cpdTpCmpDeriv <> 0 Then ' Se não é a primeira vez em que o campo derivado é inserido, i.e., posiciona
            If GR_GRREL.P_cpdTpCmpDeriv = 1 Then
                opTpCmpDeriv(0).Value = True
                txLinFuncao.Text = GR_GRREL.P_cpdExprCompl  'Posiciona a função quando esta já existir
            ElseIf GR_GRREL.P_cpdTpCmpDeriv = 2 Then
                opTpCmpDeriv(1).Value = True
                txExprComp.Text = GR_GRREL.P_cpdExprCompl
            Else
                opTpCmpDeriv(2).Value = True
                txTextoFixo.Text = GR_GRREL.P_cpdCmpBase
            End If
            ' Restoring the type keeps the tpCmpAnt rule in lstCampos_DblClick working when more
            ' columns are added.
            tpCmpAnt = GR_GRREL.P_cpdTpCampo


        End If

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
    End Sub

    ''' <summary>
    ''' Element 0 of vtTabelas is never assigned by sCarregaTabelas, so with no table selected
    ''' (ListIndex -1) the check reads an empty entry and rejects it.
    ''' </summary>
    Private Sub lstCampos_DblClick() Handles lstCampos.DblClick

        ' Se a opção Expressão composta for escolhida, adiciona o
        ' Campo a lista de expressão composta.

        If Trim$(vtTabelas(lstTabelas.ListIndex + 1)) = "" Then          'Verifica se selecionou uma tabela
            CR77Lib.oErr.CR_Msg(581, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            Exit Sub
        End If

        ' Function mode replaces, not appends: the single column becomes both the function
        ' argument and P_cpdCmpBase.
        If opTpCmpDeriv(0).Value Then
            'Se opção da função estiver selecionada
            txLinFuncao.Text = vtTabelas(lstTabelas.ListIndex + 1) & "." & vtCampos(lstCampos.ListIndex + 1)
            GR_GRREL.P_cpdCmpBase = vtTabelas(lstTabelas.ListIndex + 1) & "." & vtCampos(lstCampos.ListIndex + 1)
        ElseIf opTpCmpDeriv(1).Value Then

            ' Column types above 7 cannot enter an arithmetic expression.
            If vtTpCampo(lstCampos.ListIndex + 1) > 7 Then
                CR77Lib.oErr.CR_Msg(390, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                Exit Sub
            End If

            ' Types below 5 are overwritten by each new column; the first type from 5 to 7 sticks.
            ' E.g. adding types 3, 6, 2 leaves tpCmpAnt at 6.
            If tpCmpAnt < 5 Then
                tpCmpAnt = vtTpCampo(lstCampos.ListIndex + 1)
            End If
            txExprComp.Text = Trim$(txExprComp.Text) & " " & vtTabelas(lstTabelas.ListIndex + 1) & "." & vtCampos(lstCampos.ListIndex + 1)

        End If

    End Sub

    ''' <summary>
    ''' Wraps the column in txLinFuncao in the chosen function and records its number in
    ''' P_cpdNroFuncao. The type check reads the row currently selected in lstCampos; a mismatch
    ''' clears the column text.
    ''' </summary>
    Private Sub lstFuncao_DblClick() Handles lstFuncao.DblClick


        lbDescr.Visible = False
        ' Carrega o nome da função selecionada.

        If Trim$(txLinFuncao.Text) = "" Then
            ' A column must be chosen first by double-clicking lstCampos.
            CR77Lib.oErr.CR_Msg(380, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            Exit Sub
        End If

        Dim iIndFuncao As Short
        ' If no row is selected, iIndFuncao ends at ListCount and no Case matches, so nothing changes.
        For iIndFuncao = 0 To lstFuncao.ListCount - 1
            If lstFuncao.Selected(iIndFuncao) Then Exit For
        Next iIndFuncao

        Select Case iIndFuncao
            Case 0
                If vtTpCampo(lstCampos.ListIndex + 1) <> 8 Then
                    CR77Lib.oErr.CR_Msg(389, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                    txLinFuncao.Text = ""
                    Exit Sub
                End If
                txLinFuncao.Text = "Day(" & txLinFuncao.Text & ")"
                GR_GRREL.P_cpdNroFuncao = 1

            Case 1
                If vtTpCampo(lstCampos.ListIndex + 1) <> 8 Then
                    CR77Lib.oErr.CR_Msg(389, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                    txLinFuncao.Text = ""
                    Exit Sub
                End If
                txLinFuncao.Text = "Month(" & txLinFuncao.Text & ")"
                GR_GRREL.P_cpdNroFuncao = 2

            Case 2
                If vtTpCampo(lstCampos.ListIndex + 1) <> 8 Then
                    CR77Lib.oErr.CR_Msg(389, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                    txLinFuncao.Text = ""
                    Exit Sub
                End If
                txLinFuncao.Text = "Year(" & txLinFuncao.Text & ")"
                GR_GRREL.P_cpdNroFuncao = 3

            Case 3
                If vtTpCampo(lstCampos.ListIndex + 1) <> 10 Then
                    CR77Lib.oErr.CR_Msg(389, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                    txLinFuncao.Text = ""
                    Exit Sub
                End If
                ' The extraction always starts at position 1 with length 1, and only this case
                ' shows lbDescr.
                txLinFuncao.Text = "Mid(" & txLinFuncao.Text & ",1,1)"
                GR_GRREL.P_cpdNroFuncao = 4
                lbDescr.Visible = True
        End Select

    End Sub
    ''' <summary>
    ''' Reloads the columns of the selected table, replacing the previous column list.
    ''' </summary>
    Private Sub lstTabelas_Click() Handles lstTabelas.Click

        Dim sTab1 As String
        Dim nAux1 As Short

        sTab1 = ""

        For nAux1 = 0 To lstTabelas.ListCount - 1
            If lstTabelas.Selected(nAux1) Then
                ' nome da tabela/view
                sTab1 = vtTabelas(nAux1 + 1)
                ' Carrega lstCampos c/ campos da tab/view escolhida.
                lstCampos.Clear()
                ' The arrays are passed with lstCampos, and the double-click handlers read them by
                ' the same row index.
                oEstRDt.sCarregaCampos(sTab1, lstCampos, vtTpCampo, vtSzCampo, vtCampos)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Shows only the frame that belongs to the selected kind and hides the other two.
    ''' </summary>
    Private Sub opTpCmpDeriv_Click(ByRef Index As Short)
        If opTpCmpDeriv(0).Value Then
            frFuncao.Visible = True
            frExprComp.Visible = False
            frTextoFixo.Visible = False
        ElseIf opTpCmpDeriv(1).Value Then
            frFuncao.Visible = False
            frExprComp.Visible = True
            frTextoFixo.Visible = False
        Else
            frFuncao.Visible = False
            frExprComp.Visible = False
            frTextoFixo.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Clears both lists, splits P_grhRelTabelas into vtTabelas and lstTabelas, showing dictionary
    ''' descriptions when P_grhOpDenom is 1, then loads the columns of the first table.
    ''' </summary>
    Private Sub sCarregaTabelas(ByRef pLstTabelas As VBLibrary.VB6ListBox)

        Dim nTamanho As Short
        Dim nAux1 As Short
        Dim nAux2 As Short
        Dim nAux3 As Short
        Dim sAux1 As String
        Dim nArrLen As Short
        Dim sAux2 As String
        On Error GoTo TrataErro

        lstTabelas.Clear()
        lstCampos.Clear()
        nTamanho = VBLibrary.VB6Methods.Len6(Trim(GR_GRREL.P_grhRelTabelas))
        nAux1 = 1
        nArrLen = 0

        ' P_grhRelTabelas is read as a comma-separated list where every name is followed by a
        ' comma. For example, "FUNC,DEPTO," gives vtTabelas(1) = "FUNC" and vtTabelas(2) = "DEPTO".
        ' A last name with no trailing comma ends at the comma appended to the search.
        Do While nAux1 <= nTamanho
            nAux2 = InStr(nAux1, GR_GRREL.P_grhRelTabelas & ",", ",")
            sAux1 = Mid(GR_GRREL.P_grhRelTabelas, nAux1, nAux2 - nAux1)

            If GR_GRREL.P_grhOpDenom = 1 Then
                sAux2 = CR77Lib.oModObj.CR_f76GetDescrTabelaDic(sAux1)
                lstTabelas.AddItem(sAux2)
            Else
                lstTabelas.AddItem(sAux1)
            End If

            nAux1 = nAux2 + 1
            nArrLen = nArrLen + 1
            ReDim Preserve vtTabelas(nArrLen)
            vtTabelas(nArrLen) = sAux1
        Loop

        ' With an empty table string the loop never runs, vtTabelas stays unallocated, and this
        ' read raises an error handled by TrataErro.
        sAux1 = vtTabelas(1)

        If Trim$(sAux1) <> "" Then
            oEstRDt.sCarregaCampos(sAux1, lstCampos, vtTpCampo, vtSzCampo, vtCampos)
        End If

Sai:
        Exit Sub

TrataErro:
        ' Retry and any other answer leave the routine; Ignore resumes at the statement after the
        ' failing one.
        nAux3 = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carga das Tabelas")

        Select Case nAux3

            Case vbRetry
                Resume Sai
            Case vbIgnore 'Despreza o erro.
                Resume Next

            Case Else
                Resume Sai
        End Select

    End Sub

    ''' <summary>
    ''' Keeps operators and constants disabled while the expression is blank, so an expression must
    ''' begin with a column; cmdConstOK also requires a trailing operator before each constant.
    ''' </summary>
    Private Sub txExprComp_Change() Handles txExprComp.Change

        If Trim$(txExprComp.Text) = "" Then
            frConst.Enabled = False
            cmdSoma.Enabled = False
            cmdSubtrai.Enabled = False
            cmdMult.Enabled = False
            cmdDivide.Enabled = False
            Exit Sub
        Else
            frConst.Enabled = True
            cmdSoma.Enabled = True
            cmdSubtrai.Enabled = True
            cmdMult.Enabled = True
            cmdDivide.Enabled = True
        End If
    End Sub

End Class

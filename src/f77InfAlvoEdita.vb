''' <summary>
''' Edits an existing target-information record (mode 0) or creates a new one, letting the user
''' write the FROM, WHERE and ORDER parts of an SQL sentence and choose tables from lstTabelas into
''' lstTabSel. Loading and saving both go through oInfAlv: Form_Load fills it from globals and reads
''' its fields back after MontaSet, and the toolbar's SALVA copies the controls into it before
''' calling Salva with the mode. vtTabelasSel is kept in step with lstTabSel so the saved table
''' names stay correct even when the list shows descriptions instead.
''' </summary>
Friend Class f77InfAlvoEdita
	Inherits VBLibrary.VB6Form
	
	Private lfCancela As Short
	Private oInfAlv As New o76InformacaoAlvo
	
	
	''' <summary>
	''' Filled by sCarregaTabelas together with lstTabelas and read at ListIndex + 1, so entry n + 1
	''' belongs to list row n.
	''' </summary>
	Dim vtTabelasGeral() As String
	''' <summary>
	''' One-based mirror of lstTabSel: slot k holds the table name for list row k - 1 and slot 0
	''' stays empty; after loading "A,B," slot 1 is "A" and slot 2 is "B".
	''' </summary>
	Dim vtTabelasSel() As String
	
	''' <summary>
	''' Item 0 selected saves bank type 9; item 1 saves the login's database class.
	''' </summary>
	Public opSentenca As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponents()
	End Sub
	
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub InitializeComponents()
		MyBase.ObjectIsInitializing = True
		InitializeComponent()
		opSentenca = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opSentenca_000, opSentenca_001})
		MyBase.ObjectIsInitializing = False
	End Sub
	
	''' <summary>
	''' The three frame buttons each leave exactly one of FROM, WHERE and ORDER visible.
	''' </summary>
	Private Sub cmdFROM_Click() Handles cmdFROM.Click
		frFROM.Visible = True
		frWHERE.Visible = False
		frORDER.Visible = False
	End Sub
	
	''' <summary>
	''' Adds the highlighted table once and stores its name from vtTabelasGeral in the slot matching
	''' its new row; with two tables selected, the third goes to row 2 and slot 3.
	''' </summary>
	Private Sub cmdIncluiTab_Click() Handles cmdIncluiTab.Click
		
		Dim i As Short
		Dim lfAchei As Short
		
		'''Checa se já incluiu esta tabela anteriormente
		lfAchei = 0
		For i = 0 To lstTabelas.ListCount - 1
			If lstTabelas.Text = Me.lstTabSel.List(i) Then
				lfAchei = -1
				Exit For
			End If
		Next 
		
		If lfAchei = 0 And lstTabelas.Text <> "" Then
			lstTabSel.AddItem(lstTabelas.Text, -1)
			' The new slot equals the new ListCount, which does not exist until the array is
			' grown.
			ReDim Preserve vtTabelasSel(lstTabSel.ListCount)
			Dim wlIndex As Short
			wlIndex = lstTabelas.ListIndex + 1
			vtTabelasSel(lstTabSel.ListCount) = vtTabelasGeral(wlIndex)
		End If
		
	End Sub
	
	Private Sub cmdORDER_Click() Handles cmdORDER.Click
		frFROM.Visible = False
		frWHERE.Visible = False
		frORDER.Visible = True
	End Sub
	
	''' <summary>
	''' Shifts the slots above the removed row down and shrinks the array by one; removing B from
	''' A,B,C copies C into slot 2 and leaves slots 1..2.
	''' </summary>
	Private Sub cmdRemoveTab_Click() Handles cmdRemoveTab.Click
		If (Me.lstTabSel.SelectedIndex <> -1) Then
			Dim xIndex As Short
			Dim k As Short
			xIndex = lstTabSel.ListIndex + 1
			For k = xIndex To UBound(vtTabelasSel) - 1
				vtTabelasSel(k) = vtTabelasSel(k + 1)
			Next
			ReDim Preserve vtTabelasSel(UBound(vtTabelasSel) - 1)
			lstTabSel.RemoveItem(lstTabSel.ListIndex)
		End If
	End Sub
	
	Private Sub cmdWHERE_Click() Handles cmdWHERE.Click
		frFROM.Visible = False
		frWHERE.Visible = True
		frORDER.Visible = False
	End Sub
	
	''' <summary>
	''' SALVA checks, in order, a non-blank code, an insert-mode code not starting with "I" in
	''' either case, a non-blank denomination, and at least one table when FROM has text; each
	''' failure shows its message and stops before anything is saved.
	''' </summary>
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		
		
		On Error GoTo erro_Clicado
		
		Dim i As Short
		
		Select Case button.Key
			Case "SAI", "CANCELA"
				VBLibrary.VB6Methods.Unload6(Me)
				Exit Sub
			Case "SALVA"
				If Trim(Me.txCodInfAlvo.Text) = "" Then
					Call CR77Lib.oErr.CR_Msg(13, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
					txCodInfAlvo.SetFocus()
					Exit Sub
				End If
				If P_ModoOperacao <> 0 Then
					If UCase(Strings.Left(txCodInfAlvo.Text, 1)) = "I" Then
						Call CR77Lib.oErr.CR_Msg(372, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
						txCodInfAlvo.SetFocus()
						Exit Sub
					End If
				End If
				If Trim(Me.txDenominacao.Text) = "" Then
					Call CR77Lib.oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
					txDenominacao.SetFocus()
					Exit Sub
				End If
				If (Trim(Me.txFrom.Text) <> "") And (Trim(Me.lstTabSel.List(0)) = "") Then
					Call CR77Lib.oErr.CR_Msg(299, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
					Exit Sub
				End If
				
				'------- Tratamento do tipo de Sentença SQL
				If opSentenca.Item(0).Value = True Then
					P_griTipoBanco = 9
				Else
					P_griTipoBanco = CR77LibLogin.HSIS.BDClasse
				End If
				' Editing keeps the record's stored sentence property; a new record always gets 2.
				If P_ModoOperacao = 0 Then
					P_griPropSentenca = oInfAlv.PropSentenca
				Else
					P_griPropSentenca = 2
				End If
				
				' Each non-empty name from slot 1 up is followed by a comma, giving "A,B,", the
				' format Form_Load parses back.
				P_griRelTabelas = ""
				For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtTabelasSel, 1)
					If vtTabelasSel(i) <> "" Then
						P_griRelTabelas = P_griRelTabelas & vtTabelasSel(i) & ","
					End If
				Next 
				
				With oInfAlv
					.TipoBanco = P_griTipoBanco
					.CodInfAlvo = txCodInfAlvo.Text
					.Denominacao = txDenominacao.Text
					.FROM = txFrom.Text
					.WHERE = txWHERE.Text
					.ORDER = txORDER.Text
					.Comentario = txComentario.Text
					.RelTabelas = P_griRelTabelas
					.PropSentenca = P_griPropSentenca
					
					Call .Salva(P_ModoOperacao)
					
					' On a zero return the pointer is reset and the toolbar's save button is
					' triggered through CR_ClicaBotao; other returns fall through to saida.
					If .Retorno = 0 Then
						Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
						Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crTBSalva)
						Exit Sub
					End If
				End With 
				
		End Select
		
saida: 
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
' Any runtime error in the handler is shown and resumes at saida so the mouse pointer is restored.
erro_Clicado: 
		CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
		Resume saida
		
	End Sub
	
	Private Sub Form_Activate() Handles MyBase.Activate

        ' Editing a record whose sentence property is 1 shows message 298 each time the form is
        ' activated.
        If (P_ModoOperacao = 0) AndAlso (oInfAlv.PropSentenca = 1) Then
            Call CR77Lib.oErr.CR_Msg(298, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
        End If

    End Sub
	
	Private Sub Form_Load() Handles MyBase.Load

        CR77Lib.setaHelpContextID(Me)
        On Error GoTo Form_Load_erro
        Dim strNomeTab As String = ""
        Dim strDescrTab As String = ""

        Call CR_s76CenterForm(Me)
        Call CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        Call CRTBAR1.CR_SetBarra("00012")

        ' Connection and database class come from the login before the record or table list is
        ' loaded.
        With oInfAlv
            .BD = CR77LibLogin.HSIS.BDConexao
            .TpBanco = CR77LibLogin.HSIS.BDClasse
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
            .opDenom = P_griOpDenom
        End With

        ' Resetting to slot 0 lets the parsing loop below fill slots from 1.
        ReDim vtTabelasSel(0)

        If P_ModoOperacao = 0 Then
            lblTitulo.Caption = "Edita Informações Alvo"
            txCodInfAlvo.Enabled = False
            txCodInfAlvo.Text = P_griCodInfAlvo
            txDenominacao.Text = P_griDenominacao

            With oInfAlv

                ' The global bank type replaces the class set above before MontaSet, whose results
                ' are then read into the text boxes.
                .TipoBanco = P_griTipoBanco
                .TpAcesso = 1
                .CodInfAlvo = P_griCodInfAlvo

                Call .MontaSet()

                txFrom.Text = .FROM
                txWHERE.Text = .WHERE
                txORDER.Text = .ORDER
                txComentario.Text = .Comentario
                P_griRelTabelas = .RelTabelas

                If P_griTipoBanco = 9 Then
                    opSentenca.Item(0).Value = True
                Else
                    opSentenca.Item(1).Value = True
                End If

                ' The sentence type cannot be changed while editing.
                frSentenca.Enabled = False

            End With 'InfAlvo
            lstTabelas.Clear()
            Call oInfAlv.sCarregaTabelas("", lstTabelas, vtTabelasGeral)
            lstTabSel.Clear()

            Dim lngLen As Short
            lngLen = VBLibrary.VB6Methods.Len6(Trim(P_griRelTabelas))
            Dim lngFrom As Short
            Dim lngTo As Short
            lngFrom = 1
            Dim j As Short
            j = 0
            ' Each name ends with a comma; a last name without one ends at the comma appended to
            ' the search.
            Do Until lngFrom > lngLen
                lngTo = InStr(lngFrom, P_griRelTabelas & ",", ",")
                ' For "A,B", lngLen is 3: the first search returns 2, giving "A" and lngFrom 3;
                ' the next returns 4 in "A,B,", giving "B" and lngFrom 5, which ends the loop.
                strNomeTab = Mid(P_griRelTabelas, lngFrom, lngTo - lngFrom)
                ' With option 1 the list shows the dictionary description while the array still
                ' keeps the table name.
                If (P_griOpDenom = 1) Then
                    strDescrTab = CR77Lib.oModObj.CR_f76GetDescrTabelaDic(strNomeTab)
                    lstTabSel.AddItem(strDescrTab, -1)
                Else
                    lstTabSel.AddItem(strNomeTab, -1)
                End If
                j = j + 1
                ReDim Preserve vtTabelasSel(j)
                vtTabelasSel(j) = strNomeTab
                lngFrom = lngTo + 1
            Loop

        Else
            lblTitulo.Caption = "Inclui Informações Alvo"
            txCodInfAlvo.Enabled = True
            txCodInfAlvo.Text = ""
            txDenominacao.Text = ""
            txFrom.Text = ""
            txWHERE.Text = ""
            txORDER.Text = ""
            txComentario.Text = ""
            lstTabelas.Clear()
            Call oInfAlv.sCarregaTabelas("", lstTabelas, vtTabelasGeral)
            lstTabSel.Clear()
        End If
        lfCancela = 0


        Exit Sub

Form_Load_erro: 
        Dim SIS_erro As Short
        SIS_erro = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carga das Tabelas")

        Select Case SIS_erro
            ' Retry leaves the load; Ignore resumes at the statement after the error.
            Case vbRetry 'Retorno
            Case vbIgnore 'Resume
                Resume Next
        End Select

    End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
		
		On Error Resume Next
		
	End Sub
	
	''' <summary>
	''' Same adding logic as cmdIncluiTab, started by a double-click on the available tables.
	''' </summary>
	Private Sub lstTabelas_DblClick() Handles lstTabelas.DblClick
		
		Dim i As Short
		Dim lfAchei As Short
		
		lfAchei = 0
		For i = 0 To lstTabelas.ListCount - 1
			If lstTabelas.Text = Me.lstTabSel.List(i) Then
				lfAchei = -1
				Exit For
			End If
		Next 
		
		If lfAchei = 0 Then
			lstTabSel.AddItem(lstTabelas.Text, -1)
			ReDim Preserve vtTabelasSel(lstTabSel.ListCount)
			Dim wlIndex As Short
			wlIndex = lstTabelas.ListIndex + 1
			vtTabelasSel(lstTabSel.ListCount) = vtTabelasGeral(wlIndex)
		End If
		
	End Sub
	
	''' <summary>
	''' Same removal logic as cmdRemoveTab, started by a double-click on a selected table.
	''' </summary>
	Private Sub lstTabSel_DblClick() Handles lstTabSel.DblClick
		If (Me.lstTabSel.SelectedIndex <> -1) Then
			Dim xIndex As Short
			Dim k As Short
			xIndex = lstTabSel.ListIndex + 1
			For k = xIndex To UBound(vtTabelasSel) - 1
				vtTabelasSel(k) = vtTabelasSel(k + 1)
			Next
			ReDim Preserve vtTabelasSel(UBound(vtTabelasSel) - 1)
			lstTabSel.RemoveItem(lstTabSel.ListIndex)
		End If
	End Sub
End Class

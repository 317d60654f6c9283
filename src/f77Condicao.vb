' Builds a condition string in a text box by appending operators, parentheses, table.field names
' and typed comparison values, then hands it back through GR_GRREL. Loading reads the table list
' from GR_GRREL.P_grhRelTabelas into vtTabelas and loads the first table's fields. Clicking a
' table reloads lstCampos and the parallel field arrays through oEstRDt. These arrays start at 1,
' so row n of a list box matches element n+1. Saving copies the text to P_grhWHERE and sets
' P_EstrAlterou to -1, which loading had reset to 0.
Option Explicit On
Partial Friend Class f77Condicao
	Inherits VBLibrary.VB6Form
	
	''' <summary>
	''' Form_Load gives oEstRDt the connection and database class before any sCarregaCampos call.
	''' </summary>
	Private oEstRDt As New o76EstrRelDetalhe
	''' <summary>
	''' Parallel arrays filled by sCarregaCampos (field types, sizes and names) and sCarregaTabelas
	''' (table names); element n+1 matches list row n.
	''' </summary>
	Dim vtTpCampo() As Short
	Dim vtSzCampo() As Short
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
		MyBase.ObjectIsInitializing = False
	End Sub
	
	Private Sub cmdAbrePar_Click() Handles cmdAbrePar.Click
		' Each operator button trims the current text and appends one space plus its token, so
		' tokens stay separated by exactly one space.
		txCondicao.Text = Trim(txCondicao.Text) & " ("
	End Sub
	
	Private Sub cmdAND_Click() Handles cmdAND.Click
		txCondicao.Text = Trim(txCondicao.Text) & " AND"
	End Sub
	
	Private Sub cmdDiferente_Click() Handles cmdDiferente.Click
		txCondicao.Text = Trim(txCondicao.Text) & " <>"
	End Sub
	
	Private Sub cmdFechaPar_Click() Handles cmdFechaPar.Click
		txCondicao.Text = Trim(txCondicao.Text) & " )"
	End Sub
	
	Private Sub cmdIgual_Click() Handles cmdIgual.Click
		txCondicao.Text = Trim(txCondicao.Text) & " ="
	End Sub
	
	Private Sub cmdMaior_Click() Handles cmdMaior.Click
		txCondicao.Text = Trim(txCondicao.Text) & " >"
	End Sub
	
	Private Sub cmdMenor_Click() Handles cmdMenor.Click
		txCondicao.Text = Trim(txCondicao.Text) & " <"
	End Sub
	
	Private Sub cmdOR_Click() Handles cmdOR.Click
		txCondicao.Text = Trim(txCondicao.Text) & " OR"
	End Sub
	
	Private Sub cmdVarCompOK_Click() Handles cmdVarCompOK.Click
		Dim sVCmp As Object
		Dim iTpCampo As Short
		' The selected field's type decides how the typed value is checked and written.
		iTpCampo = vtTpCampo(lstCampos.ListIndex + 1)
		
		Select Case iTpCampo
			Case 1, 2, 3, 4, 5, 6, 7
				If Not VBLibrary.VB6Methods.IsNumeric6(txVarComp.Text) Then
					CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
					GoTo Sai
				End If
				' When P_grhTipoSql is "9", numbers get a prefix: "12" equals Int("12") and
				' becomes " %12", while "12.5" does not and becomes " #12.5".
				If Trim(GR_GRREL.P_grhTipoSql) = "9" Then
					If Int(txVarComp.Text) = txVarComp.Text Then
						' Inteiro
						txCondicao.Text = Trim(txCondicao.Text) & " %" & txVarComp.Text
					Else
						txCondicao.Text = Trim(txCondicao.Text) & " #" & txVarComp.Text
					End If
				Else
					txCondicao.Text = Trim(txCondicao.Text) & " " & txVarComp.Text
				End If
			Case 8
				If Not VBLibrary.VB6Methods.IsDate6(txVarComp.Text) Then
					CR77Lib.oErr.CR_Msg(22, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
					GoTo Sai
				End If
				' The date is first rewritten as dd/mm/yyyy. With type "9" it is prefixed by @;
				' otherwise CR_FormatData shapes it for the database class.
				sVCmp = VBLibrary.VB6Methods.Format6(txVarComp.Text, "dd/mm/yyyy", 0, 0)
				If Trim(GR_GRREL.P_grhTipoSql) = "9" Then
					txCondicao.Text = Trim(txCondicao.Text) & " @" & sVCmp
				Else
					' Concatena com o formato adequado
					txCondicao.Text = Trim(txCondicao.Text) & CR77Lib.oLib.CR_FormatData(sVCmp, CR77LibLogin.HSIS.BDClasse)
				End If
			Case 10
				If Trim(GR_GRREL.P_grhTipoSql) = "9" Then
					txCondicao.Text = Trim(txCondicao.Text) & " $[" & txVarComp.Text & "]"
				Else
					' Single quotes are doubled so the value stays one literal: O'Neil becomes
					' 'O''Neil'.
					txCondicao.Text = Trim(txCondicao.Text) & " '" & Replace(txVarComp.Text, "'", "''") & "'"
				End If
			Case Else
				txCondicao.Text = Trim(txCondicao.Text) & " " & txVarComp.Text
		End Select
' Failed checks jump here after the message, leaving the condition unchanged.
Sai: 
	End Sub
	
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		On Error GoTo TrataErro
		
		Select Case button.Key
			Case "SAI", "CANCELA"
				VBLibrary.VB6Methods.Unload6(Me)
				Exit Sub
			' P_EstrAlterou set to -1 tells the caller a condition was saved. Form_Load set it to
			' 0, so closing with SAI or CANCELA leaves both it and P_grhWHERE untouched.
			Case "SALVA"
				GR_GRREL.P_grhWHERE = txCondicao.Text
				GR_GRREL.P_EstrAlterou = -1
				VBLibrary.VB6Methods.Unload6(Me)
				Exit Sub
		End Select
Sai: 
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
' The error is shown, then Resume Sai restores the default pointer and leaves.
TrataErro: 
		
		CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
		Resume Sai
		
	End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
		CR77Lib.setaHelpContextID(Me)
		CR77LibView.CR_s76CenterForm(Me)
		
		CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
		CRTBAR1.CR_SetBarra("00011")
		
		oEstRDt.BD = CR77LibLogin.HSIS.BDConexao
		oEstRDt.TipoBanco = CR77LibLogin.HSIS.BDClasse
		sCarregaTabelas(lstTabelas)
		txCondicao.Text = GR_GRREL.P_grhWHERE
		GR_GRREL.P_EstrAlterou = 0
	End Sub

	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
		' Dá o descarga no Form
		My.Forms.f77CamposDerivados = Nothing
	End Sub
	
	Private Sub lstCampos_DblClick() Handles lstCampos.DblClick
		' The field is qualified with the stored table name, not the displayed description. An
		' empty stored name shows message 581 and appends nothing.
		If Trim(vtTabelas(lstTabelas.ListIndex + 1)) = "" Then
			CR77Lib.oErr.CR_Msg(581, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
			Exit Sub
		End If
		txCondicao.Text = Trim(txCondicao.Text) & " " & vtTabelas(lstTabelas.ListIndex + 1) & "." & vtCampos(lstCampos.ListIndex + 1)
	End Sub
	
	Private Sub lstTabelas_Click() Handles lstTabelas.Click
		
		Dim iIndTab As Short
		Dim sNomTabela As String
		
		sNomTabela = ""
		' Only the selected row triggers a reload, and lstCampos is cleared first so fields of
		' different tables never mix.
		For iIndTab = 0 To lstTabelas.ListCount - 1
			If lstTabelas.Selected(iIndTab) Then
				sNomTabela = vtTabelas(iIndTab + 1)
				lstCampos.Clear()
				oEstRDt.sCarregaCampos(sNomTabela, lstCampos, vtTpCampo, vtSzCampo, vtCampos)
			End If
		Next 
	End Sub
	
	Private Sub sCarregaTabelas(ByRef pLstTabelas As VBLibrary.VB6ListBox)
		Dim iLenTabF, iIndTab, iPosVir, iQtdTabelas As Short
		Dim iRet As Short
		Dim sNomTabela, sDescrTabela As String
		
		On Error GoTo TrataErro
		
		lstTabelas.Clear()
		lstCampos.Clear()
		'
		iLenTabF = VBLibrary.VB6Methods.Len6(Trim(GR_GRREL.P_grhRelTabelas))
		iIndTab = 1
		iQtdTabelas = 0
		Do While iIndTab <= iLenTabF
			' Each table name is followed by a comma, e.g. "A,B," yields A and B; a last name
			' without one ends at the comma appended to the search.
			iPosVir = InStr(iIndTab, GR_GRREL.P_grhRelTabelas & ",", ",")
			sNomTabela = Mid(GR_GRREL.P_grhRelTabelas, iIndTab, iPosVir - iIndTab)
			' When P_grhOpDenom is 1 the list shows dictionary descriptions, but vtTabelas always
			' keeps the raw names used in conditions.
			If GR_GRREL.P_grhOpDenom = 1 Then
				sDescrTabela = CR77Lib.oModObj.CR_f76GetDescrTabelaDic(sNomTabela)
				lstTabelas.AddItem(sDescrTabela, -1)
			Else
				lstTabelas.AddItem(sNomTabela, -1)
			End If
			iIndTab = iPosVir + 1
			
			iQtdTabelas = iQtdTabelas + 1
			ReDim Preserve vtTabelas(iQtdTabelas)
			vtTabelas(iQtdTabelas) = sNomTabela
			
		Loop 
		' The first table's fields are loaded at open, so lstCampos is filled before any table is
		' clicked.
		sNomTabela = vtTabelas(1)
		If Trim(sNomTabela) <> "" Then
			oEstRDt.sCarregaCampos(sNomTabela, lstCampos, vtTpCampo, vtSzCampo, vtCampos)
		End If
Sai: 
		
		Exit Sub
TrataErro: 
		
		' Ignore resumes after the failing statement; retry and any other answer leave through
		' Sai.
		iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carga das Tabelas")
		Select Case iRet
			Case vbRetry
				Resume Sai
			Case vbIgnore
				Resume Next
			Case Else
				Resume Sai
		End Select
		
	End Sub
End Class

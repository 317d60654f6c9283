Option Strict Off
Option Explicit On
Partial Friend Class f77EstruturaRelatorioEdita
	Inherits VBLibrary.VB6Form
    'UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Short. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFD7BA-F063-44F4-BB00-CA77CF33BC79"'


	''' <summary>
	''' Opens the lookup list. pTipo 0 lists data sources of the current database class, 2 lists
	''' those with griTipoBanco 9, and any other value lists the reports. Indice records which of
	''' the three lists is open.
	''' </summary>
	Private Sub sPickList(ByVal pTipo As Short)

		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
		PL1.DBClasse = HSIS.BDClasse
		PL1.DBConexao = HSIS.BDConexao
		PL1.Tipo = CRPLst80.crEnumTipoPickList.crPickListDireita

		If pTipo = 0 Then

			PL1.Indice = 0
			PL1.Titulo = "Informações Alvo"
			PL1.Campo1 = "griCodInfAlvo"
			PL1.Campo2 = "griDenominacao"

			' Sql holds only the table name and filter. Sorting comes from SqlOrdCod or
			' SqlOrdAlfa.
			PL1.Sql = "GRL_INFOR_ALVO_N WHERE griTipoBanco = " & HSIS.BDClasse
			PL1.SqlOrdCod = "ORDER BY griCodInfAlvo ASC"
			PL1.SqlOrdAlfa = "ORDER BY griDenominacao ASC"

		ElseIf pTipo = 2 Then

			PL1.Indice = 2
			PL1.Titulo = "Informações Alvo"
			PL1.Campo1 = "griCodInfAlvo"
			PL1.Campo2 = "griDenominacao"

			PL1.Sql = "GRL_INFOR_ALVO_N WHERE griTipoBanco = 9"
			PL1.SqlOrdCod = "ORDER BY griCodInfAlvo ASC"
			PL1.SqlOrdAlfa = "ORDER BY griDenominacao ASC"


		Else
			PL1.Indice = 1
			PL1.Titulo = "Relatórios"
			PL1.Campo1 = "grhCodRelat"
			PL1.Campo2 = "grhDenominacao"
			' Reports are not filtered by database class.
			PL1.Sql = "GRL_ESTR_HEADER_N"
			PL1.SqlOrdCod = "ORDER BY grhCodRelat ASC"
			PL1.SqlOrdAlfa = "ORDER BY grhDenominacao ASC"

		End If
		PL1.Ativa()
	End Sub

	''' <summary>
	''' New page is allowed only together with a group break.
	''' </summary>
	Private Sub ckControleQuebra_Click() Handles ckControleQuebra.Click

		If ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then

			ckPagNova.Enabled = True

		Else
			' Cleared before disabling, so no tick is left on a box the user can no longer change.
			ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
			ckPagNova.Enabled = False

		End If
	End Sub

	''' <summary>
	''' Adds one derived field from f77CamposDerivados to vtCmpDeriv, then relists every derived
	''' field.
	''' </summary>
	Private Sub cmdCmpDeriv_Click() Handles cmdCmpDeriv.Click

		Dim i As Short

		' With no report tables nothing happens, and the pointer has not yet been changed.
		If GR_GRREL.P_grhRelTabelas = "" Then Exit Sub
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

		' Reset before the modal dialog. The field is added only if the value is still 0 when the
		' dialog closes.
		GR_GRREL.P_cpdCancela = 0
		f77CamposDerivados.Show(1, Nothing)
		If GR_GRREL.P_cpdCancela = 0 Then

			nroCmpDeriv = nroCmpDeriv + 1
			' Grows the array by one and keeps the earlier entries.
			VBLibrary.VB6ArrayMethods.RedimPreserve6(vtCmpDeriv, 0, nroCmpDeriv)
			vtCmpDeriv(nroCmpDeriv).TpCmpDeriv = GR_GRREL.P_cpdTpCmpDeriv
			vtCmpDeriv(nroCmpDeriv).CmpBase.Value = GR_GRREL.P_cpdCmpBase
			vtCmpDeriv(nroCmpDeriv).ExprCompl.Value = GR_GRREL.P_cpdExprCompl
			vtCmpDeriv(nroCmpDeriv).NroFuncao = GR_GRREL.P_cpdNroFuncao
			vtCmpDeriv(nroCmpDeriv).TpCampo = GR_GRREL.P_cpdTpCampo

			lstCmpDeriv.Clear()
			For i = 1 To nroCmpDeriv
				lstCmpDeriv.AddItem(vtCmpDeriv(i).ExprCompl.Value)
			Next i
		End If
		' The shared P_cpd values are cleared whether or not the dialog was accepted, so the next
		' call starts empty.
		GR_GRREL.P_cpdTpCmpDeriv = 0
		GR_GRREL.P_cpdCmpBase = ""
		GR_GRREL.P_cpdExprCompl = ""
		GR_GRREL.P_cpdNroFuncao = 0
		GR_GRREL.P_cpdTpCampo = 0
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
	End Sub

	Private Sub cmdDefCmdOK_Click() Handles cmdDefCmdOK.Click
		Dim i As Short
		Dim j As Short
		Dim k As Short
		Dim nrComp As Short
		Dim iMaiorOrdem As Short

		' With no field selected the button does nothing.
		If lstCmpRelat.ListIndex <> -1 Then

			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			If vtDefRel(lstCmpRelat.ListIndex + 1).NatCampo <> 4 Then
				' Fields with NatCampo 4 skip this check. All others need a title when opTpRel(0)
				' or opTpCampo(0) is chosen or the total box is ticked.
				If ((opTpRel(0).Value = True) Or (opTpCampo(0).Value = True) Or (ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked)) And Trim(txTitCampo.Text) = "" Then

					oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
					txTitCampo.SetFocus()
					Exit Sub

				End If
			End If

			' Blank, non-numeric and zero widths are refused.
			If Not VBLibrary.VB6Methods.IsNumeric6(Trim(txTamCampo.Text)) Or Val(Trim(txTamCampo.Text)) = 0 Then

				oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
				txTamCampo.SetFocus()
				Exit Sub

			End If

			' The title must fit within the width, so a 6-character title with width 5 is refused.
			If VBLibrary.VB6Methods.Len6(Trim(txTitCampo.Text)) > Val(Trim(txTamCampo.Text)) Then

				oErr.CR_Msg(397, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
				txTitCampo.SetFocus()
				Exit Sub

			End If

			' Blank, non-numeric or zero orders are refused, which keeps the field reachable by
			' the rebuild loop that starts at 1.
			If Not VBLibrary.VB6Methods.IsNumeric6(Trim(txOrdemCampo.Text)) Or Val(Trim(txOrdemCampo.Text)) = 0 Then

				oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
				txOrdemCampo.SetFocus()
				Exit Sub

			End If

			nrComp = lstCmpRelat.ListCount

			' The array is 1-based and the list index is 0-based, so the selected field is row
			' ListIndex + 1 and is skipped here. Only the edited order is compared against the
			' other rows.
			For i = 1 To nrComp
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				If (vtDefRel(i).OrdemCampo = txOrdemCampo.Text) And (i <> lstCmpRelat.ListIndex + 1) Then

					VBLibrary.VB6Methods.MsgBox6("Há outro campo definido no relatório com este número de ordem!", MsgBoxStyle.Information, "Crítica")
					txOrdemCampo.SetFocus()
					Exit Sub

				End If
			Next i


			' A total on an option-1 field is refused when TpCampo is above 7, unless TpCampo is
			' 10.
			i = lstCmpRelat.ListIndex + 1

			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			If opTpCampo(1).Value = True And ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked And vtDefRel(i).TpCampo > 7 And vtDefRel(i).TpCampo <> 10 Then

				oErr.CR_Msg(385, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
				txTamCampo.SetFocus()
				Exit Sub

			End If

			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			If opTpCampo(0).Value = True Then
				' Option 0 saves the field in section 1 with no total, and takes the group break
				' and new page from the check boxes. Option 1 saves section 9, takes the total
				' from its box and clears both breaks. cmdDefCmpCancela_Click reads the same
				' mapping back, so both places must change together.
				vtDefRel(i).Secao = 1
				vtDefRel(i).Totaliza = 0
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRel(i).ControleQuebra = IIf(ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked, 1, 0)
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRel(i).PagNova = IIf(ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked, 1, 0)
			Else
				vtDefRel(i).Secao = 9
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRel(i).Totaliza = IIf(ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked, 1, 0)
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRel(i).PagNova = 0
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRel(i).ControleQuebra = 0
			End If

			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			vtDefRel(i).TituloCampo.Value = txTitCampo.Text
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			vtDefRel(i).TamanhoCampo = txTamCampo.Text
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			vtDefRel(i).OrdemCampo = txOrdemCampo.Text
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			vtDefRel(i).Mascara = P_grdMascara
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			vtDefRel(i).MascFormat = P_grdMascFormat
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			vtDefRel(i).DescrCampo.Value = lstCmpRelat.Text
			' Set once the selected row is written, before the re-sort.
			P_EstrAlterou = True

			' iMaiorOrdem collects the highest order number in the loop below and bounds the rebuild
			' loop.
			iMaiorOrdem = 0
			' Redim without preserve is enough because every row from 1 to nrComp is copied in
			' below. Row 0 stays unused.
			VBLibrary.VB6ArrayMethods.Redim6(vtDefRelAux, 0, lstCmpRelat.ListCount)
			For i = 1 To nrComp
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).Secao = vtDefRel(i).Secao
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).TabOrigem.Value = vtDefRel(i).TabOrigem.Value
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).DenomCampo.Value = vtDefRel(i).DenomCampo.Value
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).DenomCampoExpr.Value = vtDefRel(i).DenomCampoExpr.Value
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).TituloCampo.Value = vtDefRel(i).TituloCampo.Value
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).TamanhoCampo = vtDefRel(i).TamanhoCampo
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).TpCampo = vtDefRel(i).TpCampo
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).NatCampo = vtDefRel(i).NatCampo
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).NroFuncao = vtDefRel(i).NroFuncao
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).Totaliza = vtDefRel(i).Totaliza
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).ControleQuebra = vtDefRel(i).ControleQuebra
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).PagNova = vtDefRel(i).PagNova
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).Mascara = vtDefRel(i).Mascara
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).MascFormat = vtDefRel(i).MascFormat
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).CmpAtivo = vtDefRel(i).CmpAtivo
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).OrdemCampo = vtDefRel(i).OrdemCampo
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).DescrCampo.Value = vtDefRel(i).DescrCampo.Value
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				vtDefRelAux(i).DescrTabela.Value = vtDefRel(i).DescrTabela.Value
				'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				If vtDefRelAux(i).OrdemCampo > iMaiorOrdem Then
					'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
					iMaiorOrdem = vtDefRelAux(i).OrdemCampo
				End If
			Next i
			' Taken before Clear, which empties the list and resets ListCount to 0.
			nroCmpRelat = lstCmpRelat.ListCount
			lstCmpRelat.Clear()
			j = 0
			' Rebuilds vtDefRel and the list in ascending OrdemCampo, where iMaiorOrdem holds the
			' highest order number. With orders 3, 1 and 5, iMaiorOrdem is 5. k=1 puts the order-1
			' field at j=1, k=3 puts its field at j=2, k=5 puts its field at j=3, and k=2 and k=4
			' place nothing.
			For k = 1 To iMaiorOrdem
				For i = 1 To nroCmpRelat
					'UPGRADE_WARNING: Lower bound of array vtDefRelAux was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
					If vtDefRelAux(i).OrdemCampo = k Then
						j = j + 1
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).Secao = vtDefRelAux(i).Secao
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).TabOrigem.Value = vtDefRelAux(i).TabOrigem.Value
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).DenomCampo.Value = vtDefRelAux(i).DenomCampo.Value
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).DenomCampoExpr.Value = vtDefRelAux(i).DenomCampoExpr.Value
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).TituloCampo.Value = vtDefRelAux(i).TituloCampo.Value
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).TamanhoCampo = vtDefRelAux(i).TamanhoCampo
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).TpCampo = vtDefRelAux(i).TpCampo
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).NatCampo = vtDefRelAux(i).NatCampo
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).NroFuncao = vtDefRelAux(i).NroFuncao
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).Totaliza = vtDefRelAux(i).Totaliza
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).ControleQuebra = vtDefRelAux(i).ControleQuebra
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).PagNova = vtDefRelAux(i).PagNova
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).Mascara = vtDefRelAux(i).Mascara
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).MascFormat = vtDefRelAux(i).MascFormat
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).CmpAtivo = vtDefRelAux(i).CmpAtivo
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).DescrCampo.Value = vtDefRelAux(i).DescrCampo.Value
						'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
						vtDefRel(j).DescrTabela.Value = vtDefRelAux(i).DescrTabela.Value
                        'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
                        vtDefRel(j).OrdemCampo = vtDefRelAux(i).OrdemCampo

                        ' P_grhOpDenom chooses the label the list shows: 1 shows DescrCampo, any
                        ' other value shows DenomCampoExpr. The rebuilt list has no selection.
                        If P_grhOpDenom = 1 Then
                            'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
                            lstCmpRelat.AddItem(vtDefRel(j).DescrCampo.Value)
                        Else
                            'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
                            lstCmpRelat.AddItem(vtDefRel(j).DenomCampoExpr.Value)
                        End If
                        ' Each order number places at most one field. A field stays in the list
                        ' only while every order is unique and at least 1. A field with order 0,
                        ' or a second field sharing an order, is not copied back.
                        Exit For
					End If
				Next i
			Next k
		End If
	End Sub

	''' <summary>
	''' Reloads the selected field's stored values into the controls and discards unsaved edits.
	''' </summary>
	Private Sub cmdDefCmpCancela_Click() Handles cmdDefCmpCancela.Click
		Dim i As Short

		If lstCmpRelat.ListIndex <> -1 Then
			i = lstCmpRelat.ListIndex + 1
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			If vtDefRel(i).Secao = 9 Then

				opTpCampo(1).Value = True
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				If vtDefRel(i).Totaliza = 1 Then
					ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
				Else
					ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				End If
				ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked

			Else

				opTpCampo(0).Value = True
				ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				If vtDefRel(i).PagNova = 1 Then
					'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
					ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
				Else
					ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				End If
				'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
				If vtDefRel(i).ControleQuebra = 1 Then
					ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
				Else
					ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				End If
			End If

			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			txTitCampo.Text = Trim(vtDefRel(i).TituloCampo.Value)
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			txTamCampo.Text = Trim(CStr(vtDefRel(i).TamanhoCampo))
			'UPGRADE_WARNING: Lower bound of array vtDefRel was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9ADE-476D-A8A8-F7E748354B7C"'
			txOrdemCampo.Text = Trim(CStr(vtDefRel(i).OrdemCampo))

		End If
	End Sub

	''' <summary>
	''' Needs a selected field. The OK handler later copies P_grdMascara and P_grdMascFormat into
	''' that field.
	''' </summary>
	Private Sub cmdMascara_Click() Handles cmdMascara.Click

		If lstCmpRelat.ListIndex = -1 Then Exit Sub

		f77MascaraCampo.Show(1, Nothing)
	End Sub

End Class

' Edits the mask and format strings that GR_GRREL holds for a field, in one of three modes chosen
' with the opMasc option buttons. Form_Load picks the mode from the stored mask's first character,
' fills the text box and copies both stored strings into MascAux and MascAuxFormat. The toolbar's
' save button runs sSalva, which checks the text for the chosen mode and writes straight to
' GR_GRREL. Cancel writes the copies taken at load back to GR_GRREL, while exit unloads without
' restoring them. InitializeComponents must build the opMasc array before Form_Load reads it by
' index.
Partial Class f77MascaraCampo
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' Mask and format as they were when the form loaded, restored by CANCELA even after one or
	''' more saves.
	''' </summary>
	Dim MascAux As String = ""
	Dim MascAuxFormat As String = ""

	Public opMasc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()

		' This call is required by the Windows Form Designer.
		InitializeComponents()

	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub InitializeComponents()
		MyBase.ObjectIsInitializing = True
		InitializeComponent()
		opMasc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opMasc_002, opMasc_001, opMasc_000})
		MyBase.ObjectIsInitializing = False
	End Sub

	''' <summary>
	''' Checks txmascara against the selected option and writes it to GR_GRREL. Invalid input shows
	''' message 24, returns focus to the box and keeps the values GR_GRREL held.
	''' </summary>
	Private Sub sSalva()
		Dim sMasc As String = Trim(txmascara.Text)
		Dim iPos As Short
		' With empty text the loops below never run, so modes 0 and 1 accept it, and mode 1 stores
		' just ">".
		Dim iTam As Short = CShort(VBLibrary.VB6Methods.Len6(sMasc))
		Dim sPar As String = ""
		Dim iPosHifen As Short
		Dim sMascAnt As String = GR_GRREL.P_grdMascara
		Dim sFormatAnt As String = GR_GRREL.P_grdMascFormat

		' In this mode an unescaped N, D, L, E, A or F becomes "@". An escaped character is copied
		' as it is. A backslash is allowed only after a non-backslash. Any other unescaped
		' character is allowed only in the first position. Example: "NN\-NN" gives the format
		' "@@\-@@". "N-" is refused because "-" is neither first nor escaped.
		If opMasc(0).Value Then
			GR_GRREL.P_grdMascFormat = ""
			GR_GRREL.P_grdMascara = Trim(txmascara.Text)
			For iPos = 1 To iTam
				Select Case Mid(sMasc, iPos, 1)
					Case "N", "D"
						If iPos > 1 Then
							' Escaping is judged only from the previous character, so "\\" is
							' refused at the second backslash.
							If Mid(sMasc, iPos - 1, 1) = "\" Then
								GR_GRREL.P_grdMascFormat &= Mid(sMasc, iPos, 1)
							Else
								GR_GRREL.P_grdMascFormat &= "@"
							End If
						Else
							GR_GRREL.P_grdMascFormat &= "@"
						End If
					Case "L", "E"
						If iPos > 1 Then
							If Mid(sMasc, iPos - 1, 1) = "\" Then
								GR_GRREL.P_grdMascFormat &= Mid(sMasc, iPos, 1)
							Else
								GR_GRREL.P_grdMascFormat &= "@"
							End If
						Else
							GR_GRREL.P_grdMascFormat &= "@"
						End If
					Case "A", "F"
						If iPos > 1 Then
							If Mid(sMasc, iPos - 1, 1) = "\" Then
								GR_GRREL.P_grdMascFormat &= Mid(sMasc, iPos, 1)
							Else
								GR_GRREL.P_grdMascFormat &= "@"
							End If
						Else
							GR_GRREL.P_grdMascFormat &= "@"
						End If
					Case "\"
						If iPos > 1 Then
							If Mid(sMasc, iPos - 1, 1) = "\" Then
								CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
								txmascara.SetFocus()
								GoTo Recusa
							Else
								GR_GRREL.P_grdMascFormat &= "\"
							End If
						Else
							CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
							txmascara.SetFocus()
							GoTo Recusa
						End If
					Case " "
						If iPos > 1 Then
							If Mid(sMasc, iPos - 1, 1) = "\" Then
								GR_GRREL.P_grdMascFormat &= Mid(sMasc, iPos, 1)
							Else
								CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
								txmascara.SetFocus()
								GoTo Recusa
							End If
						Else
							CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
							txmascara.SetFocus()
							GoTo Recusa
						End If
					Case Else
						If iPos > 1 Then
							If Mid(sMasc, iPos - 1, 1) = "\" Then
								GR_GRREL.P_grdMascFormat &= Mid(sMasc, iPos, 1)
							Else
								CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
								txmascara.SetFocus()
								GoTo Recusa
							End If
						Else
							GR_GRREL.P_grdMascFormat &= Mid(sMasc, iPos, 1)
						End If
				End Select
			Next
		ElseIf opMasc(1).Value Then
			' Both strings take a ">" prefix, which Form_Load strips for display. The text must be
			' ";"-separated pairs, each with a "-" and something on both sides. Example: "1-A;2-B"
			' checks "1-A" at the ";", then appends the last character and checks "2-B".
			GR_GRREL.P_grdMascFormat = ">" & Trim(txmascara.Text)
			GR_GRREL.P_grdMascara = ">" & Trim(txmascara.Text)
			For iPos = 1 To iTam
				If Mid(sMasc, iPos, 1) <> ";" And iPos < iTam Then
					sPar &= Mid(sMasc, iPos, 1)
				Else
					' The last character is appended before the pair is checked, so a trailing ";"
					' leaves the pair ";" with no hyphen and is refused.
					If iPos = iTam Then
						sPar &= Mid(sMasc, iPos, 1)
					End If
					iPosHifen = CShort(InStr(sPar, "-"))
					If iPosHifen = 0 Then
						CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
						txmascara.SetFocus()
						GoTo Recusa
					End If
					If Strings.Left(sPar, iPosHifen - 1) = "" Or Mid(sPar, iPosHifen + 1) = "" Then
						CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
						txmascara.SetFocus()
						GoTo Recusa
					End If
					sPar = ""
				End If
			Next
		Else
			' Exit Sub is enough here because GR_GRREL has not been written yet in this mode.
			If Mid(sMasc, 1, 1) <> "#" Then
				CR77Lib.oErr.CR_Msg(24, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
				txmascara.SetFocus()
				Exit Sub
			End If
			GR_GRREL.P_grdMascFormat = Trim(txmascara.Text)
			GR_GRREL.P_grdMascara = Trim(txmascara.Text)
		End If
		' Reached only when the mask was accepted, because every refusal leaves through Recusa or
		' Exit Sub.
		CRTBAR1.CR_BotaoAtivo(CRToolBar80.crEnumTBBotoes.crTBSalva)
		Exit Sub
Recusa:
		' A refused mask leaves the mask and format that were stored before it.
		GR_GRREL.P_grdMascFormat = sFormatAnt
		GR_GRREL.P_grdMascara = sMascAnt
	End Sub

	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		' Any error in these branches is shown by CR_ExibeErros and then resumes at Sair, which
		' resets the mouse pointer.
		On Error GoTo TrataErro
		Select Case button.Key
			Case "SAI"
				VBLibrary.VB6Methods.Unload6(Me)
				Exit Sub
			Case "CANCELA"
				GR_GRREL.P_grdMascFormat = MascAuxFormat
				GR_GRREL.P_grdMascara = MascAux
				VBLibrary.VB6Methods.Unload6(Me)
				Exit Sub
			Case "SALVA"
				sSalva()
		End Select
Sair:
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
TrataErro:
		CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
		Resume Sair
	End Sub

	Private Sub Form_Load() Handles MyBase.Load
		CR77Lib.setaHelpContextID(Me)
		CR77LibView.CR_s76CenterForm(Me)
		CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
		CRTBAR1.CR_SetBarra("00011")
		' The ">" and "#" prefixes that sSalva writes are what select modes 1 and 2 here. Any
		' other first character, including an empty mask, falls back to mode 0.
		If Strings.Left(GR_GRREL.P_grdMascara, 1) = ">" Then
			txmascara.Text = Mid(GR_GRREL.P_grdMascara, 2)
			MascAux = GR_GRREL.P_grdMascara
			MascAuxFormat = GR_GRREL.P_grdMascFormat
			opMasc(1).Value = True
		ElseIf Strings.Left(GR_GRREL.P_grdMascara, 1) = "#" Then
			txmascara.Text = GR_GRREL.P_grdMascara
			MascAux = GR_GRREL.P_grdMascara
			MascAuxFormat = GR_GRREL.P_grdMascFormat
			opMasc(2).Value = True
		Else
			txmascara.Text = GR_GRREL.P_grdMascara
			MascAux = GR_GRREL.P_grdMascara
			MascAuxFormat = GR_GRREL.P_grdMascFormat
			opMasc(0).Value = True
		End If
	End Sub

	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
	End Sub

	''' <summary>
	''' The label describes the input that sSalva expects for the selected mode.
	''' </summary>
	Private Sub opMasc_Click(ByRef Index As Short)
		Select Case Index
			Case 0
				LbMasc.Caption = "Máscara"
			Case 1
				LbMasc.Caption = "Codificação de Campos"
			Case Else
				LbMasc.Caption = "Formatação (Ex.: Decimais #,##0.00 - Inteiros #)"
		End Select
	End Sub
End Class

' Edits three query fragments kept in shared variables (P_grhFROMFx, P_grhWHEREFx, P_grhORDERFx):
' load copies them into text boxes and clears P_EstrAlterou, then the toolbar either closes
' without saving or writes the boxes back and sets the flag.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class f77ClausulasFixas
	Inherits VBLibrary.VB6Form
	
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponents()
	End Sub
	
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub InitializeComponents()
		MyBase.ObjectIsInitializing = True
		InitializeComponent()
		MyBase.ObjectIsInitializing = False
	End Sub
	
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		On Error GoTo TrataErro
		
		Select Case button.Key
			
			' "SAI" has no body, so like "SALVA" and any unmatched key it drops past the Select
			' and saves; only "CANCELA" exits without saving.
			Case "SAI"
			Case "CANCELA"
				VBLibrary.VB6Methods.Unload6(Me)
				
				Exit Sub
			Case "SALVA" 
		End Select 
		
		P_grhFROMFx = txRelacionamentosFx.Text
		P_grhWHEREFx = txCondicaoFx.Text
		P_grhORDERFx = txClassificacaoFx.Text
		' Set to -1 only on save; load resets it to 0.
		P_EstrAlterou = - 1
		
		VBLibrary.VB6Methods.Unload6(Me)
		
		Exit Sub
TrataErro: 
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, CR_CRITICAL, "Operação", 0)
		
		Exit Sub
	End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
		Call setaHelpContextID(Me)
		Call CR_s76CenterForm(Me)
		
		Call CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
		Call CRTBAR1.CR_SetBarra("00011")
		
		txRelacionamentosFx.Text = P_grhFROMFx
		txCondicaoFx.Text = P_grhWHEREFx
		txClassificacaoFx.Text = P_grhORDERFx
		P_EstrAlterou = 0
		
	End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
		
	End Sub
	
	Private Sub txRelacionamentosFx_GotFocus() Handles txRelacionamentosFx.GotFocus
		Call CR77Lib.oErr.CR_Msg(CR_INFO_CLAUS_FXS13, MB_MSG, "Crítica")
	End Sub
End Class

' Maps rows of the GRL_RELATORIO table, keyed by company code and report code, to one in-memory
' line of report text at a time. A caller sets BD and the two key properties, then calls MontaSet,
' which queries every line for that key ordered by page and line number and loads the first row
' into the fields. LeProximo then advances the same open recordset and reloads the fields. Salva
' inserts the current field values as a new row, and Exclui deletes every row for the key pair.
' Results are reported through Retorno: 0 for success, 1 when there is no row to load, 2 on an
' error.
Option Strict Off
Option Explicit On

Imports ADODB

Friend Class o76ImagemRelatorio
	Implements IDisposable

	'Dependencies:
'CR77Lib
'CRSql
'CRErro
'Rotinas de Banco de Dados
	
	Private mvarCn As Connection
	''' <summary>
	''' Recordset opened by MontaSet and kept open as the cursor that LeProximo moves. It is closed
	''' only in Class_Terminate_VB6, which Dispose calls.
	''' </summary>
	Private mvarDset As Recordset
	Private mvarRetorno As Short
	''' <summary>
	''' Only the value -1 is checked, in MontaSet, where it stops the query. If TipoBanco is never
	''' set, it keeps the Short default of 0 and passes that check.
	''' </summary>
	Private mvarTipoBanco As Short
	
	Private mgrrCodEmpresa As String
	Private mgrrCodRelat As String
	Private mgrrNroPagina As Short
	Private mgrrNroLinha As Short
	Private mgrrTxLinha As String
	Private mgrrTxLinha1 As String
	Private mgrrTxLinha2 As String
	Private mgrrTxLinha3 As String
	Private mgrrTxLinha4 As String
	Private mgrrTxLinha5 As String
	Private mgrrTxLinha6 As String 
	
	Public Property CodEmpresa() As String
		Get
			CodEmpresa = mgrrCodEmpresa
		End Get
		Set(ByVal Value As String)
			mgrrCodEmpresa = Value
		End Set
	End Property

	Public Property CodRelat() As String
		Get
			CodRelat = mgrrCodRelat
		End Get
		Set(ByVal Value As String)
			mgrrCodRelat = Value
		End Set
	End Property

	Public Property NroPagina() As Short
		Get
			NroPagina = mgrrNroPagina
		End Get
		Set(ByVal Value As Short)
			mgrrNroPagina = Value
		End Set
	End Property

	Public Property NroLinha() As Short
		Get
			NroLinha = mgrrNroLinha
		End Get
		Set(ByVal Value As Short)
			mgrrNroLinha = Value
		End Set
	End Property

	Public Property txLinha() As String
		Get
			txLinha = mgrrTxLinha
		End Get
		Set(ByVal Value As String)
			mgrrTxLinha = Value
		End Set
	End Property

	Public Property txLinha1() As String
		Get
			txLinha1 = mgrrTxLinha1
		End Get
		Set(ByVal Value As String)
			mgrrTxLinha1 = Value
		End Set
	End Property

	Public Property txLinha2() As String
		Get
			txLinha2 = mgrrTxLinha2
		End Get
		Set(ByVal Value As String)
			mgrrTxLinha2 = Value
		End Set
	End Property

	Public Property txLinha3() As String
		Get
			txLinha3 = mgrrTxLinha3
		End Get
		Set(ByVal Value As String)
			mgrrTxLinha3 = Value
		End Set
	End Property

	Public Property txLinha4() As String
		Get
			txLinha4 = mgrrTxLinha4
		End Get
		Set(ByVal Value As String)
			mgrrTxLinha4 = Value
		End Set
	End Property

	Public Property txLinha5() As String
		Get
			txLinha5 = mgrrTxLinha5
		End Get
		Set(ByVal Value As String)
			mgrrTxLinha5 = Value
		End Set
	End Property

	Public Property txLinha6() As String
		Get
			txLinha6 = mgrrTxLinha6
		End Get
		Set(ByVal Value As String)
			mgrrTxLinha6 = Value
		End Set
	End Property

	
	Public Property BD() As Connection
		Get
			BD = mvarCn
		End Get
		Set(ByVal Value As Connection)
			mvarCn = Value
		End Set
	End Property
	
	Public ReadOnly Property Retorno() As Short
		Get
			Retorno = mvarRetorno
		End Get
	End Property
	
	Public WriteOnly Property TipoBanco() As Short
		Set(ByVal Value As Short)
			mvarTipoBanco = Value
		End Set
	End Property
	
	''' <summary>
	''' Builds one INSERT with literal values. The two key codes have their single quotes doubled,
	''' so a code O'K is written as 'O''K'. The seven text columns go through CR_fCheckTexto
	''' instead, and the two Short numbers are written unquoted. If BD was never set, Execute raises
	''' and the handler sets Retorno to 2.
	''' </summary>
	Public Sub Salva()
		
		Dim SQL As String
		
		On Error GoTo Trata_Erro
		
		SQL = "INSERT INTO " & "GRL_RELATORIO"
		SQL = SQL & "(grrCodEmpresa,grrCodRelat,grrNroPagina,grrNroLinha,"
		SQL = SQL & "grrTxLinha,grrTxLinha1,grrTxLinha2,grrTxLinha3,grrTxLinha4,grrTxLinha5,grrTxLinha6) VALUES ("
		
		SQL = SQL & "'" & Replace(mgrrCodEmpresa, "'", "''") & "',"
		SQL = SQL & "'" & Replace(mgrrCodRelat, "'", "''") & "',"
		SQL = SQL & mgrrNroPagina & ","
		SQL = SQL & mgrrNroLinha & ","
		SQL = SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrrTxLinha) & "',"
		SQL = SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrrTxLinha1) & "',"
		SQL = SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrrTxLinha2) & "',"
		SQL = SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrrTxLinha3) & "',"
		SQL = SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrrTxLinha4) & "',"
		SQL = SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrrTxLinha5) & "',"
		SQL = SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrrTxLinha6) & "')"

		mvarCn.Execute(SQL)
		
		mvarRetorno = 0
Fim:
		Exit Sub
		
Trata_Erro: 
		' Resume Fim clears the pending error before the method leaves through Exit Sub.
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
		mvarRetorno = 2
		Resume Fim
		
	End Sub
	
	''' <summary>
	''' Copies the current recordset row into the fields, turning a database null into an empty
	''' string or 0. With no recordset, or at end of file, it sets Retorno to 1 and leaves every
	''' field as it was.
	''' </summary>
	Private Sub sMoveDados()

		On Error GoTo Trata_Erro

		If mvarDset Is Nothing Then
			mvarRetorno = 1
			Exit Sub
		Else
			If mvarDset.EOF Then
				mvarRetorno = 1
				Exit Sub
			End If
		End If
		
		If IsDBNull(mvarDset("grrCodEmpresa").Value) Then
			mgrrCodEmpresa = ""
		Else
			mgrrCodEmpresa = mvarDset("grrCodEmpresa").Value
		End If

		If IsDBNull(mvarDset("grrCodRelat").Value) Then
			mgrrCodRelat = ""
		Else
			mgrrCodRelat = mvarDset("grrCodRelat").Value
		End If

		If IsDBNull(mvarDset("grrNroPagina").Value) Then
			mgrrNroPagina = 0
		Else
			mgrrNroPagina = mvarDset("grrNroPagina").Value
		End If

		If IsDBNull(mvarDset("grrNroLinha").Value) Then
			mgrrNroLinha = 0
		Else
			mgrrNroLinha = mvarDset("grrNroLinha").Value
		End If

		If IsDBNull(mvarDset("grrTxLinha").Value) Then
			mgrrTxLinha = ""
		Else
			mgrrTxLinha = mvarDset("grrTxLinha").Value
		End If

		If IsDBNull(mvarDset("grrTxLinha1").Value) Then
			mgrrTxLinha1 = ""
		Else
			mgrrTxLinha1 = mvarDset("grrTxLinha1").Value
		End If

		If IsDBNull(mvarDset("grrTxLinha2").Value) Then
			mgrrTxLinha2 = ""
		Else
			mgrrTxLinha2 = mvarDset("grrTxLinha2").Value
		End If

		If IsDBNull(mvarDset("grrTxLinha3").Value) Then
			mgrrTxLinha3 = ""
		Else
			mgrrTxLinha3 = mvarDset("grrTxLinha3").Value
		End If

		If IsDBNull(mvarDset("grrTxLinha4").Value) Then
			mgrrTxLinha4 = ""
		Else
			mgrrTxLinha4 = mvarDset("grrTxLinha4").Value
		End If

		If IsDBNull(mvarDset("grrTxLinha5").Value) Then
			mgrrTxLinha5 = ""
		Else
			mgrrTxLinha5 = mvarDset("grrTxLinha5").Value
		End If

		If IsDBNull(mvarDset("grrTxLinha6").Value) Then
			mgrrTxLinha6 = ""
		Else
			mgrrTxLinha6 = mvarDset("grrTxLinha6").Value
		End If
		
		mvarRetorno = 0

		Exit Sub
		
Trata_Erro: 
		
		' Ignore in CR_TrataErros resumes at the next field copy. Any other result stops
		' here and sets Retorno to 2, which can leave some fields from the new row and some from
		' the old one.
		If CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados") = vbIgnore Then
			Resume Next
		End If
		
		mvarRetorno = 2
		
	End Sub
	
	Public Sub MontaSet()

		On Error GoTo Trata_Erro

		Dim SQL As String
		
		If mvarCn Is Nothing Then
			Call CR77Lib.oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
			mvarRetorno = 2
			Exit Sub
		End If
		
		If mvarTipoBanco = -1 Then
			Call CR77Lib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
			mvarRetorno = 2
			Exit Sub
		End If
		
		' Because the old reference is dropped first, a query that fails below leaves mvarDset as
		' Nothing. A later LeProximo call then returns 1 instead of moving the earlier cursor.
		mvarDset = Nothing

		SQL = "SELECT * FROM GRL_RELATORIO"
		SQL = SQL & " WHERE "
		SQL = SQL & " grrCodEmpresa =$[" & mgrrCodEmpresa & "]"
		SQL = SQL & " AND grrCodRelat =$[" & mgrrCodRelat & "]"
		SQL = SQL & " ORDER BY grrNroPagina ASC, grrNroLinha ASC"

		With CR77Lib.oSQL
			' The statement goes through CR_Traduz, and only the text it leaves in CR_SQLGerado is
			' executed. When CR_Traduz returns False, that text is shown together with CR_MsgErro
			' and no query runs.
			If .CR_Traduz(SQL, False) Then
				mvarDset = mvarCn.Execute(.CR_SQLGerado, , 0)
			Else
				Call CR77Lib.oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
				mvarRetorno = 2
				Exit Sub
			End If
		End With

		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		
		sMoveDados()
		
		Exit Sub
		
		
Trata_Erro: 
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
		mvarRetorno = 2
		
	End Sub
	
	''' <summary>
	''' Deletes every line of the report for the current company and report code, whatever its page
	''' or line. NroPagina and NroLinha play no part here, and an open MontaSet recordset is left as
	''' it was.
	''' </summary>
	Public Sub Exclui()

		Dim SQL As String
		
		On Error GoTo Trata_Erro
		
		SQL = "DELETE FROM " & "GRL_RELATORIO "
		SQL = SQL & " WHERE grrCodEmpresa ='" & Replace(mgrrCodEmpresa, "'", "''") & "'"
		SQL = SQL & " AND grrCodRelat = '" & Replace(mgrrCodRelat, "'", "''") & "'"
		mvarCn.Execute(SQL)

		mvarRetorno = 0
		Exit Sub
		
Trata_Erro: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
		mvarRetorno = 2
	End Sub
	
	''' <summary>
	''' Advances the MontaSet cursor by one row and reloads the fields. Under On Error Resume Next,
	''' a failing step continues at the next statement instead of reaching a handler. Retorno
	''' therefore changes only through the explicit checks and through sMoveDados.
	''' </summary>
	Public Sub LeProximo()
        On Error Resume Next

		If mvarDset Is Nothing Then
			mvarRetorno = 1
			Exit Sub
		End If
		
		mvarDset.MoveNext()
		
		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		
		sMoveDados()
		
	End Sub
	
	Private Sub Class_Initialize_VB6()
	End Sub

	''' <summary>
	''' The code and text fields start as empty strings rather than Nothing. Page and line numbers
	''' keep their default of 0.
	''' </summary>
	Public Sub New()
		MyBase.New()
		mvarCn = Nothing
		mvarDset = Nothing

		'Inicializações necessárias às variáveis do objeto de negócio
		mgrrCodEmpresa = ""
		mgrrCodRelat = ""
		mgrrTxLinha = ""
		mgrrTxLinha1 = ""
		mgrrTxLinha2 = ""
		mgrrTxLinha3 = ""
		mgrrTxLinha4 = ""
		mgrrTxLinha5 = ""
		mgrrTxLinha6 = ""
		Class_Initialize_VB6()
	End Sub
	
	''' <summary>
	''' The recordset is closed only if one exists, so disposing an object whose MontaSet never ran,
	''' or failed, does not raise.
	''' </summary>
	Private Sub Class_Terminate_VB6()
		If Not mvarDset Is Nothing Then
			mvarDset.Close()
		End If
		mvarDset = Nothing
		
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	''' <summary>
	''' The recordset cleanup runs whether disposing is True or False. The connection held in BD is
	''' not closed here.
	''' </summary>
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		Class_Terminate_VB6()
	End Sub
	
End Class

' Wraps one row of the GRL_ESTR_DETALHE table as a set of properties backed by private fields,
' with routines that read, write and delete those rows over an ADODB connection supplied through
' BD. Reading works like a cursor: MontaSet counts the rows for CodRelat, opens a recordset
' ordered by section and field, and copies the first row into the fields through sMoveDados.
' LeProximo then advances and copies the next row. Callers check Retorno after each call to tell a
' loaded row from SemMais or Erro. Salva writes the current field values back, choosing INSERT or
' UPDATE from an existence query, and Exclui removes the report's rows. sCarregaCampos stands
' apart, filling a list box and three parallel arrays from DCN_CAMPO.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports VBLibrary
Friend Class o76EstrRelDetalhe
    Implements System.IDisposable

	''' <summary>
	''' Shared by every query in the class and Nothing until BD is set. MontaSet and sCarregaCampos
	''' test for it up front. fCalcNroRegs, Salva and Exclui use it directly, so without it they end
	''' in their error handlers.
	''' </summary>
	Private mvarCn As ADODB.Connection = Nothing 'local copy
	''' <summary>
	''' Opened by MontaSet and kept open between calls so LeProximo can keep moving through it. It
	''' is closed only when MontaSet replaces it or when Dispose runs.
	''' </summary>
	Private mvarDset As ADODB.Recordset = Nothing
	Private mvarRetorno As Short
    Private mvarTipoBanco As Short  'local copy
    ''' <summary>
    ''' Row count found by the last MontaSet call; stays 0 until MontaSet has run.
    ''' </summary>
    Private mvarNroRegs As Integer
	
	''' <summary>
	''' These fields map one to one onto GRL_ESTR_DETALHE columns. sMoveDados fills them from the
	''' current row and Salva writes them back. CodRelat, NroSecao and NroCampo together pick out
	''' the row that Salva looks up and updates.
	''' </summary>
	Dim mgrdCodRelat As String = ""
	Dim mgrdNroSecao As Short
	Dim mgrdNroCampoSecao As Short
	Dim mgrdNroCampo As Short
	Dim mgrdControleQuebra As Short
	Dim mgrdTabOrigem As String = ""
	Dim mgrdDenomCampo As String = ""
	Dim mgrdDenomCampoExpr As String = ""
	Dim mgrdTituloCampo As String = ""
	Dim mgrdTamanhoCampo As Short
	Dim mgrdTpCampo As Short
	Dim mgrdNatCampo As Short
	Dim mgrdNroFuncao As Short
    Dim mgrdTotaliza As Short
	Dim mgrdMascara As String = ""
	Dim mgrdMascFormat As String = ""
	Dim mgrdPagNova As Short
	
    ''' <summary>
    ''' When set to 1, sCarregaCampos shows cmpdescricao in the list. Any other value, including the
    ''' default 0, shows cmpNome.
    ''' </summary>
    Dim mvarOpDenom As Short    'Opção para Display do Campo

    Public WriteOnly Property opDenom() As Short
        Set(ByVal Value As Short)
            mvarOpDenom = Value
        End Set
    End Property

	Public Property CodRelat() As String
		Get
			CodRelat = mgrdCodRelat
		End Get
		Set(ByVal Value As String)
			mgrdCodRelat = Value
		End Set
	End Property
    ''' <summary>
    ''' Reads every DCN_CAMPO row for pTabela in cmpNroCampo order. The arrays are filled from index
    ''' 1, so index 0 is never written. Only types up to 10 reach the list box, while every row
    ''' reaches the arrays. With types 3, 12, 4, list item 1 is the third array entry, so positions
    ''' line up only while no type exceeds 10. ReDim Preserve trims or grows the caller's arrays to
    ''' the row count. With no rows the arrays are not resized at all.
    ''' </summary>
    Public Sub sCarregaCampos(ByVal pTabela As String, ByVal pLstCampos As VBLibrary.VB6ListBox, ByRef pvtTpCampo() As Short, ByRef pvtSzCampo() As Short, ByRef pvtCampos() As String)


        Dim orsPesq As ADODB.Recordset
        Dim mvarSQL As String = ""

        ' Without a connection it shows a message and sets Retorno to Erro, and the list and arrays
        ' are left untouched.
        If mvarCn Is Nothing Then
            VB6Methods.MsgBox6("oInforAlvo:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: Carga dos Campos")
            mvarRetorno = CR_MODULE_C.eRetorno.Erro
            Exit Sub
        End If

        On Error GoTo L_sCarregaCampos_Erro

        If Not orsPesq Is Nothing Then
            orsPesq.Close()
        End If

        pLstCampos.Clear()

        ' Doubling single quotes keeps the table name inside the SQL literal; O'X becomes 'O''X'.
        mvarSQL = "SELECT * FROM DCN_CAMPO WHERE cmpTabNome = '" & Replace(pTabela, "'", "''") & "'"
        mvarSQL = mvarSQL & " ORDER BY cmpNroCampo ASC"

        orsPesq = mvarCn.Execute(mvarSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim mvarCont As Short = 0

        Do While Not orsPesq.EOF

            ' Types above 10 are left out of the list but are still stored in the arrays below.
            If orsPesq.Fields("cmpTipo").Value <= 10 Then
                If mvarOpDenom = 1 Then
                    ' A NULL or blank description falls back to cmpNome, so no list entry is ever
                    ' empty because of a missing description.
                    If IsDBNull(orsPesq.Fields("cmpdescricao").Value) Then
                        pLstCampos.AddItem((orsPesq.Fields("cmpNome").Value))
                    Else
                        If Trim(orsPesq.Fields("cmpdescricao").Value) = "" Then
                            pLstCampos.AddItem((orsPesq.Fields("cmpNome").Value))

                        Else
                            pLstCampos.AddItem((orsPesq.Fields("cmpdescricao").Value))

                        End If
                    End If
                Else
                    pLstCampos.AddItem((orsPesq.Fields("cmpNome").Value))

                End If
            End If

            ' The counter is incremented before the resize, so the first row lands at index 1 and
            ' each array ends with an upper bound equal to the row count.
            mvarCont = mvarCont + 1

            ReDim Preserve pvtTpCampo(mvarCont)
            ReDim Preserve pvtSzCampo(mvarCont)
            ReDim Preserve pvtCampos(mvarCont)

            pvtTpCampo(mvarCont) = orsPesq.Fields("cmpTipo").Value
            pvtCampos(mvarCont) = (orsPesq.Fields("cmpNome").Value)

            ' Sets a display width for each type code. Type 10 takes cmpTamanho with a floor of 5:
            ' a size of 3 gives 5 and a size of 20 gives 20. Types 3, 4, 6, 7 and 8 get fixed
            ' widths, and every other code gets 10.
            Select Case orsPesq.Fields("cmpTipo").Value
                Case 3
                    pvtSzCampo(mvarCont) = 5
                Case 4
                    pvtSzCampo(mvarCont) = 10
                Case 6
                    pvtSzCampo(mvarCont) = 10
                Case 7
                    pvtSzCampo(mvarCont) = 13
                Case 8
                    pvtSzCampo(mvarCont) = 10
                Case 10
                    pvtSzCampo(mvarCont) = If(orsPesq.Fields("cmpTamanho").Value < 5, 5, orsPesq.Fields("cmpTamanho").Value)

                Case Else
                    pvtSzCampo(mvarCont) = 10
            End Select
            orsPesq.MoveNext()

        Loop

        ' Normal is set only after the whole result has been read.
        mvarRetorno = CR_MODULE_C.eRetorno.Normal

L_sCarregaCampos_Sai:
        ' Cleanup runs under Resume Next so a failing Close cannot jump back into the error
        ' handler.
        On Error Resume Next

        If Not orsPesq Is Nothing Then
            orsPesq.Close()
        End If

        orsPesq = Nothing
        Exit Sub

L_sCarregaCampos_Erro:

        ' On failure the list and arrays keep whatever rows were loaded before the error. Retorno
        ' becomes Erro and cleanup still runs.
        Call CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Carga dos Campos")

        mvarRetorno = CR_MODULE_C.eRetorno.Erro

        GoTo L_sCarregaCampos_Sai

    End Sub
	''' <summary>
	''' Counts the GRL_ESTR_DETALHE rows for the current CodRelat. On an error the handler reports
	''' it and the function returns its default of 0 without touching Retorno.
	''' </summary>
	Private Function fCalcNroRegs() As Integer

		Dim mvarSQL As String = ""
		
		On Error GoTo L_fCalcNroRegs_Erro
		
		mvarSQL = "SELECT count(*) as C FROM GRL_ESTR_DETALHE"
		
		mvarSQL = mvarSQL & " WHERE grdCodRelat ='" & Replace(mgrdCodRelat, "'", "''") & "'"
		
		Dim rsConta As ADODB.Recordset
		rsConta = mvarCn.Execute(mvarSQL, Options:=0)
		
		If rsConta.EOF Then
			fCalcNroRegs = 0
		Else
			fCalcNroRegs = rsConta.Fields("c").Value
		End If
		
L_fCalcNroRegs_Sai: 
		
		On Error Resume Next
		
		If Not rsConta Is Nothing Then
			rsConta.Close()
		End If
		rsConta = Nothing
		
		Exit Function
		
L_fCalcNroRegs_Erro: 
		
		Call CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Calcula Nro. Registos")
		Resume L_fCalcNroRegs_Sai
	End Function

	Public Property NroSecao() As Short
		Get
			NroSecao = mgrdNroSecao
		End Get
		Set(ByVal Value As Short)
			mgrdNroSecao = Value
		End Set
	End Property
	Public Property NroCampoSecao() As Short
		Get
			NroCampoSecao = mgrdNroCampoSecao
		End Get
		Set(ByVal Value As Short)
			mgrdNroCampoSecao = Value
		End Set
	End Property
	Public Property NroCampo() As Short
		Get
			NroCampo = mgrdNroCampo
		End Get
		Set(ByVal Value As Short)
			mgrdNroCampo = Value
		End Set
	End Property
	Public Property ControleQuebra() As Short
		Get
			ControleQuebra = mgrdControleQuebra
		End Get
		Set(ByVal Value As Short)
			mgrdControleQuebra = Value
		End Set
	End Property
	Public Property TabOrigem() As String
		Get
			TabOrigem = mgrdTabOrigem
		End Get
		Set(ByVal Value As String)
			mgrdTabOrigem = Value
		End Set
	End Property
	Public Property DenomCampo() As String
		Get
			DenomCampo = mgrdDenomCampo
		End Get
		Set(ByVal Value As String)
			mgrdDenomCampo = Value
		End Set
	End Property
	Public Property DenomCampoExpr() As String
		Get
			DenomCampoExpr = mgrdDenomCampoExpr
		End Get
		Set(ByVal Value As String)
			mgrdDenomCampoExpr = Value
		End Set
	End Property
	Public Property TituloCampo() As String
		Get
			TituloCampo = mgrdTituloCampo
		End Get
		Set(ByVal Value As String)
			mgrdTituloCampo = Value
		End Set
	End Property
	Public Property TamanhoCampo() As Short
		Get
			TamanhoCampo = mgrdTamanhoCampo
		End Get
		Set(ByVal Value As Short)
			mgrdTamanhoCampo = Value
		End Set
	End Property
	Public Property TpCampo() As Short
		Get
			TpCampo = mgrdTpCampo
		End Get
		Set(ByVal Value As Short)
			mgrdTpCampo = Value
		End Set
	End Property
	
	Public ReadOnly Property NroRegs() As Integer
		Get
			NroRegs = mvarNroRegs
		End Get
	End Property
	Public Property NatCampo() As Short
		Get
			NatCampo = mgrdNatCampo
		End Get
		Set(ByVal Value As Short)
			mgrdNatCampo = Value
		End Set
	End Property
	Public Property NroFuncao() As Short
		Get
			NroFuncao = mgrdNroFuncao
		End Get
		Set(ByVal Value As Short)
			mgrdNroFuncao = Value
		End Set
	End Property
    Public Property Totaliza() As Short
        Get
            Totaliza = mgrdTotaliza
        End Get
        Set(ByVal Value As Short)
            mgrdTotaliza = Value
        End Set
    End Property
	Public Property Mascara() As String
		Get
			Mascara = mgrdMascara
		End Get
		Set(ByVal Value As String)
			mgrdMascara = Value
		End Set
	End Property
	Public Property MascFormat() As String
		Get
			MascFormat = mgrdMascFormat
		End Get
		Set(ByVal Value As String)
			mgrdMascFormat = Value
		End Set
	End Property
	Public Property PagNova() As Short
		Get
			PagNova = mgrdPagNova
		End Get
		Set(ByVal Value As Short)
			mgrdPagNova = Value
		End Set
	End Property
	''' <summary>
	''' Must be set before MontaSet, Salva, Exclui or sCarregaCampos are called. Assigning a new
	''' connection only replaces the reference.
	''' </summary>
	Public Property BD() As ADODB.Connection
		Get
			BD = mvarCn
		End Get
        Set(ByVal Value As ADODB.Connection)

            mvarCn = Value

        End Set
    End Property
    ''' <summary>
    ''' Codes from CR_MODULE_C.eRetorno, plus the plain values 15 and 45 set directly in this
    ''' class.
    ''' </summary>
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
    ''' Loads the rows for CodRelat into mvarDset and fills the fields from the first row. Rows come
    ''' sorted by section and then field, which is the order LeProximo walks. If the report has no
    ''' rows, it returns SemMais and leaves the previous recordset and field values in place.
    ''' </summary>
    Public Sub MontaSet()

        Dim mvarSQL As String = ""

        If mvarCn Is Nothing Then
            VB6Methods.MsgBox6("oEstrRelDetalhe:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
            mvarRetorno = CR_MODULE_C.eRetorno.Erro
            Exit Sub
        End If

        On Error GoTo Err_MontaSet

        ' The count runs before the old recordset is closed, so an empty report exits without
        ' disturbing the current cursor. A failed count also returns 0 and therefore ends as
        ' SemMais rather than Erro.
        mvarNroRegs = fCalcNroRegs

        If mvarNroRegs = 0 Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
            Exit Sub
        End If

        If Not mvarDset Is Nothing Then
            mvarDset.Close()
            mvarDset = Nothing
        End If

        mvarSQL = "SELECT * FROM GRL_ESTR_DETALHE"
        mvarSQL = mvarSQL & " WHERE grdCodRelat ='" & Replace(mgrdCodRelat, "'", "''") & "'"

        mvarSQL = mvarSQL & " ORDER BY grdNroSecao, grdNroCampo ASC"

        mvarDset = mvarCn.Execute(mvarSQL, Options:=0)

        ' Checked again because the count and the select are separate queries.
        If mvarDset.EOF Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
            Exit Sub
        End If

        ' sMoveDados sets Retorno to Normal when the first row loads.
        sMoveDados()

        Exit Sub

Err_MontaSet:

        Call CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")

        mvarRetorno = CR_MODULE_C.eRetorno.Erro

    End Sub

    ''' <summary>
    ''' Compares pModo only with eModo.Inclusao, so any other value is handled as an update. First
    ''' it looks up the key (CodRelat, NroSecao, NroCampo). Row missing and Inclusao: INSERT. Row
    ''' missing and any other mode: Retorno 45, nothing written. Row present and Inclusao: Retorno
    ''' 15, nothing written. Row present and any other mode: UPDATE.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)

        Dim mvarSQL As String = ""
        Dim mvarInclusao As Short

        'pModo - 0) Alteracao
        '        1) Inclusao

        On Error GoTo L_Salva_Erro

        mvarSQL = "SELECT * FROM GRL_ESTR_DETALHE"
        mvarSQL = mvarSQL & " WHERE "
        mvarSQL = mvarSQL & " grdCodRelat ='" & Replace(mgrdCodRelat, "'", "''") & "'"
        mvarSQL = mvarSQL & " AND grdNroSecao = " & mgrdNroSecao
        mvarSQL = mvarSQL & " AND grdNroCampo = " & mgrdNroCampo

        Dim rsPesq As ADODB.Recordset

        rsPesq = mvarCn.Execute(mvarSQL, Options:=0)

        If rsPesq.EOF Then
            If pModo = CR_MODULE_C.eModo.Inclusao Then
                mvarInclusao = CR_MODULE_C.eModo.Inclusao
            Else
                mvarRetorno = 45
                GoTo L_Salva_Sai
            End If
        Else
            If pModo = CR_MODULE_C.eModo.Inclusao Then
                mvarRetorno = 15
                GoTo L_Salva_Sai
            Else
                mvarInclusao = CR_MODULE_C.eModo.Alteracao
            End If
        End If

L_Salva_Grava:
        If mvarInclusao = CR_MODULE_C.eModo.Inclusao Then
            ' The column list and the VALUES list must stay in the same order, 17 entries each. A
            ' new column has to be added to both lists, to the UPDATE branch and to sMoveDados.
            mvarSQL = "INSERT INTO GRL_ESTR_DETALHE("
            mvarSQL = mvarSQL & " grdCodRelat,"
            mvarSQL = mvarSQL & " grdNroSecao,"
            mvarSQL = mvarSQL & " grdNroCampoSecao,"
            mvarSQL = mvarSQL & " grdNroCampo,"
            mvarSQL = mvarSQL & " grdControleQuebra,"
            mvarSQL = mvarSQL & " grdTabOrigem,"
            mvarSQL = mvarSQL & " grdDenomCampo,"
            mvarSQL = mvarSQL & " grdDenomCampoExpr,"
            mvarSQL = mvarSQL & " grdTituloCampo,"
            mvarSQL = mvarSQL & " grdTamanhoCampo,"
            mvarSQL = mvarSQL & " grdTpCampo,"
            mvarSQL = mvarSQL & " grdNatCampo,"
            mvarSQL = mvarSQL & " grdNroFuncao,"
            mvarSQL = mvarSQL & " grdTotaliza,"
            mvarSQL = mvarSQL & " grdMascara,"
            mvarSQL = mvarSQL & " grdMascFormat,"
            mvarSQL = mvarSQL & "grdPagNova)"

            mvarSQL = mvarSQL & " VALUES ("
            ' The key text is escaped with Replace while the other text columns go through
            ' CR_fCheckTexto. Numeric fields are concatenated without quotes.
            mvarSQL = mvarSQL & "'" & Replace(mgrdCodRelat, "'", "''") & "',"
            mvarSQL = mvarSQL & mgrdNroSecao & ","
            mvarSQL = mvarSQL & mgrdNroCampoSecao & ","
            mvarSQL = mvarSQL & mgrdNroCampo & ","
            mvarSQL = mvarSQL & mgrdControleQuebra & ","
            mvarSQL = mvarSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrdTabOrigem) & "',"
            mvarSQL = mvarSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrdDenomCampo) & "',"
            mvarSQL = mvarSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrdDenomCampoExpr) & "',"
            mvarSQL = mvarSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrdTituloCampo) & "',"
            mvarSQL = mvarSQL & mgrdTamanhoCampo & ","
            mvarSQL = mvarSQL & mgrdTpCampo & ","
            mvarSQL = mvarSQL & mgrdNatCampo & ","
            mvarSQL = mvarSQL & mgrdNroFuncao & ","
            mvarSQL = mvarSQL & mgrdTotaliza & ","
            mvarSQL = mvarSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrdMascara) & "',"
            mvarSQL = mvarSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrdMascFormat) & "',"
            mvarSQL = mvarSQL & mgrdPagNova & ")"


        Else
            ' Every non-key column is rewritten. The three key columns appear only in the WHERE
            ' clause, so changing CodRelat, NroSecao or NroCampo before Salva points the update at
            ' a different row rather than renaming this one.
            mvarSQL = "UPDATE GRL_ESTR_DETALHE SET "
            mvarSQL = mvarSQL & "grdNroCampoSecao = " & mgrdNroCampoSecao & ","
            mvarSQL = mvarSQL & "grdControleQuebra = " & mgrdControleQuebra & ","
            mvarSQL = mvarSQL & "grdTabOrigem ='" & CR77Lib.oLib.CR_fCheckTexto(mgrdTabOrigem) & "',"
            mvarSQL = mvarSQL & "grdDenomCampo ='" & CR77Lib.oLib.CR_fCheckTexto(mgrdDenomCampo) & "',"
            mvarSQL = mvarSQL & "grdDenomCampoExpr ='" & CR77Lib.oLib.CR_fCheckTexto(mgrdDenomCampoExpr) & "',"
            mvarSQL = mvarSQL & "grdTituloCampo ='" & CR77Lib.oLib.CR_fCheckTexto(mgrdTituloCampo) & "',"
            mvarSQL = mvarSQL & "grdTamanhoCampo = " & mgrdTamanhoCampo & ","
            mvarSQL = mvarSQL & "grdTpCampo = " & mgrdTpCampo & ","
            mvarSQL = mvarSQL & "grdNatCampo = " & mgrdNatCampo & ","
            mvarSQL = mvarSQL & "grdNroFuncao = " & mgrdNroFuncao & ","
            mvarSQL = mvarSQL & "grdTotaliza = " & mgrdTotaliza & ","
            mvarSQL = mvarSQL & "grdMascara ='" & CR77Lib.oLib.CR_fCheckTexto(mgrdMascara) & "',"
            mvarSQL = mvarSQL & "grdMascFormat ='" & CR77Lib.oLib.CR_fCheckTexto(mgrdMascFormat) & "',"
            mvarSQL = mvarSQL & "grdPagNova = " & mgrdPagNova
            mvarSQL = mvarSQL & " WHERE "
            mvarSQL = mvarSQL & " grdCodRelat ='" & Replace(mgrdCodRelat, "'", "''") & "'"
            mvarSQL = mvarSQL & " AND grdNroSecao = " & mgrdNroSecao
            mvarSQL = mvarSQL & " AND grdNroCampo = " & mgrdNroCampo

        End If

        mvarCn.Execute(mvarSQL)

        mvarRetorno = CR_MODULE_C.eRetorno.Normal

' Reached both after a successful write and after the 15 and 45 early exits, so the lookup
' recordset is always closed.
L_Salva_Sai:

        On Error Resume Next

        If Not rsPesq Is Nothing Then
            rsPesq.Close()
        End If
        rsPesq = Nothing

        Exit Sub

L_Salva_Erro:

        ' Retry in the error handler runs the failing statement once more, so a failed
        ' existence query is repeated before the write.
        If CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva") = vbRetry Then
            Resume
        End If

        mvarRetorno = CR_MODULE_C.eRetorno.Erro

        Resume L_Salva_Sai

    End Sub
	
    ''' <summary>
    ''' Copies the current recordset row into the fields, turning NULL into 0 or an empty string. It
    ''' does not move the cursor. MontaSet and LeProximo call it only after confirming the recordset
    ''' is not at EOF.
    ''' </summary>
    Private Sub sMoveDados()

        On Error GoTo L_sMoveDados_Erro

        If mvarDset Is Nothing Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
            Exit Sub
        End If

        If mvarDset.EOF Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
            Exit Sub
        End If

        If IsDBNull(mvarDset.Fields("grdCodRelat").Value) Then
            mgrdCodRelat = ""
        Else
            mgrdCodRelat = mvarDset.Fields("grdCodRelat").Value
        End If
        If IsDBNull(mvarDset.Fields("grdNroSecao").Value) Then
            mgrdNroSecao = 0
        Else
            mgrdNroSecao = mvarDset.Fields("grdNroSecao").Value
        End If
        If IsDBNull(mvarDset.Fields("grdNroCampoSecao").Value) Then
            mgrdNroCampoSecao = 0
        Else
            mgrdNroCampoSecao = mvarDset.Fields("grdNroCampoSecao").Value
        End If
        If IsDBNull(mvarDset.Fields("grdNroCampo").Value) Then
            mgrdNroCampo = 0
        Else
            mgrdNroCampo = mvarDset.Fields("grdNroCampo").Value
        End If
        If IsDBNull(mvarDset.Fields("grdControleQuebra").Value) Then
            mgrdControleQuebra = 0
        Else
            mgrdControleQuebra = mvarDset.Fields("grdControleQuebra").Value
        End If
        If IsDBNull(mvarDset.Fields("grdTabOrigem").Value) Then
            mgrdTabOrigem = ""
        Else
            mgrdTabOrigem = mvarDset.Fields("grdTabOrigem").Value
        End If
        If IsDBNull(mvarDset.Fields("grdDenomCampo").Value) Then
            mgrdDenomCampo = ""
        Else
            mgrdDenomCampo = mvarDset.Fields("grdDenomCampo").Value
        End If
        If IsDBNull(mvarDset.Fields("grdDenomCampoExpr").Value) Then
            mgrdDenomCampoExpr = ""
        Else
            mgrdDenomCampoExpr = mvarDset.Fields("grdDenomCampoExpr").Value
        End If
        If IsDBNull(mvarDset.Fields("grdTituloCampo").Value) Then
            mgrdTituloCampo = ""
        Else
            mgrdTituloCampo = mvarDset.Fields("grdTituloCampo").Value
        End If
        If IsDBNull(mvarDset.Fields("grdTamanhoCampo").Value) Then
            mgrdTamanhoCampo = 0
        Else
            mgrdTamanhoCampo = mvarDset.Fields("grdTamanhoCampo").Value
        End If
        If IsDBNull(mvarDset.Fields("grdTpCampo").Value) Then
            mgrdTpCampo = 0
        Else
            mgrdTpCampo = mvarDset.Fields("grdTpCampo").Value
        End If
        If IsDBNull(mvarDset.Fields("grdNatCampo").Value) Then
            mgrdNatCampo = 0
        Else
            mgrdNatCampo = mvarDset.Fields("grdNatCampo").Value
        End If
        If IsDBNull(mvarDset.Fields("grdNroFuncao").Value) Then
            mgrdNroFuncao = 0
        Else
            mgrdNroFuncao = mvarDset.Fields("grdNroFuncao").Value
        End If
        If IsDBNull(mvarDset.Fields("grdTotaliza").Value) Then
            mgrdTotaliza = 0
        Else
            mgrdTotaliza = mvarDset.Fields("grdTotaliza").Value
        End If
        If IsDBNull(mvarDset.Fields("grdMascara").Value) Then
            mgrdMascara = ""
        Else
            mgrdMascara = mvarDset.Fields("grdMascara").Value
        End If
        If IsDBNull(mvarDset.Fields("grdMascFormat").Value) Then
            mgrdMascFormat = ""
        Else
            mgrdMascFormat = mvarDset.Fields("grdMascFormat").Value
        End If
        If IsDBNull(mvarDset.Fields("grdPagNova").Value) Then
            mgrdPagNova = 0
        Else
            mgrdPagNova = mvarDset.Fields("grdPagNova").Value
        End If

        mvarRetorno = CR_MODULE_C.eRetorno.Normal

        Exit Sub

L_sMoveDados_Erro:

        ' With vbIgnore, Resume Next skips just the failing assignment. That field keeps its
        ' previous value and the remaining fields still load. Otherwise Retorno becomes Erro and
        ' the fields stay partly updated.
        If CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados") = vbIgnore Then
            Resume Next
        End If

        mvarRetorno = CR_MODULE_C.eRetorno.Erro


    End Sub
	
    ''' <summary>
    ''' Deletes every row for CodRelat, ignoring NroSecao and NroCampo. It reports Normal even when
    ''' nothing matched, and leaves the open recordset and fields as they were.
    ''' </summary>
    Public Sub Exclui()

        Dim mvarSQL As String = ""

        On Error GoTo L_Exclui_Erro

        mvarSQL = "DELETE FROM GRL_ESTR_DETALHE WHERE grdCodRelat='" & Replace(mgrdCodRelat, "'", "''") & "'"

        mvarCn.Execute(mvarSQL)

        mvarRetorno = CR_MODULE_C.eRetorno.Normal

L_Exclui_Sai:

        Exit Sub

L_Exclui_Erro:

        Call CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")

        mvarRetorno = CR_MODULE_C.eRetorno.Erro

    End Sub
    ''' <summary>
    ''' Advances the cursor opened by MontaSet and loads the new row through sMoveDados. Once EOF is
    ''' reached, further calls keep returning SemMais: the MoveNext error is passed over by Resume
    ''' Next and EOF stays true.
    ''' </summary>
    Public Sub LeProximo()

        On Error Resume Next

        ' Without a prior MontaSet there is no recordset to read, and Retorno is set to SemMais.
        If mvarDset Is Nothing Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
            Exit Sub
        End If

        mvarDset.MoveNext()

        If mvarDset.EOF Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
            Exit Sub
        End If

        sMoveDados()

    End Sub

    Private Sub Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Closes only the recordset held between calls. The connection supplied through BD is left
    ''' open.
    ''' </summary>
    Private Sub Class_Terminate_VB6()

        On Error Resume Next

        If Not mvarDset Is Nothing Then
            mvarDset.Close()
        End If
        mvarDset = Nothing
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_VB6()
    End Sub
    ''' <summary>
    ''' Calls Dispose(True), which runs Class_Terminate_VB6 whatever the flag says. A second call
    ''' finds mvarDset Nothing and closes nothing more.
    ''' </summary>
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub
End Class

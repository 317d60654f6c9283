''' <summary>
''' Holds one report header row of GRL_ESTR_HEADER_N together with its clause texts kept in
''' GRL_HEADER_CLAUSULA, reading and writing both through an ADO connection the caller assigns to
''' BD. The caller sets BD and the selector properties, calls MontaSet to run a forward-only query
''' and copy the first row into the fields, then calls LeProximo to step through the remaining rows.
''' Salva inserts or updates the header from the fields and rewrites each clause as numbered
''' 255-character segments, while Exclui deletes the header and its clauses. MontaSet, Salva, Exclui
''' and LeProximo report their outcome in Retorno instead of raising: 0 success, 1 no row, 2 error,
''' 15 and 45 for save conflicts. Clause texts are reloaded on each row only when the mode argument
''' is 0.
''' </summary>
Friend Class o76EstrRelHeader
  Implements IDisposable

  'Banco de Dados de Trabalho
  Private mvarCn As ADODB.Connection
  'Dataset com resultado das consultas
  Private mvarDset As ADODB.Recordset
  'Variáveis Locais de Status
  Private mvarRetorno As Short
  Private mvarTipoBanco As Short
  ''' <summary>
  ''' Chooses the filter MontaSet builds: 1 selects one report by code, 2 selects by visibility
  ''' scope, and any other value returns every row.
  ''' </summary>
  Private mvarTpAcesso As Short
  ''' <summary>
  ''' 1 sorts by grhDenominacao and any other value by grhCodRelat; with TpAcesso 1 no ORDER BY is
  ''' added at all.
  ''' </summary>
  Private mvarOrdemSet As Short

  'Variáveis locais para preservar valores das Propriedades GR

  Private mgrhCodRelat As String
  Private mgrhDenominacao As String
  Private mgrhTituloRelat As String
  Private mgrhTipoRelat As Short
  ''' <summary>
  ''' The clause texts from here through RelTabelas, plus mgrhTipoSql, are not header columns; each
  ''' is stored as segments in GRL_HEADER_CLAUSULA under its own code: FROMFX, WHEREFX, ORDERFX,
  ''' WHERE, ORDER, TABELAS, TPSQL.
  ''' </summary>
  Private mgrhFROMFx As String
  Private mgrhWHEREFx As String
  Private mgrhORDERFx As String
  Private mgrhWHERE As String
  Private mgrhORDER As String
  Private mgrhRelTabelas As String
  ''' <summary>
  ''' In MontaSet mode 2, 0 or NULL means visible to everyone, 1 means visible to owners in LstPrfl
  ''' within module NroModulo, and 2 means visible only to IdDono.
  ''' </summary>
  Private mgrhEscopo As Short
  Private mgrhNroModulo As Short
  Private mgrhNivelAcesso As Short
  Private mgrhIdDono As String
  Private mgrhTipoSql As String
  Private mvarOpDenom As Short
  ''' <summary>
  ''' Inserted verbatim between the parentheses of IN (...), so it must already be a comma-separated
  ''' list of quoted SQL values, for example 'ADM','VEND'.
  ''' </summary>
  Private mvarLstPrfl As String

  Public WriteOnly Property opDenom() As Short
    Set(ByVal vNewValue As Short)
      mvarOpDenom = vNewValue
    End Set
  End Property

  Public WriteOnly Property LstPrfl() As String
    Set(ByVal vNewValue As String)
      mvarLstPrfl = vNewValue
    End Set
  End Property

  Public Property CodRelat() As String
    Get
      CodRelat = mgrhCodRelat
    End Get
    Set(ByVal vNewValue As String)
      mgrhCodRelat = vNewValue
    End Set
  End Property

  Public Property Denominacao() As String
    Get
      Denominacao = mgrhDenominacao
    End Get
    Set(ByVal vNewValue As String)
      mgrhDenominacao = vNewValue
    End Set
  End Property

  Public Property TipoSql() As String
    Get
      TipoSql = mgrhTipoSql
    End Get
    Set(ByVal vNewValue As String)
      mgrhTipoSql = vNewValue
    End Set
  End Property

  Public Property TituloRelat() As String
    Get
      TituloRelat = mgrhTituloRelat
    End Get
    Set(ByVal vNewValue As String)
      mgrhTituloRelat = vNewValue
    End Set
  End Property

  Public Property TipoRelat() As Short
    Get
      TipoRelat = mgrhTipoRelat
    End Get
    Set(ByVal vNewValue As Short)
      mgrhTipoRelat = vNewValue
    End Set
  End Property

  Public Property FROMFx() As String
    Get
      FROMFx = mgrhFROMFx
    End Get
    Set(ByVal vNewValue As String)
      mgrhFROMFx = vNewValue
    End Set
  End Property

  Public WriteOnly Property TpAcesso() As Short
    Set(ByVal vNewValue As Short)
      mvarTpAcesso = vNewValue
    End Set
  End Property

  Public Property WHEREFx() As String
    Get
      WHEREFx = mgrhWHEREFx
    End Get
    Set(ByVal vNewValue As String)
      mgrhWHEREFx = vNewValue
    End Set
  End Property

  Public Property ORDERFx() As String
    Get
      ORDERFx = mgrhORDERFx
    End Get
    Set(ByVal vNewValue As String)
      mgrhORDERFx = vNewValue
    End Set
  End Property

  Public Property WHERE() As String
    Get
      WHERE = mgrhWHERE
    End Get
    Set(ByVal vNewValue As String)
      mgrhWHERE = vNewValue
    End Set
  End Property

  Public Property ORDER() As String
    Get
      ORDER = mgrhORDER
    End Get
    Set(ByVal vNewValue As String)
      mgrhORDER = vNewValue
    End Set
  End Property

  Public Property RelTabelas() As String
    Get
      RelTabelas = mgrhRelTabelas
    End Get
    Set(ByVal vNewValue As String)
      mgrhRelTabelas = vNewValue
    End Set
  End Property

  Public Property Escopo() As Short
    Get
      Escopo = mgrhEscopo
    End Get
    Set(ByVal vNewValue As Short)
      mgrhEscopo = vNewValue
    End Set
  End Property

  Public Property NroModulo() As Short
    Get
      NroModulo = mgrhNroModulo
    End Get
    Set(ByVal vNewValue As Short)
      mgrhNroModulo = vNewValue
    End Set
  End Property

  Public Property NivelAcesso() As Short
    Get
      NivelAcesso = mgrhNivelAcesso
    End Get
    Set(ByVal vNewValue As Short)
      mgrhNivelAcesso = vNewValue
    End Set
  End Property

  Public Property IdDono() As String
    Get
      IdDono = mgrhIdDono
    End Get
    Set(ByVal vNewValue As String)
      ' Upper-cased on assignment; sMoveDados writes the field directly, so a value loaded from
      ' the database keeps its stored case.
      mgrhIdDono = UCase(vNewValue)
    End Set
  End Property

  Public Property BD() As ADODB.Connection
    Get
      BD = mvarCn
    End Get
    Set(ByVal vNewValue As ADODB.Connection)
      mvarCn = vNewValue
    End Set
  End Property

  ''' <summary>
  ''' 0 = success, 1 = no row (empty result or end of set), 2 = error, 15 = insert of an existing
  ''' code, 45 = update of a missing code.
  ''' </summary>
  Public ReadOnly Property Retorno() As Short
    Get
      Retorno = mvarRetorno
    End Get
  End Property

  Public WriteOnly Property TipoBanco() As Short
    Set(ByVal vNewValue As Short)
      mvarTipoBanco = vNewValue
    End Set
  End Property

  ''' <summary>
  ''' pModo is passed to sMoveDados for the first row: 0 also loads the seven clause texts, any
  ''' other value loads header columns only.
  ''' </summary>
  Public Sub MontaSet(Optional ByVal pModo As Short = 0)
    Dim W_SQL As String

    W_SQL = ""

    If mvarCn Is Nothing Then

      VBLibrary.VB6Methods.MsgBox6("oEstrRelHeader:Banco de Dados não informado!", vbCritical, "Método: MontaSet")
      ' No query runs and the fields keep their previous values.
      mvarRetorno = 2

    Else

      On Error GoTo MontaSet_Err

      ' Closing the previous set lets MontaSet be called again to restart or change the selection.
      If Not mvarDset Is Nothing Then
        mvarDset.Close()
        mvarDset = Nothing
      End If

      W_SQL = "SELECT * " _
            & "FROM GRL_ESTR_HEADER_N"

      If mvarTpAcesso = 1 Then 'Módulo administração
        ' Quotes are doubled so a code such as A'B becomes 'A''B' inside the literal.
        W_SQL = W_SQL & " WHERE grhCodRelat = '" & Replace(mgrhCodRelat, "'", "''") & "'"
      ElseIf mvarTpAcesso = 2 Then 'Geração de relatórios
        ' Example with NroModulo 3, IdDono ana and LstPrfl 'X': rows with scope 0 or NULL, scope 1
        ' with owner X in module 3, and scope 2 with owner ANA are returned.
        W_SQL = W_SQL & " WHERE (grhEscopo=0 OR grhEscopo is NULL) "
        W_SQL = W_SQL & " OR (grhEscopo=1 AND grhIdDono IN (" & mvarLstPrfl & ")"
        W_SQL = W_SQL & " AND grhNroModulo=" & mgrhNroModulo & ")"
        W_SQL = W_SQL & " OR (grhEscopo=2 AND grhIdDono='" & Replace(UCase(mgrhIdDono), "'", "''") & "')"
        If mvarOrdemSet = 1 Then
          W_SQL = W_SQL & " ORDER BY grhDenominacao"
        Else
          W_SQL = W_SQL & " ORDER BY grhCodRelat"
        End If
      ElseIf mvarOrdemSet = 1 Then
        W_SQL = W_SQL & " ORDER BY grhDenominacao"
      Else
        W_SQL = W_SQL & " ORDER BY grhCodRelat"
      End If

      ' The forward-only cursor only moves ahead; to read from the start again MontaSet must be
      ' rerun.
      mvarDset = mvarCn.Execute(W_SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

      If mvarDset.EOF Then
        ' The fields still hold whatever they held before the call.
        mvarRetorno = 1
      Else
        Call sMoveDados(pModo)
      End If

      Exit Sub

MontaSet_Err:

      ' Reports the error and sets 2; the jump lands on the exit label after the If block.
      Call CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
      mvarRetorno = 2
      GoTo MontaSet_Exit

    End If

MontaSet_Exit:

  End Sub

  ' Passa ordem do Set de saida
  Public WriteOnly Property OrdemSet() As Short
    Set(ByVal pOrdemSet As Short)
      mvarOrdemSet = pOrdemSet
    End Set
  End Property

  ''' <summary>
  ''' Looks up grhCodRelat first so the requested mode can be checked against whether the row
  ''' exists.
  ''' </summary>
  Public Sub Salva(ByVal pModo As Short)
    '****************************************************************
    '* Modo:
    '*  0 = Update;
    '*  1 = Insert;
    '*
    '****************************************************************
    Dim W_SQL As String
    Dim wRs As ADODB.Recordset
    Dim wModo As Short

    W_SQL = ""

    On Error GoTo Salva_Err

    'Verifica se o registro já existe ou não
    W_SQL = "SELECT * " _
          & "FROM GRL_ESTR_HEADER_N" _
          & " WHERE "

    W_SQL = W_SQL & " grhCodRelat ='" & Replace(mgrhCodRelat, "'", "''") & "'"

    wRs = mvarCn.Execute(W_SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

    ' Missing row: insert proceeds, update returns 45. Existing row: insert returns 15, update
    ' proceeds.
    If wRs.EOF Then
      If pModo = 1 Then
        wModo = 1
      Else
        mvarRetorno = 45
        GoTo Salva_Exit
      End If
    Else
      If pModo = 1 Then
        'ERRO: REGISTRO JÁ EXISTE
        mvarRetorno = 15
        GoTo Salva_Exit
      Else
        wModo = 0
      End If
    End If

Salva_Grava:

    If wModo = 1 Then
      W_SQL = "INSERT INTO GRL_ESTR_HEADER_N("

      W_SQL = W_SQL & " grhCodRelat,"
      W_SQL = W_SQL & " grhDenominacao,"
      W_SQL = W_SQL & " grhTituloRelat,"
      W_SQL = W_SQL & " grhTipoRelat,"
      W_SQL = W_SQL & " grhEscopo,"
      W_SQL = W_SQL & " grhNroModulo,"
      W_SQL = W_SQL & " grhNivelAcesso,"
      W_SQL = W_SQL & "grhIdDono)"

      W_SQL = W_SQL & " VALUES ("

      W_SQL = W_SQL & "'" & Replace(mgrhCodRelat, "'", "''") & "',"
      W_SQL = W_SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrhDenominacao) & "',"
      W_SQL = W_SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrhTituloRelat) & "',"
      ' Numeric fields are appended as bare digits, unquoted.
      W_SQL = W_SQL & mgrhTipoRelat & ","
      W_SQL = W_SQL & mgrhEscopo & ","
      W_SQL = W_SQL & mgrhNroModulo & ","
      W_SQL = W_SQL & mgrhNivelAcesso & ","
      W_SQL = W_SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mgrhIdDono) & "')"

    Else

      W_SQL = "UPDATE GRL_ESTR_HEADER_N SET "

      W_SQL = W_SQL & "grhDenominacao ='" & CR77Lib.oLib.CR_fCheckTexto(mgrhDenominacao) & "',"
      W_SQL = W_SQL & "grhTituloRelat ='" & CR77Lib.oLib.CR_fCheckTexto(mgrhTituloRelat) & "',"
      W_SQL = W_SQL & "grhTipoRelat = " & mgrhTipoRelat & ","
      W_SQL = W_SQL & "grhEscopo = " & mgrhEscopo & ","
      W_SQL = W_SQL & "grhNroModulo = " & mgrhNroModulo & ","
      W_SQL = W_SQL & "grhNivelAcesso = " & mgrhNivelAcesso & ","
      W_SQL = W_SQL & "grhIdDono ='" & CR77Lib.oLib.CR_fCheckTexto(mgrhIdDono) & "'"

      W_SQL = W_SQL & " WHERE "
      W_SQL = W_SQL & " grhCodRelat ='" & Replace(mgrhCodRelat, "'", "''") & "'"

    End If

    ' The header is written before the clauses, so when a clause save fails the header change is
    ' already stored and Retorno becomes 2.
    mvarCn.Execute(W_SQL)

    'Grava cláusulas

    If Not fSalvaClausula("FROMFX", mgrhFROMFx) OrElse
       Not fSalvaClausula("WHEREFX", mgrhWHEREFx) OrElse
       Not fSalvaClausula("ORDERFX", mgrhORDERFx) OrElse
       Not fSalvaClausula("WHERE", mgrhWHERE) OrElse
       Not fSalvaClausula("ORDER", mgrhORDER) OrElse
       Not fSalvaClausula("TABELAS", mgrhRelTabelas) OrElse
       Not fSalvaClausula("TPSQL", mgrhTipoSql) Then
      ' OrElse stops at the first failing clause; clauses after it keep the segments already
      ' stored.
      GoTo Salva_Falha
    End If

    mvarRetorno = 0

Salva_Exit:

    ' Runs on every exit path, including the 15 and 45 returns, so the lookup recordset is always
    ' closed.
    If Not wRs Is Nothing Then wRs.Close()
    wRs = Nothing

    Exit Sub

Salva_Err:

    ' Retry runs the failing statement again, so a failed existence check is repeated.
    If CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva") = vbRetry Then
      Resume
    End If
    mvarRetorno = 2
    ' Any answer other than retry reports 2 through Salva_Falha.
    Resume Salva_Falha

Salva_Falha:

    mvarRetorno = 2
    GoTo Salva_Exit

  End Sub

  ''' <summary>
  ''' Deletes every segment of this code and clause, then inserts the text in 255-character pieces
  ''' numbered from 1. Example: 600 characters gives 600 \ 255 = 2 plus one for the remainder 90, so
  ''' three rows holding characters 1-255, 256-510 and 511-600.
  ''' </summary>
  Private Function fSalvaClausula(ByVal pCodClausula As String, ByVal ptexto As String) As Boolean
    'Em ptexto vai o texto da clausula, que devera ser quebrada em
    'segmentos de 255 bytes. Os registros criados terao grhcodrelat,
    'grCodClausula, grhNroSegmento e grhTextoSegmento preeenchidos.
    Dim W_SQL As String
    ' Short limits the handled length to 32767; CShort fails above that, after the delete has
    ' already run, and the function returns False.
    Dim wLenTexto As Short
    Dim wTotSegmentos As Short
    Dim i As Short

    W_SQL = ""
    On Error GoTo Salva_Err

    fSalvaClausula = True

    'elimina registro antes de inserir
    W_SQL = "DELETE FROM GRL_HEADER_CLAUSULA "
    W_SQL = W_SQL & " WHERE grhCodRelat = '" & Replace(mgrhCodRelat, "'", "''") & "'"
    ' pCodClausula is not quote-doubled; the callers pass fixed codes without quotes.
    W_SQL = W_SQL & " AND grhCodClausula ='" & pCodClausula & "'"

    mvarCn.Execute(W_SQL)

    'grava segmentos
    wLenTexto = CShort(VBLibrary.VB6Methods.Len6(ptexto))

    ' An empty text leaves no rows, which fBuscaClausula reads back as an empty string.
    If wLenTexto <> 0 Then  'não precisa salvar se clausula estiver vazia

      wTotSegmentos = wLenTexto \ 255

      If wLenTexto Mod 255 > 0 Then wTotSegmentos = wTotSegmentos + 1

      For i = 0 To wTotSegmentos - 1
        W_SQL = "INSERT INTO GRL_HEADER_CLAUSULA "
        ' No column list is given, so the values depend on the table's column order: report code,
        ' clause code, segment number, segment text.
        W_SQL = W_SQL & " VALUES ("
        W_SQL = W_SQL & "'" & Replace(mgrhCodRelat, "'", "''") & "',"
        W_SQL = W_SQL & "'" & pCodClausula & "',"
        W_SQL = W_SQL & (i + 1) & ","
        W_SQL = W_SQL & "'" & CR77Lib.oLib.CR_fCheckTexto(Mid(ptexto, i * 255 + 1, 255)) & "')"
        mvarCn.Execute(W_SQL)
      Next

    End If

fSalvaClausula_Exit:

    Exit Function

Salva_Err:

    CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description,
                               0, "Método: SalvaClausula: " & pCodClausula)
    fSalvaClausula = False
    Resume fSalvaClausula_Exit

  End Function

  ''' <summary>
  ''' Joins the segments in grhNroSegmento order into ptexto; with no rows ptexto is "" and the
  ''' result is still True. On error it returns False and ptexto may hold a partial text.
  ''' </summary>
  Private Function fBuscaClausula(ByVal pCodClausula As String, ByRef ptexto As String) As Boolean
    'Tras em ptexto o conteudo completo da clausula.

    Dim W_SQL As String
    Dim wRs As ADODB.Recordset
    Dim wTexto As New VBLibrary.VB6FixedString(255)

    W_SQL = ""

    On Error GoTo fBuscaClausula_Err

    fBuscaClausula = True

    W_SQL = "SELECT * " _
          & "FROM GRL_HEADER_CLAUSULA"
    W_SQL = W_SQL & " WHERE "
    W_SQL = W_SQL & " grhCodRelat ='" & Replace(mgrhCodRelat, "'", "''") & "'"
    W_SQL = W_SQL & " AND grhCodClausula ='" & pCodClausula & "'"
    W_SQL = W_SQL & " ORDER BY grhNroSegmento"

    wRs = mvarCn.Execute(W_SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

    ptexto = ""

    Do While Not wRs.EOF
      ' Concatenating with "" turns a NULL segment into an empty string.
      ptexto = ptexto & ("" & wRs.Fields("grhTextoSegmento").Value)
      wRs.MoveNext()
    Loop

fBuscaClausula_Exit:

    If Not wRs Is Nothing Then
      wRs.Close()
      wRs = Nothing
    End If

    Exit Function

fBuscaClausula_Err:

    CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description,
                               0, "Método: fBuscaClausula: " & pCodClausula)
    fBuscaClausula = False
    Resume fBuscaClausula_Exit

  End Function

  ''' <summary>
  ''' Copies the current row into the fields, with NULL becoming "" for text, 0 for TipoRelat and -1
  ''' for NroModulo and NivelAcesso.
  ''' </summary>
  Private Sub sMoveDados(Optional ByVal pModo As Short = 0)

    On Error GoTo MoveDados_Err

    If IsDBNull(mvarDset.Fields("grhCodRelat").Value) Then
      mgrhCodRelat = ""
    Else
      mgrhCodRelat = mvarDset.Fields("grhCodRelat").Value
    End If

    If IsDBNull(mvarDset.Fields("grhDenominacao").Value) Then
      mgrhDenominacao = ""
    Else
      mgrhDenominacao = mvarDset.Fields("grhDenominacao").Value
    End If

    If IsDBNull(mvarDset.Fields("grhTituloRelat").Value) Then
      mgrhTituloRelat = ""
    Else
      mgrhTituloRelat = mvarDset.Fields("grhTituloRelat").Value
    End If

    If IsDBNull(mvarDset.Fields("grhTipoRelat").Value) Then
      mgrhTipoRelat = 0
    Else
      mgrhTipoRelat = mvarDset.Fields("grhTipoRelat").Value
    End If

    ' Prefixing "0" turns NULL into "0", which converts to 0; a value 2 gives "02", which converts
    ' to 2.
    mgrhEscopo = 0 & mvarDset.Fields("grhEscopo").Value

    If IsDBNull(mvarDset.Fields("grhNroModulo").Value) Then
      mgrhNroModulo = -1
    Else
      mgrhNroModulo = mvarDset.Fields("grhNroModulo").Value
    End If

    If IsDBNull(mvarDset.Fields("grhNivelAcesso").Value) Then
      mgrhNivelAcesso = -1
    Else
      mgrhNivelAcesso = mvarDset.Fields("grhNivelAcesso").Value
    End If

    ' Concatenation turns NULL into "".
    mgrhIdDono = "" & mvarDset.Fields("grhIdDono").Value

    'Se modo =0: Recupera cláusulas Originais
    If pModo <> 0 Then
      mvarRetorno = 0
      Exit Sub
    Else
      ' The first failing clause stops the loading: clauses before it hold the new row's text,
      ' those after it keep the previous row's text.
      If Not fBuscaClausula("FROMFX", mgrhFROMFx) Then GoTo MoveDados_Falha
      If Not fBuscaClausula("WHEREFX", mgrhWHEREFx) Then GoTo MoveDados_Falha
      If Not fBuscaClausula("ORDERFX", mgrhORDERFx) Then GoTo MoveDados_Falha
      If Not fBuscaClausula("WHERE", mgrhWHERE) Then GoTo MoveDados_Falha
      If Not fBuscaClausula("ORDER", mgrhORDER) Then GoTo MoveDados_Falha
      If Not fBuscaClausula("TABELAS", mgrhRelTabelas) Then GoTo MoveDados_Falha
      If Not fBuscaClausula("TPSQL", mgrhTipoSql) Then GoTo MoveDados_Falha

      mvarRetorno = 0
      Exit Sub
    End If

MoveDados_Err:

    ' If the user chooses ignore, execution resumes at the statement after the failing one;
    ' otherwise Retorno becomes 2.
    If CR77Lib.oErr.CR_ExibeErros(
                      Err.Number, Err.Description,
                      vbCritical,
                      "Método: MoveDados", 0) = vbIgnore _
                      Then
      Resume Next
    End If

MoveDados_Falha:

    mvarRetorno = 2

  End Sub

  ''' <summary>
  ''' Deletes by code without checking for the row first, so a code that does not exist still
  ''' returns 0.
  ''' </summary>
  Public Sub Exclui()
    Dim W_SQL As String

    W_SQL = ""

    On Error GoTo Exclui_Err

    W_SQL = "DELETE FROM GRL_ESTR_HEADER_N "
    W_SQL = W_SQL & " WHERE grhCodRelat = '" & Replace(mgrhCodRelat, "'", "''") & "'"
    mvarCn.Execute(W_SQL)

    W_SQL = "DELETE FROM GRL_HEADER_CLAUSULA "
    W_SQL = W_SQL & " WHERE grhCodRelat = '" & Replace(mgrhCodRelat, "'", "''") & "'"
    mvarCn.Execute(W_SQL)

    mvarRetorno = 0

Exclui_Exit:

    Exit Sub

Exclui_Err:

    CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description,
                               0, "Método: Exclui")
    mvarRetorno = 2
    GoTo Exclui_Exit

  End Sub

  ''' <summary>
  ''' Before any MontaSet, or once past the last row, returns 1; errors from MoveNext are ignored by
  ''' On Error Resume Next.
  ''' </summary>
  Public Sub LeProximo(Optional ByVal pModo As Short = 0)

    On Error Resume Next

    If mvarDset Is Nothing Then
      mvarRetorno = 1
      Exit Sub
    Else
      mvarDset.MoveNext()
      If mvarDset.EOF Then
        mvarRetorno = 1
      Else
        Call sMoveDados(pModo)
      End If
      Exit Sub
    End If

  End Sub

  Private Sub Class_Initialize_VB6()
  End Sub

  ''' <summary>
  ''' Closes only the recordset; the connection from BD is never closed by this class.
  ''' </summary>
  Private Sub Class_Terminate_VB6()

    On Error Resume Next

    If Not mvarDset Is Nothing Then
      mvarDset.Close()
    End If

    mvarDset = Nothing

  End Sub

  ''' <summary>
  ''' Text fields start as "" so SQL built before any load has valid empty literals; numeric fields
  ''' start at 0, so TpAcesso 0 means no filter.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    mvarCn = Nothing
    mvarDset = Nothing
    mgrhCodRelat = ""
    mgrhDenominacao = ""
    mgrhTituloRelat = ""
    mgrhFROMFx = ""
    mgrhWHEREFx = ""
    mgrhORDERFx = ""
    mgrhWHERE = ""
    mgrhORDER = ""
    mgrhRelTabelas = ""
    mgrhIdDono = ""
    mgrhTipoSql = ""
    mvarLstPrfl = ""
    Class_Initialize_VB6()
  End Sub

  Public Overloads Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

  ''' <summary>
  ''' The disposing flag is not examined; both paths only close the recordset.
  ''' </summary>
  Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
    Class_Terminate_VB6()
  End Sub

End Class

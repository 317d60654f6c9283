' One row of GRL_INFOR_ALVO_N (an "Informação Alvo", a ready-made view whose FROM/WHERE/ORDER a
' report copies as its fixed clauses), keyed by griCodInfAlvo + griTipoBanco, plus the
' dictionary lists (DCN_TABELA, DCN_CAMPO) its screens show.
Friend Class o76InformacaoAlvo

  'Banco de Dados de Trabalho
  Private mvarCn As ADODB.Connection
  'Dataset com resultado das consultas
  Private mvarDset As ADODB.Recordset
  'Variáveis Locais de Status
  Private mvarRetorno As Short
  Private mvarTpBanco As Short
  Private mvarTpAcesso As Short
  Private mvarOpDenom As Short

  'Variáveis locais para preservar valores das Propriedades GRI
  Private mgriCodInfAlvo As String = ""
  Private mgriTipoBanco As Short
  Private mgriDenominacao As String = ""
  Private mgriFROM As String = ""
  Private mgriWHERE As String = ""
  Private mgriORDER As String = ""
  Private mgriComentario As String = ""
  Private mgriRelTabelas As String = ""
  Private mgriPropSentenca As Short

  Public Property BD() As ADODB.Connection
    Get
      BD = mvarCn
    End Get
    Set(ByVal vNewValue As ADODB.Connection)
      mvarCn = vNewValue
    End Set
  End Property

  ' Classe do banco da sessão (HSIS.BDClasse).
  Public WriteOnly Property TpBanco() As Short
    Set(ByVal vNewValue As Short)
      mvarTpBanco = vNewValue
    End Set
  End Property

  ' Tipo de sentença da linha (0 Acc, 1 Ora, 2 Svr, 9 genérica): part of the key, and read back
  ' from each row that MontaSet and LeProximo load.
  Public Property TipoBanco() As Short
    Get
      TipoBanco = mgriTipoBanco
    End Get
    Set(ByVal vNewValue As Short)
      mgriTipoBanco = vNewValue
    End Set
  End Property

  ' 0 lists every row ordered by code; 1 reads the row of CodInfAlvo + TipoBanco.
  Public WriteOnly Property TpAcesso() As Short
    Set(ByVal vNewValue As Short)
      mvarTpAcesso = vNewValue
    End Set
  End Property

  ' 1 shows dictionary descriptions in the lists, any other value the names.
  Public WriteOnly Property opDenom() As Short
    Set(ByVal vNewValue As Short)
      mvarOpDenom = vNewValue
    End Set
  End Property

  Public Property CodInfAlvo() As String
    Get
      CodInfAlvo = mgriCodInfAlvo
    End Get
    Set(ByVal vNewValue As String)
      mgriCodInfAlvo = vNewValue
    End Set
  End Property

  Public Property Denominacao() As String
    Get
      Denominacao = mgriDenominacao
    End Get
    Set(ByVal vNewValue As String)
      mgriDenominacao = vNewValue
    End Set
  End Property

  Public Property FROM() As String
    Get
      FROM = mgriFROM
    End Get
    Set(ByVal vNewValue As String)
      mgriFROM = vNewValue
    End Set
  End Property

  Public Property WHERE() As String
    Get
      WHERE = mgriWHERE
    End Get
    Set(ByVal vNewValue As String)
      mgriWHERE = vNewValue
    End Set
  End Property

  Public Property ORDER() As String
    Get
      ORDER = mgriORDER
    End Get
    Set(ByVal vNewValue As String)
      mgriORDER = vNewValue
    End Set
  End Property

  Public Property Comentario() As String
    Get
      Comentario = mgriComentario
    End Get
    Set(ByVal vNewValue As String)
      mgriComentario = vNewValue
    End Set
  End Property

  ' Table names, each followed by a comma: "A,B,".
  Public Property RelTabelas() As String
    Get
      RelTabelas = mgriRelTabelas
    End Get
    Set(ByVal vNewValue As String)
      mgriRelTabelas = vNewValue
    End Set
  End Property

  ' 2 = feita pelo usuário; 1 = fornecida com o sistema.
  Public Property PropSentenca() As Short
    Get
      PropSentenca = mgriPropSentenca
    End Get
    Set(ByVal vNewValue As Short)
      mgriPropSentenca = vNewValue
    End Set
  End Property

  ' 0 = OK / row loaded; 1 = no row or end of set; 2 = error; 15 = key already exists on insert;
  ' 45 = key missing on update.
  Public ReadOnly Property Retorno() As Short
    Get
      Retorno = mvarRetorno
    End Get
  End Property

  Private Function fComando(ByVal pSql As String) As ADODB.Command
    fComando = New ADODB.Command
    fComando.ActiveConnection = mvarCn
    fComando.CommandText = pSql
    fComando.CommandType = ADODB.CommandTypeEnum.adCmdText
  End Function

  Private Sub sParTexto(ByVal oCmd As ADODB.Command, ByVal pNome As String, ByVal pTexto As String)
    oCmd.Parameters.Append(oCmd.CreateParameter(pNome, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(pTexto)), pTexto & ""))
  End Sub

  ' Appends the key, in the order "griCodInfAlvo = ? AND griTipoBanco = ?".
  Private Sub sParChave(ByVal oCmd As ADODB.Command)
    sParTexto(oCmd, "griCodInfAlvo", mgriCodInfAlvo)
    oCmd.Parameters.Append(oCmd.CreateParameter("griTipoBanco", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, , mgriTipoBanco))
  End Sub

  ''' <summary>
  ''' Runs the query and loads the first row. Retorno is 0 when a row is loaded, 1 when there are
  ''' none, 2 on error.
  ''' </summary>
  Public Sub MontaSet()
    Dim oCmd As ADODB.Command

    If mvarCn Is Nothing Then
      VBLibrary.VB6Methods.MsgBox6("oInforAlvo:Banco de Dados não informado!", vbCritical, "Método: MontaSet")
      mvarRetorno = 2
      Exit Sub
    End If

    On Error GoTo MontaSet_Err

    mvarDset = Nothing

    If mvarTpAcesso = 1 Then
      oCmd = fComando("SELECT * FROM GRL_INFOR_ALVO_N WHERE griCodInfAlvo = ? AND griTipoBanco = ?")
      sParChave(oCmd)
    Else
      ' Every sentence type is listed: the grid shows Acc/Ora/Svr/Gen side by side.
      oCmd = fComando("SELECT * FROM GRL_INFOR_ALVO_N ORDER BY griCodInfAlvo, griTipoBanco")
    End If

    mvarDset = oCmd.Execute()

    If mvarDset.EOF Then
      mvarRetorno = 1
    Else
      sMoveDados()
    End If

    Exit Sub

MontaSet_Err:

    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
    mvarRetorno = 2

  End Sub

  ''' <summary>
  ''' Walks the set opened by MontaSet. Retorno becomes 1 at the end or without a prior MontaSet.
  ''' </summary>
  Public Sub LeProximo()

    If mvarDset Is Nothing Then
      mvarRetorno = 1
      Exit Sub
    End If

    mvarDset.MoveNext()

    If mvarDset.EOF Then
      mvarRetorno = 1
    Else
      sMoveDados()
    End If

  End Sub

  ' Copies the current row into the properties; NULL becomes "" or 0.
  Private Sub sMoveDados()

    On Error GoTo MoveDados_Err

    With mvarDset
      mgriCodInfAlvo = "" & .Fields("griCodInfAlvo").Value
      mgriTipoBanco = CShort(0 & .Fields("griTipoBanco").Value)
      mgriDenominacao = "" & .Fields("griDenominacao").Value
      mgriFROM = "" & .Fields("griFROM").Value
      mgriWHERE = "" & .Fields("griWHERE").Value
      mgriORDER = "" & .Fields("griORDER").Value
      mgriComentario = "" & .Fields("griComentario").Value
      mgriRelTabelas = "" & .Fields("griRelTabelas").Value
      mgriPropSentenca = CShort(0 & .Fields("griPropSentenca").Value)
    End With

    mvarRetorno = 0
    Exit Sub

MoveDados_Err:

    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)
    mvarRetorno = 2

  End Sub

  ''' <summary>
  ''' pModo 1 inserts and needs the key to be absent (else Retorno 15); pModo 0 updates and needs
  ''' it to exist (else Retorno 45).
  ''' </summary>
  Public Sub Salva(ByVal pModo As Short)
    Dim oCmd As ADODB.Command
    Dim wRs As ADODB.Recordset

    On Error GoTo Salva_Err

    'Verifica se o registro já existe ou não
    oCmd = fComando("SELECT griCodInfAlvo FROM GRL_INFOR_ALVO_N WHERE griCodInfAlvo = ? AND griTipoBanco = ?")
    sParChave(oCmd)
    wRs = oCmd.Execute()

    If pModo = 1 And Not wRs.EOF Then
      'ERRO: REGISTRO JÁ EXISTE
      mvarRetorno = 15
      Exit Sub
    ElseIf pModo <> 1 And wRs.EOF Then
      mvarRetorno = 45
      Exit Sub
    End If

    ' Both statements take the same parameters in the same order, the key last.
    If pModo = 1 Then
      oCmd = fComando("INSERT INTO GRL_INFOR_ALVO_N (griDenominacao, griFROM, griWHERE, griORDER, griComentario, griRelTabelas, griPropSentenca, griCodInfAlvo, griTipoBanco) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)")
    Else
      oCmd = fComando("UPDATE GRL_INFOR_ALVO_N SET griDenominacao = ?, griFROM = ?, griWHERE = ?, griORDER = ?, griComentario = ?, griRelTabelas = ?, griPropSentenca = ? WHERE griCodInfAlvo = ? AND griTipoBanco = ?")
    End If
    sParTexto(oCmd, "griDenominacao", mgriDenominacao)
    sParTexto(oCmd, "griFROM", mgriFROM)
    sParTexto(oCmd, "griWHERE", mgriWHERE)
    sParTexto(oCmd, "griORDER", mgriORDER)
    sParTexto(oCmd, "griComentario", mgriComentario)
    sParTexto(oCmd, "griRelTabelas", mgriRelTabelas)
    oCmd.Parameters.Append(oCmd.CreateParameter("griPropSentenca", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, , mgriPropSentenca))
    sParChave(oCmd)
    oCmd.Execute()

    mvarRetorno = 0
    Exit Sub

Salva_Err:

    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0)
    mvarRetorno = 2

  End Sub

  ''' <summary>
  ''' Deletes the row of CodInfAlvo + TipoBanco.
  ''' </summary>
  Public Sub Exclui()
    Dim oCmd As ADODB.Command

    On Error GoTo Exclui_Err

    oCmd = fComando("DELETE FROM GRL_INFOR_ALVO_N WHERE griCodInfAlvo = ? AND griTipoBanco = ?")
    sParChave(oCmd)
    oCmd.Execute()

    mvarRetorno = 0
    Exit Sub

Exclui_Err:

    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Exclui", 0)
    mvarRetorno = 2

  End Sub

  ''' <summary>
  ''' Fills pLst with the dictionary tables, showing the description (the name when it is blank)
  ''' when opDenom is 1 and the name otherwise, ordered by the text shown. pvt(1..n) gets the
  ''' names, parallel to the list. pNaoUsado is not used (the callers pass "").
  ''' </summary>
  Public Sub sCarregaTabelas(ByVal pNaoUsado As String, ByVal pLst As VBLibrary.VB6ListBox, ByRef pvt() As String)
    Dim wRs As ADODB.Recordset
    Dim i As Short

    On Error GoTo CarregaTabelas_Err

    pLst.Clear()
    ReDim pvt(0)

    If mvarOpDenom = 1 Then
      wRs = fComando("SELECT tabNome, COALESCE(NULLIF(TRIM(tabDescricao), ''), tabNome) AS Texto FROM DCN_TABELA ORDER BY Texto").Execute()
    Else
      wRs = fComando("SELECT tabNome, tabNome AS Texto FROM DCN_TABELA ORDER BY Texto").Execute()
    End If

    Do While Not wRs.EOF
      pLst.AddItem(wRs.Fields("Texto").Value)
      i = i + 1
      ReDim Preserve pvt(i)
      pvt(i) = wRs.Fields("tabNome").Value
      wRs.MoveNext()
    Loop

    mvarRetorno = 0
    Exit Sub

CarregaTabelas_Err:

    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Carga das Tabelas", 0)
    mvarRetorno = 2

  End Sub

  ''' <summary>
  ''' Fills pLst with the fields of pTabela from DCN_CAMPO (types up to 10, in cmpNroCampo order),
  ''' showing the description (the name when it is blank) when opDenom is 1 and the name otherwise.
  ''' </summary>
  Public Sub sCarregaCampos(ByVal pLst As VBLibrary.VB6ListBox, ByVal pTabela As String)
    Dim oCmd As ADODB.Command
    Dim wRs As ADODB.Recordset

    If mvarCn Is Nothing Then
      VBLibrary.VB6Methods.MsgBox6("oInforAlvo:Banco de Dados não informado!", vbCritical, "Método: Carga dos Campos")
      mvarRetorno = 2
      Exit Sub
    End If

    On Error GoTo CarregaCampos_Err

    pLst.Clear()

    oCmd = fComando("SELECT cmpNome, cmpdescricao FROM DCN_CAMPO WHERE cmpTabNome = ? AND cmpTipo <= 10 ORDER BY cmpNroCampo")
    sParTexto(oCmd, "cmpTabNome", pTabela)
    wRs = oCmd.Execute()

    Do While Not wRs.EOF
      If mvarOpDenom = 1 And Trim("" & wRs.Fields("cmpdescricao").Value) <> "" Then
        pLst.AddItem(wRs.Fields("cmpdescricao").Value)
      Else
        pLst.AddItem(wRs.Fields("cmpNome").Value)
      End If
      wRs.MoveNext()
    Loop

    mvarRetorno = 0
    Exit Sub

CarregaCampos_Err:

    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Carga dos Campos", 0)
    mvarRetorno = 2

  End Sub

End Class

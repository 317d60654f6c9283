Option Strict Off
Option Explicit On
Imports VBLibrary

''' <summary>
''' Wraps the PARAMETRO_INSTALACAO table. Salva inserts one row built from the current property
''' values. Abre opens all rows ordered by sequence number and loads the first one into the
''' properties, and LeProximo loads each following row. Every method reports its outcome only
''' through Retorno, so callers loop while Retorno is Normal.
''' </summary>
Friend Class o76ParametroInicializacao : Implements IDisposable

    ' Variáveis locais para armazenar os valores das propriedades
    Private mvarCn As ADODB.Connection
    ''' <summary>
    ''' Kept open between Abre and LeProximo. LeProximo depends on Abre having filled it; with
    ''' Nothing here, MoveNext raises and LeProximo's handler runs.
    ''' </summary>
    Private mvarDset As ADODB.Recordset
    Private mvarBDClasse As Short

    Private mvarParNroSeq As Short
    Private mvarNomeParam As String = ""
    Private mvarParConteudo As String = ""

    ''' <summary>
    ''' Outcome of the last Salva, Abre or LeProximo, taken from CR_MODULE_C.eRetorno (Normal,
    ''' SemMais or Erro). LeProximo's error path stores -1 directly.
    ''' </summary>
    Private mvarRetorno As Short

    Public Property BDConexao() As ADODB.Connection
        Get
            Return mvarCn
        End Get
        Set(ByVal Value As ADODB.Connection)
            mvarCn = Value
        End Set
    End Property

    Public WriteOnly Property BDClasse() As Short
        Set(ByVal Value As Short)
            mvarBDClasse = Value
        End Set
    End Property

    Public ReadOnly Property Retorno() As Short
        Get
            Retorno = mvarRetorno
        End Get
    End Property

    Public Property NomeParam() As String
        Get
            NomeParam = mvarNomeParam
        End Get
        Set(ByVal Value As String)
            mvarNomeParam = Value
        End Set
    End Property

    Public Property NroParam() As Short
        Get
            NroParam = mvarParNroSeq
        End Get
        Set(ByVal Value As Short)
            mvarParNroSeq = Value
        End Set
    End Property

    Public Property Conteudo() As String
        Get
            Conteudo = mvarParConteudo
        End Get
        Set(ByVal Value As String)
            mvarParConteudo = Value
        End Set
    End Property

    ''' <summary>
    ''' Inserts one row through a parameterized command, so the three values travel as ADO
    ''' parameters rather than inside the SQL text. Success sets Retorno to Normal. Any ADO error is
    ''' shown through oErr.CR_ExibeErros and then sets Retorno to Erro, with nothing rethrown to the
    ''' caller.
    ''' </summary>
    Public Sub Salva()
        Dim sSql As String
        Dim oCmd As ADODB.Command
        On Error GoTo Error_Handler

        ' The placeholders are positional, so the three Append calls below must stay in the same
        ' order as this column list.
        sSql = "INSERT INTO PARAMETRO_INSTALACAO"
        sSql &= "(parInsNroSequencial,parInsNomeParametro,parInsConteudoParam)"
        sSql &= "VALUES("
        sSql &= "?,"
        sSql &= "?,"
        sSql &= "?)"

        oCmd = New ADODB.Command
        oCmd.ActiveConnection = CR77LibLogin.HSIS.BDConexao
        oCmd.CommandText = sSql
        oCmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        oCmd.Parameters.Append(oCmd.CreateParameter("parInsNroSequencial", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, , mvarParNroSeq))
        ' The declared size follows the text length with a floor of 1, so an empty value still
        ' gets a positive size: "ABC" gives 3, and "" or Nothing gives 1. Concatenating "" turns a
        ' Nothing string into an empty one.
        oCmd.Parameters.Append(oCmd.CreateParameter("parInsNomeParametro", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(mvarNomeParam)), mvarNomeParam & ""))
        oCmd.Parameters.Append(oCmd.CreateParameter("parInsConteudoParam", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(mvarParConteudo)), mvarParConteudo & ""))
        oCmd.Execute()

        mvarRetorno = CR_MODULE_C.eRetorno.Normal

        Exit Sub

Error_Handler:

        Dim iRet As Short
        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0)
        mvarRetorno = CR_MODULE_C.eRetorno.Erro
        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs SELECT * ordered by parInsNroSequencial and copies the first row into the properties.
    ''' An empty table gives SemMais and leaves the earlier property values in place. Errors set
    ''' Erro without showing a message, unlike Salva.
    ''' </summary>
    Public Sub Abre()
        Dim sSql As String
        On Error GoTo Error_Handler

        sSql = "SELECT * FROM PARAMETRO_INSTALACAO "
        sSql &= " ORDER BY parInsNroSequencial"
        ' The recordset is kept in mvarDset so that LeProximo can continue from this row.
        mvarDset = CR77LibLogin.HSIS.BDConexao.Execute(sSql, , 0)

        If mvarDset.EOF Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
        Else
            ' CShort raises on a Null sequence number, which sends control to Error_Handler and
            ' gives Erro.
            mvarParNroSeq = CShort(mvarDset.Fields("parInsNroSequencial").Value)
            ' Prefixing "" turns a Null column into an empty string. The content is trimmed below;
            ' the name is not.
            mvarNomeParam = "" & mvarDset.Fields("parInsNomeParametro").Value
            mvarParConteudo = Trim("" & mvarDset.Fields("parInsConteudoParam").Value)
            mvarRetorno = CR_MODULE_C.eRetorno.Normal
        End If


        Exit Sub

Error_Handler:

        mvarRetorno = CR_MODULE_C.eRetorno.Erro
        Exit Sub

    End Sub

    ''' <summary>
    ''' Advances the recordset that Abre opened and copies the next row into the properties. Call it
    ''' only after Abre returned Normal, and keep calling while Retorno stays Normal; passing the
    ''' last row gives SemMais.
    ''' </summary>
    Public Sub LeProximo()

        On Error GoTo Error_Handler

        mvarDset.MoveNext()
        If mvarDset.EOF Then
            mvarRetorno = CR_MODULE_C.eRetorno.SemMais
        Else
            mvarParNroSeq = CShort(mvarDset.Fields("parInsNroSequencial").Value)
            mvarNomeParam = "" & mvarDset.Fields("parInsNomeParametro").Value
            mvarParConteudo = Trim("" & mvarDset.Fields("parInsConteudoParam").Value)
            mvarRetorno = CR_MODULE_C.eRetorno.Normal
        End If

        Exit Sub

Error_Handler:

        mvarRetorno = -1
        Exit Sub

    End Sub
    ''' <summary>
    ''' Both VB6-style hooks only drop the reference to the recordset shared by Abre and LeProximo.
    ''' </summary>
    Private Sub Class_Initialize_VB6()
        On Error Resume Next

        mvarDset = Nothing

    End Sub
    Private Sub Class_Terminate_VB6()
        On Error Resume Next

        mvarDset = Nothing

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_VB6()
    End Sub
    ''' <summary>
    ''' Runs the same cleanup as the VB6 terminate hook and suppresses finalization.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(False)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub

End Class

''' <summary>
''' Report field definition with fixed-length text fields. A default structure leaves the six
''' VB6FixedString fields as Nothing, so build it with New(True) or call InitializeUDT before using
''' them or calling Clone.
''' </summary>
Friend Structure TD_DefRelat
    Implements ICloneable

    Dim Secao As Short
    Dim TabOrigem As VB6FixedString
    Dim DenomCampo As VB6FixedString
    Dim DenomCampoExpr As VB6FixedString
    Dim TituloCampo As VB6FixedString
    Dim TamanhoCampo As Short
    Dim TpCampo As Short
    Dim NatCampo As Short
    Dim NroFuncao As Short
    Dim MascFormat As String
    Dim Mascara As String
    Dim Totaliza As Short
    Dim PagNova As Short
    Dim ControleQuebra As Short
    Dim CmpAtivo As Short
    Dim DescrCampo As VB6FixedString
    Dim DescrTabela As VB6FixedString
    Dim OrdemCampo As Short

    ''' <summary>
    ''' The argument is ignored; it exists only to give the structure a constructor that runs
    ''' InitializeUDT.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    Public Sub InitializeUDT()
        ' Fixed widths are 40 for TabOrigem, 100 for both field names, 30 for the title and 60 for
        ' both descriptions.
        TabOrigem = New VB6FixedString(40)
        DenomCampo = New VB6FixedString(100)
        DenomCampoExpr = New VB6FixedString(100)
        TituloCampo = New VB6FixedString(30)
        DescrCampo = New VB6FixedString(60)
        DescrTabela = New VB6FixedString(60)
    End Sub
    ''' <summary>
    ''' Assigning Me copies every field at once. Each of the six VB6FixedString fields is then
    ''' replaced by its own Clone result, so the copy does not hold the original's instances.
    ''' </summary>
    Public Function Clone() As TD_DefRelat
        Dim r As TD_DefRelat = Me
        r.TabOrigem = TabOrigem.Clone()
        r.DenomCampo = DenomCampo.Clone()
        r.DenomCampoExpr = DenomCampoExpr.Clone()
        r.TituloCampo = TituloCampo.Clone()
        r.DescrCampo = DescrCampo.Clone()
        r.DescrTabela = DescrTabela.Clone()
        Return r
    End Function

    ''' <summary>
    ''' The explicit ICloneable member returns the typed Clone boxed as Object.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function

End Structure

' Campo do relatório em execução (f77RelatUsuario): cópia de GRL_ESTR_DETALHE mais CodifCmp.
Friend Structure TD_Relat
    Dim Secao As Short
    Dim NroCampoSecao As Short
    Dim NroCampo As Short
    Dim TabOrigem As String
    Dim DenomCampo As String
    Dim DenomCampoExpr As String
    Dim TituloCampo As String
    Dim TamanhoCampo As Short
    Dim TpCampo As Short
    Dim NatCampo As Short
    Dim NroFuncao As Short
    Dim MascFormat As String
    Dim Totaliza As Short
    Dim PagNova As Short
    Dim ControleQuebra As Short
    Dim CodifCmp As Short
End Structure

' Máscaras de privilégio do módulo
Friend Structure TD_Privilegio
    Dim GRDefRelat As String
    Dim GRExec As String
    Dim GRInfoAlvo As String
End Structure

Friend Structure TD_Recurso
    Dim CodRecurso As String
    Dim Privilegio As String
End Structure

' Tipos de Dados -------------------------------------------------
Friend Structure TD_CmpDeriv
    Implements ICloneable

    Dim TpCmpDeriv As Short
    Dim CmpBase As VB6FixedString
    Dim ExprCompl As VB6FixedString
    Dim NroFuncao As Short
    Dim TpCampo As Short

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Both derived-field texts are 100 characters wide, and Clone needs both of them to have been
    ''' created here first.
    ''' </summary>
    Public Sub InitializeUDT()
        CmpBase = New VB6FixedString(100)
        ExprCompl = New VB6FixedString(100)
    End Sub
    Public Function Clone() As TD_CmpDeriv
        Dim r As TD_CmpDeriv = Me
        r.CmpBase = CmpBase.Clone()
        r.ExprCompl = ExprCompl.Clone()
        Return r
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function


End Structure

Module GR_GRREL      
' Variaveis de privilegio de acesso
Public P_Priv As TD_Privilegio
''' <summary>
''' Filled and erased inside GR_fVerificaAcesso. ReDim P_Rec(5) gives indexes 0 to 5, of which only
''' 0 to 4 are set.
''' </summary>
Public P_Rec() As TD_Recurso

Public P_ModoOperacao As Short
Public P_CodRetorno As Short

' o conteudo das informacoes do alvo
Public P_griCodInfAlvo As String = ""
Public P_griDenominacao As String = ""
Public P_griFROM As String = ""
Public P_griWHERE As String = ""
Public P_griORDER As String = ""
Public P_griComentario As String = ""
Public P_griRelTabelas As String = ""
Public P_griPropSentenca As Short
Public P_griTipoBanco As Short
Public P_griOpDenom As Short

' o conteudo dos relatorios
Public P_grhCodRelat As String = ""
Public P_grhDenominacao As String = ""
Public P_grhFROMFx As String = ""
Public P_grhWHEREFx As String = ""
Public P_grhORDERFx As String = ""
Public P_grhWHERE As String = ""
Public P_grhORDER As String = ""
Public P_grhRelTabelas As String = ""
Public P_grhOpDenom As Short
Public P_grhEscopo As Short
Public P_grhModulo As Short
Public P_grhNivel As Short
Public P_grhAlterou As Object
Public P_grhTipoSql As String = ""
Public P_grhIdDono As String = ""


' o conteudo da definicao do relatorio
Public P_grdMascFormat As String = ""
Public P_grdMascara As String = ""


' o conteudo do cmp derivado
Public P_cpdCmpBase As String = ""
Public P_cpdCancela As Short
Public P_cpdExprCompl As String = ""
Public P_cpdTpCmpDeriv As Short
Public P_cpdNroFuncao As Short
Public P_cpdTpCampo As Short

' Levantamento de correcao bug 745 - Cargo nao troca I_sCodEmp pela CES_CARGO.CodEmpresa ao salvar
' no Audit.
' PATCH  745
Public vtNomeCampos(22, 4) As String
Public P_EstrAlterou As Short ' variavel que indica que a estrutura foi alterada

' PATCH  745
Public Function GR_fVerifSql745(ByVal pClausula As String) As Boolean

Dim iPos As Short
' CompareMethod.Text ignores case, so I_sCodEmp in any casing anywhere in the clause gives True.
' An empty clause, or one without it, gives False.
iPos = InStr(1, pClausula, "I_sCodEmp", CompareMethod.Text)
If iPos = 0 Then
iPos = InStr(1, pClausula, "i_scodemp", CompareMethod.Text)
If iPos = 0 Then
iPos = InStr(1, pClausula, "I_SCODEMP", CompareMethod.Text)
If iPos = 0 Then
	GR_fVerifSql745 = False
Else
	GR_fVerifSql745 = True
End If
Else
GR_fVerifSql745 = True
End If
Else
GR_fVerifSql745 = True
End If
End Function


''' <summary>
''' Fills rows 1 to 22 of vtNomeCampos and must run before GR_fTrocaNomes745, which reads them. The
''' replacement removes exactly the number of characters given in column 3. For row 2 that number is
''' 11, the length of crgCodCargo.
''' </summary>
Public Function GR_sCarregaNomes745()

' Variavel que vai receber o nome a ser substituido
' I_sCodEmp ---- [1,1]
    vtNomeCampos(1, 1) = "I_sCodEmp"
' Nome pelo qual sera substituido
' [1,2]
    vtNomeCampos(1, 2) = "HSIS.CodEmpresa"
' Tamanho do que devera ser substituido
' [1,3]
    vtNomeCampos(1, 3) = "9"
' Nome a ser substituido em maiusculas
' [1,4]
    vtNomeCampos(1, 4) = "I_SCODEMP"

    ' Rows are processed in ascending order. Text inserted by a later row, such as CES_CARGO from
    ' row 6, is never searched again by an earlier row such as row 3.
    vtNomeCampos(2, 1) = "crgCodCargo"
vtNomeCampos(2, 2) = "CodCargo"
vtNomeCampos(2, 3) = "11"
    vtNomeCampos(2, 4) = "CRGCODCARGO"

    vtNomeCampos(3, 1) = "CARGO"
vtNomeCampos(3, 2) = "CES_CARGO"
vtNomeCampos(3, 3) = "5"
    vtNomeCampos(3, 4) = "CARGO"

    vtNomeCampos(4, 1) = "crgCodCBO2002"
vtNomeCampos(4, 2) = "CodCBO2002"
vtNomeCampos(4, 3) = "13"
    vtNomeCampos(4, 4) = "CRGCODCBO2002"

    vtNomeCampos(5, 1) = "crgCodCBO"
vtNomeCampos(5, 2) = "CodCBO"
vtNomeCampos(5, 3) = "9"
    vtNomeCampos(5, 4) = "CRGCODCBO"

    vtNomeCampos(6, 1) = "crgCodEmpresa"
vtNomeCampos(6, 2) = "CES_CARGO.CodEmpresa"
vtNomeCampos(6, 3) = "13"
    vtNomeCampos(6, 4) = "CRGCODEMPRESA"

    vtNomeCampos(7, 1) = "crgDenominacao"
vtNomeCampos(7, 2) = "Denominacao"
vtNomeCampos(7, 3) = "14"
    vtNomeCampos(7, 4) = "CRGDENOMINACAO"

    vtNomeCampos(8, 1) = "horCodHorario"
vtNomeCampos(8, 2) = "CodHorario"
vtNomeCampos(8, 3) = "13"
    vtNomeCampos(8, 4) = "HORCODHORARIO"

    vtNomeCampos(9, 1) = "HORARIO"
vtNomeCampos(9, 2) = "RGL_HORARIO"
vtNomeCampos(9, 3) = "7"
    vtNomeCampos(9, 4) = "HORARIO"

    vtNomeCampos(10, 1) = "horCodEmpresa"
vtNomeCampos(10, 2) = "RGL_HORARIO.CodEmpresa"
vtNomeCampos(10, 3) = "13"
    vtNomeCampos(10, 4) = "HORCODEMPRESA"

    vtNomeCampos(11, 1) = "horDescricao"
vtNomeCampos(11, 2) = "Descricao"
vtNomeCampos(11, 3) = "12"
    vtNomeCampos(11, 4) = "HORDESCRICAO"

    vtNomeCampos(12, 1) = "horHorasFisicas"
vtNomeCampos(12, 2) = "CHMensal"
vtNomeCampos(12, 3) = "15"
    vtNomeCampos(12, 4) = "HORHORASFISICAS"

    vtNomeCampos(13, 1) = "horHorasSemanais"
vtNomeCampos(13, 2) = "CHSemanal"
vtNomeCampos(13, 3) = "16"
    vtNomeCampos(13, 4) = "HORHORASSEMANAIS"

    vtNomeCampos(14, 1) = "horHorasDiaPadrao"
vtNomeCampos(14, 2) = "CHDiaria"
vtNomeCampos(14, 3) = "17"
    vtNomeCampos(14, 4) = "HORHORASDIAPADRAO"

    vtNomeCampos(15, 1) = "horDiasValeTransp"
vtNomeCampos(15, 2) = "DiasValeTransporte"
vtNomeCampos(15, 3) = "17"
    vtNomeCampos(15, 4) = "HORDIASVALETRANSP"

    vtNomeCampos(16, 1) = "horDiasValeRefeicao"
vtNomeCampos(16, 2) = "DiasValeRefeicao"
vtNomeCampos(16, 3) = "19"
    vtNomeCampos(16, 4) = "HORDIASVALEREFEICAO"

    vtNomeCampos(17, 1) = "horTipoJornada"
vtNomeCampos(17, 2) = "TipoJornada"
vtNomeCampos(17, 3) = "14"
    vtNomeCampos(17, 4) = "HORTIPOJORNADA"

    ' Row 18 swaps each double quote for a single quote, one character at a time.
    vtNomeCampos(18, 1) = Chr(34)
vtNomeCampos(18, 2) = "'"
vtNomeCampos(18, 3) = "1"
    vtNomeCampos(18, 4) = Chr(34)

    vtNomeCampos(19, 1) = "'3'"
vtNomeCampos(19, 2) = "$[3]"
vtNomeCampos(19, 3) = "4"
    vtNomeCampos(19, 4) = "'3'"

    vtNomeCampos(20, 1) = "'3 '"
vtNomeCampos(20, 2) = "$[3 ]"
vtNomeCampos(20, 3) = "3"
    vtNomeCampos(20, 4) = "'3 '"

    vtNomeCampos(21, 1) = Chr(34) & "3" & Chr(34)
vtNomeCampos(21, 2) = "$[3]"
vtNomeCampos(21, 3) = "5"
    vtNomeCampos(21, 4) = Chr(34) & "3" & Chr(34)

    vtNomeCampos(22, 1) = Chr(34) & "3 " & Chr(34)
vtNomeCampos(21, 2) = "$[3 ]"
vtNomeCampos(22, 3) = "6"
    vtNomeCampos(22, 4) = Chr(34) & "3 " & Chr(34)

End Function


''' <summary>
''' Rewrites a clause by replacing every occurrence of column 1 with column 2 for rows 1 to 18 of
''' vtNomeCampos, in order. It returns 0 and puts the rewritten text in pRetClausula. If the text of
''' any of rows 12 to 16 is found, replacement stops; it then returns 1 and hands back the input
''' unchanged.
''' </summary>
Public Function GR_fTrocaNomes745(ByVal pClausula As String, ByRef pRetClausula As String) As Short

    ' Positions and lengths are Short, so a clause longer than 32767 characters raises an
    ' overflow, and this function has no handler.
    Dim iLen1 As Short
    Dim iPos As Short
    Dim sClausula As String
    Dim iMudou As Short
    Dim iCont As Short
    Dim iPosIni As Short

    sClausula = pClausula
    iMudou = 0
    iCont = 1

    Do
        iPosIni = 1
        Do
            ' The length is re-read on every pass because each replacement changes it.
            iLen1 = VB6Methods.Len6(sClausula)
            ' The search is case-sensitive. When column 1 is absent, the upper-case column 4 is
            ' tried only while CR77LibLogin.HSIS.BDClasse is 1; otherwise the row is finished.
            iPos = InStr(iPosIni, sClausula, vtNomeCampos(iCont, 1), CompareMethod.Binary)
            If iPos = 0 Then
                If CR77LibLogin.HSIS.BDClasse <> 1 Then
                    Exit Do
                End If
                iPos = InStr(iPosIni, sClausula, vtNomeCampos(iCont, 4), CompareMethod.Binary)
                If iPos = 0 Then
                    Exit Do
                End If
            End If
            ' Setting iCont to 19 makes the increment below pass 18, so the outer loop ends and
            ' iMudou selects the original clause.
            If iCont = 12 Or iCont = 13 Or iCont = 14 Or iCont = 15 Or iCont = 16 Then
                iMudou = 1
                iCont = 19
                Exit Do
            End If
            ' Example: "x = I_sCodEmp" is 13 characters long, and row 1 is found at position 5.
            ' Left gives "x = ", then "HSIS.CodEmpresa" is added, then Right(13 - (4 + 9)) adds
            ' nothing. The result is "x = HSIS.CodEmpresa".
            sClausula = Left(sClausula, iPos - 1) & vtNomeCampos(iCont, 2) & Right(sClausula, CInt(iLen1 - (iPos - 1 + Val(vtNomeCampos(iCont, 3)))))
            ' The next search starts just after the inserted text. Without this, a replacement
            ' that contains its own search text, like CARGO becoming CES_CARGO, would be found
            ' again on every pass.
            iPosIni = iPos + VB6Methods.Len6(vtNomeCampos(iCont, 2))
        Loop
        iCont = iCont + 1
        If iCont > 18 Then
            Exit Do
        End If
    Loop

    If iMudou = 0 Then
        pRetClausula = sClausula
    Else
        pRetClausula = pClausula
    End If
    GR_fTrocaNomes745 = iMudou

End Function

''' <summary>
''' Adds each access level's Denominacao to the combo and stores NroNvlAcesso as item data, while
''' Retorno stays 0. If MontaSet returns nonzero, only "Supervisor" is added. On Error Resume Next
''' makes any failure skip silently. The combo must start empty, because item data is written at
''' indexes counted from 0.
''' </summary>
Public Sub GR_sLoadAccNvl(ByRef pCmb As VB6ComboBox)

' Variables
Dim iCont As Short
    Dim oNvl As New oNivelAcesso

' Begin subroutine
On Error Resume Next

With oNvl
        .BD = HSIS.BDConexao
        ' Montagem do Set

        .MontaSet()

' Deal with reply
If .Retorno <> 0 Then
pCmb.AddItem("Supervisor", -1)
Else
iCont = 0
Do While .Retorno = 0
                pCmb.AddItem(.Denominacao, -1)
	pCmb.ItemData(iCont) = CInt(.NroNvlAcesso)
	iCont = iCont + 1
	.LeProximo()
Loop 
End If
End With ' oNvl

' Selects the first entry, whether it is a level or the Supervisor fallback.
pCmb.ListIndex = 0
    oNvl = Nothing

End Sub



''' <summary>
''' Starts P_Priv with full masks and returns True at once for level 0 users. For other users, it
''' loads privileges for five resources from CRSegMgr80.RecursoSistema, copies them into the masks
''' and disables every CR77LibView.FMDI menu whose privilege check fails. It returns False when the
''' lookup answers crNegado or when an error occurs.
''' </summary>
Public Function GR_fVerificaAcesso() As Boolean

Dim iCont As Short
Dim iBypass As Short

On Error GoTo Err_Recovery

Dim oSeg As New CRSegMgr80.RecursoSistema

GR_fVerificaAcesso = True

With P_Priv
' These defaults stay in place for level 0 users, since they exit before any lookup.
.GRDefRelat = "1111"
.GRExec = "0001"
.GRInfoAlvo = "1111"
End With

' Se for um supervisor cai fora
If HSIS.UsrNivel = 0 Then Exit Function

' Verifica com o AdmMgr (Caso o nivel nao seja Supervisor)
' Nesse caso passam 5 recursos: (Banco de Dados, Info.Alvo, Desenv., Relat. e Execucao)
ReDim P_Rec(5)
' Each slot starts with the user's level privilege, so a resource that the lookup does not return
' keeps that value.
For iCont = 0 To 4
P_Rec(iCont).Privilegio = HSIS.UsrPrivilegioNivel
VB6Methods.DoEvents6()
Next iCont
VB6Methods.DoEvents6()
' Seta os codigos dos recursos para verificacao no AdmMgr
P_Rec(0).CodRecurso = "CADASTRO"
P_Rec(1).CodRecurso = "INFALVO"
P_Rec(2).CodRecurso = "DESENV"
P_Rec(3).CodRecurso = "RELAT"
P_Rec(4).CodRecurso = "EXECUTE"

With oSeg
        .NroModulo = HSIS.NroModulo
        .CodUsuario = HSIS.UsrNome
        .CustomID = HSIS.CustomID
        .BuscaRecurso(CRSegMgr80.crEnumModoBusca.crBscTodos)
If .Retorno = CRSegMgr80.crEnumRetorno.crNegado Then
GR_fVerificaAcesso = False
GoTo Fim_Verificacao
Else
Do While .Retorno = CRSegMgr80.crEnumRetorno.crSucesso
	
	' A RELAT or EXECUTE item writes both slots 3 and 4, so whichever of the two arrives last sets
	' both.
	Select Case .ItemID
		Case "CADASTRO"
			P_Rec(0).Privilegio = .PrivilegioIndividual
		Case "INFALVO"
			P_Rec(1).Privilegio = .PrivilegioIndividual
		Case "DESENV"
			P_Rec(2).Privilegio = .PrivilegioIndividual
		Case "RELAT", "EXECUTE"
			P_Rec(3).Privilegio = .PrivilegioIndividual
			P_Rec(4).Privilegio = .PrivilegioIndividual
	End Select
	
                .BuscaProximo(CRSegMgr80.crEnumModoBusca.crBscTodos)
	VB6Methods.DoEvents6()
Loop 
End If
End With ' oSeg

' Order matters here: slot 0 (CADASTRO) sets iBypass before slot 1 (INFALVO) reads it. When
' Cadastros is disabled, GRInfoAlvo keeps its default and its submenu is not touched. Slots 3 and
' 4 both reach the RELAT/EXECUTE case, which runs twice with the same privilege.
For iCont = 0 To 4
Select Case P_Rec(iCont).CodRecurso
' O recurso de Banco de Dados bloqueia o menu Cadastros e todos os seus sub-recursos (Nao os seguintes)
Case "CADASTRO"
                If Not CR77Lib.CR_f76ChecaUsrPriv(P_Rec(iCont).Privilegio, CRSegMgr80.crEnumPrivilegios.crPrivExec, 1) Then
                    CR77LibView.FMDI.mnuCadastros.Enabled = False
                    iBypass = 1
                Else
                    iBypass = 0
                End If
            ' O recurso de Definicao de Info.Alvo
' (Se Banco de Dados tambem estiver bloqueado, nao faz nada, pois ja esta bloqueado)
Case "INFALVO"
	If iBypass = 0 Then
		P_Priv.GRInfoAlvo = P_Rec(iCont).Privilegio
		If Not CR77Lib.CR_f76ChecaUsrPriv(P_Priv.GRInfoAlvo, CRSegMgr80.crEnumPrivilegios.crPrivExec, 1) Then
			CR77LibView.FMDI.mnuCadOpc(0).Enabled = False
		End If
	End If
' O recurso de Definicao de Desenvolvimento de Relatorios bloqueia o menu Desenvolvimento
Case "DESENV"
                P_Priv.GRDefRelat = P_Rec(iCont).Privilegio
                If Not CR77Lib.CR_f76ChecaUsrPriv(P_Priv.GRDefRelat, CRSegMgr80.crEnumPrivilegios.crPrivExec, 1) Then
                    CR77LibView.FMDI.mnuDesenv.Enabled = False
                    CR77LibView.FMDI.mnuDesenvOpc(0).Enabled = False
                End If
            ' O recurso de Execucao de Relatorios bloqueia o menu Relatorios (Executar, etc...)
Case "RELAT", "EXECUTE"
                P_Priv.GRExec = P_Rec(iCont).Privilegio
                If Not CR77Lib.CR_f76ChecaUsrPriv(P_Priv.GRExec, CRSegMgr80.crEnumPrivilegios.crPrivExec, 1) Then
                    CR77LibView.FMDI.mnuRelat.Enabled = False
                    CR77LibView.FMDI.mnuRelatOpc(0).Enabled = False
                End If
        End Select
        VB6Methods.DoEvents6()
    Next iCont

Fim_Verificacao:
oSeg = Nothing
' Each path past the level 0 check ends here, including the crNegado exit and the error path.
' P_Rec therefore holds no entries after the call.
VB6ArrayMethods.Erase6(P_Rec)
Exit Function

Err_Recovery: 
    iCont = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Verificação de Acesso", 0)
GR_fVerificaAcesso = False
' Resume jumps to the cleanup, so oSeg and P_Rec are released after an error too, while the False
' result is kept.
Resume Fim_Verificacao

End Function
End Module

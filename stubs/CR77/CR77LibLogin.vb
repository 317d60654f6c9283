' Stand-in for the vendor's CR77LibLogin module: the session record (HSIS), the login data from the
' command line, the settings file (ZalveLin.ini, or the file named by ZALVELIN_INI), the connection,
' sign-in without a password, the licence and key checks (they always refuse), and the start-up of
' the module and of a company.
Public Class CR_TSessao
    Public NroModulo As Short
    Public NroChaveModKey As Integer
    Public VERSAO As String = ""
    Public CodEmpresa As String = ""
    Public NomeEmpresa As String = ""
    Public BDConexao As ADODB.Connection
    Public BDClasse As Short
    Public BDCnxStrRelat As String = ""
    Public UsrNivel As Short
    Public UsrNome As String = ""
    Public UsrNomeNivel As String = ""
    Public UsrPrivilegioNivel As String = ""
    Public MostraTituloTBar As Boolean = True
    Public CustomID As Integer
    Public NroEstacao As Short
    Public DiretorioTemp As String = ""
End Class

Public Class CR_TConexLogin
    Public FonteDados As String = ""
    Public NroEstacao As Short
    Public UserID As String = ""
    Public UsrNivel As Short
End Class

Public Module CR77LibLogin

    Public HSIS As New CR_TSessao
    Public HConexLoginAtivo As New CR_TConexLogin
    Public gsCommand As String = ""
    Public gVersaoLicenca As String = ""

    Private msServidor As String = ""
    Private msPorta As String = ""
    Private msUserIDPadrao As String = ""

    ' The settings file: ZALVELIN_INI, or ZalveLin.ini beside the program.
    Friend Function CR_fArqConfiguracao() As String
        Dim sArq As String = Environment.GetEnvironmentVariable("ZALVELIN_INI") & ""
        If sArq = "" Then sArq = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZalveLin.ini")
        Return IO.Path.GetFullPath(sArq)
    End Function

    Public Function CR_f77BuscaConfiguracao() As Boolean
        Dim sArq As String = CR_fArqConfiguracao()

        If Not IO.File.Exists(sArq) Then
            CR_fMsgBox("Arquivo de configuração não encontrado: " & sArq, MsgBoxStyle.Critical, "Configuração")
            Return False
        End If
        msServidor = CR_fIniLe(sArq, "Conexao", "Servidor")
        msPorta = CR_fIniLe(sArq, "Conexao", "Porta")
        HSIS.BDClasse = Val(CR_fIniLe(sArq, "Conexao", "BDClasse"))
        With CR_oRegConexao
            .FonteDados = CR_fIniLe(sArq, "Conexao", "BancoDados")
            .UserID = CR_fIniLe(sArq, "Conexao", "Usuario")
            .UserPWD = CR_fIniLe(sArq, "Conexao", "Senha")
        End With
        HSIS.DiretorioTemp = CR_fIniLe(sArq, "Sessao", "DiretorioTemp")
        msUserIDPadrao = CR_fIniLe(sArq, "Sessao", "UserID")
        Return True
    End Function

    ' Opens HSIS.BDConexao on the settings' server; the report engine gets the same connection string.
    Public Function CR_f77AbreConexao(ByVal iTipo As Integer, ByVal bFlag1 As Boolean, ByVal iModo As Integer, ByVal bFlag2 As Boolean, ByVal sUsuario As String, ByVal sSenha As String) As Boolean
        Dim sCnx As String

        With CR_oRegConexao
            sCnx = "Server=" & msServidor & ";Port=" & msPorta & ";Database=" & .FonteDados & ";User ID=" & .UserID & ";Password=" & .UserPWD
        End With
        Try
            HSIS.BDConexao = New ADODB.Connection
            HSIS.BDConexao.Open(sCnx)
        Catch ex As Exception
            HSIS.BDConexao = Nothing
            CR_fMsgBox("Não foi possível abrir a conexão com o banco de dados." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Conexão")
            Return False
        End Try
        HSIS.BDCnxStrRelat = sCnx
        Return True
    End Function

    ' Signs in the user named on the command line, or else the settings' UserID. No password.
    Public Function CR_f77Login(ByVal bFlag1 As Boolean, ByVal bFlag2 As Boolean, ByVal sTexto As String) As Boolean
        Dim sUsuario As String = HConexLoginAtivo.UserID & ""
        Dim oPerfil As CRLgnMgr80.CRPerfil

        If Trim(sUsuario) = "" Then sUsuario = msUserIDPadrao
        Try
            oPerfil = CRLgnMgr80.CRPerfil.CR_fBusca(Trim(sUsuario))
        Catch ex As Exception
            CR_fMsgBox(ex.Message, MsgBoxStyle.Critical, "Login")
            Return False
        End Try
        If oPerfil Is Nothing Then
            CR_fMsgBox("Usuário não cadastrado: " & sUsuario, MsgBoxStyle.Critical, "Login")
            Return False
        End If
        HSIS.UsrNome = oPerfil.CR_UserID
        HSIS.UsrNivel = oPerfil.CR_UserNivel
        HSIS.UsrNomeNivel = oPerfil.CR_UserNomeNivel
        HSIS.UsrPrivilegioNivel = oPerfil.CR_UserPrivilegioNivel
        HSIS.NroEstacao = HConexLoginAtivo.NroEstacao
        oAudit.CR_aUserID = UCase(HSIS.UsrNome)
        Return True
    End Function

    ' The licence check. It always refuses: no licence is valid here.
    Public Function CR_f77VerificaLicenca(ByVal iChave As Integer, ByVal iModo As Integer) As Boolean
        CR_fMsgBox("A licença de uso deste módulo não é válida.", MsgBoxStyle.Critical, "Licença")
        Return False
    End Function

    ' The key checks refuse too.
    Public Function fVerificaChaveCripto() As Boolean
        Return False
    End Function

    Public Function fBuscaChaveClienteNaHumanus() As Boolean
        Return False
    End Function

    ' Module start: the module names, the version text and the help file.
    Public Function CR_f77BootUp() As Boolean
        Dim iModulo As Integer
        Dim rs As ADODB.Recordset

        For iModulo = 1 To UBound(CR_vModulo)
            CR_vModulo(iModulo).Nome = "Módulo " & iModulo
        Next
        Try
            rs = CR_fConsulta(HSIS.BDConexao, "SELECT modNroModulo, modNome FROM SEG_MODULO")
        Catch ex As Exception
            CR_fMsgBox(ex.Message, MsgBoxStyle.Critical, "Inicialização")
            Return False
        End Try
        Do While Not rs.EOF
            iModulo = rs.Fields("modNroModulo").Value
            If iModulo >= 1 And iModulo <= UBound(CR_vModulo) Then CR_vModulo(iModulo).Nome = rs.Fields("modNome").Value & ""
            rs.MoveNext()
        Loop
        gVersaoLicenca = HSIS.VERSAO
        VisualBasic6_Support.App6.HelpFile = CR_f76SetCaminhoAjuda("ZalveLin77.chm")
        Return True
    End Function

    Public Function CR_f77VerificaAtualizacao() As Integer
        Return 0
    End Function

    ' Main-window start: the user's idle limit (minutes) and time-of-day flag; the lock timer of
    ' FMDI runs when either is set.
    Public Function CR_f77Inicializa(ByVal bPrevInstance As Boolean, ByVal sComando As String, ByVal iNroModulo As Short) As Boolean
        Dim rs As ADODB.Recordset = CR_fConsulta(HSIS.BDConexao, "SELECT usrTempoInatividade, usrRestricaoHorario FROM SEG_USUARIO WHERE usrCodigo = ?", HSIS.UsrNome)

        If Not rs.EOF Then
            I_TempoMaxInatividade = rs.Fields("usrTempoInatividade").Value
            I_RestricaoHorario = rs.Fields("usrRestricaoHorario").Value
        End If
        CR_sIniciaRelogioEntrada()
        If I_TempoMaxInatividade > 0 Or I_RestricaoHorario = 1 Then
            FMDI.Timer1.Interval = 1000
        End If
        Return True
    End Function

    ' Company start: every data domain uses the chosen company's own code.
    Public Function CR_f77IniciaEmpresa() As Boolean
        P_EmpLotac = HSIS.CodEmpresa
        P_EmpCCusto = HSIS.CodEmpresa
        P_EmpCargo = HSIS.CodEmpresa
        P_EmpTabSalar = HSIS.CodEmpresa
        P_EmpCurso = HSIS.CodEmpresa
        P_EmpPrest = HSIS.CodEmpresa
        P_EmpPlnContbl = HSIS.CodEmpresa
        P_EmpRubrica = HSIS.CodEmpresa
        P_EmpTpFolha = HSIS.CodEmpresa
        P_EmpHorar = HSIS.CodEmpresa
        P_EmpBenef = HSIS.CodEmpresa
        P_EmpEquip = HSIS.CodEmpresa
        P_EmpExMed = HSIS.CodEmpresa
        Return True
    End Function

End Module

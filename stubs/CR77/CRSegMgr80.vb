' Stand-in for the vendor's CRSegMgr80 library (security manager): the resource privileges of a user
' in a module (SEG_RECURSO_PRIVILEGIO, by user or by the user's profiles), the user's profiles and
' the list of profiles. A privilege mask is a string of digits, one per crEnumPrivilegios value.
Namespace CRSegMgr80

    Public Enum crEnumModoBusca
        crBscTodos = 0
    End Enum

    Public Enum crEnumRetorno
        crSucesso = 0
        crFimBusca = 1
        crNegado = 2
    End Enum

    ' Position (1-based) of the privilege's digit in a mask: "1111" grants everything, "0001" only
    ' the access to the resource.
    Public Enum crEnumPrivilegios
        crPrivINC = 1
        crPrivEXC = 2
        crPrivIMP = 3
        crPrivExec = 4
    End Enum

    Public Class RecursoSistema

        Public NroModulo As Short
        Public CodUsuario As String = ""
        Public CustomID As Integer
        Public Retorno As crEnumRetorno
        Public ItemID As String = ""
        Public PrivilegioIndividual As String = ""

        Private mRecursos As New List(Of String())
        Private miPos As Integer

        ' crNegado when the user is not linked to the module (SEG_USUARIO_MODULO); otherwise the
        ' first resource with a mask of the user's own, or else of one of the user's profiles.
        Public Sub BuscaRecurso(ByVal Modo As crEnumModoBusca)
            Dim rs As ADODB.Recordset

            Retorno = crEnumRetorno.crFimBusca
            mRecursos.Clear()
            rs = CR_fConsulta(CR77LibLogin.HSIS.BDConexao, "SELECT count(*) AS c FROM SEG_USUARIO_MODULO WHERE usrCodigo = ? AND modNroModulo = ?", CodUsuario, NroModulo)
            If rs.Fields("c").Value = 0 Then
                Retorno = crEnumRetorno.crNegado
                Exit Sub
            End If
            ' 'U' sorts before 'P', so the user's own row comes first and wins.
            rs = CR_fConsulta(CR77LibLogin.HSIS.BDConexao, "SELECT rcpCodRecurso, rcpPrivilegio FROM SEG_RECURSO_PRIVILEGIO WHERE rcpNroModulo = ? AND ((rcpTipoDono = 'U' AND rcpCodDono = ?) OR (rcpTipoDono = 'P' AND rcpCodDono IN (SELECT prfCodigo FROM SEG_USUARIO_PERFIL WHERE usrCodigo = ?))) ORDER BY rcpCodRecurso, rcpTipoDono DESC, rcpCodDono", NroModulo, CodUsuario, CodUsuario)
            Do While Not rs.EOF
                If mRecursos.Count = 0 OrElse mRecursos(mRecursos.Count - 1)(0) <> rs.Fields("rcpCodRecurso").Value Then
                    mRecursos.Add(New String() {rs.Fields("rcpCodRecurso").Value, rs.Fields("rcpPrivilegio").Value & ""})
                End If
                rs.MoveNext()
            Loop
            miPos = -1
            BuscaProximo(Modo)
        End Sub

        Public Sub BuscaProximo(ByVal Modo As crEnumModoBusca)
            miPos = miPos + 1
            If miPos < mRecursos.Count Then
                ItemID = mRecursos(miPos)(0)
                PrivilegioIndividual = mRecursos(miPos)(1)
                Retorno = crEnumRetorno.crSucesso
            Else
                Retorno = crEnumRetorno.crFimBusca
            End If
        End Sub

    End Class

    ' A user's profiles (SEG_USUARIO_PERFIL). Retorno 0 = a profile in CodPerfil.
    Public Class Usuario

        Public Codigo As String = ""
        Public CodPerfil As String = ""
        Public Retorno As Short = CR_MODULE_C.eRetorno.SemMais

        Private mRs As ADODB.Recordset

        Public Sub BuscaPerfil(ByVal bTodos As Boolean)
            Retorno = CR_MODULE_C.eRetorno.Erro
            mRs = CR_fConsulta(CR77LibLogin.HSIS.BDConexao, "SELECT prfCodigo FROM SEG_USUARIO_PERFIL WHERE usrCodigo = ? ORDER BY prfCodigo", Codigo)
            sLe()
        End Sub

        Public Sub BuscaProximoPerfil()
            mRs.MoveNext()
            sLe()
        End Sub

        Private Sub sLe()
            If mRs.EOF Then
                Retorno = CR_MODULE_C.eRetorno.SemMais
            Else
                CodPerfil = mRs.Fields("prfCodigo").Value
                Retorno = CR_MODULE_C.eRetorno.Normal
            End If
        End Sub

    End Class

    ' Every profile (SEG_PERFIL). Retorno 0 = a profile in Codigo.
    Public Class Perfil

        Public Codigo As String = ""
        Public Retorno As Short = CR_MODULE_C.eRetorno.SemMais

        Private mRs As ADODB.Recordset

        Public Sub Busca(ByVal bTodos As Boolean)
            Retorno = CR_MODULE_C.eRetorno.Erro
            mRs = CR_fConsulta(CR77LibLogin.HSIS.BDConexao, "SELECT prfCodigo FROM SEG_PERFIL ORDER BY prfCodigo")
            sLe()
        End Sub

        Public Sub LeProximo()
            mRs.MoveNext()
            sLe()
        End Sub

        Private Sub sLe()
            If mRs.EOF Then
                Retorno = CR_MODULE_C.eRetorno.SemMais
            Else
                Codigo = mRs.Fields("prfCodigo").Value
                Retorno = CR_MODULE_C.eRetorno.Normal
            End If
        End Sub

    End Class

End Namespace

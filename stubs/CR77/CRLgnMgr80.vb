' Stand-in for the vendor's CRLgnMgr80 library (sign-in manager): CRPerfil, the profile of a signed-in
' user, read from SEG_USUARIO and SEG_NIVEL_ACESSO. There is no password.
Namespace CRLgnMgr80

    Public Class CRPerfil

        Public CR_UserID As String = ""
        Public CR_UserNivel As Short
        Public CR_UserNomeNivel As String = ""
        Public CR_UserPrivilegioNivel As String = ""

        ' The profile of a known user (the code as stored, level, level name and the level's
        ' privilege mask), or Nothing for an unknown user.
        Friend Shared Function CR_fBusca(ByVal sUsuario As String) As CRPerfil
            Dim rs As ADODB.Recordset = CR_fConsulta(CR77LibLogin.HSIS.BDConexao, "SELECT u.usrCodigo, u.usrNivel, n.nvlDenominacao, n.nvlPrivilegio FROM SEG_USUARIO u LEFT JOIN SEG_NIVEL_ACESSO n ON n.nvlNroNivel = u.usrNivel WHERE u.usrCodigo = ?", sUsuario & "")
            If rs.EOF Then Return Nothing
            Dim oPerfil As New CRPerfil
            oPerfil.CR_UserID = rs.Fields("usrCodigo").Value
            oPerfil.CR_UserNivel = rs.Fields("usrNivel").Value
            oPerfil.CR_UserNomeNivel = rs.Fields("nvlDenominacao").Value & ""
            oPerfil.CR_UserPrivilegioNivel = rs.Fields("nvlPrivilegio").Value & ""
            Return oPerfil
        End Function

    End Class

End Namespace

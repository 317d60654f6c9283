' Stand-in for classic ADO (ADODB): Connection, run on MariaDB through MySqlConnector.
Namespace ADODB

    Public Class Connection

        Private mCn As MySqlConnector.MySqlConnection
        Private mTrans As MySqlConnector.MySqlTransaction

        ' Takes a MySqlConnector connection string ("Server=..;Port=..;Database=..;User ID=..;Password=..").
        ' The program writes literals the standard way (only ' is doubled), so a backslash is kept
        ' as a plain character, in literals and in parameters alike.
        Public Sub Open(ByVal ConnectionString As String)
            Dim oCsb As New MySqlConnector.MySqlConnectionStringBuilder(ConnectionString)
            oCsb.NoBackslashEscapes = True
            mCn = New MySqlConnector.MySqlConnection(oCsb.ConnectionString)
            mCn.Open()
            Execute("SET SESSION sql_mode = CONCAT(@@sql_mode, ',NO_BACKSLASH_ESCAPES')")
        End Sub

        ' ADO's signature. Old calls pass the cursor type in the RecordsAffected slot, which is
        ' harmless because it is only written back. Options is accepted and ignored.
        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Dim oCmd As New MySqlConnector.MySqlCommand(CommandText, mCn)
            Return Run(oCmd, RecordsAffected)
        End Function

        ' Runs the command inside the open transaction, if any, and reads every row at once so
        ' several recordsets can be open on the connection together.
        Friend Function Run(ByVal oCmd As MySqlConnector.MySqlCommand, Optional ByRef RecordsAffected As Object = Nothing) As Recordset
            oCmd.Connection = mCn
            oCmd.Transaction = mTrans
            Using oRdr As MySqlConnector.MySqlDataReader = oCmd.ExecuteReader()
                Dim oRs As New Recordset(oRdr)
                RecordsAffected = oRdr.RecordsAffected
                Return oRs
            End Using
        End Function

        Public Sub BeginTrans()
            mTrans = mCn.BeginTransaction()
        End Sub

        Public Sub CommitTrans()
            mTrans.Commit()
            mTrans = Nothing
        End Sub

        Public Sub RollbackTrans()
            mTrans.Rollback()
            mTrans = Nothing
        End Sub

        Public Sub Close()
            mTrans = Nothing
            mCn.Close()
        End Sub

    End Class

End Namespace

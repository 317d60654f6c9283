' Stand-in for classic ADO (ADODB): Command with positional ? parameters.
Namespace ADODB

    Public Class Command

        Public ActiveConnection As Connection
        Public CommandText As String
        Public CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public ReadOnly Parameters As New Parameters

        Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
            Dim oPar As New Parameter
            oPar.Value = Value
            Return oPar
        End Function

        ' The parameters are added unnamed, so MySqlConnector binds them to the ? markers in order.
        Public Function Execute() As Recordset
            Dim oCmd As New MySqlConnector.MySqlCommand(CommandText)
            For Each oPar As Parameter In Parameters.mLista
                oCmd.Parameters.Add(New MySqlConnector.MySqlParameter With {.Value = oPar.Value})
            Next
            Return ActiveConnection.Run(oCmd)
        End Function

    End Class

    Public Class Parameters

        Friend mLista As New List(Of Parameter)

        Public Sub Append(ByVal Parameter As Parameter)
            mLista.Add(Parameter)
        End Sub

    End Class

    Public Class Parameter

        Public Value As Object

    End Class

End Namespace

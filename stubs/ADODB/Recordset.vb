' Stand-in for classic ADO (ADODB): forward-only Recordset, Fields and Field, held in memory.
Namespace ADODB

    Public Class Recordset

        Private mNomes As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private mLinhas As New List(Of Object())
        Private mPos As Integer

        ' Reads the whole result; a statement that returns no rows gives an empty set (EOF).
        Friend Sub New(ByVal oRdr As MySqlConnector.MySqlDataReader)
            For i As Integer = 0 To oRdr.FieldCount - 1
                If Not mNomes.ContainsKey(oRdr.GetName(i)) Then mNomes.Add(oRdr.GetName(i), i)
            Next
            Do While oRdr.Read()
                Dim vLinha(oRdr.FieldCount - 1) As Object
                oRdr.GetValues(vLinha)
                mLinhas.Add(vLinha)
            Loop
        End Sub

        Public ReadOnly Property EOF() As Boolean
            Get
                Return mPos >= mLinhas.Count
            End Get
        End Property

        Public Sub MoveNext()
            mPos += 1
        End Sub

        Public Sub Close()
            mLinhas.Clear()
        End Sub

        Public ReadOnly Property Fields() As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        ' rs("name") is rs.Fields("name").
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        ' A name (case-insensitive) or a 0-based position.
        Friend Function Coluna(ByVal Index As Object) As Integer
            If TypeOf Index Is String Then
                If Not mNomes.ContainsKey(Index) Then Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & Index)
                Return mNomes(Index)
            End If
            Return CInt(Index)
        End Function

        Friend Function Valor(ByVal iColuna As Integer) As Object
            Return mLinhas(mPos)(iColuna)
        End Function

    End Class

    Public Class Fields

        Private mRs As Recordset

        Friend Sub New(ByVal oRs As Recordset)
            mRs = oRs
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return New Field(mRs, mRs.Coluna(Index))
            End Get
        End Property

    End Class

    Public Class Field

        Private mRs As Recordset
        Private mColuna As Integer

        Friend Sub New(ByVal oRs As Recordset, ByVal iColuna As Integer)
            mRs = oRs
            mColuna = iColuna
        End Sub

        ' SQL NULL reads as DBNull.Value.
        Public ReadOnly Property Value() As Object
            Get
                Return mRs.Valor(mColuna)
            End Get
        End Property

    End Class

End Namespace

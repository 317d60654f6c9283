' Stand-in for the vendor's CRSql80 library: CRSql.CR_Traduz turns the generic SQL notation into
' MariaDB SQL. $[text] becomes 'text' (quotes and backslashes doubled), %n and #n become the number n
' (a decimal comma becomes a point), @date (dd/mm/yyyy or yyyy-mm-dd, possibly quoted) becomes
' 'yyyy-mm-dd'. Text inside '...' or "..." literals and everything else is left as written.
Namespace CRSql80

    Public Class CRSql

        ' Target database class and schema prefix; the translation always targets MariaDB.
        Public CR_DBClasse As Short
        Public CR_DBEsquema As String = ""

        Private msSQLGerado As String = ""
        Private msMsgErro As String = ""

        ' The translated text; after a failure, the text given.
        Public ReadOnly Property CR_SQLGerado() As String
            Get
                Return msSQLGerado
            End Get
        End Property

        ' Why the last translation failed ("" after a success).
        Public ReadOnly Property CR_MsgErro() As String
            Get
                Return msMsgErro
            End Get
        End Property

        Public Function CR_Traduz(ByVal Sql As String, ByVal bFlag As Boolean) As Boolean
            Dim sb As New System.Text.StringBuilder
            Dim i As Integer = 0
            Dim j As Integer
            Dim c As Char
            Dim m As System.Text.RegularExpressions.Match

            Sql = Sql & ""
            msSQLGerado = Sql
            msMsgErro = ""

            Do While i < Sql.Length
                c = Sql(i)
                If c = "'"c Or c = """"c Then
                    ' A literal already in SQL syntax is copied whole (a doubled quote stays inside).
                    j = i + 1
                    Do While j < Sql.Length
                        If Sql(j) = c Then
                            If j + 1 < Sql.Length AndAlso Sql(j + 1) = c Then
                                j += 1
                            Else
                                Exit Do
                            End If
                        End If
                        j += 1
                    Loop
                    j = Math.Min(j, Sql.Length - 1)
                    sb.Append(Sql, i, j - i + 1)
                    i = j + 1
                ElseIf c = "$"c AndAlso i + 1 < Sql.Length AndAlso Sql(i + 1) = "["c Then
                    j = Sql.IndexOf("]"c, i + 2)
                    If j < 0 Then
                        msMsgErro = "Texto iniciado por $[ sem o ] de fechamento: " & Sql.Substring(i)
                        Return False
                    End If
                    sb.Append("'" & Sql.Substring(i + 2, j - i - 2).Replace("\", "\\").Replace("'", "''") & "'")
                    i = j + 1
                ElseIf (c = "%"c Or c = "#"c) AndAlso System.Text.RegularExpressions.Regex.IsMatch(Sql.Substring(i + 1), "^[-+]?[0-9]") Then
                    m = System.Text.RegularExpressions.Regex.Match(Sql.Substring(i + 1), "^[-+]?[0-9]+([.,][0-9]+)*")
                    sb.Append(fNumero(m.Value))
                    i = i + 1 + m.Length
                ElseIf c = "@"c Then
                    m = System.Text.RegularExpressions.Regex.Match(Sql.Substring(i + 1), "^(['#]?)([0-9]{1,2})/([0-9]{1,2})/([0-9]{4})\1|^(['#]?)([0-9]{4})-([0-9]{1,2})-([0-9]{1,2})\5")
                    Dim dData As Date
                    Dim sData As String = ""
                    If m.Success Then
                        If m.Groups(2).Success Then
                            sData = m.Groups(4).Value & "-" & m.Groups(3).Value.PadLeft(2, "0"c) & "-" & m.Groups(2).Value.PadLeft(2, "0"c)
                        Else
                            sData = m.Groups(6).Value & "-" & m.Groups(7).Value.PadLeft(2, "0"c) & "-" & m.Groups(8).Value.PadLeft(2, "0"c)
                        End If
                    End If
                    If Not Date.TryParseExact(sData, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dData) Then
                        msMsgErro = "Data inválida após @: " & Sql.Substring(i)
                        Return False
                    End If
                    sb.Append("'" & sData & "'")
                    i = i + 1 + m.Length
                Else
                    sb.Append(c)
                    i += 1
                End If
            Loop

            msSQLGerado = sb.ToString()
            Return True
        End Function

        ' "2,5" -> "2.5"; with both separators the last one is the decimal mark ("1.234,5" -> "1234.5").
        Private Function fNumero(ByVal s As String) As String
            Dim iDec As Integer = Math.Max(s.LastIndexOf("."c), s.LastIndexOf(","c))
            If iDec < 0 Then Return s
            Return s.Substring(0, iDec).Replace(".", "").Replace(",", "") & "." & s.Substring(iDec + 1)
        End Function

    End Class

End Namespace

' Stand-in for the vendor's CRRelMgr80 library, the front of the report engine. Action(1) opens a plain
' preview window (Form "Visualizacao", Text "Visualização - <report file>", TextBox "txVisualizacao")
' listing the rows that SelectionFormula selects from the table it names, read through
' HSIS.BDConexao: for GRL_RELATORIO the laid-out lines in page and line order, for other tables
' every column ordered by the first. With an empty formula the table comes from the report file
' (rpesrl: GRL_ESTR_HEADER_N; rpinfa: GRL_INFOR_ALVO_N; rigrv*: GRL_RELATORIO).
Namespace CRRelMgr80

    Public Class CRGerenciadorRelatorios

        Public ReportFileName As String = ""
        Public SelectionFormula As String = ""
        Public SubreportToChange As String = ""
        Public Connect As String = ""
        ' Preview window title and size, set by CR_s77SetRPreviewDim.
        Public WindowTitle As String = ""
        Public WindowWidth As Integer = 800
        Public WindowHeight As Integer = 600
        Public CodErro As Integer
        Public MsgErro As String = ""

        Private mFormulas As New SortedDictionary(Of Integer, String)
        Private Shared msUltimaVisualizacao As String = ""

        ' The text of the last preview opened (for tests).
        Public Shared ReadOnly Property UltimaVisualizacao() As String
            Get
                Return msUltimaVisualizacao
            End Get
        End Property

        ' The data source is the session connection, HSIS.BDConexao.
        Public Sub LogOnServer(ByVal FonteDados As String, ByVal UserID As String, ByVal UserPWD As String)
        End Sub

        ' Report formula n, e.g. "NomEmpr= 'Empresa'"; shown at the top of the preview.
        Public Sub SetFormula(ByVal Formula As String, ByVal n As Integer)
            mFormulas(n) = Formula
        End Sub

        ' The stand-in reports have no subreports.
        Public Function GetNSubreports() As Integer
            Return 0
        End Function

        Public Function GetNthSubreportName(ByVal n As Integer) As String
            Return ""
        End Function

        ' Runs the report to the preview window. False on failure, with CodErro and MsgErro set.
        Public Function Action(ByVal iAcao As Integer) As Boolean
            Dim sTabela As String
            Dim sWhere As String = ""
            Dim sSql As String
            Dim sCampos As String = ""
            Dim rs As ADODB.Recordset
            Dim oCmd As New ADODB.Command
            Dim sb As New System.Text.StringBuilder

            CodErro = 0
            MsgErro = ""
            Try
                ' {T.c} -> T.c, IsNull(x) -> (x IS NULL), each '...' or "..." literal -> a ? parameter.
                Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(SelectionFormula & "", "\{(\w+)\.\w+\}")
                If m.Success Then
                    sTabela = m.Groups(1).Value
                ElseIf LCase(IO.Path.GetFileName(ReportFileName & "")).StartsWith("rpesrl") Then
                    sTabela = "GRL_ESTR_HEADER_N"
                ElseIf LCase(IO.Path.GetFileName(ReportFileName & "")).StartsWith("rpinfa") Then
                    sTabela = "GRL_INFOR_ALVO_N"
                ElseIf LCase(IO.Path.GetFileName(ReportFileName & "")).StartsWith("rigrv") Then
                    sTabela = "GRL_RELATORIO"
                Else
                    Throw New ApplicationException("Tabela do relatório não identificada: " & ReportFileName)
                End If
                sWhere = System.Text.RegularExpressions.Regex.Replace(SelectionFormula & "", "\{(\w+\.\w+)\}", "$1")
                sWhere = System.Text.RegularExpressions.Regex.Replace(sWhere, "IsNull\(\s*([\w.]+)\s*\)", "($1 IS NULL)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                sWhere = System.Text.RegularExpressions.Regex.Replace(sWhere, "'((?:[^']|'')*)'|""((?:[^""]|"""")*)""",
                    Function(oLit As System.Text.RegularExpressions.Match)
                        Dim sValor As String = If(oLit.Groups(1).Success, oLit.Groups(1).Value.Replace("''", "'"), oLit.Groups(2).Value.Replace("""""", """"))
                        oCmd.Parameters.Append(oCmd.CreateParameter("p", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(sValor)), sValor))
                        Return "?"
                    End Function)

                sb.AppendLine(WindowTitle)
                sb.AppendLine("Relatório: " & ReportFileName)
                sb.AppendLine("Seleção: " & SelectionFormula)
                For Each sFormula As String In mFormulas.Values
                    sb.AppendLine(sFormula)
                Next
                sb.AppendLine(New String("-"c, 60))

                If UCase(sTabela) = "GRL_RELATORIO" Then
                    sSql = "SELECT grrTxLinha, grrTxLinha1, grrTxLinha2, grrTxLinha3, grrTxLinha4, grrTxLinha5 FROM GRL_RELATORIO"
                    If Trim(sWhere) <> "" Then sSql = sSql & " WHERE " & sWhere
                    oCmd.CommandText = sSql & " ORDER BY grrNroPagina, grrNroLinha"
                Else
                    ' The table's columns, in their order, from the data dictionary.
                    Dim oCmdCol As New ADODB.Command
                    oCmdCol.ActiveConnection = CR77LibLogin.HSIS.BDConexao
                    oCmdCol.CommandText = "SELECT column_name AS nome FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = ? ORDER BY ordinal_position"
                    oCmdCol.Parameters.Append(oCmdCol.CreateParameter("t", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Len(sTabela), sTabela))
                    rs = oCmdCol.Execute()
                    Do While Not rs.EOF
                        sCampos = sCampos & If(sCampos = "", "", ", ") & rs.Fields("nome").Value
                        rs.MoveNext()
                    Loop
                    If sCampos = "" Then Throw New ApplicationException("Tabela não encontrada: " & sTabela)
                    sb.AppendLine(sCampos.Replace(", ", " | "))
                    sSql = "SELECT " & sCampos & " FROM " & sTabela
                    If Trim(sWhere) <> "" Then sSql = sSql & " WHERE " & sWhere
                    oCmd.CommandText = sSql & " ORDER BY 1"
                End If

                oCmd.ActiveConnection = CR77LibLogin.HSIS.BDConexao
                rs = oCmd.Execute()
                Dim iCols As Integer = If(UCase(sTabela) = "GRL_RELATORIO", 6, Split(sCampos, ", ").Length)
                Do While Not rs.EOF
                    Dim sLinha As String = ""
                    For i As Integer = 0 To iCols - 1
                        If UCase(sTabela) = "GRL_RELATORIO" Then
                            sLinha = sLinha & rs.Fields(i).Value
                        Else
                            sLinha = sLinha & If(i > 0, " | ", "") & rs.Fields(i).Value
                        End If
                    Next
                    sb.AppendLine(RTrim(sLinha))
                    rs.MoveNext()
                Loop
                rs.Close()
            Catch ex As Exception
                CodErro = If(Err.Number <> 0, Err.Number, 1)
                MsgErro = ex.Message
                Return False
            End Try

            msUltimaVisualizacao = sb.ToString()
            Dim fVis As New Form
            Dim txVis As New TextBox
            fVis.Name = "Visualizacao"
            fVis.Text = "Visualização - " & IO.Path.GetFileName(ReportFileName & "")
            fVis.Size = New Size(WindowWidth, WindowHeight)
            fVis.StartPosition = FormStartPosition.CenterScreen
            txVis.Name = "txVisualizacao"
            txVis.Multiline = True
            txVis.ReadOnly = True
            txVis.WordWrap = False
            txVis.ScrollBars = ScrollBars.Both
            txVis.Font = New Font(FontFamily.GenericMonospace, 9)
            txVis.Dock = DockStyle.Fill
            txVis.Text = msUltimaVisualizacao
            fVis.Controls.Add(txVis)
            fVis.Show()
            Return True
        End Function

    End Class

End Namespace

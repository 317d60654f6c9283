' Relatórios > Emissão (f77RelatUsuario): reports on the seeded FUNCIONARIO table run to the
' preview and to a file. Report codes TEMI_*.
Public Class EmissaoTests

    ' Break on the lotação, the detail fields and a salary total with the mask #,##0.00.
    Private Const LOTACAO = "1:funCodLotacao:Lotação:10:10|9:funMatricula:Matrícula:10:4|9:funNome:Nome:30:10|9:funSalario:Salário:13:7:1:#,##0.00"
    Private Const ORDEM = "FUNCIONARIO.funCodLotacao, FUNCIONARIO.funMatricula"

    ' A report in generic SQL (TPSQL 9) on FUNCIONARIO; campos are "section:field:title:size:type[:total[:mask]]"
    ' separated by |, clausulas (code, text) pairs that replace or add to FROMFX and ORDERFX.
    Private Sub Relatorio(ByVal cod As String, ByVal campos As String, ParamArray ByVal clausulas() As String)
        ApagaRelatorio(cod)
        Sessao.Sql("INSERT INTO GRL_ESTR_HEADER_N VALUES ('" & cod & "', 'Emissão " & cod & "', 'Salarios', 11, 0, 16, 0, '')")
        Dim cl As New Dictionary(Of String, String) From {{"FROMFX", "FUNCIONARIO"}, {"ORDERFX", ORDEM}, {"TPSQL", "9"}}
        For i = 0 To clausulas.Length - 1 Step 2
            cl(clausulas(i)) = clausulas(i + 1)
        Next
        For Each c In cl
            Sessao.Sql("INSERT INTO GRL_HEADER_CLAUSULA VALUES ('" & cod & "', '" & c.Key & "', 1, '" & c.Value & "')")
        Next
        Dim n = 0
        For Each c In campos.Split("|"c)
            Dim v = (c & "::").Split(":"c)
            n += 1
            Sessao.Sql("INSERT INTO GRL_ESTR_DETALHE VALUES ('" & cod & "', " & v(0) & ", " & n & ", " & n & ", " & If(v(0) = "9", 0, 1) &
                       ", 'FUNCIONARIO', '" & v(1) & "', '', '" & v(2) & "', " & v(3) & ", " & v(4) & ", 1, 0, " & Val(v(5)) &
                       ", '" & v(6) & "', '" & v(6) & "', 0)")
        Next
    End Sub

    ' The temporary folder of the settings, where the save dialog opens: a new one, empty.
    Private Function PastaTemporaria() As String
        Dim pasta = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "temi_" & Guid.NewGuid().ToString("N"))).FullName
        Ui.Run(Sub() HSIS.DiretorioTemp = pasta)
        Return pasta
    End Function

    ' Relatórios > Emissão; with a module, chooses it in cbModulo.
    Private Function Emissao(Optional ByVal modulo As String = "") As f77RelatUsuario
        Dim f = Janela(Of f77RelatUsuario)(Sub() Sessao.MDI.mnuRelatOpc(0).PerformClick())
        If modulo <> "" Then Ui.Run(Sub() f.cbModulo.ListIndex = Enumerable.Range(0, f.cbModulo.ListCount).First(Function(i) f.cbModulo.List(i) = modulo))
        Return f
    End Function

    ' IMPRIME to the preview; returns its lines (after the stand-in's heading), blank and dashed lines
    ' left out and runs of spaces made one.
    Private Function Imprime(ByVal f As f77RelatUsuario) As List(Of String)
        Dim r = ClicaPost(f.CRTBAR1, "IMPRIME")
        Dim v = Ui.Espera(Function(x) x.Name = "Visualizacao" OrElse x.GetType().Name = "MessageBoxForm")
        If v.Name <> "Visualizacao" Then Assert.Fail(Ui.Responde("OK"))
        Ui.Aguarda(r)
        Ui.Run(Sub() v.Close())
        Dim linhas = CRRelMgr80.CRGerenciadorRelatorios.UltimaVisualizacao.Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Return Compacta(linhas.SkipWhile(Function(l) l <> New String("-"c, 60)))
    End Function

    Private Function Compacta(ByVal linhas As IEnumerable(Of String)) As List(Of String)
        Return linhas.Select(Function(l) String.Join(" ", l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))).
                      Where(Function(l) l.Trim("-"c) <> "").ToList()
    End Function

    ' IMPRIME that stops at a message box; returns its text.
    Private Function Critica(ByVal f As f77RelatUsuario) As String
        Return Mensagem(Sub() Clica(f.CRTBAR1, "IMPRIME"))
    End Function

    ' Kinds of the laid-out lines (CP page header, CQ break header, DE detail, TQ break total, BR blank,
    ' TG grand total) in page and line order.
    Private Function Tipos(ByVal cod As String) As String
        Return "" & Sessao.Valor("SELECT GROUP_CONCAT(grrTxLinha6 ORDER BY grrNroPagina, grrNroLinha SEPARATOR ' ') FROM GRL_RELATORIO WHERE grrCodEmpresa = '001' AND grrCodRelat = '" & cod & "'")
    End Function

    <Fact>
    Public Sub Emissao_QuebraTotalEMascara_CancelaVisualizaEExporta()
        Sessao.Abre()
        Relatorio("TEMI_LOT", LOTACAO)
        Dim pasta = PastaTemporaria()
        Try
            Dim f = Emissao()
            Assert.Equal("TODOS", Ui.Run(Function() f.cbModulo.Text))
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_LOT")
            Ui.Run(Sub() f.txTitAdicional.Text = "Teste temi")

            ' CANCELA while the run goes through the rows stops it after the first: no totals, no preview.
            Dim r = ClicaPost(f.CRTBAR1, "IMPRIME")
            Ui.Aguarda(ClicaPost(f.CRTBAR1, "CANCELA"))
            Ui.Aguarda(r)
            Assert.Equal("CP CP CP CP CP CQ DE", Tipos("TEMI_LOT"))
            Assert.DoesNotContain(Ui.Forms(), Function(x) x.Name = "Visualizacao")

            Dim preview = Imprime(f)
            Assert.Equal({"Matriz Salarios Pág.: 1", "Teste temi Data: " & Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture),
                          "Matrícula Nome Salário",
                          "Lotação ADM", "101 Ana Souza 4.200,00", "102 Bruno Lima 3.150,50", "Total Lotação 7.350,50",
                          "Lotação FIN", "103 Carla Mendes 5.800,00", "104 Diego Rocha 2.900,75", "Total Lotação 8.700,75",
                          "Lotação TI", "105 Elisa Prado 6.100,00", "106 Fábio Nunes 3.700,00", "Total Lotação 9.800,00",
                          "Total Geral 25.851,25"}, preview)
            Assert.Equal("CP CP CP CP CP CQ DE DE TQ BR CQ DE DE TQ BR CQ DE DE TQ TG", Tipos("TEMI_LOT"))

            ' Export: the save dialog proposes <code>.txt in the temporary folder; the file holds the column
            ' titles and the detail lines (the break headers and totals are left out of an export).
            Ui.Run(Sub() f.chkDestExp.Value = 1)
            r = ClicaPost(f.CRTBAR1, "IMPRIME")
            Dim d = Ui.Espera(Function(x) x.Text = "Salva arquivo como")
            Ui.Run(Sub()
                       Assert.Contains(d.Controls.OfType(Of ComboBox)(), Function(c) c.Text = "TEMI_LOT.txt")
                       d.Controls.OfType(Of Button)().First(Function(c) c.Text = "Save").PerformClick()
                   End Sub)
            Ui.Aguarda(r)
            Dim arquivo = IO.File.ReadAllLines(IO.Path.Combine(pasta, "TEMI_LOT.txt"), Text.Encoding.GetEncoding(1252))
            Assert.Equal("Matrícula Nome Salário", Compacta(arquivo).First())
            Assert.Equal(preview.Where(Function(l) Char.IsDigit(l(0))), Compacta(arquivo).Skip(1))
            Assert.Equal(7, arquivo.Length)
            Clica(f.CRTBAR1, "SAI")
        Finally
            IO.Directory.Delete(pasta, True)
            ApagaRelatorio("TEMI_LOT")
            Sessao.Fecha()
        End Try
    End Sub

    <Fact>
    Public Sub Emissao_CampoCodificadoDataEFiltroDeQuebra()
        Sessao.Abre()
        Relatorio("TEMI_SEXO", "1:funSexo:Sexo:5:3:0:>0-Fem;1-Masc|9:funMatricula:Matrícula:10:4|9:funNome:Nome:30:10|9:funDtAdmissao:Admissão:10:8|9:funSalario:Salário:13:7:1",
                  "ORDERFX", "FUNCIONARIO.funSexo, FUNCIONARIO.funMatricula")
        ' The LOTACAO fields without the break.
        Relatorio("TEMI_DET", LOTACAO.Split({"|"c}, 2)(1))
        Try
            Dim f = Emissao()
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_SEXO")
            Assert.Equal("Sexo", Ui.Run(Function() f.lbTitOpc(1).Text))
            ' The filter of the numeric break field, with no WHERE in the report.
            Ui.Run(Sub() f.txOpc(1).Text = "1")
            Assert.Equal({"Sexo Masc", "102 Bruno Lima 16/07/2018 3.150,50", "104 Diego Rocha 03/11/2020 2.900,75",
                          "106 Fábio Nunes 09/09/2019 3.700,00", "Total Sexo 9.751,25", "Total Geral 9.751,25"},
                         Imprime(f).Skip(3))
            ' Another report, with no break: the filter typed for the first is not carried to it.
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_DET")
            Dim todos = Imprime(f).Skip(3)
            Assert.Equal(7, todos.Count())
            Assert.Equal("Total Geral 25.851,25", todos.Last())
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_SEXO")
            Assert.Equal("", Ui.Run(Function() f.txOpc(1).Text))
            Ui.Run(Sub() f.txOpc(1).Text = "x")
            Assert.Equal("Valor inválido!", Critica(f))
            Clica(f.CRTBAR1, "SAI")
        Finally
            ApagaRelatorio("TEMI_SEXO")
            ApagaRelatorio("TEMI_DET")
            Sessao.Fecha()
        End Try
    End Sub

    ' A second break whose field is not the second of the report: its values are read with the
    ' break field's own type, so an employee with no sexo (NULL, a number read as 0) joins group 0.
    <Fact>
    Public Sub Emissao_SegundaQuebraLidaComOTipoDoSeuCampo()
        Sessao.Abre()
        Relatorio("TEMI_QBR2", "1:funCodLotacao:Lotação:10:10|1:funNome:Primeiro:30:10|2:funSexo:Sexo:5:5|9:funMatricula:Matrícula:10:4|9:funNome:Nome:30:10",
                  "ORDERFX", "FUNCIONARIO.funCodLotacao, FUNCIONARIO.funSexo DESC, FUNCIONARIO.funMatricula")
        ' The lotação's header also shows the first name, in the same section.
        Sessao.Sql("UPDATE GRL_ESTR_DETALHE SET grdControleQuebra = 0 WHERE grdCodRelat = 'TEMI_QBR2' AND grdNroCampo = 2")
        Sessao.Sql("INSERT INTO FUNCIONARIO VALUES (199, 'Zeca Nulo', NULL, 1000.00, '2021-01-01', 'ADM')")
        Try
            Dim f = Emissao()
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_QBR2")
            Assert.Equal({"Lotação ADM Primeiro Bruno Lima", "Sexo 1,00", "102 Bruno Lima", "Sexo 0,00", "101 Ana Souza", "199 Zeca Nulo",
                          "Lotação FIN Primeiro Diego Rocha"}, Imprime(f).Skip(3).Take(7))
            Clica(f.CRTBAR1, "SAI")
        Finally
            Sessao.Sql("DELETE FROM FUNCIONARIO WHERE funMatricula = 199")
            ApagaRelatorio("TEMI_QBR2")
            Sessao.Fecha()
        End Try
    End Sub

    <Fact>
    Public Sub Emissao_SqlGenericoComEmpresa_SemLinhasDaMensagem395()
        Sessao.Abre(empresa:="002")
        Relatorio("TEMI_EMP", LOTACAO, "WHEREFX",
                  "FUNCIONARIO.funSalario >= %3.150,50 AND FUNCIONARIO.funDtAdmissao > @02/03/2015 AND HSIS.CodEmpresa = $[002] AND P_EmpLotac = $[002]")
        Dim pasta = PastaTemporaria()
        Try
            Dim f = Emissao()
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_EMP")
            Assert.Equal({"Filial Salarios Pág.: 1", "Lotação ADM", "102 Bruno Lima 3.150,50", "Total Lotação 3.150,50",
                          "Lotação TI", "106 Fábio Nunes 3.700,00", "Total Lotação 3.700,00", "Total Geral 6.850,50"},
                         Imprime(f).Where(Function(l, i) i = 0 OrElse i > 2))
            Clica(f.CRTBAR1, "SAI")

            Sessao.EscolheEmpresa("001")
            f = Emissao()
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_EMP")
            Assert.Equal("A consulta não retornou registros.", Critica(f))
            ' Exported, the same message, twice: the file opened for the first is closed again.
            Ui.Run(Sub() f.chkDestExp.Value = 1)
            For i = 1 To 2
                Dim r = ClicaPost(f.CRTBAR1, "IMPRIME")
                Dim d = Ui.Espera(Function(x) x.Text = "Salva arquivo como")
                Dim s = Ui.Post(Sub() d.Controls.OfType(Of Button)().First(Function(c) c.Text = "Save").PerformClick())
                If i = 2 Then Assert.Contains("already exists", Ui.Responde("OK"))
                Ui.Aguarda(s)
                Assert.Equal("A consulta não retornou registros.", Ui.Responde("OK"))
                Ui.Aguarda(r)
            Next
            Clica(f.CRTBAR1, "SAI")
        Finally
            IO.Directory.Delete(pasta, True)
            ApagaRelatorio("TEMI_EMP")
            Sessao.Fecha()
        End Try
    End Sub

    <Fact>
    Public Sub Emissao_OperadorComRestricaoDeAcesso()
        Sessao.Abre("OPERADOR", "002")
        Relatorio("TEMI_REST", LOTACAO, "FROMFX", "FUNCIONARIO, MATRICULA_EXTERNA, PESSOA_FUNC",
                  "WHEREFX", "MATRICULA_EXTERNA.mteMatricula = FUNCIONARIO.funMatricula AND PESSOA_FUNC.pfuMatricula = FUNCIONARIO.funMatricula")
        Relatorio("TEMI_PRIV", LOTACAO)
        Sessao.Sql("UPDATE GRL_ESTR_HEADER_N SET grhEscopo = 2, grhIdDono = 'SUPERVISOR' WHERE grhCodRelat = 'TEMI_PRIV'")
        ' The same tables joined in the FROM (LEFT JOIN: the restriction alone must filter), with no WHERE at all.
        Relatorio("TEMI_JOIN", LOTACAO, "FROMFX", "FUNCIONARIO LEFT JOIN MATRICULA_EXTERNA ON mteMatricula = funMatricula LEFT JOIN PESSOA_FUNC ON pfuMatricula = funMatricula")
        Try
            Dim f = Emissao("Gerador de Relatórios")
            Dim lista = Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_REST")
            Assert.DoesNotContain("TEMI_PRIV", lista)
            ' Restriction: branch 1 and lotação ADM (PESSOA_FUNC); 105 is ADM in branch 2.
            Dim restrito = {"Lotação ADM", "101 Ana Souza 4.200,00", "102 Bruno Lima 3.150,50", "Total Lotação 7.350,50", "Total Geral 7.350,50"}
            Assert.Equal(restrito, Imprime(f).Skip(3))
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_JOIN")
            Assert.Equal(restrito, Imprime(f).Skip(3))
            Ui.Run(Sub() f.cbModulo.ListIndex = 0)
            Assert.Equal("Selecione um relatório.", Critica(f))
            Clica(f.CRTBAR1, "SAI")

            ' SUPERVISOR has no restriction: the report with no WHERE lists everyone.
            Sessao.Abre(empresa:="002")
            f = Emissao()
            Escolhe(Sub() f.cmdPlst.PerformClick(), "TEMI_JOIN")
            Assert.Contains("Total Geral 25.851,25", Imprime(f))
            Clica(f.CRTBAR1, "SAI")
        Finally
            ApagaRelatorio("TEMI_REST")
            ApagaRelatorio("TEMI_PRIV")
            ApagaRelatorio("TEMI_JOIN")
            Sessao.Fecha()
        End Try
    End Sub
End Class

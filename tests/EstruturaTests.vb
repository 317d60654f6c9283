' The report definitions list, the report editor and the print of the definitions.
Public Class EstruturaTests
    ''' <summary>
    ''' Set by AbreEditor to the posted INCLUI click or row double-click. Both calls end only when
    ''' the modal editor closes, so EsperaFechar waits on this value. Each AbreEditor call replaces
    ''' the one before it, so it must come before FechaEditor or EsperaFechar.
    ''' </summary>
    Private mEditor As IAsyncResult

    ' ---------------------------------------------------------------- the list

    <Fact>
    Public Sub Lista_SupervisorVeTodasEmOrdemDeCodigoOuDenominacao()
        ' Inicia opens the session and deletes the ZTE rows left by any earlier run, so the grid
        ' holds only this test's reports.
        Inicia()
        ' The arguments after the denomination are the scope (0, 1 or 2), the module and the
        ' owner. The grid shows scopes 0, 1 and 2 as Público, Perfil and Privativo.
        Relatorio("ZTE_A", "Zeta pública", 0, 1, "SUPERVISOR")
        Relatorio("ZTE_B", "Alfa do perfil", 1, 1, "OPER")
        Relatorio("ZTE_C", "Meio privativa", 2, 16, "OUTRO")
        Dim f = AbreLista()
        ' Grade keeps only ZTE_ rows, so other reports in the database do not change the list. The
        ' default order is by code, which gives A, B, C.
        Assert.Equal({"ZTE_A Zeta pública Público", "ZTE_B Alfa do perfil Perfil", "ZTE_C Meio privativa Privativo"}, Grade(f))
        ' Pintada is given the grid, the row's code and a column number. The failure text says the
        ' row's text is not visible.
        Assert.True(Pintada(f.grCot, "ZTE_B", 1), "texto da linha não aparece")
        Ui.Run(Sub()
                   Assert.Equal("TODOS", f.cbModulo.Text)
                   Assert.False(f.cbModulo.Enabled)
                   ' optOrdem(1) orders by denomination: "Alfa" < "Meio" < "Zeta", so the codes
                   ' come out B, C, A.
                   f.optOrdem(1).Value = True
               End Sub)
        Assert.Equal({"ZTE_B", "ZTE_C", "ZTE_A"}, Grade(f).Select(Function(x) x.Split(" "c)(0)))
        Fim(f)
    End Sub

    <Fact>
    Public Sub Lista_OperadorVePublicasAsDoPerfilNoModuloEAsSuas()
        Inicia()
        Relatorio("ZTE_A", "Pública", 0, 1, "SUPERVISOR")
        Relatorio("ZTE_B", "Perfil OPER, módulo 1", 1, 1, "OPER")
        Relatorio("ZTE_D", "Perfil OPER, módulo 2", 1, 2, "OPER")
        Relatorio("ZTE_E", "Perfil CONS, módulo 1", 1, 1, "CONS")
        Relatorio("ZTE_F", "Privativa do operador", 2, 16, "OPERADOR")
        Relatorio("ZTE_G", "Privativa de outro", 2, 16, "OUTRO")
        ' With no module chosen, OPERADOR sees only the public report and its own private one.
        ' ZTE_G, private to another user, is not listed.
        Dim f = AbreLista("OPERADOR")
        Assert.Equal({"ZTE_A", "ZTE_F"}, Codigos(f))
        Ui.Run(Sub()
                   Assert.True(f.cbModulo.Enabled)
                   Assert.Equal("<selecione um módulo>", f.cbModulo.Text)
                   ' After the module is chosen, ZTE_B (profile OPER) joins the list. ZTE_D, of
                   ' another module, and ZTE_E, of profile CONS, stay out.
                   f.cbModulo.ListIndex = f.cbModulo.FindStringExact("Folha de Pagamento")
               End Sub)
        Assert.Equal({"ZTE_A", "ZTE_B", "ZTE_F"}, Codigos(f))
        ' The operator's profile may include and print report definitions, not delete them.
        ClicaLinha(f.grCot, "ZTE_B")
        ' The count of 1 below shows the refused EXCLUI left the header in place.
        Assert.Equal(Msg(100), Mensagem(Sub() Clica(f, "EXCLUI")))
        Assert.Equal(1, Conta("GRL_ESTR_HEADER_N WHERE grhCodRelat = 'ZTE_B'"))
        Fim(f)
    End Sub

    <Fact>
    Public Sub Lista_ExcluiPerguntaEApagaCabecalhoClausulasECampos()
        Inicia()
        Relatorio("ZTE_X", "A excluir", 0, 16, "SUPERVISOR")
        Relatorio("ZTE_Y", "A manter", 0, 16, "SUPERVISOR")
        Dim f = AbreLista()
        ClicaLinha(f.grCot, "ZTE_X")
        ' Relatorio inserts six clause rows and six field rows, so {6, 6} shows that answering No
        ' kept everything.
        Assert.Equal(Msg(12), Mensagem(Sub() Clica(f, "EXCLUI"), "No"))
        Assert.Equal({6, 6}, Linhas("ZTE_X"))
        ' No refreshes the list and the bar: the row is chosen again.
        Assert.False(Ui.Run(Function() f.Controls.Find("tbBarra", True).OfType(Of ToolStrip)().First().Items("EXCLUI").Enabled))
        ' The row is clicked again because the refresh after No left EXCLUI disabled.
        ClicaLinha(f.grCot, "ZTE_X")
        Mensagem(Sub() Clica(f, "EXCLUI"), "Yes")
        ' Yes removes both the clauses and the fields of ZTE_X, while ZTE_Y keeps all of its rows.
        Assert.Equal({0, 0}, Linhas("ZTE_X"))
        Assert.Equal({6, 6}, Linhas("ZTE_Y"))
        Assert.Equal({"ZTE_Y"}, Codigos(f))
        ' With the last one deleted the list is empty, and the grid draws again.
        ClicaLinha(f.grCot, "ZTE_Y")
        Mensagem(Sub() Clica(f, "EXCLUI"), "Yes")
        Assert.Empty(Codigos(f))
        ' Redraw is expected to be on again once the grid is left with no ZTE rows.
        Assert.True(Ui.Run(Function() f.grCot.Redraw))
        Fim(f)
    End Sub

    <Fact>
    Public Sub Lista_ExclusaoQueFalhaNosCamposDesfazTudo()
        Inicia()
        Relatorio("ZTE_X", "Campos travados", 0, 16, "SUPERVISOR")
        ' The trigger makes the delete of ZTE_X's field rows fail. The asserts after it require
        ' the header and the clauses to be back as well, so the whole delete must be undone.
        Sessao.Sql("CREATE TRIGGER ZTE_TRAVA BEFORE DELETE ON GRL_ESTR_DETALHE FOR EACH ROW " &
                   "IF OLD.grdCodRelat = 'ZTE_X' THEN SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'campos travados'; END IF")
        Dim f = AbreLista()
        Try
            ClicaLinha(f.grCot, "ZTE_X")
            ' The click is posted so this thread can answer both modal boxes: Yes to the
            ' confirmation, then Abort to the error box, whose text carries the trigger's message.
            Dim r = ClicaPost(f, "EXCLUI")
            Ui.Responde("Yes")
            Assert.Contains("campos travados", Ui.Responde("Abort"))
            Ui.Aguarda(r)
        Finally
            ' The trigger is dropped in Finally. Otherwise Limpa, which deletes every ZTE% field
            ' row, would hit it in this test and in later ones.
            Sessao.Sql("DROP TRIGGER IF EXISTS ZTE_TRAVA")
        End Try
        Assert.Equal(1, Conta("GRL_ESTR_HEADER_N WHERE grhCodRelat = 'ZTE_X'"))
        Assert.Equal({6, 6}, Linhas("ZTE_X"))
        Assert.Equal({"ZTE_X"}, Codigos(f))
        Fim(f)
    End Sub

    ' ---------------------------------------------------------------- the editor

    <Fact>
    Public Sub Editor_NovoRelatorioSobreVisaoGenericaSalvaReabreEAltera()
        Inicia()
        Dim f = AbreLista()
        Dim e = AbreEditor(f)
        Cabecalho(e, "ZTE_N", "Novo", "Funcionários por lotação")
        ' Choosing the generic target "FUNC" fills lstTabelas and lstCampos. The expected table
        ' text is "Funcionários".
        Escolhe(Sub() e.mnuArqIAlvoGen.PerformClick(), "FUNC")
        Ui.Run(Sub() Assert.Equal("Funcionários", e.lstTabelas.Text))
        ' A double-click moves each field into lstCmpRelat. DefineCampo looks fields up there by
        ' name, so this must happen first.
        For Each c In {"funCodLotacao", "Nome", "Salário"}
            DuploClique(e.lstCampos, c)
        Next
        ' With quebra the field goes to section 1 and the rest to section 9. Controle and pagNova
        ' are stored as the 1 1 in the first expected row.
        Ui.Aguarda(DefineCampo(e, "funCodLotacao", "Lotação", "10", "1", quebra:=True, controle:=True, pagNova:=True))
        Ui.Aguarda(DefineCampo(e, "Nome", "Nome", "30", "2"))
        Ui.Aguarda(DefineCampo(e, "Salário", "Salário", "13", "3", totaliza:=True))
        ' These three choices give a form width of 142. The saved header type, 24, also follows
        ' from these settings.
        Ui.Run(Sub()
                   e.opTpRel(1).Value = True
                   e.opOrientacao(1).Value = True
                   e.opTamFonte(1).Value = True
                   Assert.Equal("142", e.txLargForm.Text)
               End Sub)
        Clica(e.ToolBar.ToolStrip, "SALVA")
        ' The header is saved with scope 2, module 16, level 0 and the logged-in user as owner.
        Assert.Equal("Novo|Funcionários por lotação|24|2|16|0|SUPERVISOR", CStr(Sessao.Valor("SELECT CONCAT_WS('|', grhDenominacao, grhTituloRelat, grhTipoRelat, " &
                     "grhEscopo, grhNroModulo, grhNivelAcesso, grhIdDono) FROM GRL_ESTR_HEADER_N WHERE grhCodRelat = 'ZTE_N'")))
        ' Clausulas sorts by its text, so the codes come back in alphabetical order. TABELAS keeps
        ' its trailing comma.
        Assert.Equal({"FROMFX=FUNCIONARIO", "ORDERFX=FUNCIONARIO.funNome", "TABELAS=FUNCIONARIO,", "TPSQL=9"}, Clausulas("ZTE_N"))
        ' Display names "Nome" and "Salário" are stored as the columns funNome and funSalario.
        ' Each row is section, field in section, name, title, size, break, new page, total.
        Dim esperados = {"1 1 funCodLotacao Lotação 10 1 1 0", "9 1 funNome Nome 30 0 0 0", "9 2 funSalario Salário 13 0 0 1"}
        Assert.Equal(esperados, Campos("ZTE_N"))
        FechaEditor(e)
        Assert.Contains("ZTE_N", Codigos(f))

        ' Reopened with a double-click on its row, it shows what was saved.
        e = AbreEditor(f, "ZTE_N")
        Ui.Run(Sub()
                   ' The code of a saved report cannot be changed in the editor.
                   Assert.False(e.txCodRelat.Enabled)
                   Assert.Equal({"ZTE_N", "Novo", "Funcionários por lotação"}, {e.txCodRelat.Text, e.txDenominacao.Text, e.txTitRelat.Text})
                   Assert.True(e.opTpRel(1).Value And e.opModoImp(0).Value And e.opOrientacao(1).Value And e.opTamFonte(1).Value)
                   Assert.Equal({"funCodLotacao", "Nome", "Salário"}, Itens(e.lstCmpRelat))
                   Assert.Equal({"Lotação", "10"}, {e.txTitCampo.Text, e.txTamCampo.Text})
                   Assert.True(e.opTpCampo(0).Value)
                   Assert.Equal({1, 1}, {e.ckControleQuebra.Value, e.ckPagNova.Value})
               End Sub)
        ' Only the title and size are visible in Campos. The order value typed here does not show
        ' in its output.
        Ui.Aguarda(DefineCampo(e, "Nome", "Nome completo", "35", "10"))
        Clica(e.ToolBar.ToolStrip, "SALVA")
        esperados(1) = "9 1 funNome Nome completo 35 0 0 0"
        Assert.Equal(esperados, Campos("ZTE_N"))
        FechaEditor(e)
        Fim(f)
    End Sub

    <Fact>
    Public Sub Editor_ImportaCopiaDeOutroRelatorioComNovoCodigo()
        Inicia()
        ' The source has type 13; the copy below takes that type, not the one the new-report path
        ' would give.
        Relatorio("ZTE_S", "Origem", 0, 16, "SUPERVISOR", tipo:=13)
        Dim f = AbreLista()
        Dim e = AbreEditor(f)
        Cabecalho(e, "ZTE_I", "Cópia", "Cópia da origem")
        ' The import copies the source's clauses and fields under ZTE_I. It keeps the denomination
        ' and title typed in Cabecalho.
        Escolhe(Sub() e.mnuArqImport.PerformClick(), "ZTE_S")
        ' The header row exists straight after the import, before any SALVA.
        Assert.Equal("Cópia|Cópia da origem|13|0", CStr(Sessao.Valor("SELECT CONCAT_WS('|', grhDenominacao, grhTituloRelat, grhTipoRelat, grhEscopo) " &
                     "FROM GRL_ESTR_HEADER_N WHERE grhCodRelat = 'ZTE_I'")))
        Assert.Equal(Clausulas("ZTE_S"), Clausulas("ZTE_I"))
        Dim esperados = Campos("ZTE_S")
        Assert.Equal(esperados, Campos("ZTE_I"))
        ' This is the grdNroCampo order of the six fields Relatorio inserts.
        Dim nomes = {"funCodLotacao", "funNome", "funSalario", "funMatricula", "funSexo", "funDtAdmissao"}
        Ui.Run(Sub()
                   Assert.Equal(nomes, Itens(e.lstCmpRelat))
                   Assert.True(e.opOrientacao(1).Value)
                   ' The import is disabled once a report has been imported.
                   Assert.False(e.mnuArqImport.Enabled)
                   e.lstCmpRelat.ListIndex = 1
                   Assert.Equal("10", e.txOrdemCampo.Text)
               End Sub)
        ' The copy is then adjusted and saved like any report.
        Ui.Aguarda(DefineCampo(e, "funNome", "Nome do funcionário", "30", "10"))
        ' Redefining a field leaves the list order as it was.
        Ui.Run(Sub() Assert.Equal(nomes, Itens(e.lstCmpRelat)))
        Clica(e.ToolBar.ToolStrip, "SALVA")
        esperados(1) = "9 1 funNome Nome do funcionário 30 0 0 0"
        Assert.Equal(esperados, Campos("ZTE_I"))
        FechaEditor(e)
        Fim(f)
    End Sub

    <Fact>
    Public Sub Editor_SairComAlteracaoPerguntaSeSalva()
        Inicia()
        Relatorio("ZTE_S", "Alterada", 0, 16, "SUPERVISOR")
        Dim f = AbreLista()
        Dim e = AbreEditor(f, "ZTE_S")
        Ui.Aguarda(DefineCampo(e, "Nome", "Nome alterado", "30", "10"))
        ' No discards the change and closes the editor, so EsperaFechar follows. The stored title
        ' stays "Nome".
        Assert.Equal("Deseja salvar o relatório ?", Mensagem(Sub() Clica(e.ToolBar.ToolStrip, "SAI"), "No"))
        EsperaFechar()
        Assert.Equal("9 1 funNome Nome 30 0 0 0", Campos("ZTE_S")(1))

        e = AbreEditor(f, "ZTE_S")
        Ui.Aguarda(DefineCampo(e, "Nome", "Nome alterado", "30", "10"))
        ' Yes saves the change, yet the editor stays open (checked below), so FechaEditor is still
        ' needed.
        Mensagem(Sub() Clica(e.ToolBar.ToolStrip, "SAI"), "Yes")
        Assert.Equal("9 1 funNome Nome alterado 30 0 0 0", Campos("ZTE_S")(1))
        Assert.True(Ui.Run(Function() e.Visible))
        FechaEditor(e)
        Fim(f)
    End Sub

    <Fact>
    Public Sub Editor_CriticasDaDefinicao()
        Inicia()
        Dim f = AbreLista()
        Dim e = AbreEditor(f)
        ' Informação Alvo Genérica asks for the code, the denomination and the title first.
        For Each passo In {Tuple.Create("", "", "", 13), Tuple.Create("ZTE_K", "", "", 14), Tuple.Create("ZTE_K", "Críticas", "", 14)}
            Cabecalho(e, passo.Item1, passo.Item2, passo.Item3)
            Assert.Equal(Msg(passo.Item4), Mensagem(Sub() e.mnuArqIAlvoGen.PerformClick()))
        Next
        Cabecalho(e, "ZTE_K", "Críticas", "Relatório com críticas")
        Escolhe(Sub() e.mnuArqIAlvoGen.PerformClick(), "FUNC")
        ' Saving with no fields defined is refused with message 382.
        Assert.Equal(Msg(382), Salva(e))
        DuploClique(e.lstCampos, "funCodLotacao")
        ' Posted because Salva Campo shows a modal box. Only the title differs from the next call,
        ' and only this call brings message 397.
        Dim r = DefineCampo(e, "funCodLotacao", "Lotação do funcionário", "10", "5", quebra:=True)
        Assert.Equal(Msg(397), Ui.Responde("OK"))
        Ui.Aguarda(r)
        Ui.Aguarda(DefineCampo(e, "funCodLotacao", "Lotação", "10", "5", quebra:=True))
        ' A break field without ckControleQuebra is refused at SALVA with 398. With it set, the
        ' next refusal is 370.
        Assert.Equal(Msg(398), Salva(e))
        Ui.Aguarda(DefineCampo(e, "funCodLotacao", "Lotação", "10", "5", quebra:=True, controle:=True))
        Assert.Equal(Msg(370), Salva(e))
        ' Leaving without saving means no header was ever inserted, as the zero count shows.
        Mensagem(Sub() Clica(e.ToolBar.ToolStrip, "SAI"), "No")
        EsperaFechar()
        Assert.Equal(0, Conta("GRL_ESTR_HEADER_N WHERE grhCodRelat = 'ZTE_K'"))
        Fim(f)
    End Sub

    ' The save of a new header whose existence check fails once: Retry runs the check again, so the
    ' header is inserted, with its clauses.
    <Fact>
    Public Sub Cabecalho_RepetirAposFalhaDaConsultaInclui()
        Inicia()
        ' The header object is built on the UI thread and saved directly, with no editor involved.
        Dim hd = Ui.Run(Function() New o76EstrRelHeader With {.BD = HSIS.BDConexao, .TipoBanco = HSIS.BDClasse, .CodRelat = "ZTE_R",
                                                            .Denominacao = "Repetido", .TituloRelat = "Repetido", .TipoRelat = 11,
                                                            .FROMFx = "FUNCIONARIO", .RelTabelas = "FUNCIONARIO,", .TipoSql = "9", .IdDono = "SUPERVISOR"})
        ' While the table is renamed, the existence check inside Salva fails and shows a box. The
        ' table is restored before Retry so that the second check succeeds.
        Sessao.Sql("RENAME TABLE GRL_ESTR_HEADER_N TO ZTE_HEADER_FORA")
        Try
            Dim r = Ui.Post(Sub() hd.Salva(1))
            Ui.Espera(Function(x) x.GetType().Name = "MessageBoxForm")
            Sessao.Sql("RENAME TABLE ZTE_HEADER_FORA TO GRL_ESTR_HEADER_N")
            Ui.Responde("Retry")
            Ui.Aguarda(r)
        Finally
            ' IF EXISTS makes this a no-op after the rename back at 487. It still restores the
            ' table if the test failed before that line.
            Sessao.Sql("RENAME TABLE IF EXISTS ZTE_HEADER_FORA TO GRL_ESTR_HEADER_N")
        End Try
        ' Retorno 0 goes with the successful insert below. The three clause rows match the three
        ' clause values set on the object.
        Assert.Equal(0, Ui.Run(Function() hd.Retorno))
        Assert.Equal(1, Conta("GRL_ESTR_HEADER_N WHERE grhCodRelat = 'ZTE_R'"))
        Assert.Equal(3, Conta("GRL_HEADER_CLAUSULA WHERE grhCodRelat = 'ZTE_R'"))
        ' No list window was opened here, so Limpa and Fecha are called directly instead of Fim.
        Limpa()
        Sessao.Fecha()
    End Sub

    ' ---------------------------------------------------------------- print

    <Fact>
    Public Sub Imprime_TodasOuACorrente()
        Inicia()
        Relatorio("ZTE_P1", "Primeira", 0, 16, "SUPERVISOR")
        Relatorio("ZTE_P2", "Segunda", 2, 16, "OUTRO")
        Dim f = AbreLista()
        ' The current row only matters for optOpc(1). By default every report the user can see is
        ' printed, including another user's private one for SUPERVISOR.
        ClicaLinha(f.grCot, "ZTE_P2")
        Clica(f, "IMPRIME")
        Dim p = Janela(Of f77EstruturaRelatorioImprime)()
        Dim texto = Previa(p)
        Assert.Contains("ZTE_P1 | Primeira", texto)
        Assert.Contains("ZTE_P2 | Segunda", texto)
        Ui.Run(Sub() p.optOpc(1).Value = True)
        texto = Previa(p)
        Assert.DoesNotContain("ZTE_P1", texto)
        Assert.Contains("ZTE_P2 | Segunda", texto)
        Clica(p, "SAI")
        Fim(f)
    End Sub

    <Fact>
    Public Sub Imprime_OperadorRecebeSoAsQuePodeVer()
        Inicia()
        Relatorio("ZTE_P1", "Pública", 0, 1, "SUPERVISOR")
        Relatorio("ZTE_P2", "Perfil, nível 2", 1, 1, "OPER", nivel:=2)
        Relatorio("ZTE_P3", "Perfil, nível 1", 1, 1, "OPER", nivel:=1)
        Relatorio("ZTE_P4", "Privativa do operador", 2, 16, "OPERADOR")
        Relatorio("ZTE_P5", "Privativa de outro", 2, 16, "OUTRO")
        Dim f = AbreLista("OPERADOR")
        Clica(f, "IMPRIME")
        Dim p = Janela(Of f77EstruturaRelatorioImprime)()
        Dim texto = Previa(p)
        ' Of the reports, only P1, P2 and P4 are expected. P3 (profile, level 1) and P5 (another
        ' user's private report) are left out.
        Assert.Equal({"ZTE_P1", "ZTE_P2", "ZTE_P4"}, texto.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).
                     Where(Function(l) l.StartsWith("ZTE_")).Select(Function(l) l.Split(" "c)(0)))
        Clica(p, "SAI")
        Fim(f)
    End Sub

    ' ---------------------------------------------------------------- helpers

    ' Opens Desenvolvimento > Definição de Relatório from the main window.
    Private Function AbreLista(Optional ByVal usuario As String = "SUPERVISOR") As f77EstruturaRelatorio
        ' The session is reopened only when the user differs from the logged-in one, so repeated
        ' calls for the same user keep the current session.
        If usuario <> HSIS.UsrNome Then Sessao.Abre(usuario)
        Return AbreDefinicoes()
    End Function

    ' Leaves the list with its SAI button, removes this file's rows and closes the main window.
    Private Sub Fim(ByVal f As Form)
        ' SAI comes first so the list is closed before Limpa deletes its rows and the main window
        ' closes.
        Clica(f, "SAI")
        Limpa()
        Sessao.Fecha()
    End Sub

    ' The grid rows of this file's reports: "code denomination scope".
    Private Function Grade(ByVal f As f77EstruturaRelatorio) As List(Of String)
        ' The grid is read on the UI thread. Joining with & "" turns a Nothing cell value into an
        ' empty string rather than failing.
        Return Ui.Run(Function()
                          Dim g As DataGridView = f.grCot
                          Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value & ""))).
                              Where(Function(s) s.StartsWith("ZTE_")).ToList()
                      End Function)
    End Function

    Private Function Codigos(ByVal f As f77EstruturaRelatorio) As List(Of String)
        ' The codes have no spaces, so the first word of each grid row is the report code.
        Return Grade(f).Select(Function(x) x.Split(" "c)(0)).ToList()
    End Function

    ' INCLUI, or a double-click on the report's row (EDITA), opens the modal editor.
    Private Function AbreEditor(ByVal f As f77EstruturaRelatorio, Optional ByVal codigo As String = Nothing) As f77EstruturaRelatorioEdita
        ' A new report opens with INCLUI, an existing one with a double-click on its row. Either
        ' way the result ends only when the modal editor closes.
        mEditor = If(codigo Is Nothing, ClicaPost(f, "INCLUI"), ClicaLinha(f.grCot, codigo, duplo:=True))
        Dim e = Janela(Of f77EstruturaRelatorioEdita)()
        ' An existing report shows its first field once the editor is activated.
        If codigo IsNot Nothing Then Ui.Espera(Function(x) x Is e AndAlso e.txTitCampo.Text <> "")
        Return e
    End Function

    ' Waits for the INCLUI or EDITA click, which ends once the modal editor is closed.
    Private Sub EsperaFechar()
        Ui.Aguarda(mEditor)
    End Sub

    ' Leaves the editor with its SAI button.
    Private Sub FechaEditor(ByVal e As f77EstruturaRelatorioEdita)
        Clica(e.ToolBar.ToolStrip, "SAI")
        EsperaFechar()
    End Sub

    ' SALVA that is refused: returns the message shown.
    Private Function Salva(ByVal e As f77EstruturaRelatorioEdita) As String
        ' Mensagem returns the text of the box that SALVA brings up.
        Return Mensagem(Sub() Clica(e.ToolBar.ToolStrip, "SALVA"))
    End Function

    Private Sub Cabecalho(ByVal e As f77EstruturaRelatorioEdita, ByVal cod As String, ByVal denom As String, ByVal titulo As String)
        Ui.Run(Sub()
                   e.txCodRelat.Text = cod
                   e.txDenominacao.Text = denom
                   e.txTitRelat.Text = titulo
               End Sub)
    End Sub

    ' Chooses the field in the report's field list, fills its definition and clicks Salva Campo.
    Private Function DefineCampo(ByVal e As f77EstruturaRelatorioEdita, ByVal campo As String, ByVal titulo As String, ByVal tamanho As String, ByVal ordem As String,
                                 Optional ByVal quebra As Boolean = False, Optional ByVal controle As Boolean = False,
                                 Optional ByVal pagNova As Boolean = False, Optional ByVal totaliza As Boolean = False) As IAsyncResult
        Ui.Run(Sub()
                   ' IndexOf returns -1 for a name not in the list, which leaves no field
                   ' selected.
                   e.lstCmpRelat.ListIndex = Itens(e.lstCmpRelat).IndexOf(campo)
                   ' opTpCampo(0) saves the field as a break in section 1; opTpCampo(1) saves it
                   ' as a detail in section 9.
                   e.opTpCampo(If(quebra, 0, 1)).Value = True
                   e.ckControleQuebra.Value = If(controle, 1, 0)
                   e.ckPagNova.Value = If(pagNova, 1, 0)
                   e.ckTotaliza.Value = If(totaliza, 1, 0)
                   e.txTitCampo.Text = titulo
                   e.txTamCampo.Text = tamanho
                   e.txOrdemCampo.Text = ordem
               End Sub)
        ' Posted because the click may raise a modal message. Callers must Ui.Aguarda the result,
        ' after answering any box.
        Return Ui.Post(Sub() e.cmdDefCmdOK.PerformClick())
    End Function

    Private Function Clausulas(ByVal cod As String) As List(Of String)
        ' ORDER BY 1 sorts on the joined "code=text", so two reports compare equal whatever order
        ' their rows were inserted in.
        Return Lista($"SELECT CONCAT(grhCodClausula, '=', grhTextoSegmento) FROM GRL_HEADER_CLAUSULA WHERE grhCodRelat = '{cod}' ORDER BY 1")
    End Function

    ' Each field: section, field in section, name, title, size, break, new page, total.
    Private Function Campos(ByVal cod As String) As List(Of String)
        ' The rows are ordered by grdNroCampo, the order the editor lists the fields in.
        Return Lista("SELECT CONCAT_WS(' ', grdNroSecao, grdNroCampoSecao, grdDenomCampo, grdTituloCampo, grdTamanhoCampo, grdControleQuebra, grdPagNova, grdTotaliza) " &
                     $"FROM GRL_ESTR_DETALHE WHERE grdCodRelat = '{cod}' ORDER BY grdNroCampo")
    End Function

    Private Function Lista(ByVal sql As String) As List(Of String)
        Dim l As New List(Of String)
        Dim rs = Sessao.Sql(sql)
        Do While Not rs.EOF
            l.Add(CStr(rs.Fields(0).Value))
            rs.MoveNext()
        Loop
        Return l
    End Function

    ' A report definition with 6 clauses and 2 fields (a break on the lotação, the name as detail).
    Private Sub Relatorio(ByVal cod As String, ByVal denom As String, ByVal escopo As Integer, ByVal modulo As Integer, ByVal dono As String,
                          Optional ByVal nivel As Integer = 0, Optional ByVal tipo As Integer = 11)
        ' The values go in as: code, denomination, title, type, scope, module, level, owner. This
        ' is the column order that the CONCAT_WS checks read back.
        Sessao.Sql($"INSERT INTO GRL_ESTR_HEADER_N VALUES ('{cod}', '{denom}', 'Título {cod}', {tipo}, {escopo}, {modulo}, {nivel}, '{dono}')")
        ' Six clause rows per report, so Linhas expects 6 clauses.
        Sessao.Sql($"INSERT INTO GRL_HEADER_CLAUSULA VALUES ('{cod}', 'FROMFX', 1, 'FUNCIONARIO'), ('{cod}', 'WHEREFX', 1, 'FUNCIONARIO.funSalario > 0'), " &
                   $"('{cod}', 'ORDERFX', 1, 'FUNCIONARIO.funNome'), ('{cod}', 'WHERE', 1, 'FUNCIONARIO.funSexo = 1'), " &
                   $"('{cod}', 'TABELAS', 1, 'FUNCIONARIO,'), ('{cod}', 'TPSQL', 1, '9')")
        ' Six field rows: funCodLotacao as a break in section 1, and five details in section 9
        ' numbered 1 to 5. The running field numbers go 1 to 6.
        Sessao.Sql("INSERT INTO GRL_ESTR_DETALHE VALUES " &
                   $"('{cod}', 1, 1, 1, 1, 'FUNCIONARIO', 'funCodLotacao', 'funCodLotacao', 'Lotação', 10, 10, 1, 0, 0, '', '', 0), " &
                   $"('{cod}', 9, 1, 2, 0, 'FUNCIONARIO', 'funNome', 'funNome', 'Nome', 30, 10, 1, 0, 0, '', '', 0), " &
                   $"('{cod}', 9, 2, 3, 0, 'FUNCIONARIO', 'funSalario', 'funSalario', 'Salário', 13, 7, 1, 0, 1, '', '', 0), " &
                   $"('{cod}', 9, 3, 4, 0, 'FUNCIONARIO', 'funMatricula', 'funMatricula', 'Matr.', 10, 4, 1, 0, 0, '', '', 0), " &
                   $"('{cod}', 9, 4, 5, 0, 'FUNCIONARIO', 'funSexo', 'funSexo', 'Sexo', 5, 3, 1, 0, 0, '', '', 0), " &
                   $"('{cod}', 9, 5, 6, 0, 'FUNCIONARIO', 'funDtAdmissao', 'funDtAdmissao', 'Admissão', 10, 8, 1, 0, 0, '', '', 0)")
    End Sub

    ' Clause and field rows of a report.
    Private Function Linhas(ByVal cod As String) As Integer()
        ' Returns {clauses, fields}, e.g. {6, 6} right after Relatorio and {0, 0} after a delete.
        Return {Conta($"GRL_HEADER_CLAUSULA WHERE grhCodRelat = '{cod}'"), Conta($"GRL_ESTR_DETALHE WHERE grdCodRelat = '{cod}'")}
    End Function

    Private Function Conta(ByVal deOnde As String) As Integer
        ' deOnde is the table name with an optional WHERE, placed straight after FROM.
        Return CInt(Sessao.Valor("SELECT COUNT(*) FROM " & deOnde))
    End Function

    Private Function Msg(ByVal codigo As Integer) As String
        ' The expected texts are read from SEG_MENSAGEM, so the asserts follow whatever text is
        ' stored there.
        Return CStr(Sessao.Valor("SELECT msgTexto FROM SEG_MENSAGEM WHERE msgCodigo = " & codigo))
    End Function

    Private Sub Inicia()
        Sessao.Abre()
        Limpa()
    End Sub

    Private Sub Limpa()
        ' Field and clause rows are deleted before the headers. The ZTE generic targets in
        ' GRL_INFOR_ALVO_N are removed as well.
        Sessao.Sql("DELETE FROM GRL_ESTR_DETALHE WHERE grdCodRelat LIKE 'ZTE%'")
        Sessao.Sql("DELETE FROM GRL_HEADER_CLAUSULA WHERE grhCodRelat LIKE 'ZTE%'")
        Sessao.Sql("DELETE FROM GRL_ESTR_HEADER_N WHERE grhCodRelat LIKE 'ZTE%'")
        Sessao.Sql("DELETE FROM GRL_INFOR_ALVO_N WHERE griCodInfAlvo LIKE 'ZTE%'")
    End Sub
End Class

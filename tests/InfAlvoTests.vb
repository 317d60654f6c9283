' The Informações Alvo list, its editor and its print. Rows of this file have codes starting "TIA"
' (and "000TIA", which sorts first in the grid).
Public Class InfAlvoTests

    ''' <summary>
    ''' Removes both code families these tests insert, since "000TIA" does not match 'TIA%'. It runs
    ''' before each list opens and again at teardown, so rows left by a failed run never reach the
    ''' next grid.
    ''' </summary>
    Private Const Limpa As String = "DELETE FROM GRL_INFOR_ALVO_N WHERE griCodInfAlvo LIKE 'TIA%' OR griCodInfAlvo LIKE '000TIA%'"

    ' Opens Cadastros > Informações Alvo after inserting the given rows.
    Private Shared Function AbreLista(ParamArray linhas() As String) As f77InfAlvo
        ' Each opening starts a new session, so every test gets a fresh main window and
        ' connection.
        Sessao.Abre()
        Sessao.Sql(Limpa)
        ' Each argument is one complete VALUES list, in the INSERT's column order: code, type,
        ' denomination, FROM, WHERE, ORDER, comment, related tables, PropSentenca. With no
        ' arguments the list opens with none of these codes.
        For Each l In linhas
            Sessao.Sql("INSERT INTO GRL_INFOR_ALVO_N (griCodInfAlvo, griTipoBanco, griDenominacao, griFROM, griWHERE, griORDER, griComentario, griRelTabelas, griPropSentenca) VALUES (" & l & ")")
        Next
        ' The rows exist before the window opens, so they are read on load. A row inserted later
        ' reaches the grid only after a reload, as the CANCELA check shows.
        Return AbreInfAlvo()
    End Function

    Private Shared Sub FechaTudo()
        ' Windows named Visualizacao are closed before the session ends. The Close call is
        ' marshalled to the UI thread, which owns the forms.
        For Each f In Ui.Forms().Where(Function(x) x.Name = "Visualizacao")
            Ui.Run(Sub() f.Close())
        Next
        ' Cleaning again after the windows close also removes rows created during the test, such
        ' as TIA3, TIA4 and TIA5.
        Sessao.Sql(Limpa)
        Sessao.Fecha()
    End Sub

    ' The bar as CR_SetBarra digits: 0 hidden, 1 enabled, 2 shown disabled.
    Private Shared Function Barra(ByVal b As CRToolBar80.CRTBAR) As String
        ' Each of the seven keys gives one digit in this fixed order. So "1222201" reads: INCLUI
        ' enabled; EDITA, EXCLUI, SALVA and CANCELA shown disabled; NAOUSADO hidden; IMPRIME
        ' enabled. Available is tested first, so a hidden button gives 0 whatever its Enabled
        ' value.
        Return Ui.Run(Function() String.Concat({"INCLUI", "EDITA", "EXCLUI", "SALVA", "CANCELA", "NAOUSADO", "IMPRIME"}.Select(
            Function(k) If(Not Botao(b, k).Available, "0", If(Botao(b, k).Enabled, "1", "2")))))
    End Function

    ' Grid rows with a code, as "code|Sql|denominação".
    Private Shared Function Grade(ByVal t As f77InfAlvo) As List(Of String)
        ' Rows whose first cell is empty or blank are skipped. Cell 1 holds the type's short name,
        ' not its number: in the checks below, 9 shows as Gen, 0 as Acc, 2 as Svr and 1 as Ora.
        Return Ui.Run(Function() DirectCast(t.grCot, DataGridView).Rows.Cast(Of DataGridViewRow)().
            Where(Function(r) Trim(CStr(r.Cells(0).Value)) <> "").
            Select(Function(r) CStr(r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value)).ToList())
    End Function

    ''' <summary>
    ''' Reads through the program's own connection by the full key, code plus type. A row with the
    ''' same code but another type is therefore not returned, and Nothing means no row has that
    ''' exact pair.
    ''' </summary>
    Private Shared Function Linha(ByVal codigo As String, ByVal tipo As Integer) As String
        Return Ui.Run(Function()
                          Dim rs = HSIS.BDConexao.Execute("SELECT griDenominacao, griFROM, griWHERE, griORDER, griComentario, griRelTabelas, griPropSentenca FROM GRL_INFOR_ALVO_N WHERE griCodInfAlvo = '" & codigo & "' AND griTipoBanco = " & tipo)
                          If rs.EOF Then Return Nothing
                          ' The seven columns are joined with "|". Concatenating "" turns a Null
                          ' field into an empty string, so empty columns show as adjacent bars,
                          ' e.g. "Do sistema|FUNCIONARIO|||Alterado|FUNCIONARIO,|1".
                          Return String.Join("|", Enumerable.Range(0, 7).Select(Function(i) CStr(rs.Fields(i).Value & "")))
                      End Function)
    End Function

    <Fact>
    Public Sub ListaInfAlvo_MostraTabelasECamposEExclui()
        ' The related-tables column holds physical table names, each followed by a comma.
        Dim t = AbreLista("'TIA1', 9, 'Visão teste', '', '', '', '', 'FUNCIONARIO,RUBRICA,', 2")
        Try
            Assert.Contains("TIA1|Gen|Visão teste", Grade(t))
            Assert.True(Pintada(t.grCot, "TIA1", 2), "texto da linha não aparece")
            ' With no row selected, only INCLUI and IMPRIME can act.
            Assert.Equal("1222201", Barra(t.CRTBAR1))

            ' Selecting the row fills lstTabelas from its related tables, shown by description:
            ' FUNCIONARIO becomes Funcionários and RUBRICA becomes Rubricas. The field list starts
            ' with the first table.
            Ui.Aguarda(ClicaLinha(t.grCot, "TIA1"))
            Assert.Equal({"Funcionários", "Rubricas"}, Itens(t.lstTabelas))
            ' Fields by description, by name where the dictionary has none.
            Assert.Equal({"Matrícula", "Nome"}, Itens(t.lstCampos).Take(2))
            Assert.Contains("funCodLotacao", Itens(t.lstCampos))
            ' Once a row is current, EDITA, EXCLUI and CANCELA turn on and INCLUI is shown
            ' disabled, giving "2112101".
            Assert.Equal("2112101", Barra(t.CRTBAR1))

            ' Choosing index 1 (RUBRICA) replaces the field list with that table's fields.
            Ui.Run(Sub() t.lstTabelas.ListIndex = 1)
            Assert.Equal({"Código da rubrica", "Descrição"}, Itens(t.lstCampos))

            ' Mensagem clicks EXCLUI, answers Yes to the confirmation and returns its text.
            Assert.Contains("exclusão", Mensagem(Sub() Clica(t.CRTBAR1, "EXCLUI"), "Yes"))
            Assert.Null(Linha("TIA1", 9))
            Assert.DoesNotContain(Grade(t), Function(l) l.StartsWith("TIA1|"))
            ' After the delete no row is current, so the bar is back to its empty-selection state.
            Assert.Equal("1222201", Barra(t.CRTBAR1))
            Clica(t.CRTBAR1, "SAI")
            ' SAI both closes the list and disposes it.
            Assert.True(t.IsDisposed)
        Finally
            FechaTudo()
        End Try
    End Sub

    ' The key is code + type; Código shows names; EXCLUI answered No keeps the row; CANCELA reloads.
    ' Gen's list of tables has no comma after its last name.
    <Fact>
    Public Sub ListaInfAlvo_ChavePorTipoNomesNaoExcluiSemSimECancelaRele()
        ' The same code under types 0 and 9 gives two separate rows, because the key is code plus
        ' type.
        Dim t = AbreLista("'TIA2', 0, 'Acc', '', '', '', '', 'RUBRICA,', 2",
                          "'TIA2', 9, 'Gen', '', '', '', '', 'FUNCIONARIO', 2")
        Try
            Assert.Contains("TIA2|Acc|Acc", Grade(t))
            Assert.Contains("TIA2|Gen|Gen", Grade(t))
            ' Matching "code|type name" picks one of the two TIA2 rows.
            Ui.Aguarda(ClicaLinha(t.grCot, "TIA2|Acc"))
            Assert.Equal({"Rubricas"}, Itens(t.lstTabelas))
            ' opDenom(1) switches both lists from descriptions to physical names.
            Ui.Run(Sub() t.opDenom(1).Value = True)
            Assert.Equal({"RUBRICA"}, Itens(t.lstTabelas))
            Assert.Equal({"rubCodigoRubrica", "rubDescricao"}, Itens(t.lstCampos))
            ' Names mode stays on when the current row changes. The Gen row's table list has no
            ' trailing comma, yet it still yields the single table FUNCIONARIO.
            Ui.Aguarda(ClicaLinha(t.grCot, "TIA2|Gen"))
            Assert.Equal({"FUNCIONARIO"}, Itens(t.lstTabelas))
            Assert.Equal("funMatricula", Itens(t.lstCampos)(0))

            ' Answering No leaves the current row (type 9, the last one clicked) in the database.
            Mensagem(Sub() Clica(t.CRTBAR1, "EXCLUI"), "No")
            Assert.NotNull(Linha("TIA2", 9))
            Mensagem(Sub() Clica(t.CRTBAR1, "EXCLUI"), "Yes")
            Assert.Null(Linha("TIA2", 9))
            ' Only the current type was deleted; the Acc row with the same code remains.
            Assert.NotNull(Linha("TIA2", 0))

            ' Inserted behind the open list, with only the key and denomination columns.
            Sessao.Sql("INSERT INTO GRL_INFOR_ALVO_N (griCodInfAlvo, griTipoBanco, griDenominacao) VALUES ('TIA3', 2, 'Nova')")
            Ui.Aguarda(ClicaLinha(t.grCot, "TIA2|Acc"))
            ' CANCELA reloads the grid, so TIA3 appears with type 2 shown as Svr. The selection is
            ' cleared, which returns the bar to "1222201".
            Clica(t.CRTBAR1, "CANCELA")
            Assert.Contains("TIA3|Svr|Nova", Grade(t))
            Assert.Equal("1222201", Barra(t.CRTBAR1))
        Finally
            FechaTudo()
        End Try
    End Sub

    <Fact>
    Public Sub EditorInfAlvo_IncluiEAltera()
        Dim t = AbreLista()
        Try
            ' The click is posted, not awaited, because INCLUI keeps the editor open. r completes
            ' only after the editor's SAI.
            Dim r = ClicaPost(t.CRTBAR1, "INCLUI")
            Dim e = Janela(Of f77InfAlvoEdita)()
            Ui.Run(Sub()
                       e.txCodInfAlvo.Text = "TIA4"
                       e.txDenominacao.Text = "Func. e rubricas"
                       ' Adding Rubricas a second time does not add a duplicate. The selected list
                       ' becomes [Funcionários, Rubricas], and removing index 0 leaves
                       ' {"Rubricas"}.
                       For Each nome In {"Funcionários", "Rubricas", "Rubricas"}
                           e.lstTabelas.ListIndex = e.lstTabelas.Items.IndexOf(nome)
                           e.cmdIncluiTab.PerformClick()
                       Next
                       e.lstTabSel.ListIndex = 0
                       e.cmdRemoveTab.PerformClick()
                       ' The FROM, WHERE and ORDER buttons each show their own frame, one at a
                       ' time. Each text is typed while its frame is visible.
                       e.cmdFROM.PerformClick()
                       e.txFrom.Text = "RUBRICA"
                       e.cmdWHERE.PerformClick()
                       e.txWHERE.Text = "RUBRICA.rubCodigoRubrica > '1'"
                       e.cmdORDER.PerformClick()
                       Assert.True(e.frORDER.Visible And Not e.frFROM.Visible)
                       e.txORDER.Text = "RUBRICA.rubDescricao"
                       e.txComentario.Text = "Teste"
                   End Sub)
            Assert.Equal({"Rubricas"}, Itens(e.lstTabSel))
            Clica(e.CRTBAR1, "SALVA")
            ' The tables are saved as physical names with trailing commas ("RUBRICA,"). A new view
            ' is stored with type 9 and PropSentenca 2.
            Assert.Equal("Func. e rubricas|RUBRICA|RUBRICA.rubCodigoRubrica > '1'|RUBRICA.rubDescricao|Teste|RUBRICA,|2", Linha("TIA4", 9))
            Clica(e.CRTBAR1, "SAI")
            Ui.Aguarda(r)
            Assert.Contains("TIA4|Gen|Func. e rubricas", Grade(t))

            ' A double click opens the editor on the existing row. The code box is then locked, so
            ' the key cannot change.
            r = ClicaLinha(t.grCot, "TIA4", duplo:=True)
            e = Janela(Of f77InfAlvoEdita)()
            Ui.Run(Sub()
                       Assert.False(e.txCodInfAlvo.Enabled)
                       Assert.Equal("TIA4", e.txCodInfAlvo.Text)
                       Assert.Equal("RUBRICA.rubCodigoRubrica > '1'", e.txWHERE.Text)
                       e.txDenominacao.Text = "Só rubricas"
                       e.txWHERE.Text = ""
                       ' A table added during an edit goes after the existing one, and that order
                       ' is kept in storage as "RUBRICA,FUNCIONARIO,".
                       e.lstTabelas.ListIndex = e.lstTabelas.Items.IndexOf("Funcionários")
                       e.cmdIncluiTab.PerformClick()
                   End Sub)
            Assert.Equal({"Rubricas", "Funcionários"}, Itens(e.lstTabSel))
            Clica(e.CRTBAR1, "SALVA")
            Clica(e.CRTBAR1, "SAI")
            Ui.Aguarda(r)
            ' The cleared WHERE is stored as an empty column. ORDER and the comment stay as first
            ' saved.
            Assert.Equal("Só rubricas|RUBRICA||RUBRICA.rubDescricao|Teste|RUBRICA,FUNCIONARIO,|2", Linha("TIA4", 9))
            Assert.Contains("TIA4|Gen|Só rubricas", Grade(t))
        Finally
            FechaTudo()
        End Try
    End Sub

    ' The editor's checks give their messages and save nothing; a specific sentence is stored under
    ' the session's database class (1, "Ora").
    <Fact>
    Public Sub EditorInfAlvo_CriticasESentencaEspecifica()
        Dim t = AbreLista()
        Try
            Dim r = ClicaPost(t.CRTBAR1, "INCLUI")
            Dim e = Janela(Of f77InfAlvoEdita)()
            ' Fills code, denomination and FROM, then returns the message that SALVA raises.
            Dim salva = Function(codigo As String, denom As String, from As String)
                            Ui.Run(Sub()
                                       e.txCodInfAlvo.Text = codigo
                                       e.txDenominacao.Text = denom
                                       e.txFrom.Text = from
                                   End Sub)
                            Return Mensagem(Sub() Clica(e.CRTBAR1, "SALVA"))
                        End Function
            Assert.Equal("O código deve ser informado.", salva("", "Denom", ""))
            ' The rule is case-insensitive: a lowercase "i" at the start is refused with a message
            ' quoting "I".
            Assert.Contains("não pode começar com ""I""", salva("iTIA5", "Denom", ""))
            ' A denomination of only a space counts as missing.
            Assert.StartsWith("A denominação", salva("TIA5", " ", ""))
            ' FROM text with no tables selected is refused.
            Assert.StartsWith("Foram informados relacionamentos (FROM)", salva("TIA5", "Denom", "FUNCIONARIO"))
            ' None of the refused attempts wrote a row under either code.
            Assert.Equal(0, CInt(Sessao.Valor("SELECT COUNT(*) FROM GRL_INFOR_ALVO_N WHERE griCodInfAlvo IN ('TIA5', 'iTIA5')")))

            ' With FROM cleared, the same entries save. opSentenca(1) stores the row under type 1,
            ' listed as Ora.
            Ui.Run(Sub()
                       e.txFrom.Text = ""
                       e.opSentenca(1).Value = True
                   End Sub)
            Clica(e.CRTBAR1, "SALVA")
            Clica(e.CRTBAR1, "SAI")
            Ui.Aguarda(r)
            Assert.Contains("TIA5|Ora|Denom", Grade(t))
        Finally
            FechaTudo()
        End Try
    End Sub

    ' Editing a view supplied with the system (PropSentenca 1) warns with message 298 and keeps it 1.
    <Fact>
    Public Sub EditorInfAlvo_EditaVisaoDoSistemaAvisaEMantemPropriedade()
        ' PropSentenca 1 marks the view as supplied with the system.
        Dim t = AbreLista("'TIA6', 9, 'Do sistema', 'FUNCIONARIO', '', '', '', 'FUNCIONARIO,', 1")
        Try
            Ui.Aguarda(ClicaLinha(t.grCot, "TIA6"))
            ' Posted because the warning appears before the editor opens and must be answered
            ' first.
            Dim r = ClicaPost(t.CRTBAR1, "EDITA")
            Assert.Contains("fornecida com o sistema", Ui.Responde("OK"))
            Dim e = Janela(Of f77InfAlvoEdita)()
            ' The stored "FUNCIONARIO," is loaded back into the selected list by its description.
            Assert.Equal({"Funcionários"}, Itens(e.lstTabSel))
            Ui.Run(Sub() e.txComentario.Text = "Alterado")
            Clica(e.CRTBAR1, "SALVA")
            Clica(e.CRTBAR1, "SAI")
            Ui.Aguarda(r)
            ' Only the comment changed. PropSentenca remains 1 and the other stored columns are
            ' kept.
            Assert.Equal("Do sistema|FUNCIONARIO|||Alterado|FUNCIONARIO,|1", Linha("TIA6", 9))
        Finally
            FechaTudo()
        End Try
    End Sub

    Private Shared Function Imprime(ByVal p As f77InfAlvoImprime, ByVal opcao As Integer) As String()
        ' Option 0 prints all views and 1 only the current one. The print window stays open
        ' between calls, so one window serves both options.
        Ui.Run(Sub() p.optOpc(opcao).Value = True)
        ' The rows follow the dashes and the column names.
        Return Previa(p.CRTBAR1).Replace(vbCr, "").Split(ChrW(10)).SkipWhile(Function(l) Not l.StartsWith("---")).Skip(2).Where(Function(l) l <> "").ToArray()
    End Function

    <Fact>
    Public Sub ImprimeInfAlvo_TodosOuCorrente()
        Dim t = AbreLista("'TIA7', 9, 'Primeira', '', '', '', '', '', 2",
                          "'TIA8', 9, 'Segunda', '', '', '', '', '', 2")
        Try
            ' Clicking TIA8 makes it the current view for the Corrente option.
            Ui.Aguarda(ClicaLinha(t.grCot, "TIA8"))
            Clica(t.CRTBAR1, "IMPRIME")
            Dim p = Janela(Of f77InfAlvoImprime)()
            Dim todos = Imprime(p, 0)
            ' Printed lines show the numeric type ("9"), not the grid's short name.
            Assert.Contains(todos, Function(l) l.StartsWith("TIA7 | 9 | Primeira"))
            Assert.Contains(todos, Function(l) l.StartsWith("TIA8 | 9 | Segunda"))
            ' Corrente yields exactly one line, the selected TIA8, even though TIA7 exists.
            Assert.StartsWith("TIA8 | 9 | Segunda", Assert.Single(Imprime(p, 1)))
            Clica(p.CRTBAR1, "SAI")
            Assert.True(p.IsDisposed)
        Finally
            FechaTudo()
        End Try
    End Sub

    ' Right after opening the list the first row is the current view: Corrente prints it, under its type.
    <Fact>
    Public Sub ImprimeInfAlvo_CorrenteLogoAoAbrirEhAPrimeiraLinha()
        ' The 000 prefix makes this row sort first in the grid.
        Dim t = AbreLista("'000TIA', 2, 'Primeira da lista', '', '', '', '', '', 2")
        Try
            Assert.StartsWith("000TIA|", Grade(t)(0))
            Clica(t.CRTBAR1, "IMPRIME")
            Dim p = Janela(Of f77InfAlvoImprime)()
            ' Corrente is available without any row having been clicked.
            Assert.True(Ui.Run(Function() p.optOpc(1).Enabled))
            Assert.StartsWith("000TIA | 2 | Primeira da lista", Assert.Single(Imprime(p, 1)))
        Finally
            FechaTudo()
        End Try
    End Sub
End Class

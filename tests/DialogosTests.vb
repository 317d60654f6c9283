' The report editor's dialogs: each one driven from the editor opened with EDITA on a report
' built on FUNCIONARIO, its result saved with the report (toolbar SALVA) and read back on reopening.
Public Class DialogosTests
    ' Opens the main window and creates a report on FUNCIONARIO with the fields Nome (text) and Sexo
    ' (number), both in the detail; tpSql "9" makes its view generic.
    Private Shared Sub CriaRelatorio(ByVal cod As String, Optional ByVal tpSql As String = "9")
        Sessao.Abre()
        ApagaRelatorio(cod)
        ' The header row gives the report the owner SUPERVISOR. The binding tests later show that
        ' owner in the dialog and read it back from GRL_ESTR_HEADER_N.
        Sessao.Sql("INSERT INTO GRL_ESTR_HEADER_N VALUES ('" & cod & "','Diálogos','Diálogos',11,2,16,0,'SUPERVISOR')")
        ' TABELAS is given a trailing comma after its only table. The Tabelas test overwrites it
        ' to check the case without that comma.
        For Each c In {"FROMFX|FUNCIONARIO", "TABELAS|FUNCIONARIO,", "TPSQL|" & tpSql}
            ' Replace turns each "CLAUSE|text" into the values (cod, CLAUSE, segment 1, text). For
            ' example, "TPSQL|9" is stored as ('TDLG_CF','TPSQL',1,'9'), so every clause starts as
            ' a single segment.
            Sessao.Sql("INSERT INTO GRL_HEADER_CLAUSULA VALUES ('" & cod & "','" & c.Replace("|", "',1,'") & "')")
        Next
        ' The Campos query reads these two rows back as "1|funNome|funNome|0|10||" and
        ' "1|funSexo|funSexo|0|3||". They are positions 0 and 1 of the editor's field list, which
        ' is what Mascara selects by.
        Sessao.Sql("INSERT INTO GRL_ESTR_DETALHE VALUES ('" & cod & "',9,1,1,0,'FUNCIONARIO','funNome','funNome','Nome',40,10,1,0,0,'','',0)," &
                   "('" & cod & "',9,2,2,0,'FUNCIONARIO','funSexo','funSexo','Sexo',5,3,1,0,0,'','',0)")
    End Sub

    ''' <summary>
    ''' Rebuilds a clause that may span several segments by joining them in segment order with no
    ''' separator. Adding "" makes a clause with no rows, where GROUP_CONCAT yields NULL, come back
    ''' as an empty string.
    ''' </summary>
    Private Shared Function Clausula(ByVal cod As String, ByVal tipo As String) As String
        Return CStr(Sessao.Valor("SELECT GROUP_CONCAT(grhTextoSegmento ORDER BY grhNroSegmento SEPARATOR '') FROM GRL_HEADER_CLAUSULA WHERE grhCodRelat = '" & cod & "' AND grhCodClausula = '" & tipo & "'") & "")
    End Function

    ' The report's fields in order, each "nature|name|expression|function|type|mask|format", joined by ~.
    Private Shared Function Campos(ByVal cod As String) As String
        ' CONCAT_WS keeps empty strings, so an empty mask and format still leave the trailing
        ' "||". A NULL column would be skipped and shift the positions the expected strings rely
        ' on.
        Return CStr(Sessao.Valor("SELECT GROUP_CONCAT(CONCAT_WS('|', grdNatCampo, grdDenomCampo, grdDenomCampoExpr, grdNroFuncao, grdTpCampo, grdMascara, grdMascFormat) ORDER BY grdNroCampo SEPARATOR '~') FROM GRL_ESTR_DETALHE WHERE grdCodRelat = '" & cod & "'"))
    End Function

    ''' <summary>
    ''' Holds the posted EDITA click on the list. It stays pending while the modal editor is open
    ''' and ends only when the editor is closed. FechaEditor and Termina wait on it and then clear
    ''' it.
    ''' </summary>
    Private Shared mEdita As IAsyncResult

    ' Desenvolvimento > Definição de Relatório, then the report's row and EDITA; the editor is modal.
    Private Shared Function AbreEditor(ByVal cod As String) As f77EstruturaRelatorioEdita
        Dim lista = AbreDefinicoes(cod)
        ' The report's row must be selected before EDITA, which acts on the selected row.
        Ui.Aguarda(ClicaLinha(lista.grCot, cod))
        ' EDITA is posted rather than run, because the call does not return until the modal editor
        ' closes.
        mEdita = ClicaPost(lista, "EDITA")
        Return Janela(Of f77EstruturaRelatorioEdita)()
    End Function

    ' Leaves the editor (SAI) and waits for the list's EDITA step to end.
    Private Shared Sub FechaEditor(ByVal ed As f77EstruturaRelatorioEdita)
        ' Any dialog step still pending is waited for first, so SAI reaches the editor and not a
        ' dialog that is closing.
        Conclui()
        Clica(ed, "SAI")
        ' Until the EDITA step returns, the list is still inside its modal call. Waiting here lets
        ' the next AbreEditor or Termina act on the list again.
        Ui.Aguarda(mEdita)
        ' Cleared so Termina does not wait a second time on a step that has already ended.
        mEdita = Nothing
    End Sub

    ' Saves the report (toolbar SALVA) and leaves the editor.
    Private Shared Sub SalvaEFecha(ByVal ed As f77EstruturaRelatorioEdita)
        ' SALVA is clicked directly here, unlike SalvaDuasVezes, which posts each click and waits
        ' on it.
        Conclui()
        Clica(ed, "SALVA")
        FechaEditor(ed)
    End Sub

    ' Saves the report twice (each SALVA posted, so a save stopped by an error box fails the wait) and leaves.
    Private Shared Sub SalvaDuasVezes(ByVal ed As f77EstruturaRelatorioEdita)
        Conclui()
        ' The test using this compares the saved fields after both saves and again after
        ' reopening. A second save that added or altered rows would therefore show up.
        Ui.Aguarda(ClicaPost(ed, "SALVA"))
        Ui.Aguarda(ClicaPost(ed, "SALVA"))
        FechaEditor(ed)
    End Sub

    ''' <summary>
    ''' The posted step that opened the current dialog. Because the dialog is modal, the step ends
    ''' only after the dialog is closed, so Conclui waits on it before the editor is used again.
    ''' </summary>
    Private Shared mDialogo As IAsyncResult

    ' The mask dialog of the editor's field at this position.
    Private Shared Function Mascara(ByVal ed As f77EstruturaRelatorioEdita, ByVal campo As Integer) As f77MascaraCampo
        ' The index is the position in the editor's field list: 0 is Nome and 1 is Sexo in the
        ' report CriaRelatorio builds.
        Ui.Run(Sub() ed.lstCmpRelat.ListIndex = campo)
        Return Dialogo(Of f77MascaraCampo)(Sub() ed.cmdMascara.PerformClick())
    End Function

    ' Opens a dialog from the editor (the step stays on the UI thread while the modal dialog is open).
    Private Shared Function Dialogo(Of T As Form)(ByVal abre As Action) As T
        ' Only one dialog step is tracked at a time, so the previous one is waited for before
        ' mDialogo is replaced.
        Conclui()
        ' The opening action is posted because it stays on the UI thread until the modal dialog
        ' closes.
        mDialogo = Ui.Post(abre)
        Return Janela(Of T)()
    End Function

    ' Reopens the editor and the dialog behind its toolbar button, checks what it shows and cancels it.
    Private Shared Sub Reabre(Of T As Form)(ByVal cod As String, ByVal chave As String, ByVal confere As Action(Of T))
        Dim ed = AbreEditor(cod)
        Dim d = Dialogo(Of T)(Sub() Clica(ed, chave))
        ' The checks and CANCELA run in one UI call, so the controls are read while the dialog is
        ' open. The reopening leaves the report unchanged.
        Ui.Run(Sub()
                   confere(d)
                   Clica(d, "CANCELA")
               End Sub)
        ' The editor is left without SALVA. FechaEditor's Conclui waits for the cancelled dialog's
        ' step.
        FechaEditor(ed)
    End Sub

    ' Waits for the step that opened the last dialog, closed by now, to end.
    Private Shared Sub Conclui()
        ' Does nothing when no dialog was opened since the last wait.
        If mDialogo IsNot Nothing Then Ui.Aguarda(mDialogo)
        mDialogo = Nothing
    End Sub

    ' Unloads what is still open (a dialog, the editor, after a failure), leaves the list, deletes the
    ' report and closes the main window.
    Private Shared Sub Termina(ByVal cod As String)
        ' Only VB6 forms other than the main window and the report list are unloaded. Closing the
        ' modal forms lets the posted dialog and EDITA steps end, so the waits below can return.
        ' Those two windows are kept so the list can be left with SAI and the session closed.
        For Each f In Ui.Forms().Where(Function(x) TypeOf x Is VBLibrary.VB6Form AndAlso Not TypeOf x Is MDIGerRelat AndAlso Not TypeOf x Is f77EstruturaRelatorio).Reverse()
            Ui.Run(Sub() VBLibrary.VB6Methods.Unload6(f))
        Next
        Conclui()
        If mEdita IsNot Nothing Then Ui.Aguarda(mEdita)
        mEdita = Nothing
        ' The list may be absent if the test failed before it was opened.
        Dim lista = Ui.Forms().OfType(Of f77EstruturaRelatorio)().FirstOrDefault()
        If lista IsNot Nothing Then Clica(lista, "SAI")
        ApagaRelatorio(cod)
        Sessao.Fecha()
    End Sub

    <Fact>
    Public Sub ClausulasFixas_SalvasComORelatorio()
        Const cod = "TDLG_CF"
        ' The three texts go to Relacionamentos, Condição and Classificação in that order. The
        ' assertions compare them with FROMFX, WHEREFX and ORDERFX in the same order.
        Dim fx = {"FUNCIONARIO LEFT JOIN PESSOA_FUNC ON pfuMatricula = funMatricula", "FUNCIONARIO.funSalario > %3000", "FUNCIONARIO.funNome"}
        CriaRelatorio(cod)
        Try
            Dim ed = AbreEditor(cod)
            Dim cf = Dialogo(Of f77ClausulasFixas)(Sub() Clica(ed, "CLFIXA"))
            ' Entering Relacionamentos shows the hint (600) once, not again when its box is closed.
            Assert.Contains("cláusula FROM", Mensagem(Sub() cf.txRelacionamentosFx.Focus()))
            ' Espera is expected to time out, so a message box appearing within the wait fails the
            ' test. This is how "not again" is proved.
            Assert.Throws(Of TimeoutException)(Sub() Ui.Espera(Function(x) x.GetType().Name = "MessageBoxForm", 2))
            Ui.Run(Sub()
                       Assert.True(cf.txRelacionamentosFx.Focused)
                       ' The box starts with FUNCIONARIO, the FROMFX clause written by
                       ' CriaRelatorio.
                       Assert.Equal("FUNCIONARIO", cf.txRelacionamentosFx.Text)
                       cf.txRelacionamentosFx.Text = fx(0)
                       cf.txCondicaoFx.Text = fx(1)
                       cf.txClassificacaoFx.Text = fx(2)
                       Clica(cf, "SALVA")
                   End Sub)
            SalvaEFecha(ed)
            ' The clauses are read after the editor has saved and closed, so they reflect what
            ' SALVA wrote.
            Assert.Equal(fx, {Clausula(cod, "FROMFX"), Clausula(cod, "WHEREFX"), Clausula(cod, "ORDERFX")})
            Reabre(Of f77ClausulasFixas)(cod, "CLFIXA", Sub(d) Assert.Equal(fx, {d.txRelacionamentosFx.Text, d.txCondicaoFx.Text, d.txClassificacaoFx.Text}))
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub Condicao_NotacaoGenericaSalvaComORelatorio()
        Const cod = "TDLG_CO"
        ' Under the generic view (TPSQL 9), constants carry a type mark: % for a number, # for a
        ' decimal, @ for a date and $[...] for text. The input 1/3/2015 comes out padded as
        ' @01/03/2015, and 7500,5 as #7500,5.
        Const esperado = "FUNCIONARIO.funSalario > %3000 AND FUNCIONARIO.funSalario < #7500,5 AND FUNCIONARIO.funDtAdmissao > @01/03/2015 AND FUNCIONARIO.funNome <> $[Ana Souza]"
        CriaRelatorio(cod)
        Try
            Dim ed = AbreEditor(cod)
            Dim co = Dialogo(Of f77Condicao)(Sub() Clica(ed, "CLCOND"))
            Ui.Run(Sub()
                       ' FUNCIONARIO is the only table, so index 0 selects it. Fields can be
                       ' picked only after a table is selected.
                       co.lstTabelas.ListIndex = 0
                       For Each c In {"funSalario|>|3000", "funSalario|<|7500,5", "funDtAdmissao|>|1/3/2015", "funNome|<>|Ana Souza"}
                           Dim v = c.Split("|"c)
                           ' AND goes only between conditions. The text is empty before the first
                           ' one, so no leading AND is written.
                           If co.txCondicao.Text <> "" Then co.cmdAND.PerformClick()
                           DuploClique(co.lstCampos, v(0))
                           If v(1) = ">" Then co.cmdMaior.PerformClick() Else If v(1) = "<" Then co.cmdMenor.PerformClick() Else co.cmdDiferente.PerformClick()
                           co.txVarComp.Text = v(2)
                           co.cmdVarCompOK.PerformClick()
                       Next
                       Assert.Equal(esperado, co.txCondicao.Text)
                       Clica(co, "SALVA")
                   End Sub)
            SalvaEFecha(ed)
            Assert.Equal(esperado, Clausula(cod, "WHERE"))
            Reabre(Of f77Condicao)(cod, "CLCOND", Sub(d) Assert.Equal(esperado, d.txCondicao.Text))
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub Condicao_ConstantesConformeOTipoDoCampo()
        Const cod = "TDLG_CO2"
        ' TPSQL 1 is not generic, so constants are written as SQL literals. 3000 stays plain,
        ' 01/03/2015 becomes '2015-03-01', and O'Neil becomes 'O''Neil' with its quote doubled.
        CriaRelatorio(cod, "1")
        Try
            Dim ed = AbreEditor(cod)
            Dim co = Dialogo(Of f77Condicao)(Sub() Clica(ed, "CLCOND"))
            ' Picking a field before any table is selected is refused with a message.
            Assert.Equal("Não existe tabela selecionada.", Mensagem(Sub() DuploClique(co.lstCampos, "funSalario")))
            Ui.Run(Sub()
                       co.lstTabelas.ListIndex = 0
                       DuploClique(co.lstCampos, "funSalario")
                       co.cmdMaior.PerformClick()
                       ' funSalario is numeric, so the text "abc" is refused when confirmed below.
                       co.txVarComp.Text = "abc"
                   End Sub)
            Assert.Equal("Valor inválido ou não informado.", Mensagem(Sub() co.cmdVarCompOK.PerformClick()))
            Ui.Run(Sub()
                       co.txVarComp.Text = "3000"
                       co.cmdVarCompOK.PerformClick()
                       co.cmdAND.PerformClick()
                       DuploClique(co.lstCampos, "funDtAdmissao")
                       co.cmdMaior.PerformClick()
                       ' 31/02/2015 is not a real date and is refused.
                       co.txVarComp.Text = "31/02/2015"
                   End Sub)
            Assert.Equal("Data inválida.", Mensagem(Sub() co.cmdVarCompOK.PerformClick()))
            Ui.Run(Sub()
                       co.txVarComp.Text = "01/03/2015"
                       co.cmdVarCompOK.PerformClick()
                       co.cmdOR.PerformClick()
                       DuploClique(co.lstCampos, "funNome")
                       co.cmdIgual.PerformClick()
                       co.txVarComp.Text = "O'Neil"
                       co.cmdVarCompOK.PerformClick()
                       Assert.Equal("FUNCIONARIO.funSalario > 3000 AND FUNCIONARIO.funDtAdmissao >'2015-03-01' OR FUNCIONARIO.funNome = 'O''Neil'", co.txCondicao.Text)
                       ' CANCELA discards the condition. This test checks only the text the dialog
                       ' builds.
                       Clica(co, "CANCELA")
                   End Sub)
            FechaEditor(ed)
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub Classificacao_CamposAscDescSalvosComORelatorio()
        Const cod = "TDLG_CL"
        ' opClassif(1) gives DESC and opClassif(0) gives ASC. The fields are listed by caption
        ' (Nome, Salário), and the text keeps them in the order they were added.
        Const esperado = "FUNCIONARIO.funNome DESC ,FUNCIONARIO.funSalario ASC"
        CriaRelatorio(cod)
        Try
            ' A fixed sort clause is added so the editor holds both a fixed and a user sort when
            ' SALVA is clicked below.
            Sessao.Sql("INSERT INTO GRL_HEADER_CLAUSULA VALUES ('" & cod & "','ORDERFX',1,'FUNCIONARIO.funCodLotacao')")
            Dim ed = AbreEditor(cod)
            Dim cl = Dialogo(Of f77Classificacao)(Sub() Clica(ed, "CLORD"))
            Assert.Equal("Não existe tabela selecionada.", Mensagem(Sub() DuploClique(cl.lstCampos, "Nome")))
            Ui.Run(Sub()
                       cl.lstTabelas.ListIndex = 0
                       DuploClique(cl.lstCampos, "Nome")
                       cl.opClassif(1).Value = True
                       cl.cmdVarCompOK.PerformClick()
                       DuploClique(cl.lstCampos, "Salário")
                       cl.opClassif(0).Value = True
                       cl.cmdVarCompOK.PerformClick()
                       Assert.Equal(esperado, cl.txClassif.Text)
                       Clica(cl, "SALVA")
                   End Sub)
            ' Waits for the dialog's step so the editor's SALVA runs on the editor itself.
            Conclui()
            ' A fixed and a user's sort together are only a warning.
            Assert.Contains("classificação fixa", Mensagem(Sub() Clica(ed, "SALVA")))
            FechaEditor(ed)
            ' The user sort is written even though the save showed the warning.
            Assert.Equal(esperado, Clausula(cod, "ORDER"))
            Reabre(Of f77Classificacao)(cod, "CLORD", Sub(d) Assert.Equal(esperado, d.txClassif.Text))
        Finally
            Termina(cod)
        End Try
    End Sub

    ' Derived fields of each kind, added to the report from the derived-field list.
    <Fact>
    Public Sub CamposDerivados_FuncaoExpressaoETextoSalvosComoCampos()
        Const cod = "TDLG_CD"
        CriaRelatorio(cod)
        Try
            Dim ed = AbreEditor(cod)
            ' This dialog is opened by its own button, not by a toolbar key. Each SALVA in it adds
            ' one entry to the editor's derived-field list.
            Dim cd = Dialogo(Of f77CamposDerivados)(Sub() ed.cmdCmpDeriv.PerformClick())
            Ui.Run(Sub()
                       cd.lstTabelas.ListIndex = 0
                       DuploClique(cd.lstCampos, "Data de admissão")
                       ' The function kind is the one already selected here. The function at index
                       ' 2 applied to the admission date yields Year(FUNCIONARIO.funDtAdmissao).
                       cd.lstFuncao.ListIndex = 2
                       DuploClique(cd.lstFuncao)
                       Clica(cd, "SALVA")
                   End Sub)
            cd = Dialogo(Of f77CamposDerivados)(Sub() ed.cmdCmpDeriv.PerformClick())
            Ui.Run(Sub()
                       ' Expression kind: Salário times the constant 2 is saved as
                       ' (FUNCIONARIO.funSalario * %2) under the generic view.
                       cd.opTpCmpDeriv(1).Value = True
                       cd.lstTabelas.ListIndex = 0
                       DuploClique(cd.lstCampos, "Salário")
                       cd.cmdMult.PerformClick()
                       cd.txConstante.Text = "2"
                       cd.cmdConstOK.PerformClick()
                       Clica(cd, "SALVA")
                   End Sub)
            cd = Dialogo(Of f77CamposDerivados)(Sub() ed.cmdCmpDeriv.PerformClick())
            Ui.Run(Sub()
                       cd.opTpCmpDeriv(2).Value = True
                       cd.txTextoFixo.Text = "Fixo"
                       Clica(cd, "SALVA")
                   End Sub)
            Conclui()
            Ui.Run(Sub()
                       ' Double-clicking each derived entry adds it to the report's fields, after
                       ' Nome and Sexo, as positions 2, 3 and 4.
                       For i = 0 To 2
                           ed.lstCmpDeriv.ListIndex = i
                           DuploClique(ed.lstCmpDeriv)
                       Next
                       ' Title and size are set for positions 2 and 3. These are not among the
                       ' columns Campos reads; the expected string checks the kinds, expressions
                       ' and types.
                       For Each c In {"2|Ano|4", "3|Dobro|12"}
                           Dim v = c.Split("|"c)
                           ed.lstCmpRelat.ListIndex = CInt(v(0))
                           ed.txTitCampo.Text = v(1)
                           ed.txTamCampo.Text = v(2)
                           ed.cmdDefCmdOK.PerformClick()
                       Next
                   End Sub)
            ' Saved twice in a row, and twice again after reopening.
            SalvaDuasVezes(ed)
            ' The first column runs 1, 1, 2, 3, 4 over the plain, function, expression and
            ' fixed-text fields. The function field keeps its function number 3 and type 8. The
            ' aliases Expr3 and Expr4 coincide with those fields' third and fourth places.
            Const esperado = "1|funNome|funNome|0|10||~1|funSexo|funSexo|0|3||~2|FUNCIONARIO.funDtAdmissao AS Expr3|Year(FUNCIONARIO.funDtAdmissao)|3|8||~3|(FUNCIONARIO.funSalario * %2) AS Expr4|(FUNCIONARIO.funSalario * %2)|0|7||~4|Fixo|Fixo|0|10||"
            Assert.Equal(esperado, Campos(cod))
            ed = AbreEditor(cod)
            ' On reopening, the derived-field list shows each entry by its expression text.
            Ui.Run(Sub() Assert.Equal({"Year(FUNCIONARIO.funDtAdmissao)", "(FUNCIONARIO.funSalario * %2)", "Fixo"}, Itens(ed.lstCmpDeriv)))
            SalvaDuasVezes(ed)
            ' Reopening and saving twice more must leave exactly the same rows.
            Assert.Equal(esperado, Campos(cod))
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub CamposDerivados_CriticasDeTipoEOperador()
        Const cod = "TDLG_CD2"
        CriaRelatorio(cod)
        Try
            Dim ed = AbreEditor(cod)
            Dim cd = Dialogo(Of f77CamposDerivados)(Sub() ed.cmdCmpDeriv.PerformClick())
            Ui.Run(Sub()
                       cd.opTpCmpDeriv(1).Value = True
                       ' Choosing the expression kind shows only the expression frame.
                       Assert.True(cd.frExprComp.Visible And Not cd.frFuncao.Visible And Not cd.frTextoFixo.Visible)
                       cd.lstTabelas.ListIndex = 0
                   End Sub)
            Assert.Equal("Somente campos numéricos podem fazer parte de uma expressão.", Mensagem(Sub() DuploClique(cd.lstCampos, "Nome")))
            Ui.Run(Sub()
                       ' Operator buttons stay disabled until a numeric field has been picked.
                       Assert.False(cd.cmdSoma.Enabled)
                       DuploClique(cd.lstCampos, "Salário")
                       Assert.True(cd.cmdSoma.Enabled)
                       cd.txConstante.Text = "2"
                   End Sub)
            ' A constant entered straight after a field, with no operator between, is refused.
            Assert.Contains("operador", Mensagem(Sub() cd.cmdConstOK.PerformClick()))
            Ui.Run(Sub()
                       cd.opTpCmpDeriv(0).Value = True
                       ' Switching back to the function kind hides the expression frame again.
                       Assert.True(cd.frFuncao.Visible And Not cd.frExprComp.Visible)
                       DuploClique(cd.lstCampos, "Nome")
                       cd.lstFuncao.ListIndex = 0
                   End Sub)
            ' The function at index 0 is refused for the text field Nome.
            Assert.Contains("não é compatível", Mensagem(Sub() DuploClique(cd.lstFuncao)))
            ' SALVA with no function is refused and the dialog stays open.
            Assert.Equal("Valor inválido ou não informado.", Mensagem(Sub() Clica(cd, "SALVA")))
            Ui.Run(Sub()
                       Assert.True(cd.Visible)
                       DuploClique(cd.lstCampos, "Nome")
                       ' Index 3 applied to Nome gives Mid(FUNCIONARIO.funNome,1,1), which shows
                       ' it is accepted for text.
                       cd.lstFuncao.ListIndex = 3
                       DuploClique(cd.lstFuncao)
                       Assert.Equal("Mid(FUNCIONARIO.funNome,1,1)", cd.txLinFuncao.Text)
                       Clica(cd, "CANCELA")
                   End Sub)
            ' Nor does SAI before any SALVA add a field.
            cd = Dialogo(Of f77CamposDerivados)(Sub() ed.cmdCmpDeriv.PerformClick())
            Clica(cd, "SAI")
            Conclui()
            ' Across both dialogs, neither CANCELA nor SAI added a derived field.
            Assert.Equal(0, Ui.Run(Function() ed.lstCmpDeriv.ListCount))
            FechaEditor(ed)
        Finally
            Termina(cod)
        End Try
    End Sub

    ' A report whose list of tables has no comma after its last name: the editor and the dialogs
    ' that list the tables show it.
    <Fact>
    Public Sub Tabelas_UltimaSemVirgulaNoEditorENosDialogos()
        Const cod = "TDLG_TB"
        CriaRelatorio(cod)
        ' The only segment of TABELAS is overwritten to drop the trailing comma CriaRelatorio
        ' wrote.
        Sessao.Sql("UPDATE GRL_HEADER_CLAUSULA SET grhTextoSegmento = 'FUNCIONARIO' WHERE grhCodRelat = '" & cod & "' AND grhCodClausula = 'TABELAS'")
        Try
            Dim ed = AbreEditor(cod)
            ' Tables are listed by their caption, Funcionários, not by the table name. The list
            ' has exactly one entry, with no empty item after it.
            Assert.Equal({"Funcionários"}, Itens(ed.lstTabelas))
            Dim cl = Dialogo(Of f77Classificacao)(Sub() Clica(ed, "CLORD"))
            Assert.Equal({"Funcionários"}, Itens(cl.lstTabelas))
            Clica(cl, "CANCELA")
            Dim co = Dialogo(Of f77Condicao)(Sub() Clica(ed, "CLCOND"))
            Assert.Equal({"Funcionários"}, Itens(co.lstTabelas))
            Clica(co, "CANCELA")
            Dim cd = Dialogo(Of f77CamposDerivados)(Sub() ed.cmdCmpDeriv.PerformClick())
            Assert.Equal({"Funcionários"}, Itens(cd.lstTabelas))
            Clica(cd, "CANCELA")
            FechaEditor(ed)
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub MascaraCampo_CodificacaoSalvaComOCampo()
        Const cod = "TDLG_MC"
        CriaRelatorio(cod)
        Try
            Dim ed = AbreEditor(cod)
            Dim mc = Mascara(ed, 1)
            Ui.Run(Sub()
                       ' Option 1 is field coding, and its caption changes to match. The coding is
                       ' a list of value-label pairs separated by semicolons.
                       mc.opMasc(1).Value = True
                       Assert.Equal("Codificação de Campos", mc.LbMasc.Caption)
                       mc.txmascara.Text = "0-Fem;1-Masc"
                       Clica(mc, "SALVA")
                       Clica(mc, "SAI")
                       ' Applies the field's definition in the editor after the mask dialog
                       ' closes, before the report is saved.
                       ed.cmdDefCmdOK.PerformClick()
                   End Sub)
            SalvaEFecha(ed)
            ' The coding is stored with a leading > in both the mask and the format column of
            ' Sexo, the second and last field.
            Assert.EndsWith("1|funSexo|funSexo|0|3|>0-Fem;1-Masc|>0-Fem;1-Masc", Campos(cod))
            ' Reopened, then cancelled and reopened, the field keeps its coding.
            ed = AbreEditor(cod)
            ' Both ways of leaving the dialog must leave the coding as saved, checked on each
            ' reopening.
            For Each acao In {"CANCELA", "SAI"}
                mc = Mascara(ed, 1)
                Ui.Run(Sub()
                           Assert.True(mc.opMasc(1).Value)
                           Assert.Equal("0-Fem;1-Masc", mc.txmascara.Text)
                           Clica(mc, acao)
                       End Sub)
            Next
            FechaEditor(ed)
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub MascaraCampo_Validacao()
        Const cod = "TDLG_MC2"
        CriaRelatorio(cod)
        Try
            Dim ed = AbreEditor(cod)
            Dim mc = Mascara(ed, 0)
            ' Each entry is "option index|mask". Every one must be refused by SALVA with the same
            ' message, covering format masks, incomplete codings and option 2.
            For Each c In {"0|NN-DD", "0|\NN", "1|0-Fem;1", "1|0-;1-Masc", "2|0.00"}
                Dim v = c.Split("|"c)
                Ui.Run(Sub()
                           mc.opMasc(CInt(v(0))).Value = True
                           mc.txmascara.Text = v(1)
                       End Sub)
                Assert.Equal("Valor inválido ou não informado.", Mensagem(Sub() Clica(mc, "SALVA")))
            Next
            ' Leaving after refused masks keeps the field's mask as it was.
            Ui.Run(Sub()
                       Assert.StartsWith("Formatação", mc.LbMasc.Caption)
                       Clica(mc, "SAI")
                       ed.cmdDefCmdOK.PerformClick()
                   End Sub)
            mc = Mascara(ed, 0)
            Ui.Run(Sub()
                       ' Reopened, the field shows option 0 with an empty mask, so none of the
                       ' refused masks was kept.
                       Assert.True(mc.opMasc(0).Value)
                       Assert.Equal("", mc.txmascara.Text)
                       mc.txmascara.Text = "NNN\-DD"
                       Clica(mc, "SALVA")
                       Clica(mc, "SAI")
                       ed.cmdDefCmdOK.PerformClick()
                   End Sub)
            SalvaEFecha(ed)
            ' The mask NNN\-DD is saved as typed. Its format comes out as @@@\-@@: each N and D
            ' becomes @ and the escaped hyphen stays. Nome is field 0, hence StartsWith.
            Assert.StartsWith("1|funNome|funNome|0|10|NNN\-DD|@@@\-@@", Campos(cod))
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub Vinculo_PerfilEModuloSalvosComORelatorio()
        Const cod = "TDLG_VR"
        CriaRelatorio(cod)
        Try
            Dim ed = AbreEditor(cod)
            ' The binding dialog opens from the options menu item at index 4.
            Dim vr = Dialogo(Of f77VinculoRelatorio)(Sub() ed.mnuClauOpc(4).PerformClick())
            Ui.Run(Sub()
                       ' A new report starts in scope 2 with the owner from its header row.
                       Assert.True(vr.optEscopo(2).Value)
                       Assert.Equal("SUPERVISOR", vr.txDono.Text)
                       vr.optEscopo(1).Value = True
                       ' Scope 1 enables the frame holding module and profile.
                       Assert.True(vr.Frame2.Enabled)
                       ' The module is picked by its ItemData 7, not by position. It is saved as
                       ' module number 7 and shown as Ponto Eletrônico on reopening.
                       vr.cbModulo.ListIndex = Enumerable.Range(0, vr.cbModulo.ListCount).First(Function(i) vr.cbModulo.ItemData(i) = 7)
                       vr.cbPerfil.ListIndex = Enumerable.Range(0, vr.cbPerfil.ListCount).First(Function(i) vr.cbPerfil.List(i) = "OPER")
                       Clica(vr, "SALVA")
                   End Sub)
            ' Leaving the editor asks whether to save the changed binding; Yes saves it.
            Conclui()
            ' Mensagem answers Yes to the box, so the binding is saved on leaving without an
            ' explicit SALVA.
            Assert.Equal("Deseja salvar o relatório ?", Mensagem(Sub() Clica(ed, "SAI"), "Yes"))
            FechaEditor(ed)
            ' The columns read are scope, module and owner. The chosen profile OPER is stored in
            ' the owner column.
            Assert.Equal("1|7|OPER", Sessao.Valor("SELECT CONCAT_WS('|', grhEscopo, grhNroModulo, grhIdDono) FROM GRL_ESTR_HEADER_N WHERE grhCodRelat = '" & cod & "'"))
            ed = AbreEditor(cod)
            vr = Dialogo(Of f77VinculoRelatorio)(Sub() ed.mnuClauOpc(4).PerformClick())
            Ui.Run(Sub()
                       Assert.True(vr.optEscopo(1).Value)
                       Assert.Equal("Ponto Eletrônico", vr.cbModulo.Text)
                       Assert.Equal("OPER", vr.cbPerfil.Text)
                       Clica(vr, "SAI")
                   End Sub)
            FechaEditor(ed)
        Finally
            Termina(cod)
        End Try
    End Sub

    <Fact>
    Public Sub Vinculo_PublicoSemModuloEPrivativoDeOutroDono()
        Const cod = "TDLG_VR2"
        CriaRelatorio(cod)
        Try
            Dim sql = "SELECT CONCAT_WS('|', grhEscopo, grhNroModulo, grhIdDono) FROM GRL_ESTR_HEADER_N WHERE grhCodRelat = '" & cod & "'"
            Dim ed = AbreEditor(cod)
            Dim vr = Dialogo(Of f77VinculoRelatorio)(Sub() ed.mnuClauOpc(4).PerformClick())
            Ui.Run(Sub()
                       vr.optEscopo(0).Value = True
                       ' Scope 0 disables the module frame and leaves no module selected. The
                       ' module is saved as -1.
                       Assert.False(vr.Frame2.Enabled)
                       Assert.Equal(-1, vr.cbModulo.ListIndex)
                       Clica(vr, "SALVA")
                   End Sub)
            SalvaEFecha(ed)
            ' The owner is kept as SUPERVISOR while no module is chosen.
            Assert.Equal("0|-1|SUPERVISOR", Sessao.Valor(sql))
            ed = AbreEditor(cod)
            vr = Dialogo(Of f77VinculoRelatorio)(Sub() ed.mnuClauOpc(4).PerformClick())
            Ui.Run(Sub()
                       Assert.True(vr.optEscopo(0).Value)
                       vr.optEscopo(2).Value = True
                       Assert.Equal("SUPERVISOR", vr.txDono.Text)
                       ' The owner is typed in lower case and expected back upper case as
                       ' OPERADOR. The module stays -1.
                       vr.txDono.Text = "operador"
                       Clica(vr, "SALVA")
                   End Sub)
            SalvaEFecha(ed)
            Assert.Equal("2|-1|OPERADOR", Sessao.Valor(sql))
        Finally
            Termina(cod)
        End Try
    End Sub
End Class

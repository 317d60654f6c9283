' Company, toolbar captions, leave, help, about, calculator, screen recorder and the idle and
' time-of-day lock, driven from the main window.
Public Class JanelaPrincipalTests

    ' The main window's toolbar (My.Forms is per thread: read on the UI thread).
    Private Shared ReadOnly Property Barra As ToolStrip
        Get
            ' The ToolStrip sits inside the main window's Toolbar control and is read on the UI
            ' thread.
            Return Ui.Run(Function() Sessao.MDI.Toolbar.ToolStrip)
        End Get
    End Property

    ' Clicks the button with this caption on the window.
    Private Shared Sub ClicaBotao(ByVal f As Form, ByVal texto As String)
        Ui.Run(Sub()
                   ' Breadth-first search through all nested controls. The first Button whose
                   ' caption, with "&" mnemonics removed, equals the text is clicked. If none
                   ' matches, Dequeue on the emptied queue throws InvalidOperationException.
                   Dim fila As New Queue(Of Control)(f.Controls.Cast(Of Control)())
                   Do
                       Dim c = fila.Dequeue()
                       If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = texto Then
                           DirectCast(c, Button).PerformClick()
                           Exit Do
                       End If
                       For Each filho As Control In c.Controls
                           fila.Enqueue(filho)
                       Next
                   Loop
               End Sub)
    End Sub

    ' Waits up to 20 seconds for the condition.
    Private Shared Sub EsperaQue(ByVal condicao As Func(Of Boolean))
        ' Polls every 100 ms. On timeout it returns silently, and the caller's next assert reports
        ' the failure.
        Dim fim = DateTime.Now.AddSeconds(20)
        Do Until condicao() OrElse DateTime.Now > fim
            Thread.Sleep(100)
        Loop
    End Sub

    <Fact>
    Public Sub Empresa_EscolhaGravadaFechaPainelERecusaComTelaAberta()
        ' A unique temporary directory, passed as ZALVELIN_REG, keeps the stored company choice
        ' out of other runs. The Finally deletes it.
        Dim reg = IO.Path.Combine(IO.Path.GetTempPath(), "tmain-reg-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(reg)
        Environment.SetEnvironmentVariable("ZALVELIN_REG", reg)
        Try
            Sessao.Abre(empresa:="")
            Sessao.EscolheEmpresa("002")
            Ui.Run(Sub()
                       Assert.Equal("002-Filial", Sessao.MDI.stBar.Panels(2).Text)
                       ' The chosen company is recorded under UltimaSelecao/Empresa.
                       Assert.Equal("002", oRegistry.CR_LeValor("UltimaSelecao", "Empresa"))
                       Assert.True(Sessao.MDI.mnuDesenv.Enabled AndAlso Sessao.MDI.mnuRelat.Enabled AndAlso Sessao.MDI.Toolbar.Enabled)
                       ' File option 0 shows the company panel, cmdFecha hides it, and the
                       ' toolbar's EMPRESA button shows it again.
                       Sessao.MDI.mnuArqOpc(0).PerformClick()
                       Assert.True(Sessao.MDI.picSelEmp.Visible)
                       Sessao.MDI.cmdFecha.PerformClick()
                       Assert.False(Sessao.MDI.picSelEmp.Visible)
                       Clica(Barra, "EMPRESA")
                       Assert.True(Sessao.MDI.picSelEmp.Visible)
                   End Sub)
            ' Choosing 001 overwrites the stored value and hides the panel.
            Sessao.EscolheEmpresa("001")
            Ui.Run(Sub()
                       Assert.Equal("001", oRegistry.CR_LeValor("UltimaSelecao", "Empresa"))
                       Assert.False(Sessao.MDI.picSelEmp.Visible)
                   End Sub)

            Dim tela = AbreInfAlvo()
            ' With a child window open, choosing a company is refused and the panel stays hidden.
            Assert.Equal("Feche todas as telas para selecionar Empresa!", Mensagem(Sub() Sessao.MDI.mnuArqOpc(0).PerformClick()))
            Assert.False(Ui.Run(Function() Sessao.MDI.picSelEmp.Visible))
            Sessao.Fecha()
            ' Closing the session disposes windows that are still open.
            Assert.True(tela.IsDisposed)
        Finally
            Environment.SetEnvironmentVariable("ZALVELIN_REG", Nothing)
            IO.Directory.Delete(reg, True)
        End Try
    End Sub

    <Fact>
    Public Sub Empresa_PrivilegiosDesligamMenusExcetoSupervisor()
        Sessao.Abre(empresa:="")
        ' Same privilege row for both users; the checks below show OPERADOR losing mnuDesenv while
        ' SUPERVISOR keeps it.
        Sessao.Sql("INSERT INTO SEG_RECURSO_PRIVILEGIO VALUES (16, 'DESENV', 'U', 'OPERADOR', '1110'), (16, 'DESENV', 'U', 'SUPERVISOR', '1110')")
        Try
            Sessao.Abre("OPERADOR", "001")
            Ui.Run(Sub()
                       Assert.False(Sessao.MDI.mnuDesenv.Enabled)
                       Assert.True(Sessao.MDI.mnuCadastros.Enabled AndAlso Sessao.MDI.mnuRelat.Enabled)
                   End Sub)
            Sessao.Abre("SUPERVISOR", "001")
            Assert.True(Ui.Run(Function() Sessao.MDI.mnuDesenv.Enabled))
            ' A user not linked to the module gets no menu.
            Sessao.Sql("DELETE FROM SEG_USUARIO_MODULO WHERE usrCodigo = 'OPERADOR' AND modNroModulo = 16")
            Sessao.Abre("OPERADOR", "001")
            Ui.Run(Sub()
                       ' The company still shows in the status bar, but menus and toolbar stay
                       ' off.
                       Assert.Equal("001-Matriz", Sessao.MDI.stBar.Panels(2).Text)
                       Assert.False(Sessao.MDI.mnuCadastros.Enabled)
                       Assert.False(Sessao.MDI.Toolbar.Enabled)
                   End Sub)
        Finally
            ' Removes the inserted privileges. INSERT IGNORE restores the module link without
            ' failing when the delete above never ran.
            Sessao.Sql("DELETE FROM SEG_RECURSO_PRIVILEGIO WHERE rcpTipoDono = 'U' AND rcpCodRecurso = 'DESENV' AND rcpCodDono IN ('OPERADOR', 'SUPERVISOR')")
            Sessao.Sql("INSERT IGNORE INTO SEG_USUARIO_MODULO VALUES ('OPERADOR', 16)")
            Sessao.Fecha()
        End Try
    End Sub

    <Fact>
    Public Sub MostraTitulos_AlternaTitulosDasBarrasDasTelas()
        Sessao.Abre()
        ' Reads the display style of the SAI item on a list window's bar.
        Dim estilo = Function(f As Form) Ui.Run(Function() DirectCast(f, f77InfAlvo).CRTBAR1.Controls.OfType(Of ToolStrip)().First().Items("SAI").DisplayStyle)
        Try
            Assert.True(Ui.Run(Function() Sessao.MDI.mnuArqOpc(2).Checked))
            ' Unchecking option 2 makes windows opened afterwards show images only.
            Ui.Run(Sub() Sessao.MDI.mnuArqOpc(2).PerformClick())
            Assert.False(Ui.Run(Function() Sessao.MDI.mnuArqOpc(2).Checked))
            Dim tela = AbreInfAlvo()
            Assert.Equal(ToolStripItemDisplayStyle.Image, estilo(tela))
            ' That window is closed before the option is checked again, so the next window is
            ' built under the new setting.
            Ui.Run(Sub() VBLibrary.VB6Methods.Unload6(tela))
            Ui.Run(Sub() Sessao.MDI.mnuArqOpc(2).PerformClick())
            Assert.True(Ui.Run(Function() Sessao.MDI.mnuArqOpc(2).Checked))
            Assert.Equal(ToolStripItemDisplayStyle.ImageAndText, estilo(AbreInfAlvo()))
        Finally
            ' MostraTituloTBar is reset to True so later tests open bars with captions.
            HSIS.MostraTituloTBar = True
            Sessao.Fecha()
        End Try
    End Sub

    <Fact>
    Public Sub Sair_PerguntaNaoMantemSimFechaTelasEConexao()
        Sessao.Abre()
        ' Three ways to leave: File option 4, toolbar SAI and closing the main window. Each asks
        ' the same question, and No keeps both the window and the connection.
        For Each saida As Action In {Sub() Sessao.MDI.mnuArqOpc(4).PerformClick(), Sub() Clica(Barra, "SAI"), Sub() Sessao.MDI.Close()}
            Assert.Equal("Confirma o encerramento do Gerador de Relatórios?", Mensagem(saida, "No"))
            Assert.True(Ui.Run(Function() Sessao.MDI.Visible AndAlso HSIS.BDConexao IsNot Nothing))
        Next
        Dim tela = AbreInfAlvo()
        ' Yes closes open child windows and the main window, and sets the connection to Nothing.
        Mensagem(Sub() Clica(Barra, "SAI"), "Yes")
        Assert.True(tela.IsDisposed)
        Assert.True(ZalveLin.My.MyProject.Forms.m_MDIGerRelat Is Nothing OrElse ZalveLin.My.MyProject.Forms.m_MDIGerRelat.IsDisposed)
        Assert.Null(HSIS.BDConexao)
    End Sub

    <Fact>
    Public Sub Ajuda_MenuEBotaoAbremAjudaDoPrograma()
        Sessao.Abre()
        Ui.Run(Sub() Sessao.MDI.mnuAjuOpc(0).PerformClick())
        ' Help opens as a window named Ajuda whose title names the help file.
        Dim ajuda = Ui.Espera(Function(f) f.Name = "Ajuda")
        Assert.Equal("Ajuda - ZalveLin77.chm", ajuda.Text)
        Assert.StartsWith("Arquivo de ajuda: ", Ui.Run(Function() ajuda.Controls("txAjuda").Text))
        Ui.Run(Sub()
                   ajuda.Close()
                   ' After the first help window closes, the toolbar's AJUDA button opens another.
                   Clica(Barra, "AJUDA")
               End Sub)
        Dim outra = Ui.Espera(Function(f) f.Name = "Ajuda")
        Ui.Run(Sub() outra.Close())
        Sessao.Fecha()
    End Sub

    <Fact>
    Public Sub Sobre_MostraUsuarioEmpresaEFonteDeDados()
        Sessao.Abre(empresa:="002")
        ' Posted because the session-info dialog stays open until OK. r completes after ClicaBotao
        ' presses it.
        Dim r = Ui.Post(Sub() Sessao.MDI.mnuAjuOpc(2).PerformClick())
        Dim sobre = Ui.Espera(Function(f) f.Name = "f77InfoSessao")
        Dim texto = Ui.Run(Function() sobre.Controls("lbInfo").Text)
        Assert.Contains("Usuário: SUPERVISOR", texto)
        Assert.Contains("Empresa: 002 - Filial", texto)
        Assert.Contains("Fonte de dados: zalvelin", texto)
        ClicaBotao(sobre, "OK")
        Ui.Aguarda(r)
        ' Accepts either a disposed or a merely hidden dialog.
        Assert.True(sobre.IsDisposed OrElse Not sobre.Visible)
        Sessao.Fecha()
    End Sub

    ' Processes of the calculator stand-in on this display.
    Private Shared Function Calculadoras() As List(Of Integer)
        Dim lista As New List(Of Integer)
        ' Lists processes from /proc. Only those whose command line names either program and whose
        ' environment has this process's DISPLAY value are kept, so calculators on other displays
        ' are ignored.
        For Each d In IO.Directory.GetDirectories("/proc")
            Dim pid As Integer
            ' Only numeric directory names are process ids.
            If Not Integer.TryParse(IO.Path.GetFileName(d), pid) Then Continue For
            ' A process that ends or cannot be read during the scan is skipped by the empty Catch.
            Try
                Dim cmd = IO.File.ReadAllText(d & "/cmdline")
                If (cmd.Contains("calc.exe") OrElse cmd.Contains("Calculadora")) AndAlso
                   IO.File.ReadAllText(d & "/environ").Split(ChrW(0)).Contains("DISPLAY=" & Environment.GetEnvironmentVariable("DISPLAY")) Then lista.Add(pid)
            Catch
            End Try
        Next
        Return lista
    End Function

    <Fact>
    Public Sub Calculadora_IniciaUmaSoVez()
        Sessao.Abre()
        ' Processes already running are noted so that only new ones are counted and later killed.
        Dim antes = Calculadoras()
        Dim novas As New List(Of Integer)
        Try
            Clica(Barra, "CALC")
            ' Waits until the program itself reports Calculadora as running.
            EsperaQue(Function() CR_f76Executando("Calculadora"))
            novas = Calculadoras().Except(antes).ToList()
            Assert.Single(novas)
            ' A second click while the calculator runs starts no other process.
            Clica(Barra, "CALC")
            novas = Calculadoras().Except(antes).ToList()
            Assert.Single(novas)
        Finally
            ' Only processes started here are killed, in the Finally.
            For Each pid In novas
                Try
                    Diagnostics.Process.GetProcessById(pid).Kill()
                Catch
                End Try
            Next
            Sessao.Fecha()
        End Try
    End Sub

    <Fact>
    Public Sub GravaTela_AbreGravadorOuFicaOcultoPelaOpcao()
        Sessao.Abre(empresa:="")
        ' The current option value is saved so the Finally can restore it.
        Dim valor = Sessao.Valor("SELECT opcValor FROM SEG_MODULO_OPCAO WHERE modNroModulo = 9 AND opcNroOpcao = 26")
        Try
            Sessao.Sql("UPDATE SEG_MODULO_OPCAO SET opcValor = '0' WHERE modNroModulo = 9 AND opcNroOpcao = 26")
            ' The option takes effect only on a new session, so the session is reopened after each
            ' update.
            Sessao.Abre()
            Clica(Barra, "GRAVATELA")
            Dim gravador = Ui.Espera(Function(f) f.Text = "Gravador de Tela")
            Ui.Run(Sub() gravador.Close())
            Sessao.Sql("UPDATE SEG_MODULO_OPCAO SET opcValor = '1' WHERE modNroModulo = 9 AND opcNroOpcao = 26")
            Sessao.Abre()
            Assert.False(Ui.Run(Function() Botao(Barra, "GRAVATELA").Visible))
            ' With the value '1', GRAVATELA is hidden while CALC stays visible.
            Assert.True(Ui.Run(Function() Botao(Barra, "CALC").Visible))
        Finally
            Sessao.Sql("UPDATE SEG_MODULO_OPCAO SET opcValor = '" & valor & "' WHERE modNroModulo = 9 AND opcNroOpcao = 26")
            Sessao.Fecha()
        End Try
    End Sub

    ' The idle clock stand-in's last input tick.
    Private Shared ReadOnly UltimaEntrada As Reflection.FieldInfo = GetType(CR77Lib).GetField("miUltimaEntrada", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)

    ' The unlock prompt; the user's typing counts as input for the idle clock, then OK; waits
    ' for the unlock (File > Sair on again).
    Private Shared Sub Desbloqueia(ByVal prompt As Form)
        Ui.Run(Sub() UltimaEntrada.SetValue(Nothing, Environment.TickCount))
        ' The OK button is found by caption anywhere in the prompt's controls.
        ClicaBotao(prompt, "OK")
        EsperaQue(Function() Ui.Run(Function() Sessao.MDI.mnuArqOpc(4).Enabled))
    End Sub

    Private Shared Function Auditoria(ByVal desde As Object, ByVal texto As String) As Object
        ' Counts OPERADOR's audit rows with this exact message after sequence desde, so rows from
        ' earlier runs are ignored.
        Return Sessao.Valor("SELECT COUNT(*) FROM SEG_AUDITORIA WHERE audUserID = 'OPERADOR' AND audSequencia > " & desde & " AND audMensagem = '" & texto & "'")
    End Function

    ''' <summary>
    ''' Restores OPERADOR to no time restriction, a 10-minute idle limit and hours 07:00 to 19:00.
    ''' </summary>
    Private Const SemRestricao = "UPDATE SEG_USUARIO SET usrRestricaoHorario = 0, usrTempoInatividade = 10, usrHoraInicio = '07:00:00', usrHoraFim = '19:00:00' WHERE usrCodigo = 'OPERADOR'"

    Private Shared Sub ApagaAuditoria(ByVal desde As Object)
        ' Deletes only the "Módulo…" rows written after desde.
        Sessao.Sql("DELETE FROM SEG_AUDITORIA WHERE audUserID = 'OPERADOR' AND audSequencia > " & desde & " AND audMensagem LIKE 'Módulo%'")
    End Sub

    <Fact>
    Public Sub Bloqueio_InatividadeBloqueiaELoginDesbloqueia()
        Sessao.Abre("OPERADOR", "001")
        ' desde is the highest audit sequence, or 0 on an empty table.
        Dim desde = Sessao.Valor("SELECT COALESCE(MAX(audSequencia), 0) FROM SEG_AUDITORIA")
        Try
            Dim tela = AbreInfAlvo()
            ' The idle clock reports the last input ten hours ago (over the user's limit of ten
            ' minutes, and more seconds than a Short holds) until the lock asks for the user; the
            ' new window's pointer events reset it.
            Dim prompt As Form = Nothing
            Dim fim = DateTime.Now.AddSeconds(20)
            Do While prompt Is Nothing AndAlso DateTime.Now < fim
                ' 10 × 3,600,000 ms is 36,000,000 ms, or 36,000 s, well over 600 s and over
                ' 32,767. It is set again every 100 ms.
                Ui.Run(Sub() UltimaEntrada.SetValue(Nothing, Environment.TickCount - 10 * 3600000))
                Thread.Sleep(100)
                prompt = Ui.Forms().FirstOrDefault(Function(f) f.Text = "Desbloqueio")
            Loop
            Assert.NotNull(prompt)
            Ui.Run(Sub()
                       With Sessao.MDI
                           ' While locked, every one of these menus, the toolbar and the File
                           ' options 0 and 4 is off.
                           Assert.False(.mnuCadastros.Enabled OrElse .mnuRelat.Enabled OrElse .Toolbar.Enabled OrElse .mnuArqOpc(0).Enabled OrElse .mnuArqOpc(4).Enabled)
                       End With
                       ' The open child window is disabled as well.
                       Assert.False(tela.Enabled)
                   End Sub)
            ' The lock writes exactly one audit row with its reason.
            Assert.Equal(1, CInt(Auditoria(desde, "Módulo bloqueado por limite do tempo de inatividade")))
            Desbloqueia(prompt)
            Ui.Run(Sub()
                       Assert.True(Sessao.MDI.mnuCadastros.Enabled AndAlso Sessao.MDI.Toolbar.Enabled AndAlso Sessao.MDI.mnuArqOpc(4).Enabled)
                       Assert.True(tela.Enabled)
                   End Sub)
            Assert.Equal(1, CInt(Auditoria(desde, "Módulo desbloqueado")))
        Finally
            ApagaAuditoria(desde)
            Sessao.Fecha()
        End Try
    End Sub

    <Fact>
    Public Sub Bloqueio_HorarioRestritoBloqueiaComSeuTexto()
        Sessao.Abre(empresa:="")
        Dim desde = Sessao.Valor("SELECT COALESCE(MAX(audSequencia), 0) FROM SEG_AUDITORIA")
        ' Within the permitted hours and with no idle limit, the module is not locked.
        Sessao.Sql("UPDATE SEG_USUARIO SET usrRestricaoHorario = 1, usrTempoInatividade = 0, usrHoraInicio = '00:00:00', usrHoraFim = '23:59:59' WHERE usrCodigo = 'OPERADOR'")
        Try
            Sessao.Abre("OPERADOR", "")
            ' Espera with a 3-second limit must time out: with all-day hours and no idle limit, no
            ' prompt appears.
            Assert.Throws(Of TimeoutException)(Sub() Ui.Espera(Function(f) f.Text = "Desbloqueio", 3))
            Assert.True(Ui.Run(Function() Sessao.MDI.mnuArqOpc(0).Enabled))
            Dim agora = DateTime.Now.TimeOfDay
            ' The window starts one hour ahead and ends two hours ahead. Mod TicksPerDay wraps
            ' past midnight: at 23:30 it gives 00:30 to 01:30.
            Sessao.Sql("UPDATE SEG_USUARIO SET usrHoraInicio = '" & New DateTime(agora.Add(TimeSpan.FromHours(1)).Ticks Mod TimeSpan.TicksPerDay).ToString("HH:mm:ss") &
                       "', usrHoraFim = '" & New DateTime(agora.Add(TimeSpan.FromHours(2)).Ticks Mod TimeSpan.TicksPerDay).ToString("HH:mm:ss") & "' WHERE usrCodigo = 'OPERADOR'")
            ' Reopening now falls outside the permitted hours, so the prompt appears at entry.
            Sessao.Abre("OPERADOR", "")
            Dim prompt = Ui.Espera(Function(f) f.Text = "Desbloqueio")
            Assert.False(Ui.Run(Function() Sessao.MDI.mnuArqOpc(0).Enabled OrElse Botao(Barra, "EMPRESA").Enabled))
            Assert.Equal(1, CInt(Auditoria(desde, "Módulo bloqueado por entrada em horário restrito")))
            ' The restriction is lifted before the unlock, so the login falls in permitted hours.
            Sessao.Sql(SemRestricao)
            Desbloqueia(prompt)
            Assert.True(Ui.Run(Function() Sessao.MDI.mnuArqOpc(0).Enabled))
        Finally
            ' Applied again in case the test stopped before the first restore.
            Sessao.Sql(SemRestricao)
            ApagaAuditoria(desde)
            Sessao.Fecha()
        End Try
    End Sub
End Class

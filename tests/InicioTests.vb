' The start and the main window.
Public Class InicioTests

    <Fact>
    Public Sub Inicio_ParaNaLicencaRecusada()
        ' Main must start with no session open.
        Sessao.Fecha()
        ' Main is posted because it blocks on its message. Responde answers OK, and Aguarda then
        ' waits for Main to return.
        Dim r = Ui.Post(Sub() GR_Main.Main())
        Dim texto = Ui.Responde("OK")
        Ui.Aguarda(r)
        Assert.Contains("licença", texto.ToLower())
        ' The user name is already set to SUPERVISOR even though start-up stopped at the licence.
        Assert.Equal("SUPERVISOR", HSIS.UsrNome)
        ' The main window was either never created or already disposed.
        Assert.True(ZalveLin.My.MyProject.Forms.m_MDIGerRelat Is Nothing OrElse ZalveLin.My.MyProject.Forms.m_MDIGerRelat.IsDisposed)
    End Sub

    <Fact>
    Public Sub Inicio_ConfiguracaoErradaMostraErroDeConexao()
        Sessao.Fecha()
        Dim ini = IO.Path.GetTempFileName()
        ' A copy of the configuration names a database that does not exist. ZALVELIN_INI points
        ' Main at it, and the Finally clears the variable so later starts read the default file.
        IO.File.WriteAllText(ini, IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZalveLin.ini")).Replace("BancoDados=zalvelin", "BancoDados=nao_existe"))
        Environment.SetEnvironmentVariable("ZALVELIN_INI", ini)
        Try
            Dim r = Ui.Post(Sub() GR_Main.Main())
            Dim texto = Ui.Responde("OK")
            Ui.Aguarda(r)
            ' The connection error names the missing database.
            Assert.Contains("nao_existe", texto)
        Finally
            Environment.SetEnvironmentVariable("ZALVELIN_INI", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub JanelaPrincipal_ListaEmpresasEMenusDesligados()
        ' An empty company means no company is chosen yet, so menus and toolbar start off.
        Sessao.Abre(empresa:="")
        ' Waits for the main window to fill the screen's working area, within 20 pixels.
        Ui.Espera(Function(f) TypeOf f Is MDIGerRelat AndAlso f.Bounds.Width >= Screen.PrimaryScreen.WorkingArea.Width - 20)
        Ui.Run(Sub()
                   With Sessao.MDI
                       ' The company list uses "001 - Matriz", while the status bar below shows
                       ' "002-Filial" without spaces.
                       Assert.Equal("001 - Matriz", .cbEmpresa.List(0))
                       Assert.StartsWith("Versão: ", .stBar.Panels(3).Text)
                       Assert.False(.mnuCadastros.Enabled)
                       Assert.False(.Toolbar.Enabled)
                   End With
               End Sub)
        Sessao.EscolheEmpresa("002")
        Ui.Run(Sub()
                   With Sessao.MDI
                       Assert.Equal("002-Filial", .stBar.Panels(2).Text)
                       Assert.True(.mnuCadastros.Enabled)
                       Assert.False(.picSelEmp.Visible)
                   End With
               End Sub)
        Sessao.Fecha()
    End Sub
End Class

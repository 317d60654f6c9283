' Test helper: does what GR_Main.Main does after the licence check, which always refuses here, so that
' the tests begin behind it with the main window open.
Friend Module Sessao

    Friend ReadOnly Property MDI As MDIGerRelat
        Get
            Return ZalveLin.My.MyProject.Forms.MDIGerRelat
        End Get
    End Property

    ' Signs in the user and opens the main window; with a company, chooses it in the picker.
    Friend Sub Abre(Optional ByVal usuario As String = "SUPERVISOR", Optional ByVal empresa As String = "001")
        Fecha()
        Ui.Run(Sub()
                   HSIS.NroModulo = 16
                   HSIS.NroChaveModKey = 0
                   HSIS.VERSAO = VisualBasic6_Support.App6.Major & "." & VisualBasic6_Support.App6.Minor
                   VisualBasic6_Support.EnsureVB6LibraryInitialization()
                   Assert.True(CR_f77BuscaConfiguracao())
                   HConexLoginAtivo.UserID = usuario
                   Assert.True(CR_f77AbreConexao(0, False, 0, False, "", ""))
                   Assert.True(CR_f77Login(False, False, ""))
                   Assert.True(CR_f77BootUp())
                   Assert.InRange(CR_f77VerificaAtualizacao(), 0, 1)
               End Sub)
        ' Load6 keeps a message loop running while the main window is open, as at the end of Main.
        Ui.Post(Sub() VBLibrary.VB6Methods.Load6(MDI))
        Ui.Espera(Function(f) TypeOf f Is MDIGerRelat)
        If empresa <> "" Then EscolheEmpresa(empresa)
    End Sub

    Friend Sub EscolheEmpresa(ByVal empresa As String)
        Ui.Run(Sub()
                   With MDI.cbEmpresa
                       For i = 0 To .ListCount - 1
                           If .List(i).StartsWith(empresa) Then .ListIndex = i
                       Next
                   End With
               End Sub)
    End Sub

    ' Closes the main window as Arquivo > Sair does, answering Yes to the question.
    Friend Sub Fecha()
        Dim aberta = Ui.Run(Function() ZalveLin.My.MyProject.Forms.m_MDIGerRelat IsNot Nothing AndAlso
                                       Not ZalveLin.My.MyProject.Forms.m_MDIGerRelat.IsDisposed)
        If Not aberta Then Return
        Dim r = Ui.Post(Sub() VBLibrary.VB6Methods.Unload6(MDI))
        Ui.Responde("Yes")
        Ui.Aguarda(r)
    End Sub

    ' Runs SQL on the program's database for test set-up and checks.
    Friend Function Sql(ByVal texto As String) As ADODB.Recordset
        Return Ui.Run(Function() HSIS.BDConexao.Execute(texto))
    End Function

    Friend Function Valor(ByVal texto As String) As Object
        Dim rs = Sql(texto)
        If rs.EOF Then Return Nothing
        Return rs.Fields(0).Value
    End Function

    ' Deletes a report definition (header, clauses, fields) and its laid-out lines.
    Friend Sub ApagaRelatorio(ByVal cod As String)
        For Each t In {"GRL_ESTR_HEADER_N WHERE grhCodRelat", "GRL_HEADER_CLAUSULA WHERE grhCodRelat", "GRL_ESTR_DETALHE WHERE grdCodRelat", "GRL_RELATORIO WHERE grrCodRelat"}
            Sql("DELETE FROM " & t & " = '" & cod & "'")
        Next
    End Sub
End Module

' Prints the Informações Alvo (all, or the one chosen in f77InfAlvo), opened modeless from
' f77InfAlvo IMPRIME.
Partial Friend Class f77InfAlvoImprime
    Inherits VBLibrary.VB6Form

    ' Relatório
    Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios

    Private Sub sImprime()
        On Error GoTo Trata_erro
        Dim L_sSubRel As String = ""
        Dim iNSubReports As Short
        Dim S As String

        S = ""
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        ' Garante que o Subrelatório principal será o alvo...
        Report1.SubreportToChange = ""
        ' Limpa os parametros
        Report1.SelectionFormula = ""
        ' Define a fonte de dados
        Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
        If optOpc(1).Value = True Then
            ' The key is code + sentence type, both set by the grid click in f77InfAlvo.
            S = "{GRL_INFOR_ALVO_N.griCodInfAlvo}='" & Replace(GR_GRREL.P_griCodInfAlvo, "'", "''") & "'"
            S = S & " AND {GRL_INFOR_ALVO_N.griTipoBanco}=" & CStr(GR_GRREL.P_griTipoBanco)
        End If
        ' This is set even when S is empty, which clears any filter from an earlier print.
        Report1.SelectionFormula = S
        ' Nome da Empresa no relatório
        Report1.SetFormula("NomEmpr" & "= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 1)

        ' Define o relatório a ser impresso
        Report1.ReportFileName = CR_f76MontaNomeExterno("rpinfa", False, 0)
        ' Define a fonte de dados dos subrelatórios...
        For iNSubReports = 0 To Report1.GetNSubreports - 1
            L_sSubRel = Report1.GetNthSubreportName(iNSubReports)
            Report1.SubreportToChange = L_sSubRel
            Report1.Connect = HSIS.BDCnxStrRelat
        Next iNSubReports
        ' Impressão
        If Report1.Action(1) = False Then
            oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
        End If
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
Trata_erro:
        oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Impressão")
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        VBLibrary.VB6Methods.Unload6(Me)
    End Sub

    ' ** Eventos da barra de botões **
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo Trata_Erro
        Select Case button.Key
            Case "SAI" 'Volta para a tela de opções
                VBLibrary.VB6Methods.Unload6(Me)
            Case "IMPRIME" 'Imprime
                sImprime()
        End Select
        Exit Sub
Trata_Erro:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
    End Sub

    ' ** Eventos do Objeto Form **
    Private Sub Form_Load() Handles MyBase.Load
        setaHelpContextID(Me)
        'Verifica se existe seleção gerada no browse, se não existir desabilita a opção corrente
        If Trim(GR_GRREL.P_griCodInfAlvo) = "" Then
            optOpc(1).Enabled = False
        End If
        Call CR_s76CenterForm(Me)

        CRTBAR1.CR_MostraTitulo((HSIS.MostraTituloTBar))
        'Seta botões da barra de Botões criada na herança
        CRTBAR1.CR_SetBarra("0000001")
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        ' Define as características da janela de visualização do relatório
        Call CR_s77SetRPreviewDim(Report1, "Informações Alvo")
    End Sub

End Class

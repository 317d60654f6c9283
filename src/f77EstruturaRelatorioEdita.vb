' Edits a report structure: the header (code, name, title), the print layout chosen with option
' buttons, and the list of report fields held in vtDefRel. sImportaDef copies the header and
' detail records of the report in P_grhCodRelat to the new code typed in txCodRelat, inside one
' transaction. It then reads the copy back, sets the layout options from its TipoRelat code, fills
' the field list and publishes the report's SQL pieces in the shared P_grh globals. Form_Activate
' loads the field definitions on the first activation only, and the menu handlers check the
' required texts before acting or leaving.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class f77EstruturaRelatorioEdita
    Inherits VBLibrary.VB6Form

    Private lfCancela As Short

    'Vetores que armazenam temporariamente a definicao do relat.
    '   vtDefRel  - inclui os campos derivados;
    '   vtDefRelAux - apenas campos definidos em EstrRelDt;
    Private vtDefRel() As TD_DefRelat
    Private vtDefRelAux() As TD_DefRelat

    ''' <summary>
    ''' Derived-field definitions, read from index 1 so that the list row at ListIndex lines up with
    ''' element ListIndex + 1.
    ''' </summary>
    Private vtCmpDeriv() As TD_CmpDeriv
    Private nroCmpDeriv As Short 'nro de campos derivados
    Private nroCmpRelat As Short 'nro de campos em vtDefRel
    Private vtTpCampo() As Short 'Tipos validos de campo
    Private vtSzCampo() As Short 'Tamanhos minimos p/ cada campo
    Private lfAlterou As Short
    ''' <summary>
    ''' Stays 0 until the first Form_Activate, which sets it to -1 so the field load there runs only
    ''' once.
    ''' </summary>
    Private iCargaTela As Short
    'Determina o modo de entrada na estrutura
    ' 2 = Alteração
    Private lfModoEdicao As Short

    'Tabelas que fazem parte da consulta do relatorio
    Private vtTabelas() As String
    Private vtCampos() As String
    Private Sql745 As Boolean

#Region "Código gerado pelo Windows Form Designer "
    Private components As System.ComponentModel.IContainer
    Public opTamFonte As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public opOrientacao As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public opModoImp As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public opTpCampo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public opTpRel As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public mnuClauOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)
    Public mnuAjuOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Menu)
#End Region

    ''' <summary>
    ''' Sets the printable width in txLargForm from the three layout choices; only opModoImp(0)
    ''' looks at orientation and font, and any other mode gives 135. Example: opModoImp(0),
    ''' opOrientacao(0) and opTamFonte(1) give 104, while opOrientacao(1) with a third font choice
    ''' gives 150.
    ''' </summary>
    Private Sub sAjustaLarg()
        If opModoImp(0).Value Then
            If opOrientacao(0).Value Then
                If opTamFonte(0).Value Then
                    txLargForm.Text = "96"
                Else
                    ' Any font option other than index 0 or 1 falls to the last value of each
                    ' branch.
                    If opTamFonte(1).Value Then
                        txLargForm.Text = "104"
                    Else
                        txLargForm.Text = "117"
                    End If
                End If
            Else
                If opTamFonte(0).Value Then
                    txLargForm.Text = "130"
                Else
                    If opTamFonte(1).Value Then
                        txLargForm.Text = "142"
                    Else
                        txLargForm.Text = "150"
                    End If
                End If
            End If
        Else
            txLargForm.Text = "135"
        End If
    End Sub


    ''' <summary>
    ''' Copies the report currently in P_grhCodRelat, header and details, to the code in txCodRelat,
    ''' then reloads the form from the new copy.
    ''' </summary>
    Private Sub sImportaDef()
        On Error GoTo Tratar_Erro

        Dim iReg As Short
        Dim bTransacaoEmAberto, iMsgRet As Short

        bTransacaoEmAberto = 0
        ' Looks up the target code first; the detail loops below run while Retorno is 0, so 0 here
        ' means the code already exists, message 15 is shown and nothing is copied.
        oEstRHd.TpAcesso = 1
        oEstRHd.CodRelat = txCodRelat.Text
        oEstRHd.MontaSet(0)

        If oEstRHd.Retorno = 0 Then
            Call oErr.CR_Msg(15, MsgBoxStyle.Critical, "Crítica")
        Else
            MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

            ' Reloads the source header, since the lookup above replaced its contents with the
            ' target code.
            oEstRHd.TpAcesso = 1
            oEstRHd.CodRelat = P_grhCodRelat
            oEstRHd.MontaSet(0)

            ' Opens the source detail set so the save loop below can walk every field record of
            ' the source report.
            oEstRDt.CodRelat = P_grhCodRelat
            oEstRDt.MontaSet()

            ' With BDClasse 2 no transaction is opened, committed or rolled back, so each Salva
            ' stands on its own.
            If HSIS.BDClasse <> 2 Then
                HSIS.BDConexao.BeginTrans()
            End If
            ' bTransacaoEmAberto marks an open transaction so Tratar_Erro rolls back only between BeginTrans and
            ' CommitTrans. It is set back to 0 right after the commit, so a later error does not
            ' roll back work that is already committed.
            bTransacaoEmAberto = -1
            ' Old codes 1 and 2 are saved as 11 and 21, which the mapping below treats the same as
            ' 1 and 2.
            If oEstRHd.TipoRelat = 1 Then
                oEstRHd.TipoRelat = 11
            Else
                If oEstRHd.TipoRelat = 2 Then
                    oEstRHd.TipoRelat = 21
                End If
            End If
            ' The header keeps the source's other properties and takes only the new code, name and
            ' title from the form.
            With oEstRHd
                .CodRelat = txCodRelat.Text
                .Denominacao = txDenominacao.Text
                .TituloRelat = txTitRelat.Text
                .Salva(lfModoEdicao)
            End With
            ' Each detail record is given the new code and saved before LeProximo moves on, so the
            ' copy has one detail per source detail.
            With oEstRDt
                Do While .Retorno = 0
                    .CodRelat = txCodRelat.Text
                    .Salva(lfModoEdicao)
                    .LeProximo()
                Loop
            End With

            If HSIS.BDClasse <> 2 Then
                HSIS.BDConexao.CommitTrans()
            End If
            bTransacaoEmAberto = 0
            ' Reads the new header back, so the form and the globals below reflect what was
            ' actually stored.
            oEstRHd.TpAcesso = 1
            oEstRHd.CodRelat = txCodRelat.Text
            oEstRHd.MontaSet(0)

            With oEstRHd
                ' From here P_grhCodRelat names the copy, not the source.
                P_grhCodRelat = .CodRelat

                txDenominacao.Text = .Denominacao
                txTitRelat.Text = .TituloRelat
                ' The tens digit picks opTpRel (1x gives index 0, 2x gives index 1) and the units
                ' digit picks the layout: 1 plain, 2 font 1, 3 orientation 1, 4 orientation 1 with
                ' font 1, 5 opModoImp(1), 6 font 2, 7 orientation 1 with font 2. Example: 24 sets
                ' opTpRel(1), opOrientacao(1) and opTamFonte(1). A code not listed leaves the
                ' options as they were.
                If .TipoRelat = 11 Or .TipoRelat = 1 Then
                    opModoImp(0).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(0).Value = True
                    opTpRel(0).Value = True
                Else
                    If .TipoRelat = 12 Then
                        opModoImp(0).Value = True
                        opOrientacao(0).Value = True
                        opTamFonte(1).Value = True
                        opTpRel(0).Value = True
                    Else
                        If .TipoRelat = 13 Then
                            opModoImp(0).Value = True
                            opOrientacao(1).Value = True
                            opTamFonte(0).Value = True
                            opTpRel(0).Value = True
                        Else
                            If .TipoRelat = 14 Then
                                opModoImp(0).Value = True
                                opOrientacao(1).Value = True
                                opTamFonte(1).Value = True
                                opTpRel(0).Value = True
                            Else
                                If .TipoRelat = 15 Then
                                    opModoImp(1).Value = True
                                    opOrientacao(0).Value = True
                                    opTamFonte(0).Value = True
                                    opTpRel(0).Value = True
                                Else
                                    If .TipoRelat = 16 Then
                                        opModoImp(0).Value = True
                                        opOrientacao(0).Value = True
                                        opTamFonte(2).Value = True
                                        opTpRel(0).Value = True
                                    Else
                                        If .TipoRelat = 17 Then
                                            opModoImp(0).Value = True
                                            opOrientacao(1).Value = True
                                            opTamFonte(2).Value = True
                                            opTpRel(0).Value = True
                                        Else
                                            'TOTAIS
                                            If .TipoRelat = 21 Or .TipoRelat = 2 Then
                                                opModoImp(0).Value = True
                                                opOrientacao(0).Value = True
                                                opTamFonte(0).Value = True
                                                opTpRel(1).Value = True
                                            Else
                                                If .TipoRelat = 22 Then
                                                    opModoImp(0).Value = True
                                                    opOrientacao(0).Value = True
                                                    opTamFonte(1).Value = True
                                                    opTpRel(1).Value = True
                                                Else
                                                    If .TipoRelat = 23 Then
                                                        opModoImp(0).Value = True
                                                        opOrientacao(1).Value = True
                                                        opTamFonte(0).Value = True
                                                        opTpRel(1).Value = True
                                                    Else
                                                        If .TipoRelat = 24 Then
                                                            opModoImp(0).Value = True
                                                            opOrientacao(1).Value = True
                                                            opTamFonte(1).Value = True
                                                            opTpRel(1).Value = True
                                                        Else
                                                            If .TipoRelat = 25 Then
                                                                opModoImp(1).Value = True
                                                                opOrientacao(0).Value = True
                                                                opTamFonte(0).Value = True
                                                                opTpRel(1).Value = True
                                                            Else
                                                                If .TipoRelat = 26 Then
                                                                    opModoImp(0).Value = True
                                                                    opOrientacao(0).Value = True
                                                                    opTamFonte(2).Value = True
                                                                    opTpRel(1).Value = True
                                                                Else
                                                                    If .TipoRelat = 27 Then
                                                                        opModoImp(0).Value = True
                                                                        opOrientacao(1).Value = True
                                                                        opTamFonte(2).Value = True
                                                                        opTpRel(1).Value = True
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Publishes the stored SQL parts and table relations of the copy in the shared
                ' P_grh globals.
                P_grhFROMFx = .FROMFx
                P_grhWHEREFx = .WHEREFx
                P_grhORDERFx = .ORDERFx
                P_grhWHERE = .WHERE
                P_grhORDER = .ORDER
                P_grhTipoSql = .TipoSql
                P_grhRelTabelas = .RelTabelas

            End With

            Call sCarregaTabelas(lstTabelas)

            ' Reopens the detail set, now for the new code, because the save loop above read the
            ' previous set to its end.
            oEstRDt.CodRelat = P_grhCodRelat
            oEstRDt.MontaSet()

            ' vtDefRel is filled from index 1, counted by iReg; index 0 stays unused.
            VBLibrary.VB6ArrayMethods.Redim6(vtDefRel, 0, oEstRDt.NroRegs)
            lstCmpRelat.Clear()

            iReg = 0
            With oEstRDt
                Do While .Retorno = 0
                    iReg = iReg + 1
                    ' Only section 9 is kept as is; every other NroSecao is stored as section 1.
                    If .NroSecao = 9 Then
                        vtDefRel(iReg).Secao = 9
                    Else
                        vtDefRel(iReg).Secao = 1
                    End If
                    vtDefRel(iReg).TabOrigem.Value = .TabOrigem
                    vtDefRel(iReg).DenomCampo.Value = .DenomCampo
                    vtDefRel(iReg).DenomCampoExpr.Value = .DenomCampoExpr
                    ' Adds one list row per record, so list row iReg - 1 matches vtDefRel(iReg).
                    lstCmpRelat.AddItem(.DenomCampoExpr)
                    vtDefRel(iReg).TituloCampo.Value = .TituloCampo
                    vtDefRel(iReg).TamanhoCampo = .TamanhoCampo
                    vtDefRel(iReg).TpCampo = .TpCampo
                    vtDefRel(iReg).NatCampo = .NatCampo
                    vtDefRel(iReg).NroFuncao = .NroFuncao
                    vtDefRel(iReg).Mascara = .Mascara
                    vtDefRel(iReg).MascFormat = .MascFormat
                    vtDefRel(iReg).Totaliza = .Totaliza
                    vtDefRel(iReg).ControleQuebra = .ControleQuebra
                    vtDefRel(iReg).PagNova = .PagNova
                    ' Every imported field starts as active.
                    vtDefRel(iReg).CmpAtivo = 1
                    ' Orders 5, 10, 15 and the listed name, as Form_Load gives them, for Salva Campo.
                    vtDefRel(iReg).OrdemCampo = iReg * 5
                    vtDefRel(iReg).DescrCampo.Value = .DenomCampoExpr
                    .LeProximo()
                Loop
            End With

            ' With no detail records iReg stays 0, sCarregaDef is skipped and nroCmpRelat becomes 0.
            If iReg Then
                Call sCarregaDef(1)
            End If
            ' nroCmpRelat is what Form_Activate checks before loading the definitions.
            nroCmpRelat = iReg

            ' The import menus are switched off, so the form cannot import a second time over the
            ' loaded copy.
            Me.mnuArqImport.Enabled = False
            Me.mnuArqIAlvo.Enabled = False
            Me.mnuArqIAlvoGen.Enabled = False
            Call sHabilTBar(-1)
            ' Clears the changed flag and the modes, so leaving right after an import asks nothing
            ' about saving.
            P_EstrAlterou = 0
            lfModoEdicao = 0
            P_ModoOperacao = 0
        End If

' Both the normal path and the error path leave through here, so the hourglass set above is
' always set back to the default pointer.
Tratar_Saida:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Tratar_Erro:
        ' Ignore in CR_TrataErros resumes at the statement after the one that failed,
        ' with the transaction still open. Any other result rolls back if a transaction is open
        ' and leaves.
        iMsgRet = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Importação")
        If iMsgRet = vbIgnore Then
            Resume Next
        Else
            If bTransacaoEmAberto Then
                If HSIS.BDClasse <> 2 Then
                    HSIS.BDConexao.RollbackTrans()
                End If
            End If
            ' Cleared on every error exit, so the rollback above runs at most once for the same
            ' transaction.
            bTransacaoEmAberto = 0
            GoTo Tratar_Saida
        End If
    End Sub

    ''' <summary>
    ''' Runs its load only on the first activation; later activations leave the list and its
    ''' selection as the user left them.
    ''' </summary>
    Private Sub Form_Activate() Handles Me.Activate
        If iCargaTela = 0 Then
            ' Skipped when there are no report fields, so the list is not given a selection it
            ' cannot hold.
            If nroCmpRelat Then
                Call sCarregaDef(1)
                lstCmpRelat.ListIndex = 0
            End If
            iCargaTela = -1
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked derived field into the shared P_cpd globals; the + 1 converts the 0-based
    ''' list row into the 1-based vtCmpDeriv index.
    ''' </summary>
    Private Sub lstCmpDeriv_Click() Handles lstCmpDeriv.Click
        P_cpdTpCmpDeriv = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).TpCmpDeriv
        P_cpdCmpBase = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).CmpBase.Value
        P_cpdExprCompl = Trim(vtCmpDeriv(lstCmpDeriv.ListIndex + 1).ExprCompl.Value)
        ' For type 2 the first and last characters of the trimmed expression are dropped; a
        ' 5-character expression keeps its characters 2 to 4.
        If P_cpdTpCmpDeriv = 2 Then
            'Tira os operadores
            P_cpdExprCompl = Mid(P_cpdExprCompl, 2, VBLibrary.VB6Methods.Len6(P_cpdExprCompl) - 2)
        End If
        P_cpdNroFuncao = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).NroFuncao
        P_cpdTpCampo = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).TpCampo
    End Sub

    ''' <summary>
    ''' Checks the code, the name and the title in that order, shows a message and puts focus on the
    ''' first empty one, and goes on to sPickList(2) only when all three are filled. The name and
    ''' the title share message 14.
    ''' </summary>
    Private Sub mnuArqIAlvoGen_Click() Handles mnuArqIAlvoGen.Click
        If Trim(txCodRelat.Text) = "" Then
            oErr.CR_Msg(13, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            txCodRelat.SetFocus()
            Exit Sub
        End If

        If Trim(txDenominacao.Text) = "" Then
            oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            txDenominacao.SetFocus()
            Exit Sub
        End If

        If Trim(txTitRelat.Text) = "" Then
            oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            txTitRelat.SetFocus()
            Exit Sub
        End If
        Call sPickList(2)
    End Sub

    ''' <summary>
    ''' Asks to save only when P_EstrAlterou is set. Yes calls the save handler and returns without
    ''' unloading, leaving the form open; No, or no changes, unloads the form.
    ''' </summary>
    Private Sub mnuArqSair_Click() Handles mnuArqSair.Click
        If P_EstrAlterou Then
            If VBLibrary.VB6Methods.MsgBox6("Deseja salvar o relatório ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Sair") = MsgBoxResult.Yes Then
                Call mnuArqSalvar_click()
                Exit Sub
            End If
        End If
        VBLibrary.VB6Methods.Unload6(Me)
    End Sub

End Class

' Validates and saves a report structure, and drives the form controls that edit it. Saving checks
' the header text boxes and every field row in vtDefRel against a line-width limit taken from the
' print options. It then writes the header through oEstRHd, deletes the stored detail rows through
' oEstRDt and reinserts one row per field, all inside one database transaction unless
' HSIS.BDClasse is 2. The other handlers keep the option buttons and check boxes consistent, load
' one field into the editing controls, parse the table list into lstTabelas and vtTabelas, and
' switch the save and clause commands on or off.
Option Strict Off
Option Explicit On

Partial Friend Class f77EstruturaRelatorioEdita
	Inherits VBLibrary.VB6Form
	
  ''' <summary>
  ''' Runs the same three header checks as saving, stopping at the first blank field and focusing
  ''' it, and only then calls sPickList(1).
  ''' </summary>
  Private Sub mnuArqImport_Click() Handles mnuArqImport.Click

    If Trim(txCodRelat.Text) = "" Then
      Call oErr.CR_Msg(13, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Call txCodRelat.SetFocus()
      Exit Sub
    End If

    If Trim(txDenominacao.Text) = "" Then
      Call oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Call txDenominacao.SetFocus()
      Exit Sub
    End If

    If Trim(txTitRelat.Text) = "" Then
      Call oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Call txTitRelat.SetFocus()
      Exit Sub
    End If
    Call sPickList(1)

  End Sub
  Private Sub mnuArqSalvar_click() Handles mnuArqSalvar.Click
    ' VB.NET gives every name in a Dim list the trailing As type, so bErroCritica and
    ' bTransacaoEmAberto are Short too; True is stored and compared as -1.
    Dim iMsgRet, iCntLoop, iNSecao, bErroCritica, iLargDetalhe As Short
    Dim bTransacaoEmAberto, iPosEspaco, iPRELNCamp, iPRELQuebraNovaPag, iLarguraMaxima As Short
    Dim iNCampoDet, iNBloco As Short
    Dim lBoPossuiCampoNA_NB As Boolean
    Dim PRELLarguraMaxima As Short
    Dim lStMsg As String = ""

    On Error GoTo Trata_Erro

    ' Set before any database call so that an error raised during validation reaches
    ' Desfaz_Transacao without rolling back a transaction that was never begun.
    bTransacaoEmAberto = False

    'Consistencias Gerais
    If Trim(txCodRelat.Text) = "" Then
      iMsgRet = oErr.CR_Msg(13, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Call txCodRelat.SetFocus()
      Exit Sub
    End If

    If Trim(txDenominacao.Text) = "" Then
      iMsgRet = oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Call txDenominacao.SetFocus()
      Exit Sub
    End If

    If Trim(txTitRelat.Text) = "" Then
      iMsgRet = oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Call txTitRelat.SetFocus()
      Exit Sub
    End If

    If (lstCmpRelat.ListCount = 0) Then
      iMsgRet = oErr.CR_Msg(382, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Exit Sub
    End If

    ' When both the fixed and the variable ORDER clauses are filled, the message is only
    ' informative: no Exit Sub follows, so saving continues.
    If Trim(P_grhORDERFx) <> "" And Trim(P_grhORDER) <> "" Then
      iMsgRet = oErr.CR_Msg(393, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
    End If

    ' Picks the width limit used by the per-section check and the detail sum below: print mode 0
    ' gives 96/104/117 (orientation 0) or 130/142/150 (orientation 1) by font option; any other
    ' mode gives 135.
    If opModoImp(0).Value = True Then
      If opOrientacao(0).Value = True Then
        If opTamFonte(0).Value = True Then
          PRELLarguraMaxima = 96
        ElseIf opTamFonte(1).Value = True Then
          PRELLarguraMaxima = 104
        Else
          PRELLarguraMaxima = 117
        End If
      Else
        If opTamFonte(0).Value = True Then
          PRELLarguraMaxima = 130
        ElseIf opTamFonte(1).Value = True Then
          PRELLarguraMaxima = 142
        Else
          PRELLarguraMaxima = 150
        End If
      End If
    Else
      PRELLarguraMaxima = 135
    End If

    bErroCritica = 0
    iNSecao = 0
    iLargDetalhe = 0
    iPRELNCamp = 0
    iPRELQuebraNovaPag = 0
    iLarguraMaxima = 0

    lBoPossuiCampoNA_NB = False


    ' Assumes vtDefRel rows 1..ListCount line up with the entries of lstCmpRelat. Every rule below
    ' leaves with Exit For on its first failure, so only one message is shown.
    For iCntLoop = 1 To lstCmpRelat.ListCount
      ' Any field whose NatCampo is not 4 sets the flag; if none does, the save stops after the
      ' loop with message 382.
      If vtDefRel(iCntLoop).NatCampo <> 4 Then
        lBoPossuiCampoNA_NB = True
      End If

      'Verificar a ordem de seções
      If vtDefRel(iCntLoop).Secao < iNSecao Then
        iMsgRet = oErr.CR_Msg(388, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
        bErroCritica = True
        Exit For
      End If
      iNSecao = vtDefRel(iCntLoop).Secao

      'Verificar Cabeçalho de Seções. O primeiro campo deve
      'definir quebra de controle.
      If vtDefRel(iCntLoop).Secao <> 9 Then
        If iCntLoop = 1 Then
          iPRELNCamp = iPRELNCamp + 1
          If vtDefRel(iCntLoop).ControleQuebra = 0 Then
            iMsgRet = oErr.CR_Msg(398, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            bErroCritica = True
            Exit For
          End If
          If vtDefRel(iCntLoop).PagNova = 1 Then
            iPRELQuebraNovaPag = 1
          Else
            iPRELQuebraNovaPag = 0
          End If
        Else
          ' Each later break row adds to the break count. A break that asks for a new page is
          ' rejected unless the previous break did too: PagNova 1,1,0 passes, while 0 then 1 fails
          ' with 396.
          If vtDefRel(iCntLoop).ControleQuebra = 1 Then
            iPRELNCamp = iPRELNCamp + 1
            If vtDefRel(iCntLoop).PagNova = 1 And iPRELQuebraNovaPag = 0 Then
              'Campo dependente que define quebra de pág não possui o status de
              'quebra de controle estabelecido
              iMsgRet = oErr.CR_Msg(396, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
              bErroCritica = True
              Exit For
            End If
            iPRELQuebraNovaPag = vtDefRel(iCntLoop).PagNova
          End If
        End If
      End If

      'Verificar Titulo de Campo
      If vtDefRel(iCntLoop).NatCampo <> 4 Then
        ' A title is required for non-4 fields when opTpRel(0) is selected, when the field is
        ' structural, or when it is totalled.
        If opTpRel(0).Value = True Or vtDefRel(iCntLoop).Secao <> 9 Or _
           vtDefRel(iCntLoop).Totaliza = 1 Then
          If Trim(vtDefRel(iCntLoop).TituloCampo.Value) = "" Then
            iMsgRet = oErr.CR_Msg(383, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            bErroCritica = True
            Exit For
          End If
        End If
      End If

      'Verificar Tamanho de Campo
      If vtDefRel(iCntLoop).TamanhoCampo = 0 Then
        iMsgRet = oErr.CR_Msg(384, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
        bErroCritica = True
        Exit For
      End If

      'Verificar Largura Máxima
      If vtDefRel(iCntLoop).Secao <> 9 Then
        If iCntLoop = 1 Then
          iLarguraMaxima = VBLibrary.VB6Methods.Len6(Trim(vtDefRel(iCntLoop).TituloCampo.Value)) + vtDefRel(iCntLoop).TamanhoCampo
        Else
          If vtDefRel(iCntLoop).ControleQuebra = 1 Then
            iLarguraMaxima = VBLibrary.VB6Methods.Len6(Trim(vtDefRel(iCntLoop).TituloCampo.Value)) + vtDefRel(iCntLoop).TamanhoCampo
          Else
            iLarguraMaxima = iLarguraMaxima + (VBLibrary.VB6Methods.Len6(Trim(vtDefRel(iCntLoop).TituloCampo.Value)) + vtDefRel(iCntLoop).TamanhoCampo)
            If iLarguraMaxima > PRELLarguraMaxima Then
              iMsgRet = oErr.CR_Msg(399, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
              bErroCritica = True
              Exit For
            End If
          End If
        End If
      End If

      'Contabilizar Somat da Largura dos Campos Detalhe para fins de verificação de tamanho do
      'relatório, evitando o estouro da largura do papel
      If vtDefRel(iCntLoop).Secao = 9 Then
        iLargDetalhe = iLargDetalhe + vtDefRel(iCntLoop).TamanhoCampo
      End If

      'Toda coluna do somatório deve ser numérica
      If vtDefRel(iCntLoop).TpCampo > 7 And vtDefRel(iCntLoop).TpCampo <> 10 And vtDefRel(iCntLoop).Totaliza = 1 Then
        iMsgRet = oErr.CR_Msg(386, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
        bErroCritica = True
        Exit For
      End If
    Next iCntLoop

    ' Exit For only leaves the loop, so this test is what stops the save after a failed rule.
    If bErroCritica = True Then
      Exit Sub
    End If

    If lBoPossuiCampoNA_NB = False Then
      iMsgRet = oErr.CR_Msg(382, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Exit Sub
    End If

    ' A structure with no section 9 row is rejected with 370.
    If iLargDetalhe = 0 Then
      iMsgRet = oErr.CR_Msg(370, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Exit Sub
    End If

    ' Unlike the per-section check, exceeding the limit with the detail sum only warns; answering
    ' Yes saves anyway.
    If iLargDetalhe > PRELLarguraMaxima Then
      lStMsg = "O somatório dos campos detalhe excede a largura do formulário, "
      lStMsg = lStMsg & "a não ser que o relatório seja destinado à geração de um "
      lStMsg = lStMsg & "arquivo texto, é recomendado o ajuste do relatório. "
      lStMsg = lStMsg & "Deseja salvar o relatório ?"

      If VBLibrary.VB6Methods.MsgBox6(lStMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sair") <> MsgBoxResult.Yes Then
        Exit Sub
      End If
    End If

    ' iPRELNCamp counts the first structural row plus every later break row, so at most four break
    ' levels are accepted.
    If iPRELNCamp > 4 Then
      iMsgRet = oErr.CR_Msg(381, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
      Exit Sub
    End If

    ' The pointer is restored on the commit path and again in Desfaz_Transacao.
    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

    ' With BDClasse 2 no transaction calls are made, but the flag is still raised so the failure
    ' path behaves the same.
    If HSIS.BDClasse <> 2 Then
      HSIS.BDConexao.BeginTrans()
    End If
    bTransacaoEmAberto = True

    'FORM
    With oEstRHd
      .TipoBanco = HSIS.BDClasse
      .CodRelat = txCodRelat.Text
      .Denominacao = txDenominacao.Text
      .TituloRelat = txTitRelat.Text
      ' TipoRelat is built from two parts. The tens digit is 1 for opTpRel(0) and 2 otherwise. The
      ' units digit is 1/2/6 for orientation 0 fonts, 3/4/7 for orientation 1 fonts, and 5 for the
      ' other print mode. For example, mode 0, orientation 1, font 1 and opTpRel(1) give 24.
      If opModoImp(0).Value = True Then
        If opOrientacao(0).Value = True Then
          If opTamFonte(0).Value = True Then
            If opTpRel(0).Value = True Then
              .TipoRelat = 11
            Else
              .TipoRelat = 21
            End If
          ElseIf opTamFonte(1).Value = True Then
            If opTpRel(0).Value = True Then
              .TipoRelat = 12
            Else
              .TipoRelat = 22
            End If
          Else
            If opTpRel(0).Value = True Then
              .TipoRelat = 16
            Else
              .TipoRelat = 26
            End If
          End If

        Else
          If opTamFonte(0).Value = True Then
            If opTpRel(0).Value = True Then
              .TipoRelat = 13
            Else
              .TipoRelat = 23
            End If
          ElseIf opTamFonte(1).Value = True Then
            If opTpRel(0).Value = True Then
              .TipoRelat = 14
            Else
              .TipoRelat = 24
            End If
          Else
            If opTpRel(0).Value = True Then
              .TipoRelat = 17
            Else
              .TipoRelat = 27
            End If
          End If
        End If
      Else
        If opTpRel(0).Value = True Then
          .TipoRelat = 15
        Else
          .TipoRelat = 25
        End If
      End If

      .FROMFx = P_grhFROMFx
      .WHEREFx = P_grhWHEREFx
      .ORDERFx = P_grhORDERFx
      .WHERE = P_grhWHERE
      .ORDER = P_grhORDER
      .TipoSql = P_grhTipoSql
      .RelTabelas = P_grhRelTabelas
      .Escopo = P_grhEscopo
      .NroModulo = P_grhModulo
      .IdDono = P_grhIdDono
      .NivelAcesso = P_grhNivel
      ' Salva saves the header in the current edit mode. A Retorno above 2 is reported before
      ' rolling back; 1 or 2 roll back without a message.
      .Salva(lfModoEdicao)

      If .Retorno > 2 Then
        iMsgRet = oErr.CR_Msg(.Retorno, MsgBoxStyle.Critical, "Salva")
        GoTo Desfaz_Transacao
      ElseIf .Retorno <> 0 Then
        GoTo Desfaz_Transacao
      End If
    End With

    ' Every stored detail row for this code is deleted, and the full list is written again below.
    ' The Retorno of Exclui is not tested.
    P_grhCodRelat = txCodRelat.Text
    With oEstRDt
      .CodRelat = P_grhCodRelat
      .Exclui()
    End With

    iNSecao = 0
    iNCampoDet = 0
    iNBloco = 0
    With oEstRDt
      ' Loops to the upper bound of vtDefRel rather than ListCount, so every array row from 1 up
      ' is written.
      For iCntLoop = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtDefRel, 1)
        .CodRelat = txCodRelat.Text
        ' Numbering restarts per break. Rows A (break), B, C (break), D (section 9) and E (section
        ' 9) get section/field 1/1, 1/2, 2/1, 9/1 and 9/2; detail fields are numbered in one
        ' block.
        If vtDefRel(iCntLoop).Secao <> 9 Then
          If vtDefRel(iCntLoop).ControleQuebra = 1 Then
            iNSecao = iNSecao + 1
            .NroSecao = iNSecao
            iNCampoDet = 1
            .NroCampoSecao = iNCampoDet
          Else
            .NroSecao = iNSecao
            iNCampoDet = iNCampoDet + 1
            .NroCampoSecao = iNCampoDet
          End If
        Else
          If iNBloco = 0 Then
            iNCampoDet = 1
            iNBloco = 1
          Else
            iNCampoDet = iNCampoDet + 1
          End If
          .NroSecao = 9
          .NroCampoSecao = iNCampoDet
        End If
        ' NroCampo keeps the row's position in vtDefRel, which also names the SQL alias.
        .NroCampo = iCntLoop
        .TabOrigem = Trim(vtDefRel(iCntLoop).TabOrigem.Value)

        ' NatCampo 3 uses the expression text with alias ExprN, so row 5 becomes "<expr> AS
        ' Expr5". NatCampo 2 keeps only the text before the first space, writes that back into
        ' vtDefRel, and then adds the same alias.
        If vtDefRel(iCntLoop).NatCampo = 3 Then
          .DenomCampo = Trim(vtDefRel(iCntLoop).DenomCampoExpr.Value) & " AS Expr" & iCntLoop
          .DenomCampoExpr = Trim(vtDefRel(iCntLoop).DenomCampoExpr.Value)
        ElseIf vtDefRel(iCntLoop).NatCampo = 2 Then
          iPosEspaco = InStr(1, vtDefRel(iCntLoop).DenomCampo.Value, " ")
          vtDefRel(iCntLoop).DenomCampo.Value = Mid(vtDefRel(iCntLoop).DenomCampo.Value, 1, iPosEspaco - 1)
          .DenomCampo = Trim(vtDefRel(iCntLoop).DenomCampo.Value) & " AS Expr" & iCntLoop
          .DenomCampoExpr = Trim(vtDefRel(iCntLoop).DenomCampoExpr.Value)
        Else
          .DenomCampo = Trim(vtDefRel(iCntLoop).DenomCampo.Value)
          .DenomCampoExpr = Trim(vtDefRel(iCntLoop).DenomCampoExpr.Value)
        End If
        .TituloCampo = Trim(vtDefRel(iCntLoop).TituloCampo.Value)
        .TamanhoCampo = vtDefRel(iCntLoop).TamanhoCampo
        .TpCampo = vtDefRel(iCntLoop).TpCampo
        .NatCampo = vtDefRel(iCntLoop).NatCampo
        .NroFuncao = vtDefRel(iCntLoop).NroFuncao
        .Mascara = Trim(vtDefRel(iCntLoop).Mascara)
        .MascFormat = Trim(vtDefRel(iCntLoop).MascFormat)
        .Totaliza = vtDefRel(iCntLoop).Totaliza
        .ControleQuebra = vtDefRel(iCntLoop).ControleQuebra
        .PagNova = vtDefRel(iCntLoop).PagNova
        ' Every detail row is inserted new. Any nonzero Retorno rolls back the header and all rows
        ' written so far.
        .Salva(CR_MODULE_C.eModo.Inclusao)
        If .Retorno <> 0 Then
          GoTo Desfaz_Transacao
        End If
      Next iCntLoop
    End With

    ' After the commit, P_EstrAlterou, P_ModoOperacao and lfModoEdicao are reset to 0, marking the
    ' structure as saved and leaving edit mode.
    If HSIS.BDClasse <> 2 Then
      HSIS.BDConexao.CommitTrans()
    End If
    bTransacaoEmAberto = False
    P_EstrAlterou = 0
    P_ModoOperacao = 0
    lfModoEdicao = 0
    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    Exit Sub

' Ignore resumes at the statement after the failing one, with the transaction still open.
' Any other reply falls through into Desfaz_Transacao and rolls back.
Trata_Erro:
    iMsgRet = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Atualizção")
    If iMsgRet = vbIgnore Then
      Resume Next
    End If

' Reached by GoTo after a failed Salva or by falling through from Trata_Erro. The flag keeps this
' from rolling back twice or with no open transaction.
Desfaz_Transacao:
    If bTransacaoEmAberto Then
      bTransacaoEmAberto = False
      If HSIS.BDClasse <> 2 Then
        HSIS.BDConexao.RollbackTrans()
      End If
    End If
    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
  End Sub
  ''' <summary>
  ''' Opens the clause dialogs modally for indexes 0, 1, 2 and 4. Any other index opens nothing but
  ''' still flips the pointer.
  ''' </summary>
  Private Sub mnuClauOpc_Click(ByRef Index As Short)

    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
    Select Case Index
      Case 0 'clausulas fixas
        f77ClausulasFixas.Show(1, Nothing)
      Case 1 'condição
        f77Condicao.Show(1, Nothing)
      Case 2 'classificação
        f77Classificacao.Show(1, Nothing)
      Case 4 'vinculacao de relatório
        f77VinculoRelatorio.Show(1, Nothing)
    End Select
    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

  End Sub
  ''' <summary>
  ''' Mode 0 unlocks orientation 1 and the three fonts, and resets to orientation 0 with font 0. Any
  ''' other mode forces orientation 0 and locks the fonts without changing their selection. Both
  ''' paths recompute the width through sAjustaLarg.
  ''' </summary>
  Private Sub opModoImp_Click(ByRef Index As Short)
    If opModoImp(0).Value = True Then
      opOrientacao(0).Value = True
      opOrientacao(1).Enabled = True
      opTamFonte(0).Enabled = True
      opTamFonte(1).Enabled = True
      opTamFonte(2).Enabled = True

      opTamFonte(0).Value = True
      Call sAjustaLarg()
    Else
      opOrientacao(0).Value = True
      opOrientacao(1).Enabled = False
      opTamFonte(0).Enabled = False
      opTamFonte(1).Enabled = False
      opTamFonte(2).Enabled = False
      Call sAjustaLarg()
    End If

  End Sub
  ''' <summary>
  ''' Any orientation change recomputes the width.
  ''' </summary>
  Private Sub opOrientacao_Click(ByRef Index As Short)

    Call sAjustaLarg()
  End Sub
  ''' <summary>
  ''' Any font change recomputes the width.
  ''' </summary>
  Private Sub opTamFonte_Click(ByRef Index As Short)

    Call sAjustaLarg()
  End Sub
  ''' <summary>
  ''' Option 0 (structure) clears and locks Totaliza and unlocks the break box. Option 1 (detail)
  ''' unlocks Totaliza and clears and locks both the break and new-page boxes, mirroring the rules
  ''' the save enforces.
  ''' </summary>
  Private Sub opTpCampo_Click(ByRef Index As Short)

    If opTpCampo(0).Value = True Then
      ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      ckTotaliza.Enabled = False
      ckControleQuebra.Enabled = True
      ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
    Else
      ckTotaliza.Enabled = True
      ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      ckControleQuebra.Enabled = False
      ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      ckPagNova.Enabled = False
      ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
    End If

  End Sub
  ''' <summary>
  ''' Fills the editing controls from row pNroCampo of vtDefRel. A structural row enables the
  ''' new-page box only when its break flag is set; a section 9 row shows only its total flag.
  ''' </summary>
  Private Sub sCarregaDef(ByVal pNroCampo As Short)

    If vtDefRel(pNroCampo).Secao <> 9 Then
      'Se seção <> Rodapé, conseq campo pode ser de estutura
      opTpCampo(0).Value = True
      ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      ckTotaliza.Enabled = False
      ckControleQuebra.Enabled = True

      If vtDefRel(pNroCampo).ControleQuebra = 1 Then
        ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
        ckPagNova.Enabled = True
        If vtDefRel(pNroCampo).PagNova = 1 Then
          ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
        Else
          ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
        End If
      Else
        ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
        ckPagNova.Enabled = False
        ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      End If

    Else
      'Se seção = rodapé, conseq campo só pode ser detalhe
      opTpCampo(1).Value = True
      If vtDefRel(pNroCampo).Totaliza = 1 Then
        ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
      Else
        ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      End If
      ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
      ckControleQuebra.Enabled = False
      ckPagNova.Enabled = False
    End If

    txTitCampo.Text = Trim(vtDefRel(pNroCampo).TituloCampo.Value)
    txTamCampo.Text = Trim(CStr(vtDefRel(pNroCampo).TamanhoCampo))
    txOrdemCampo.Text = Trim(CStr(vtDefRel(pNroCampo).OrdemCampo))

    ' The mask button is disabled only for TpCampo 8.
    If vtDefRel(pNroCampo).TpCampo <> 8 Then
      cmdMascara.Enabled = True
    Else
      cmdMascara.Enabled = False
    End If

  End Sub
  ''' <summary>
  ''' Rebuilds lstTabelas and vtTabelas from P_grhRelTabelas and clears lstCampos. vtTabelas holds
  ''' names from index 1, so list entry i matches vtTabelas(i + 1) even when P_grhOpDenom 1 shows
  ''' dictionary descriptions instead.
  ''' </summary>
  Private Sub sCarregaTabelas(ByRef pLstTabelas As VBLibrary.VB6ListBox)
    Dim iQtdCaracteres As Short
    Dim iNPos As Short
    Dim iMsgRet As Short
    Dim iPosAux As Short
    Dim lStNomeTabela As String = ""
    Dim iNVetDim As Short
    Dim lStDescrTabela As String = ""

    On Error GoTo Trata_Erro

    Call lstTabelas.Clear()
    Call lstCampos.Clear()

    iQtdCaracteres = VBLibrary.VB6Methods.Len6(Trim(P_grhRelTabelas))
    iNPos = 1
    iNVetDim = 0

    ' P_grhRelTabelas ends every name with a comma. For example, "CLI,PED," gives CLI and PED;
    ' a last name without one ends at the comma appended to the search.
    Do While iNPos <= iQtdCaracteres
      iPosAux = InStr(iNPos, P_grhRelTabelas & ",", ",")
      lStNomeTabela = Mid(P_grhRelTabelas, iNPos, iPosAux - iNPos)

      If P_grhOpDenom = 1 Then  'SELECT
        lStDescrTabela = oModObj.CR_f76GetDescrTabelaDic(lStNomeTabela)
        Call lstTabelas.AddItem(lStDescrTabela, -1)
      Else  'FROM ou WHERE
        Call lstTabelas.AddItem(lStNomeTabela, -1)
      End If

      iNPos = iPosAux + 1
      iNVetDim = iNVetDim + 1
      ' Each pass resizes to the current count, so the first pass also drops entries left from an
      ' earlier, longer list.
      ReDim Preserve vtTabelas(iNVetDim)
      vtTabelas(iNVetDim) = lStNomeTabela

    Loop

    pLstTabelas.ListIndex = 0
Sai_Carga:
    Exit Sub

Trata_Erro:
    iMsgRet = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carga das Tabelas")
    ' Ignore resumes after the failing statement. Any other reply leaves the procedure.
    Select Case iMsgRet
      Case vbRetry
      Case vbIgnore
        Resume Next
    End Select
    Resume Sai_Carga

  End Sub
  ''' <summary>
  ''' pModo 0 disables the save button, the three clause buttons and their menu items; any other
  ''' value enables them. mnuClauOpc(4) is left unchanged either way.
  ''' </summary>
  Private Sub sHabilTBar(ByVal pModo As Short)
    If pModo = 0 Then

      ToolBar.Buttons.Item("SALVA").Enabled = False
      ToolBar.Buttons.Item("CLFIXA").Enabled = False
      ToolBar.Buttons.Item("CLCOND").Enabled = False
      ToolBar.Buttons.Item("CLORD").Enabled = False
      mnuArqSalvar.Enabled = False
      mnuClauOpc(0).Enabled = False
      mnuClauOpc(1).Enabled = False
      mnuClauOpc(2).Enabled = False
    Else
      ToolBar.Buttons.Item("SALVA").Enabled = True
      ToolBar.Buttons.Item("CLFIXA").Enabled = True
      ToolBar.Buttons.Item("CLCOND").Enabled = True
      ToolBar.Buttons.Item("CLORD").Enabled = True
      mnuArqSalvar.Enabled = True
      mnuClauOpc(0).Enabled = True
      mnuClauOpc(1).Enabled = True
      mnuClauOpc(2).Enabled = True
    End If

  End Sub

End Class

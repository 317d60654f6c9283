' Loads an existing report definition for editing, or prepares a blank one, and lets the user
' build its field list. P_ModoOperacao picks the path. Form_Load reads the header and detail rows
' through oEstRHd and oEstRDt into the shared P_grh* globals, the option buttons and the vtDefRel
' array, and converts old names when GR_fVerifSql745 asks for it. The list handlers keep vtDefRel,
' which is 1-based, in step with the 0-based rows of lstCmpRelat. Double-clicking a table field or
' a derived field appends an entry, and double-clicking a report field removes it and compacts the
' array. nroCmpRelat tracks the count, and Form_Unload turns lfCancela into P_CodRetorno.
Option Strict Off
Option Explicit On

Imports VBLibrary.VB6Methods
Imports VisualBasic6_Support

Partial Friend Class f77EstruturaRelatorioEdita
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Points all three data objects at the session's connection and database class before any
    ''' read. Then it branches on P_ModoOperacao: 0 edits the report named by P_grhCodRelat, and any
    ''' other value starts a new one.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        Dim iResp As Short
        Dim iRet As Short
        Dim iReg As Short
        Dim sMsg As String
        Dim lrResp As Boolean
        Dim s77Cmd As String

        Call CR77Lib.setaHelpContextID(Me)

        On Error GoTo Form_Load_Error

        iResp = 0
        sMsg = ""
        lrResp = False
        s77Cmd = ""
        MDIGerRelat.WindowState = System.Windows.Forms.FormWindowState.Maximized

        Me.lblTabela.Caption = ""

        With oInfAlv
            .BD = CR77LibLogin.HSIS.BDConexao
            .TpBanco = CR77LibLogin.HSIS.BDClasse
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        With oEstRHd
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        With oEstRDt
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With


        ' Both objects get the same naming option, and P_grhOpDenom also decides below whether
        ' lists show dictionary descriptions (1) or raw names.
        oEstRDt.opDenom = P_grhOpDenom
        oEstRHd.opDenom = P_grhOpDenom


        iCargaTela = 0 'Indica se a tela ja foi carregada

        ' Cleared up front so that neither path inherits SQL fragments left by a report handled
        ' earlier.
        P_grhFROMFx = ""
        P_grhWHEREFx = ""
        P_grhORDERFx = ""
        P_grhWHERE = ""
        P_grhORDER = ""
        P_grhRelTabelas = ""
        P_grhTipoSql = ""

        If P_ModoOperacao = 0 Then

            Call GR_sCarregaNomes745()

            '   Edita Header
            lblTitulo.Caption = "Edita Relatório"
            ' lfModoEdicao is 2 when editing and 1 when creating. The code box is locked here
            ' because its value is the key passed as CodRelat to both objects.
            lfModoEdicao = 2

            txCodRelat.Enabled = False

            txCodRelat.Text = P_grhCodRelat

            With oEstRHd
                .TipoBanco = CR77LibLogin.HSIS.BDClasse
                .TpAcesso = 1
                .CodRelat = P_grhCodRelat
                ' After MontaSet(0) for P_grhCodRelat, the header values are read from the same
                ' object through this With block.
                .MontaSet(0)
                txDenominacao.Text = .Denominacao
                txTitRelat.Text = .TituloRelat

                '   Escolhe Tipo de Relatório, determinando obrigatoriamente
                '   as combinaçôes entre Modo de Impressao, Orientacao Papel,
                '   Tamanho da Fonte e Tipo de Listagem
                If .TipoRelat = 11 Then
                    ' The tens digit picks opTpRel (1x gives index 0, 2x gives index 1). The units
                    ' digit picks the rest: 1 is all index 0, 2 is font 1, 3 is orientation 1, 4
                    ' is orientation 1 with font 1, 5 is print mode 1, 6 is font 2, 7 is
                    ' orientation 1 with font 2. For example, 24 sets opModoImp(0),
                    ' opOrientacao(1), opTamFonte(1) and opTpRel(1), and any other code selects
                    ' none of these buttons.
                    opModoImp(0).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(0).Value = True
                    opTpRel(0).Value = True
                ElseIf .TipoRelat = 12 Then
                    opModoImp(0).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(1).Value = True
                    opTpRel(0).Value = True
                ElseIf .TipoRelat = 13 Then
                    opModoImp(0).Value = True
                    opOrientacao(1).Value = True
                    opTamFonte(0).Value = True
                    opTpRel(0).Value = True
                ElseIf .TipoRelat = 14 Then
                    opModoImp(0).Value = True
                    opOrientacao(1).Value = True
                    opTamFonte(1).Value = True
                    opTpRel(0).Value = True
                ElseIf .TipoRelat = 15 Then
                    opModoImp(1).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(0).Value = True
                    opTpRel(0).Value = True
                ElseIf .TipoRelat = 16 Then
                    opModoImp(0).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(2).Value = True
                    opTpRel(0).Value = True
                ElseIf .TipoRelat = 17 Then
                    opModoImp(0).Value = True
                    opOrientacao(1).Value = True
                    opTamFonte(2).Value = True
                    opTpRel(0).Value = True
                ElseIf .TipoRelat = 21 Then
                    opModoImp(0).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(0).Value = True
                    opTpRel(1).Value = True
                ElseIf .TipoRelat = 22 Then
                    opModoImp(0).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(1).Value = True
                    opTpRel(1).Value = True
                ElseIf .TipoRelat = 23 Then
                    opModoImp(0).Value = True
                    opOrientacao(1).Value = True
                    opTamFonte(0).Value = True
                    opTpRel(1).Value = True
                ElseIf .TipoRelat = 24 Then
                    opModoImp(0).Value = True
                    opOrientacao(1).Value = True
                    opTamFonte(1).Value = True
                    opTpRel(1).Value = True
                ElseIf .TipoRelat = 25 Then
                    opModoImp(1).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(0).Value = True
                    opTpRel(1).Value = True
                ElseIf .TipoRelat = 26 Then
                    opModoImp(0).Value = True
                    opOrientacao(0).Value = True
                    opTamFonte(2).Value = True
                    opTpRel(1).Value = True
                ElseIf .TipoRelat = 27 Then
                    opModoImp(0).Value = True
                    opOrientacao(1).Value = True
                    opTamFonte(2).Value = True
                    opTpRel(1).Value = True
                End If

                ' Raw pieces are copied first. If a conversion step fails, the pieces before it
                ' keep their converted text and the later ones stay raw.
                P_grhFROMFx = .FROMFx
                P_grhWHEREFx = .WHEREFx
                P_grhORDERFx = .ORDERFx
                P_grhWHERE = .WHERE
                P_grhORDER = .ORDER
                P_grhRelTabelas = .RelTabelas

                ' Only WHEREFx is inspected to decide whether the whole report needs name
                ' conversion; lrResp also gates the detail conversion and the closing messages.
                lrResp = GR_fVerifSql745(.WHEREFx)
                If lrResp = True Then
                    ' Each piece is converted into s77Cmd in turn, and the chain stops at the
                    ' first nonzero result. iResp keeps that result for the detail loop.
                    iResp = GR_fTrocaNomes745(.FROMFx, s77Cmd)
                    If iResp = 0 Then
                        P_grhFROMFx = s77Cmd
                        iResp = GR_fTrocaNomes745(.WHEREFx, s77Cmd)
                        If iResp = 0 Then
                            P_grhWHEREFx = s77Cmd
                            iResp = GR_fTrocaNomes745(.ORDERFx, s77Cmd)
                            If iResp = 0 Then
                                P_grhORDERFx = s77Cmd
                                iResp = GR_fTrocaNomes745(.WHERE, s77Cmd)
                                If iResp = 0 Then
                                    P_grhWHERE = s77Cmd
                                    iResp = GR_fTrocaNomes745(.ORDER, s77Cmd)
                                    If iResp = 0 Then
                                        P_grhORDER = s77Cmd
                                        iResp = GR_fTrocaNomes745(.RelTabelas, s77Cmd)
                                        If iResp = 0 Then
                                            P_grhRelTabelas = s77Cmd
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' A result of 1 is reported here and again after the detail loop; other
                    ' nonzero results show nothing at this point.
                    If iResp = 1 Then
                        sMsg = "Este relatório deve ser refeito, não é possível convertê-lo para a versão 76!"
                        MsgBox6(sMsg, MsgBoxStyle.Critical, "Conversão de Relatório")
                    End If
                End If

                P_grhTipoSql = .TipoSql
                P_grhEscopo = .Escopo

                P_grhModulo = .NroModulo

                P_grhNivel = .NivelAcesso
                P_grhIdDono = .IdDono
            End With

            Call sCarregaTabelas(lstTabelas)

            '   Edita Detalhe
            '
            App6.HelpFile = CR77Lib.CR_f76SetCaminhoAjuda("ZalveLin77.chm")
            ' The help context is set again after HelpFile changes. Only this edit branch assigns
            ' HelpFile, which mnuAjuOpc_Click later opens.
            Call CR77Lib.setaHelpContextID(Me)

            '   Detalhe
            oEstRDt.CodRelat = P_grhCodRelat

            ' Reads the report's detail rows; the loop below walks them with LeProximo until
            ' Retorno is nonzero.
            oEstRDt.MontaSet()

            ' Sized to NroRegs with slot 0 unused, because entries are addressed 1-based to match
            ' a list index plus one.
            VBLibrary.VB6ArrayMethods.Redim6(vtDefRel, 0, oEstRDt.NroRegs)

            lstCmpRelat.Clear()

            iReg = 0
            ' The derived-field count restarts at zero, and vtCmpDeriv grows by one slot for each
            ' derived row through RedimPreserve6.
            nroCmpDeriv = 0

            lstCmpDeriv.Clear()

            With oEstRDt
                Do While .Retorno = 0
                    iReg = iReg + 1

                    ' Orders are spaced by 5, so row 1 gets 5 and row 3 gets 15, matching the
                    ' max-plus-5 rule used when fields are added later.
                    vtDefRel(iReg).OrdemCampo = CShort(iReg * 5)
                    ' Any section other than 9 is stored as 1.
                    vtDefRel(iReg).Secao = CShort(If(.NroSecao = 9, 9, 1))
                    vtDefRel(iReg).TabOrigem.Value = Trim(.TabOrigem)
                    vtDefRel(iReg).DenomCampo.Value = Trim(.DenomCampo)
                    vtDefRel(iReg).DenomCampoExpr.Value = Trim(.DenomCampoExpr)
                    ' Detail names are converted only while iResp is still 0. After the first
                    ' failure, in the header or in any earlier row, every later row keeps its
                    ' stored names.
                    If lrResp = True Then
                        If iResp = 0 Then
                            iResp = GR_fTrocaNomes745(Trim(vtDefRel(iReg).TabOrigem.Value), s77Cmd)
                            vtDefRel(iReg).TabOrigem.Value = Trim(s77Cmd)
                            If iResp = 0 Then
                                iResp = GR_fTrocaNomes745(Trim(vtDefRel(iReg).DenomCampo.Value), s77Cmd)
                                vtDefRel(iReg).DenomCampo.Value = Trim(s77Cmd)
                                If iResp = 0 Then
                                    iResp = GR_fTrocaNomes745(Trim(vtDefRel(iReg).DenomCampoExpr.Value), s77Cmd)
                                    vtDefRel(iReg).DenomCampoExpr.Value = Trim(s77Cmd)
                                End If
                            End If
                        End If
                    End If
                    vtDefRel(iReg).TituloCampo.Value = Trim(.TituloCampo)
                    vtDefRel(iReg).TamanhoCampo = .TamanhoCampo
                    vtDefRel(iReg).TpCampo = .TpCampo
                    vtDefRel(iReg).NatCampo = .NatCampo
                    vtDefRel(iReg).NroFuncao = .NroFuncao
                    vtDefRel(iReg).Totaliza = .Totaliza
                    vtDefRel(iReg).ControleQuebra = .ControleQuebra
                    vtDefRel(iReg).PagNova = .PagNova
                    vtDefRel(iReg).Mascara = .Mascara
                    vtDefRel(iReg).MascFormat = .MascFormat
                    '   Campo ativo
                    vtDefRel(iReg).CmpAtivo = 1

                    ' Nature 1 is a table column, and its description comes from the data
                    ' dictionary. Any other nature uses its expression text as the description.
                    If .NatCampo = 1 Then
                        vtDefRel(iReg).DescrCampo.Value = CR77Lib.oModObj.CR_f76GetDescrCampoTabelaDic(Trim(vtDefRel(iReg).TabOrigem.Value), Trim(vtDefRel(iReg).DenomCampoExpr.Value))
                    Else
                        vtDefRel(iReg).DescrCampo.Value = vtDefRel(iReg).DenomCampoExpr.Value
                    End If

                    ' The list row at index iReg - 1 mirrors vtDefRel(iReg).
                    If P_grhOpDenom = 1 Then
                        lstCmpRelat.AddItem(vtDefRel(iReg).DescrCampo.Value)
                    Else
                        lstCmpRelat.AddItem(vtDefRel(iReg).DenomCampoExpr.Value)
                    End If

                    ' TpCmpDeriv stores NatCampo minus one, so natures 2, 3 and 4 become 1, 2 and
                    ' 3; lstCmpDeriv_DblClick maps them back.
                    If .NatCampo <> 1 Then
                        nroCmpDeriv = nroCmpDeriv + 1
                        VBLibrary.VB6ArrayMethods.RedimPreserve6(vtCmpDeriv, 0, nroCmpDeriv)

                        vtCmpDeriv(nroCmpDeriv).TpCmpDeriv = CShort(.NatCampo - 1)
                        vtCmpDeriv(nroCmpDeriv).CmpBase.Value = vtDefRel(iReg).DenomCampo.Value
                        vtCmpDeriv(nroCmpDeriv).ExprCompl.Value = vtDefRel(iReg).DenomCampoExpr.Value
                        vtCmpDeriv(nroCmpDeriv).NroFuncao = .NroFuncao
                        vtCmpDeriv(nroCmpDeriv).TpCampo = .TpCampo

                        lstCmpDeriv.AddItem(vtCmpDeriv(nroCmpDeriv).ExprCompl.Value)
                    End If

                    ' Moves to the next detail row; the loop ends when Retorno becomes nonzero.
                    Call .LeProximo()
                Loop
            End With

            ' iReg ends as the number of rows read, for example 0 for a report with no detail
            ' rows.
            nroCmpRelat = iReg

            ' The import options are offered only while creating a report.
            mnuArqImport.Enabled = False
            mnuArqIAlvo.Enabled = False
            mnuArqIAlvoGen.Enabled = False
            ' At this point iResp reflects header and detail conversion together, and any value
            ' other than 1 gets the conversion notice.
            If lrResp = True Then
                If iResp = 1 Then
                    sMsg = "Este relatório deve ser refeito, não é possível convertê-lo para a versão 76!"
                    MsgBox6(sMsg, MsgBoxStyle.Critical, "Conversão de Relatório")
                Else
                    sMsg = "Relatório convertido para a versão 76. Verifique as vinculações!"
                    MsgBox6(sMsg, MsgBoxStyle.Critical, "Conversão de Relatório")
                End If
            End If
        Else
            '   Inclui Header
            lblTitulo.Caption = "Cria novo Relatório"
            lfModoEdicao = 1

            txCodRelat.Enabled = True
            txCodRelat.Text = ""

            txDenominacao.Text = ""

            txTitRelat.Text = ""

            P_grhFROMFx = ""
            P_grhWHEREFx = ""
            P_grhORDERFx = ""
            P_grhWHERE = ""
            P_grhORDER = ""
            P_grhTipoSql = ""

            'Escopo default é 2 (Global) mas o Dba pode alterar para 9 (DBA)
            P_grhEscopo = 2

            ' A new report takes its module, owner and access level from the logged-in session.
            P_grhModulo = CR77LibLogin.HSIS.NroModulo

            P_grhIdDono = CR77LibLogin.HSIS.UsrNome
            P_grhNivel = CR77LibLogin.HSIS.UsrNivel

            ' vtDefRel is not resized here. With nroCmpRelat at 0, the first added field's
            ' RedimPreserve6 creates slots 0..1.
            lstTabelas.Clear()
            lstCampos.Clear()

            lstCmpRelat.Clear()
            nroCmpRelat = 0
            mnuArqImport.Enabled = True
            mnuArqIAlvo.Enabled = True
            mnuArqIAlvoGen.Enabled = True
            Call sHabilTBar(0)

        End If

        ' Runs on both paths. It resets lfCancela, which Form_Unload checks, and P_EstrAlterou,
        ' which removing a field sets.
        opTpCampo(1).Value = True
        lfCancela = 0
        P_EstrAlterou = 0

        Exit Sub

' Ignore resumes at the statement after the failing one. Retry and any other reply end the
' load, leaving the form partly filled.
Form_Load_Error:

        iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Abertura")
        Select Case iRet
            Case vbRetry
            Case vbIgnore
                Resume Next
            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' P_CodRetorno becomes 0 when lfCancela holds any nonzero value and -1 otherwise; Form_Load
    ''' starts lfCancela at 0.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles Me.Unload

        On Error Resume Next

        If lfCancela <> 0 Then
            P_CodRetorno = 0
        Else
            P_CodRetorno = -1
        End If

    End Sub

    ''' <summary>
    ''' Appends the field picked in lstCampos, taking its source table from lstTabelas.ListIndex, so
    ''' a table must be current there. vtCampos, vtSzCampo and vtTpCampo are read at ListIndex + 1
    ''' because they are 1-based.
    ''' </summary>
    Private Sub lstCampos_DblClick() Handles lstCampos.DblClick
        Dim iMaior, i As Short

        lstCmpRelat.AddItem((lstCampos.Text))

        nroCmpRelat = nroCmpRelat + 1
        ' Grows vtDefRel so the new entry sits at nroCmpRelat, matching the row just added at
        ' index nroCmpRelat - 1.
        VBLibrary.VB6ArrayMethods.RedimPreserve6(vtDefRel, 0, nroCmpRelat)

        vtDefRel(nroCmpRelat).Secao = 9
        vtDefRel(nroCmpRelat).TabOrigem.Value = vtTabelas(lstTabelas.ListIndex + 1)
        vtDefRel(nroCmpRelat).DenomCampo.Value = vtCampos(lstCampos.ListIndex + 1)
        vtDefRel(nroCmpRelat).DenomCampoExpr.Value = vtCampos(lstCampos.ListIndex + 1)
        vtDefRel(nroCmpRelat).TituloCampo.Value = ""
        vtDefRel(nroCmpRelat).TamanhoCampo = vtSzCampo(lstCampos.ListIndex + 1)
        vtDefRel(nroCmpRelat).TpCampo = vtTpCampo(lstCampos.ListIndex + 1)
        vtDefRel(nroCmpRelat).NatCampo = 1
        vtDefRel(nroCmpRelat).NroFuncao = 0
        vtDefRel(nroCmpRelat).Totaliza = 0
        vtDefRel(nroCmpRelat).ControleQuebra = 0
        vtDefRel(nroCmpRelat).PagNova = 0
        vtDefRel(nroCmpRelat).Mascara = ""
        vtDefRel(nroCmpRelat).MascFormat = ""
        vtDefRel(nroCmpRelat).CmpAtivo = 1
        vtDefRel(nroCmpRelat).DescrCampo.Value = lstCampos.Text

        ' Finds the highest order so far, while the new entry's order is still unassigned, and
        ' places the field after it. For example, orders 5, 10, 15 give 20, and 5, 15 left after a
        ' removal also give 20.
        For i = 1 To lstCmpRelat.ListCount
            If vtDefRel(i).OrdemCampo > iMaior Then
                iMaior = vtDefRel(i).OrdemCampo
            End If
        Next i

        vtDefRel(nroCmpRelat).OrdemCampo = CShort(iMaior + 5)

    End Sub

    ''' <summary>
    ''' Adds the picked derived field. It has no source table and takes its base name and expression
    ''' from vtCmpDeriv at ListIndex + 1.
    ''' </summary>
    Private Sub lstCmpDeriv_DblClick() Handles lstCmpDeriv.DblClick
        Dim iMaior, i As Short

        lstCmpRelat.AddItem((lstCmpDeriv.Text))

        nroCmpRelat = nroCmpRelat + 1
        VBLibrary.VB6ArrayMethods.RedimPreserve6(vtDefRel, 0, nroCmpRelat)

        vtDefRel(nroCmpRelat).Secao = 9
        vtDefRel(nroCmpRelat).TabOrigem.Value = ""
        vtDefRel(nroCmpRelat).DenomCampo.Value = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).CmpBase.Value
        vtDefRel(nroCmpRelat).DenomCampoExpr.Value = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).ExprCompl.Value
        vtDefRel(nroCmpRelat).TituloCampo.Value = ""
        ' For type 3 the width is the length of the trimmed base name, so a base of "ABC" gives 3;
        ' other types get 0.
        If vtCmpDeriv(lstCmpDeriv.ListIndex + 1).TpCmpDeriv = 3 Then
            vtDefRel(nroCmpRelat).TamanhoCampo = CShort(Len6(Trim(vtDefRel(nroCmpRelat).DenomCampo.Value)))
        Else
            vtDefRel(nroCmpRelat).TamanhoCampo = 0
        End If

        ' This 8 is replaced by the derived field's own TpCampo a few lines below.
        vtDefRel(nroCmpRelat).TpCampo = 8

        ' Reverses the load-time mapping, turning TpCmpDeriv 1, 2 and 3 back into NatCampo 2, 3
        ' and 4; any other value leaves NatCampo unset here.
        If vtCmpDeriv(lstCmpDeriv.ListIndex + 1).TpCmpDeriv = 1 Then
            vtDefRel(nroCmpRelat).NatCampo = 2
        ElseIf vtCmpDeriv(lstCmpDeriv.ListIndex + 1).TpCmpDeriv = 2 Then
            vtDefRel(nroCmpRelat).NatCampo = 3
        ElseIf vtCmpDeriv(lstCmpDeriv.ListIndex + 1).TpCmpDeriv = 3 Then
            vtDefRel(nroCmpRelat).NatCampo = 4
        End If

        vtDefRel(nroCmpRelat).NroFuncao = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).NroFuncao
        vtDefRel(nroCmpRelat).TpCampo = vtCmpDeriv(lstCmpDeriv.ListIndex + 1).TpCampo

        vtDefRel(nroCmpRelat).Totaliza = 0
        vtDefRel(nroCmpRelat).ControleQuebra = 0
        vtDefRel(nroCmpRelat).PagNova = 0
        vtDefRel(nroCmpRelat).Mascara = ""
        vtDefRel(nroCmpRelat).MascFormat = ""
        vtDefRel(nroCmpRelat).CmpAtivo = 1
        vtDefRel(nroCmpRelat).DescrCampo.Value = lstCmpDeriv.Text

        For i = 1 To lstCmpRelat.ListCount
            If vtDefRel(i).OrdemCampo > iMaior Then
                iMaior = vtDefRel(i).OrdemCampo
            End If
        Next i

        vtDefRel(nroCmpRelat).OrdemCampo = CShort(iMaior + 5)

    End Sub

    ''' <summary>
    ''' Nature 4 forces the second opTpCampo choice and disables the first. sCarregaDef then fills
    ''' the detail frame for the 1-based entry, and the mask globals take that field's values.
    ''' </summary>
    Private Sub lstCmpRelat_Click() Handles lstCmpRelat.Click
        Dim sTabela As String

        sTabela = ""

        frDefCampo.Enabled = True

        If vtDefRel(lstCmpRelat.ListIndex + 1).NatCampo = 4 Then
            opTpCampo(1).Value = True
            opTpCampo(0).Enabled = False
        Else
            opTpCampo(0).Enabled = True
        End If

        Call sCarregaDef(CShort(lstCmpRelat.ListIndex + 1))

        P_grdMascFormat = Trim(vtDefRel(lstCmpRelat.ListIndex + 1).MascFormat)
        P_grdMascara = Trim(vtDefRel(lstCmpRelat.ListIndex + 1).Mascara)

        ' Return Table or Taken name into sTabela in case of Expression.
        sTabela = vtDefRel(lstCmpRelat.ListIndex + 1).TabOrigem.Value

        ' Shows the table's dictionary description or its stored name, following the same
        ' P_grhOpDenom choice as the field list.
        If P_grhOpDenom = 1 Then
            lblTabela.Caption = CR77Lib.oModObj.CR_f76GetDescrTabelaDic(sTabela)
        Else
            lblTabela.Caption = sTabela
        End If
    End Sub

    ''' <summary>
    ''' Removes the field in three steps: it flags the field inactive, copies every entry to
    ''' vtDefRelAux, and rebuilds vtDefRel from the active ones only. This keeps the array indexes
    ''' aligned with the list after RemoveItem.
    ''' </summary>
    Private Sub lstCmpRelat_DblClick() Handles lstCmpRelat.DblClick
        Dim i, nroAtivos As Short

        P_EstrAlterou = True

        vtDefRel(lstCmpRelat.ListIndex + 1).CmpAtivo = 0

        ' Sized to the count before removal, so every current entry fits.
        VBLibrary.VB6ArrayMethods.Redim6(vtDefRelAux, 0, lstCmpRelat.ListCount)

        For i = 1 To lstCmpRelat.ListCount
            ' PRQ - FAD 100335
            ' Isto serve para obter o conteúdo da tabela auxiliar com as colunas ativas

            vtDefRelAux(i).Secao = vtDefRel(i).Secao
            vtDefRelAux(i).TabOrigem.Value = vtDefRel(i).TabOrigem.Value
            vtDefRelAux(i).DenomCampo.Value = vtDefRel(i).DenomCampo.Value
            vtDefRelAux(i).DenomCampoExpr.Value = vtDefRel(i).DenomCampoExpr.Value
            vtDefRelAux(i).TituloCampo.Value = vtDefRel(i).TituloCampo.Value
            vtDefRelAux(i).TamanhoCampo = vtDefRel(i).TamanhoCampo
            vtDefRelAux(i).TpCampo = vtDefRel(i).TpCampo
            vtDefRelAux(i).NatCampo = vtDefRel(i).NatCampo
            vtDefRelAux(i).NroFuncao = vtDefRel(i).NroFuncao
            vtDefRelAux(i).Totaliza = vtDefRel(i).Totaliza
            vtDefRelAux(i).ControleQuebra = vtDefRel(i).ControleQuebra
            vtDefRelAux(i).PagNova = vtDefRel(i).PagNova
            vtDefRelAux(i).Mascara = vtDefRel(i).Mascara
            vtDefRelAux(i).MascFormat = vtDefRel(i).MascFormat
            vtDefRelAux(i).CmpAtivo = vtDefRel(i).CmpAtivo
            vtDefRelAux(i).OrdemCampo = vtDefRel(i).OrdemCampo

            vtDefRelAux(i).DescrCampo.Value = vtDefRel(i).DescrCampo.Value
            vtDefRelAux(i).DescrTabela.Value = vtDefRel(i).DescrTabela.Value
        Next i

        ' Removed only after the copy, since ListIndex and ListCount above had to refer to the old
        ' list.
        lstCmpRelat.RemoveItem(lstCmpRelat.ListIndex)

        ' Redim6 clears every slot; the loop below refills them from the copy.
        VBLibrary.VB6ArrayMethods.Redim6(vtDefRel, 0, lstCmpRelat.ListCount)

        nroCmpRelat = CShort(lstCmpRelat.ListCount)

        nroAtivos = 0

        ' Runs to the old count (new count + 1) so every copied entry is visited. For example,
        ' removing the 2nd of 4 copies entries 1, 3 and 4 into slots 1, 2 and 3, and their
        ' OrdemCampo values keep the gap.
        For i = 1 To lstCmpRelat.ListCount + 1
            If vtDefRelAux(i).CmpAtivo = 1 Then
                nroAtivos = nroAtivos + 1
                vtDefRel(nroAtivos).Secao = vtDefRelAux(i).Secao
                vtDefRel(nroAtivos).TabOrigem.Value = vtDefRelAux(i).TabOrigem.Value
                vtDefRel(nroAtivos).DenomCampo.Value = vtDefRelAux(i).DenomCampo.Value
                vtDefRel(nroAtivos).DenomCampoExpr.Value = vtDefRelAux(i).DenomCampoExpr.Value
                vtDefRel(nroAtivos).TituloCampo.Value = vtDefRelAux(i).TituloCampo.Value
                vtDefRel(nroAtivos).TamanhoCampo = vtDefRelAux(i).TamanhoCampo
                vtDefRel(nroAtivos).TpCampo = vtDefRelAux(i).TpCampo
                vtDefRel(nroAtivos).NatCampo = vtDefRelAux(i).NatCampo
                vtDefRel(nroAtivos).NroFuncao = vtDefRelAux(i).NroFuncao
                vtDefRel(nroAtivos).Totaliza = vtDefRelAux(i).Totaliza
                vtDefRel(nroAtivos).ControleQuebra = vtDefRelAux(i).ControleQuebra
                vtDefRel(nroAtivos).PagNova = vtDefRelAux(i).PagNova
                vtDefRel(nroAtivos).Mascara = vtDefRelAux(i).Mascara
                vtDefRel(nroAtivos).MascFormat = vtDefRelAux(i).MascFormat
                vtDefRel(nroAtivos).CmpAtivo = vtDefRelAux(i).CmpAtivo
                vtDefRel(nroAtivos).OrdemCampo = vtDefRelAux(i).OrdemCampo

                vtDefRel(nroAtivos).DescrCampo.Value = vtDefRelAux(i).DescrCampo.Value
                vtDefRel(nroAtivos).DescrTabela.Value = vtDefRelAux(i).DescrTabela.Value
            End If
        Next i

        ' The detail controls are blanked because the field they showed is gone.
        ckTotaliza.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
        ckControleQuebra.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
        ckPagNova.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked

        txTitCampo.Text = ""
        txTamCampo.Text = ""
        txOrdemCampo.Text = ""

    End Sub

    ''' <summary>
    ''' For each selected table, clears lstCampos and reloads it along with vtTpCampo, vtSzCampo and
    ''' vtCampos, which lstCampos_DblClick reads. With several tables selected, only the last one's
    ''' fields remain; vtTabelas is 1-based, hence j + 1.
    ''' </summary>
    Private Sub lstTabelas_Click() Handles lstTabelas.Click
        Dim sTabela As String
        Dim j As Short


        sTabela = ""

        For j = 0 To lstTabelas.ListCount - 1
            If lstTabelas.Selected(j) Then
                sTabela = vtTabelas(j + 1)
                lstCampos.Clear()
                Call oEstRDt.sCarregaCampos(sTabela, lstCampos, vtTpCampo, vtSzCampo, vtCampos)
            End If
        Next j

    End Sub

    ''' <summary>
    ''' Opens help from App6.HelpFile, which Form_Load assigns only when editing an existing report.
    ''' </summary>
    Private Sub mnuAjuOpc_Click(ByRef Index As Short)

        Call CR77LibHHelp.CR_s77ObtemAjuda(App6.HelpFile)

    End Sub

    ''' <summary>
    ''' Requires a code, a denomination and a title before calling sPickList(0), and focuses the
    ''' first empty box. The denomination and title checks share message 14.
    ''' </summary>
    Private Sub mnuArqIAlvo_Click() Handles mnuArqIAlvo.Click

        On Error GoTo mnuArqIAlvo_Click_Error

        '   Critica - code
        If Trim(txCodRelat.Text) = "" Then
            Call CR77Lib.oErr.CR_Msg(13, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            txCodRelat.SetFocus()
            Exit Sub
        End If

        '   Critica - Denominação
        If Trim(txDenominacao.Text) = "" Then
            Call CR77Lib.oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            txDenominacao.SetFocus()
            Exit Sub
        End If

        '   Critica - Título
        If Trim(txTitRelat.Text) = "" Then
            Call CR77Lib.oErr.CR_Msg(14, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
            txTitRelat.SetFocus()
            Exit Sub
        End If

        Call sPickList(0)

        Exit Sub

mnuArqIAlvo_Click_Error:

        ' The error is reported without a Resume, so the handler simply ends the click.
        CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Abertura")

    End Sub

End Class

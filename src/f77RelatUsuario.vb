Partial Class f77RelatUsuario

#Region "Classes Utilizadas no contexto"

''' <summary>
''' Common dialog used only by the export branch of sImprime to ask for the output file name. Its
''' CancelError setting turns a cancelled dialog into run-time error 32755.
''' </summary>
Private oCmDialog As New VBLibrary.VB6CommonDialog
''' <summary>
''' Report manager that opens the printed report. Form_Load replaces this instance with a new one
''' before setting its preview size, and sImprime sets its selection formula and template file.
''' </summary>
Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios

''' <summary>
''' Access-restriction helper, created and initialised in Form_Load. fVerifRestrAcesso asks it for
''' the SQL fragment that limits rows according to the configured restriction type.
''' </summary>
Dim oAccRestricao As oCRUsrRestrictAcesso            'Acesso Restrito
''' <summary>
''' Report header definition: title, type, the fixed FROM/WHERE/ORDER parts, the user WHERE/ORDER
''' parts and the dialect flag. PL1_Change reads it.
''' </summary>
Private oEstRHd As New o76EstrRelHeader
''' <summary>
''' Report field definitions. PL1_Change reads them row by row into vtRelat.
''' </summary>
Private oEstRDt As New o76EstrRelDetalhe
''' <summary>
''' Stored image of the generated report. fGravaRel saves one row per output line, and sImprime
''' deletes the old image before each run. For export, sImprime reads the image back to write the
''' text file.
''' </summary>
Private oImgRel As New o76ImagemRelatorio

''' <summary>
''' Used by cmdPLst_Click to step through the profiles of the logged-in user.
''' </summary>
Private oUsr As New CRSegMgr80.Usuario

#End Region

#Region "Declaração de Variáveis"

''' <summary>
''' SQL text of the current run. sImprime builds it and sTrocaCodEmp rewrites it in place, so both
''' must work on this field. sOcupaTempo and cmdPLst_Click each declare a local Sql that hides it.
''' </summary>
Private Sql As String = ""

''' <summary>
''' Forward-only result of the report query. fImpCampo, fCabecQbr and the break comparison in
''' sImprime read the current row by column index.
''' </summary>
Dim dset As ADODB.Recordset
''' <summary>
''' Report code chosen in the picklist. It also keys the stored image rows and names the default
''' export file.
''' </summary>
Private sCodRelat As String = ""
Private sTitRelat As String = ""
''' <summary>
''' Set to 1 for detail reports, where every row is written, and 2 for summary reports, where
''' fDetalhe accumulates totals but saves no line.
''' </summary>
Private iTipoRelat As Int16
''' <summary>
''' Fixed FROM, WHERE and ORDER BY parts of the header. sImprime appends sWHERE with AND and sORDER
''' after a comma.
''' </summary>
Private sFROMFx As String = ""
Private sWHEREFx As String = ""
Private sORDERFx As String = ""
Private sWHERE As String = ""
Private sORDER As String = ""
''' <summary>
''' Query dialect flag. With "9" the statement goes through CR77Lib.oSQL.CR_Traduz before execution,
''' and literal values are written with the marker syntax used in sImprime and sTrocaCodEmp.
''' </summary>
Private sTipoSql As String = ""
''' <summary>
''' Number of break levels, counted in PL1_Change as fields outside section 9 with ControleQuebra =
''' 1. It is also the number of filter options enabled.
''' </summary>
Private nroQuebras As Int16
''' <summary>
''' Number of entries loaded into vtRelat. All per-field arrays are addressed 1..nroCampos.
''' </summary>
Private nroCampos As Int16

''' <summary>
''' Field definitions in the order returned by oEstRDt, filled from slot 1. A field's position here,
''' less the constant fields before it, is its recordset column plus one.
''' </summary>
Private vtRelat() As TD_Relat
''' <summary>
''' For each break level, the value printed in the last break header. sImprime compares it with
''' vtQbr to detect a change of group.
''' </summary>
Private vtVrQbr() As String
''' <summary>
''' For each break level, the value from the current row. It is formatted the same way as vtVrQbr so
''' that the text comparison is consistent.
''' </summary>
Private vtQbr() As String
''' <summary>
''' Maps a break section number to the vtRelat index of its break field. After PL1_Change it holds
''' slots 0..nroQuebras.
''' </summary>
Private vtRfQbr() As Int16
''' <summary>
''' Running sums indexed by (level, field). Rows 1..nroQuebras hold break totals and row nroQuebras
''' + 1 holds the grand total. Every detail value is added to all rows, and a level's row is zeroed
''' after its total line prints.
''' </summary>
Private vtTotaliza(,) As Double

''' <summary>
''' Codes and descriptions of codified fields, indexed by (field, position). A field's list ends at
''' the first vtCodCmp entry equal to "&gt;".
''' </summary>
Private vtCodCmp(,) As String
Private vtDescrCmp(,) As String

''' <summary>
''' Placeholder table for sTrocaCodEmp. Column 1 holds the placeholder text, column 2 the
''' replacement value and column 3 the number of characters to replace. Row 0 and column 0 are not
''' filled.
''' </summary>
Private vtCodEmp(14, 3) As String

''' <summary>
''' Scale applied by the fImp helpers to every width and position. PL1_Change sets it to 1 for every
''' report type, so widths are used as stored.
''' </summary>
Private FtPos As Single

''' <summary>
''' Text of the output line being built. The fImp helpers append to it and fGravaRel saves it, so
''' every line builder first resets lin and posLin.
''' </summary>
Private lin As String = ""
''' <summary>
''' contPag is the current page number, incremented by fCabecPag; posLin is the logical end column
''' of lin.
''' </summary>
Private contPag As Int16
Private posLin As Int16
''' <summary>
''' Lines written on the current page. fGravaRel increments it, fCabecPag resets it, and sImprime
''' compares it with limLin to decide page breaks.
''' </summary>
Private contLin As Int16
''' <summary>
''' Shared loop index over vtRelat. fImpCampo reads the field at vtRelat(IdxVt), so its callers loop
''' with this field rather than a local.
''' </summary>
Private IdxVt As Int16
''' <summary>
''' Set to -1 when at least one section 9 field has Totaliza = 1. Break total lines print only then.
''' </summary>
Private IdTotal As Int16
''' <summary>
''' Maximum lines per page, set per report type in PL1_Change.
''' </summary>
Private limLin As Int16
''' <summary>
''' Set to -1 by the cancel actions to stop the row loop in sImprime. sImprime resets it to 0 at the
''' start of each run.
''' </summary>
Private iProcCanc As Int16
''' <summary>
''' Report type code. It selects the template file in sImprime and, for 15 and 25, accent removal in
''' fImpString.
''' </summary>
Private iCodRelat As Int16

''' <summary>
''' Line width in columns, used to lay out page headers and rules.
''' </summary>
Private iLargForm As Int16
''' <summary>
''' Module code of the selected combo entry. The picklist filters scope 1 reports on grhNroModulo
''' with it.
''' </summary>
Private iModulo As Int16
''' <summary>
''' True while Form_Load fills cbModulo, so that cbModulo_Click ignores the events raised meanwhile.
''' </summary>
Private fLoading As Boolean
''' <summary>
''' Count of constant fields (NatCampo 4) already printed on the current line. Those fields have no
''' SELECT column, so later fields read column IdxVt - (1 + iNCF).
''' </summary>
Private iNCF As Int16

#End Region

    ''' <summary>
    ''' Returns the leading token of an expression definition, which is used as the column name when
    ''' filtering on an expression field. For "cadNome AS Nome" it returns "cadNome"; text without a
    ''' space comes back whole, and "" is returned when the error handler gives up.
    ''' </summary>
    Private Function fCmpOrig(ByVal pDenomCampoExpr As String) As String
        'Rotina que retorna o Nome do Campo Original na Tabela de Origem
        On Error GoTo Trata_Erro

        Dim sCampo_Orig As String = ""

        Dim iPosEsp As Int16 = InStr(1, pDenomCampoExpr, " ", CompareMethod.Binary)

        If iPosEsp = 0 Then
            sCampo_Orig = pDenomCampoExpr
        Else
            sCampo_Orig = Strings.Left(pDenomCampoExpr, iPosEsp - 1)
        End If

Sair:

        fCmpOrig = sCampo_Orig
        Exit Function

Trata_Erro:

        ' Common error pattern: a vbRetry answer re-executes the failing line, vbIgnore continues
        ' with the next line, and any other answer leaves with an empty result.
        Dim iRet As Int16 = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Extração Campo Original")

        Select Case iRet
            Case vbRetry:
                Resume
            Case vbIgnore:
                Resume Next
        End Select

        sCampo_Orig = ""
        Resume Sair

    End Function

    ''' <summary>
    ''' Extracts the part of pCampo whose start and length are the numbers after the first and
    ''' second commas of pDenomCampoExpr. For "SUBSTR(cmp,3,5)" the commas are at positions 11 and
    ''' 13, Val("3,5)") gives 3 and Val("5)") gives 5, so the result is Mid(pCampo, 3, 5).
    ''' </summary>
    Private Function fCmpParcial(ByVal pCampo As String, ByVal pDenomCampoExpr As String) As String
        'Função para extrair uma parte de um campo.
        On Error GoTo Trata_Erro

        Dim sCmpParcial As String = ""

        Dim iPosVg1 As Int16 = InStr(1, pDenomCampoExpr, ",", CompareMethod.Binary)
        Dim iPosVg2 As Int16 = InStr(iPosVg1 + 1, pDenomCampoExpr, ",", CompareMethod.Binary)

        ' Val reads only the leading digits, so the characters that Mid takes after the number do
        ' not change the value.
        Dim iInicio As Int16 = Val(Mid(pDenomCampoExpr, iPosVg1 + 1, iPosVg2 - 1))

        Dim iPosPar As Int16 = InStr(iPosVg2 + 1, pDenomCampoExpr, ")", CompareMethod.Binary)
        Dim iTamSegund As Int16 = Val(Mid(pDenomCampoExpr, iPosVg2 + 1, iPosPar - 1))

        ' Mid returns "" when iInicio is past the end of pCampo, and a shorter string when fewer
        ' than iTamSegund characters remain.
        sCmpParcial = Mid(pCampo, iInicio, iTamSegund)

Sair:

        fCmpParcial = sCmpParcial
        Exit Function

Trata_Erro:

        Dim iRet As Int16 = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Extração Campo Parcial")

        Select Case iRet
            Case vbRetry:
                Resume
            Case vbIgnore:
                Resume Next
        End Select

        sCmpParcial = ""
        Resume Sair

    End Function

    ''' <summary>
    ''' Returns the access-restriction fragment for the query, or "" when the restriction type is
    ''' neither 2 nor 3. The key tables named in the FROM text decide which columns carry branch and
    ''' allocation: FICHAFINANC_HEADER selects the fih columns, and every other case the mte/pfu
    ''' columns.
    ''' </summary>
    Private Function fVerifRestrAcesso(ByVal pFROMFx As String) As String
        Dim i As Int16
        Dim sRetSql As String = ""

        ' After any failure the function returns whatever sRetSql held at that point, which is ""
        ' unless the helper call completed.
        On Error Resume Next

        'Esta função identifica a tabela a ser considerada no NewSql (Nova Versão do SQL)
        'conforme a existencia de uma das tabelas chaves abaixo em pFROMFx.
        Dim iPosMT As Int16 = InStr(1, UCase(pFROMFx), "MATRICULA_EXTERNA", CompareMethod.Binary)
        Dim iPosPF As Int16 = InStr(1, UCase(pFROMFx), "PESSOA_FUNC", CompareMethod.Binary)
        Dim iPosFH As Int16 = InStr(1, UCase(pFROMFx), "FICHAFINANC_HEADER", CompareMethod.Binary)

        ' i becomes 1 for FICHAFINANC_HEADER, 2 or 3 for MATRICULA_EXTERNA with or without
        ' PESSOA_FUNC, and 0 otherwise. Only the value 1 changes the chosen columns.
        i = 0

        If iPosFH Then
            i = 1
        ElseIf iPosMT Then
            If iPosPF Then
                i = 2
            Else
                i = 3
            End If
        End If

        ' Types 2 and 3 pass the same column names. They differ only in the type value handed to
        ' CR_GetSqlAplRestricao.
        If CR77Lib.oModObj.CR_TipoRestricao = 2 Then
            'Segurança por Empresa/Filial/Lotação/Usuário
            If i = 1 Then
                'Esta função cria um NewSql com a tabela a ser considerada como Chave da seleção.
                sRetSql = oAccRestricao.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "fihNroFilial", "fihCodLotacao", CR77Lib.oModObj.CR_TipoRestricao)
            Else
                sRetSql = oAccRestricao.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "mteNroFilial", "pfuCodLotacao", CR77Lib.oModObj.CR_TipoRestricao)
            End If
        ElseIf CR77Lib.oModObj.CR_TipoRestricao = 3 Then
            'Segurança por Empresa/Filial/Centro de Custo/Usuário
            If i = 1 Then
                sRetSql = oAccRestricao.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "fihNroFilial", "fihCodLotacao", CR77Lib.oModObj.CR_TipoRestricao)
            Else
                sRetSql = oAccRestricao.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "mteNroFilial", "pfuCodLotacao", CR77Lib.oModObj.CR_TipoRestricao)
            End If
        End If

        ' sImprime appends this text right after the WHERE filters and before ORDER BY.
        fVerifRestrAcesso = sRetSql

    End Function

''' <summary>
''' Entry 0 is the first item added in Form_Load. Choosing it clears the report name and disables
''' the picklist button; any other entry stores the module code held in ItemData.
''' </summary>
Private Sub cbModulo_Click() Handles cbModulo.Click

    If Not fLoading Then
        If cbModulo.ListIndex = 0 Then
            iModulo = 0
            txNmRel.Text = ""
            cmdPlst.Enabled() = False
            Exit Sub
        End If

        iModulo = cbModulo.ItemData(cbModulo.ListIndex)         'Codigo do Modulo Ativo
        cmdPlst.Enabled() = True
    End If

End Sub

''' <summary>
''' Only raises the cancel flag. sImprime sees it on its next row because its loop calls DoEvents.
''' </summary>
Private Sub cmdCancel_Click()

    iProcCanc = -1
    Exit Sub

End Sub

''' <summary>
''' Runs the selected report. It builds the SELECT from vtRelat and the header parts, adds the break
''' filters typed in txOpc, the access restriction and the ORDER BY, replaces company placeholders
''' and executes the statement. Each row passes through break detection, headers, totals and
''' fDetalhe, which all save lines to the report image through fGravaRel. The image is then either
''' written to a text file or printed through the report manager.
''' </summary>
Private Sub sImprime()

    Dim iRet As Int16
    Dim iGravaTXT As Int16 = 0
    Dim inum As Short = 0

    On Error GoTo Trata_Erro
    Dim iCont, iCont1 As Int16
    Dim vParam As Object = Nothing
    Dim sRet As String = ""
    Dim sCampo As String = ""
    Dim sTipoWd As String = ""
    Dim iRegProc As Int32
    Dim dVlrOpc As Decimal
    Dim iCampo, iCampo1, iQtdeCampo As Int16
    Dim sTpCp As String = ""
    Dim sWhereEmpresa As String = ""
    Dim sArquivo As String = ""
    Dim objImagem As o76ImagemRelatorio
    ' These fixed widths match the 150- and 250-character slices saved by fGravaRel. Joining them
    ' rebuilds the full line with padding, which RTrim then removes.
    Dim linha_txt As New VBLibrary.VB6FixedString(150)
    Dim linha1 As New VBLibrary.VB6FixedString(250)
    Dim linha2 As New VBLibrary.VB6FixedString(250)
    Dim linha3 As New VBLibrary.VB6FixedString(250)
    Dim linha4 As New VBLibrary.VB6FixedString(250)
    Dim linha5 As New VBLibrary.VB6FixedString(250)
    Dim linha6 As New VBLibrary.VB6FixedString(250)

    txRegProc.Text = ""

    ' A report must first have been chosen in the picklist, which fills txNmRel.
    If Trim$(txNmRel.Text) = "" Then
        CR77Lib.oErr.CR_Msg(394, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
        Exit Sub
    End If

' Error 76 resumes here, so an invalid path shows a message and the save dialog opens again.
Trata_Exportar:

    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação

        ' Stays 0 until the file is open. Both exit paths close the file only when this flag is
        ' -1.
        iGravaTXT = 0

        oCmDialog.DialogTitle = "Salva arquivo como"
        oCmDialog.Filter = ""
        oCmDialog.InitDir = CR77LibLogin.HSIS.DiretorioTemp
        oCmDialog.FileName = sCodRelat & ".txt"
        oCmDialog.CancelError = True
        ' Action 2 shows the save dialog. With CancelError set, Cancel raises error 32755, which
        ' Trata_Erro handles.
        oCmDialog.Action = 2
        VBLibrary.VB6Methods.DoEvents6()
        Me.Refresh()
        sArquivo = oCmDialog.FileName
        If sArquivo = "" Then
            Exit Sub
        End If

        inum = VBLibrary.VB6FileMethods.FreeFile6(0)
        VBLibrary.VB6FileMethods.FileOpen6(inum, sArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

        iGravaTXT = -1

    End If

    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
    iProcCanc = 0

    'Identifica se o Banco de Dados é Sybase ou Oracle
    'Para realizar o teste de pesquisa sobre Strings
    If CR77LibLogin.HSIS.BDClasse = 0 Then
        ' The chosen character is the trailing wildcard in the LIKE filters on partial text fields
        ' further down.
        sTipoWd = "*"
    Else
        sTipoWd = "%"
    End If

    oImgRel.CodEmpresa = CR77LibLogin.HSIS.CodEmpresa
    oImgRel.CodRelat = sCodRelat
    ' fGravaRel only adds rows, so lines left by an earlier run of this report for the same
    ' company are deleted first.
    oImgRel.Exclui()

    ' Columns are emitted in vtRelat order, so field i is recordset column i - 1 once the constant
    ' fields before it are discounted. Constant fields (NatCampo 4) are skipped here, and
    ' fImpCampo compensates for them through iNCF.
    Sql = "SELECT"
    iCont = 1
    iQtdeCampo = nroCampos
    Do While iCont <= iQtdeCampo

        If vtRelat(iCont).NatCampo = 4 Then
            iCont = iCont + 1
            Continue Do
        End If

        ' The first emitted column follows "SELECT" after a space; the later ones get a comma.
        If iCont > 1 Then
            If vtRelat(iCont).NatCampo = 1 Then
                ' These two columns are wrapped in parentheses and aliased EXPR plus the field
                ' index, e.g. EXPR3 for field 3. Other native fields are written as table.column.
                If vtRelat(iCont).DenomCampo <> "cadDenominacao" And vtRelat(iCont).DenomCampo <> "cadCodDetAssunto" Then
                    Sql = Sql & ", " & vtRelat(iCont).TabOrigem & "." & vtRelat(iCont).DenomCampo
                Else
                    Sql = Sql & ", (" & vtRelat(iCont).TabOrigem & "." & vtRelat(iCont).DenomCampo & ") AS EXPR" & iCont
                End If
            Else
                ' Non-native fields are written exactly as stored in DenomCampo, which may be a
                ' whole expression with its alias.
                Sql = Sql & ", " & vtRelat(iCont).DenomCampo
            End If
        Else
            If vtRelat(iCont).NatCampo = 1 Then
                If vtRelat(iCont).DenomCampo <> "cadDenominacao" And vtRelat(iCont).DenomCampo <> "cadCodDetAssunto" Then
                    Sql = Sql & " " & vtRelat(iCont).TabOrigem & "." & vtRelat(iCont).DenomCampo
                Else
                    Sql = Sql & " (" & vtRelat(iCont).TabOrigem & "." & vtRelat(iCont).DenomCampo & ") AS EXPR" & iCont
                End If
            Else
                Sql = Sql & " " & vtRelat(iCont).DenomCampo
            End If
        End If

        iCont = iCont + 1

    Loop

    Sql = Sql & " FROM " & sFROMFx

    If Trim$(sWHEREFx) <> "" Then
        Sql = Sql & " WHERE " & sWHEREFx
    End If

    ' The user WHERE joins the fixed WHERE with AND, or becomes the WHERE itself when the fixed
    ' part is blank.
    If Trim$(sWHERE) <> "" Then
        If Trim$(sWHEREFx) <> "" Then
            Sql = Sql & " AND " & sWHERE
        Else
            Sql = Sql & " WHERE " & sWHERE
        End If
    End If

    ' The break filters and the access restriction below are appended with AND.
    If Trim$(sWHEREFx) = "" And Trim$(sWHERE) = "" Then
        Sql = Sql & " WHERE 1 = 1"
    End If

    ' Box iCont filters the break field of section iCont. PL1_Change clears all four boxes, and
    ' opOpc_Click only hides them, so text left in a hidden box is also applied.
    If Trim$(txOpc(1).Text) <> "" Or Trim$(txOpc(2).Text) <> "" Or Trim$(txOpc(3).Text) <> "" Or Trim$(txOpc(4).Text) <> "" Then

        For iCont = 1 To 4

            If Trim$(txOpc(iCont).Text) <> "" Then

                ' Looks for the field of section iCont that has ControleQuebra = 1.
                For iCampo = 1 To nroCampos
                    If vtRelat(iCampo).Secao = iCont And vtRelat(iCampo).ControleQuebra = 1 Then
                        Exit For
                    End If
                Next iCampo

                ' Types below 8 are filtered as numbers. Input is parsed with the invariant
                ' culture and accepts a sign and a dot: "-12.5" becomes -12.5, while "12,5" or
                ' "1,000" fail and show "Valor inválido!".
                If vtRelat(iCampo).TpCampo < 8 Then

                    If Not Decimal.TryParse(Trim$(txOpc(iCont).Text), System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, dVlrOpc) Then
                        VBLibrary.VB6Methods.MsgBox6("Valor inválido!", MsgBoxStyle.Critical, "Crítica")
                        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                        GoTo Trata_Sair
                    End If

                    ' With dialect "9" the statement goes through CR_Traduz and values carry a
                    ' marker prefix. Otherwise plain literals are written.
                    If sTipoSql = "9" Then
                        sTpCp = "%"
                    Else
                        sTpCp = ""
                    End If

                    'Na seleção específica se o campo for Total de, não serão utilizados no Where.
                    'Será filtrado o primeiro campo do tipo Padrão ou o próprio campo expressao.

                    If vtRelat(iCampo).NatCampo = 1 Then
                        ' The number is written in invariant form, so the decimal separator is
                        ' always a dot.
                        Sql = Sql & " AND " & vtRelat(iCampo).TabOrigem & "." & vtRelat(iCampo).DenomCampo & " = " & sTpCp & dVlrOpc.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        'Se o campo for tipo Expressão , pegar o campo original.
                        sCampo = fCmpOrig(vtRelat(iCampo).DenomCampo)
                        Sql = Sql & " AND " & sCampo & " = " & sTpCp & dVlrOpc.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If

                ElseIf vtRelat(iCampo).TpCampo = 8 Then

                    ' A date must pass IsDate6; otherwise message 22 is shown and the run ends
                    ' through Trata_Sair.
                    If Not VBLibrary.VB6Methods.IsDate6(Trim(txOpc(iCont).Text)) Then
                        CR77Lib.oErr.CR_Msg(22, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                        GoTo Trata_Sair
                    End If

                    ' The date is normalised to dd/mm/yyyy before CR_FormatData turns it into the
                    ' literal syntax of the database class.
                    vParam = VBLibrary.VB6Methods.Format6(Trim(txOpc(iCont).Text), "dd/mm/yyyy", 0, 0)

                    If sTipoSql = "9" Then
                        sTpCp = "@"
                    Else
                        sTpCp = ""
                    End If

                    If vtRelat(iCampo).NatCampo = 1 Then
                        Sql = Sql & " AND " & vtRelat(iCampo).TabOrigem & "." & vtRelat(iCampo).DenomCampo & " = " & sTpCp & CR77Lib.oLib.CR_FormatData(vParam, CR77LibLogin.HSIS.BDClasse)
                    Else
                        sCampo = fCmpOrig(vtRelat(iCampo).DenomCampo)
                        Sql = Sql & " AND " & sCampo & " = " & sTpCp & CR77Lib.oLib.CR_FormatData(vParam, CR77LibLogin.HSIS.BDClasse)
                    End If

                ElseIf vtRelat(iCampo).TpCampo = 10 Then

                    If sTipoSql <> "9" Then
                        ' Single quotes are doubled, so it's is written as 'it''s'.
                        sTpCp = " '" & Replace(Trim(txOpc(iCont).Text), "'", "''") & "' "
                    Else
                        sTpCp = "$[" & Trim(txOpc(iCont).Text) & "]"
                    End If

                    If vtRelat(iCampo).NatCampo = 1 Then
                        Sql = Sql & " AND " & vtRelat(iCampo).TabOrigem & "." & vtRelat(iCampo).DenomCampo & " = " & sTpCp
                    Else
                        sCampo = fCmpOrig(vtRelat(iCampo).DenomCampo)

                        ' Partial text fields (NatCampo 2, NroFuncao 4) match by prefix. Typing AB
                        ' gives LIKE 'AB%' when BDClasse is not 0, or 'AB*' when it is 0.
                        If vtRelat(iCampo).NatCampo = 2 And vtRelat(iCampo).NroFuncao = 4 Then
                            If sTipoSql <> "9" Then
                                sTpCp = " '" & Replace(Trim(txOpc(iCont).Text), "'", "''") & sTipoWd & "'"
                            Else
                                sTpCp = "$[" & Trim(txOpc(iCont).Text) & sTipoWd & "]"
                            End If
                            Sql = Sql & " AND " & sCampo & " Like " & sTpCp
                        Else
                            Sql = Sql & " AND " & sCampo & " = " & sTpCp
                        End If
                    End If
                End If

            End If

        Next iCont

    End If

    ' The dialect flag is handed to the restriction helper before it builds the fragment.
    oAccRestricao.CR_sTipoSql = sTipoSql

    Sql = Sql & fVerifRestrAcesso(sFROMFx)

    ' The fixed ordering comes first. The user ordering is appended after a comma, or becomes the
    ' ORDER BY on its own.
    If Trim$(sORDERFx) <> "" Then
        Sql = Sql & " ORDER BY " & sORDERFx
    End If

    If Trim$(sORDER) <> "" Then
        If Trim$(sORDERFx) <> "" Then
            Sql = Sql & ", " & sORDER
        Else
            Sql = Sql & " ORDER BY " & sORDER
        End If
    End If

    ' Placeholders are replaced only at this point, once every part, including the restriction
    ' fragment, is in Sql, and before execution.
    sTrocaCodEmp()

    If sTipoSql = "9" Then
        ' Dialect "9" is translated first, and the generated text in CR_SQLGerado is what gets
        ' executed. A failed translation shows CR_MsgErro and ends the run.
        If CR77Lib.oSQL.CR_Traduz(Sql, False) Then
            dset = CR77LibLogin.HSIS.BDConexao.Execute(CR77Lib.oSQL.CR_SQLGerado, ADODB.CursorTypeEnum.adOpenForwardOnly, -1)
        Else
            CR77Lib.oErr.CR_TrataErros(Err.Number, CR77Lib.oSQL.CR_MsgErro, 0, "Impressão")
            GoTo Trata_Sair
        End If
    Else
        ' Forward-only cursor, so rows are read once and in order, which the break comparison
        ' relies on.
        dset = CR77LibLogin.HSIS.BDConexao.Execute(Sql, ADODB.CursorTypeEnum.adOpenForwardOnly, -1)
    End If

    ' An empty result shows message 395 and ends without writing any line.
    If dset.EOF Then
        CR77Lib.oErr.CR_Msg(395, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        GoTo Trata_Sair
    End If

    ' Stays 0 until the first row has printed the opening page and break headers. After that, rows
    ' go through the break comparison.
    Dim iTravaTotal As Int16 = 0
    contPag = 0
    contLin = 0

    ' Every total row, including the grand-total row nroQuebras + 1, starts from zero on each run.
    For iCont = 1 To nroQuebras + 1
        For iCampo = 1 To nroCampos
            vtTotaliza(iCont, iCampo) = 0
        Next iCampo
    Next iCont

    iRegProc = 0

    While Not dset.EOF

        If iProcCanc = -1 Then
            Exit While
        End If

        ' The first row prints the page header and every break header. fCabecQbr with "Q" records
        ' each level's value as the baseline in vtVrQbr.
        If iTravaTotal = 0 Then

            iRet = fCabecPag()

            If iRet = -1 Then
                GoTo Trata_Saida
            End If

            If nroQuebras > 0 Then
                For iCont = 1 To nroQuebras
                    iRet = fCabecQbr(iCont, "Q")
                    If iRet = -1 Then
                        GoTo Trata_Saida
                    End If
                Next iCont
            End If

            iTravaTotal = 1

        Else

            ' Levels are compared outermost first. The current value is formatted exactly as
            ' fCabecQbr formats it (partial fields through fCmpParcial, types 5 to 7 through
            ' CR_fFormataValor), so unchanged data gives equal text.
            If nroQuebras > 0 Then
                For iCont = 1 To nroQuebras

                    If vtRelat(vtRfQbr(iCont)).NroFuncao = 4 Then

                        Select Case vtRelat(vtRfQbr(iCont)).TpCampo

                            Case 5, 6, 7:
                                vtQbr(iCont) = fCmpParcial(CR77Lib.oLib.CR_fFormataValor(dset.Fields(vtRelat(vtRfQbr(iCont)).NroCampo - 1).Value), vtRelat(vtRfQbr(iCont)).DenomCampoExpr)

                            Case Else
                                vtQbr(iCont) = fCmpParcial(dset.Fields(vtRelat(vtRfQbr(iCont)).NroCampo - 1).Value, vtRelat(vtRfQbr(iCont)).DenomCampoExpr)

                        End Select

                    Else

                        Select Case vtRelat(vtRfQbr(iCont)).TpCampo

                            Case 5, 6, 7:
                                vtQbr(iCont) = CR77Lib.oLib.CR_fFormataValor(dset.Fields(vtRelat(vtRfQbr(iCont)).NroCampo - 1).Value)

                            Case Else
                                vtQbr(iCont) = dset.Fields(vtRelat(vtRfQbr(iCont)).NroCampo - 1).Value

                        End Select

                    End If

                    ' On a change at level iCont, totals print from the innermost level back to
                    ' iCont, and each printed row is zeroed. fCabecQbr then refreshes vtVrQbr for
                    ' iCont and every inner level, so those inner levels compare equal later in
                    ' the same pass and do not break twice for one row.
                    If vtQbr(iCont) <> vtVrQbr(iCont) Then

                        For iCont1 = nroQuebras To iCont Step -1
                            If IdTotal = -1 Then
                                iRet = fTotalQbr(iCont1)
                                If iRet = -1 Then
                                    GoTo Trata_Saida
                                End If
                                For iCampo1 = 1 To nroCampos
                                    vtTotaliza(iCont1, iCampo1) = 0
                                Next iCampo1
                            End If
                        Next iCont1

                        ' PagNova = 1 forces a new page with all break headers whenever this level
                        ' changes.
                        If vtRelat(vtRfQbr(iCont)).PagNova = 1 Then

                            iRet = fCabecPag()

                            If iRet = -1 Then
                                GoTo Trata_Saida
                            End If

                            For iCont1 = 1 To nroQuebras
                                iRet = fCabecQbr(iCont1, "Q")
                                If iRet = -1 Then
                                    GoTo Trata_Saida
                                End If
                            Next iCont1

                        Else

                            ' Otherwise a new page starts only when the headers for levels
                            ' iCont..nroQuebras would not fit. With limLin 45, contLin 43,
                            ' nroQuebras 3 and iCont 2, 43 + 2 = 45 is not above 45, so a blank
                            ' line and two headers follow on the same page.
                            If contLin + ((nroQuebras - iCont) + 1) > limLin Then

                                iRet = fCabecPag()

                                If iRet = -1 Then
                                    GoTo Trata_Saida
                                End If

                                For iCont1 = 1 To nroQuebras
                                    iRet = fCabecQbr(iCont1, "Q")
                                    If iRet = -1 Then
                                        GoTo Trata_Saida
                                    End If
                                Next iCont1

                            Else

                                iRet = fLinBr()
                                If iRet = -1 Then
                                    GoTo Trata_Saida
                                End If

                                For iCont1 = iCont To nroQuebras
                                    iRet = fCabecQbr(iCont1, "Q")
                                    If iRet = -1 Then
                                        GoTo Trata_Saida
                                    End If
                                Next iCont1

                            End If

                        End If
                    End If

                Next iCont

            End If

        End If

        ' The detail line is written after any break handling, so it lands under the new headers.
        iRet = fDetalhe()
        If iRet = -1 Then
            GoTo Trata_Saida
        End If

        ' Overflow is checked after the detail has been written. The repeated break headers use
        ' "C", which prints them without changing vtVrQbr.
        If contLin > limLin Then
            iRet = fCabecPag()

            If iRet = -1 Then
                GoTo Trata_Saida
            End If

            If nroQuebras > 0 Then
                For iCont = 1 To nroQuebras
                    iRet = fCabecQbr(iCont, "C")
                    If iRet = -1 Then
                        GoTo Trata_Saida
                    End If
                Next iCont
            End If
        End If

        iRegProc = iRegProc + 1
        ' Progress counter. The DoEvents below lets the cancel button and the toolbar run between
        ' rows.
        txRegProc.Text = iRegProc

        dset.MoveNext()

        VBLibrary.VB6Methods.DoEvents6()

    End While

    ' A cancelled run skips the closing totals, the export and the printing.
    If iProcCanc = -1 Then
        GoTo Trata_Sair
    End If

' Also reached by GoTo when a line builder returns -1. In that case the loop below leaves at once
' for Trata_Sair.
Trata_Saida:

    Do

        If iRet = -1 Then
            GoTo Trata_Sair
        End If

        ' The closing totals need nroQuebras + 1 lines. With limLin 45, contLin 43 and nroQuebras
        ' 2, 43 + 3 = 46 exceeds 45, so a new page starts first. The loop repeats only if
        ' fCabecPag fails, and then leaves through the check above.
        If contLin + nroQuebras + 1 <= limLin Then
            Exit Do
        End If

        iRet = fCabecPag()

    Loop While iRet = -1

    ' The remaining break totals print innermost first, the same order used on a change of group.
    If nroQuebras > 0 Then

        For iCont = nroQuebras To 1 Step -1
            If IdTotal = -1 Then
                iRet = fTotalQbr(iCont)
                If iRet = -1 Then
                    GoTo Trata_Sair
                End If
            End If
        Next iCont

    End If

    ' One grand-total line prints if any field has Totaliza = 1; Exit For stops after the first
    ' such field.
    For iCont = 1 To nroCampos

        If vtRelat(iCont).Totaliza = 1 Then
            iRet = fTotalGeral()

            If iRet = -1 Then
                GoTo Trata_Sair
            Else
                Exit For
            End If
        End If

    Next iCont

    'Carrega arquivo para impressão ou exportação
    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação

        ' The image rows are read back in stored order, and each row is written as one text line.
        objImagem = oImgRel
        objImagem.CodEmpresa = CR77LibLogin.HSIS.CodEmpresa
        objImagem.CodRelat = sCodRelat
        objImagem.MontaSet()

        Do While (objImagem.Retorno() = 0)

            linha_txt.Value = objImagem.txLinha
            linha1.Value = objImagem.txLinha1
            linha2.Value = objImagem.txLinha2
            linha3.Value = objImagem.txLinha3
            linha4.Value = objImagem.txLinha4
            linha5.Value = objImagem.txLinha5
            linha6.Value = objImagem.txLinha6


            VBLibrary.VB6FileMethods.FilePrintLine6(inum, RTrim(linha_txt.Value & linha1.Value & linha2.Value & linha3.Value & linha4.Value & linha5.Value & linha6.Value))

            objImagem.LeProximo()

            VBLibrary.VB6Methods.DoEvents6()

        Loop

    Else

        ' Reads the whole RUBRICA table before the report is opened.
        sOcupaTempo()

        Report1.SelectionFormula = ""
        ' Logs on with the data source, user and password of the registered connection.
        Report1.LogOnServer(CR77Lib.CR_oRegConexao.FonteDados, CR77Lib.CR_oRegConexao.UserID, CR77Lib.CR_oRegConexao.UserPWD)

        ' The report reads only this company's lines for this report code from GRL_RELATORIO.
        sWhereEmpresa = "{GRL_RELATORIO.grrCodEmpresa} = '" & CR77LibLogin.HSIS.CodEmpresa & "'"
        sWhereEmpresa = sWhereEmpresa & " AND {GRL_RELATORIO.grrCodRelat} = '" & sCodRelat & "'"

        Report1.SelectionFormula = sWhereEmpresa

        ' Detail and summary codes with the same last digit share a template. Codes 15 and 25 use
        ' the same base name as 11 and 21 but pass 1 as the third argument. Any other code leaves
        ' ReportFileName as it was.
        Select Case iCodRelat
            Case 11, 21:
                Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rigrvs", False, 0)
            Case 12, 22:
                Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rigrvt", False, 0)
            Case 13, 23:
                Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rigrvu", False, 0)
            Case 14, 24:
                Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rigrvv", False, 0)
            Case 15, 25:
                Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rigrvs", False, 1)
            Case 16, 26:
                Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rigrvx", False, 0)
            Case 17, 27:
                Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rigrvy", False, 0)
        End Select

        ' When Action(1) returns False, the report manager's error code and message are shown.
        If Not Report1.Action(1) Then
            CR77Lib.oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
        End If

    End If

' Common exit for success, cancellation and failure. It closes the export file if it is open and
' restores the cursor and toolbar.
Trata_Sair:

    If iGravaTXT = -1 Then
        VBLibrary.VB6FileMethods.FileClose6(inum)
    End If

    oImgRel.CodEmpresa = CR77LibLogin.HSIS.CodEmpresa
    oImgRel.CodRelat = sCodRelat

    txRegProc.Text = ""

    Call CRTBAR1.CR_SetBarra("0000101")

    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    Exit Sub

' Errors raised in sImprime itself, or in called routines that have no handler of their own,
' arrive here.
Trata_Erro:

    If iGravaTXT = -1 Then
        VBLibrary.VB6FileMethods.FileClose6(inum)
    End If

    ' Error 32755 is the save dialog's Cancel. Only the cursor is restored before the routine
    ' ends.
    If Err.Number = 32755 Then ' Cancel
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    Else
        If Err.Number = 76 Then
            VBLibrary.VB6Methods.MsgBox6("Caminho inexistente!", MsgBoxStyle.Critical, "grrf")
            Resume Trata_Exportar
        End If

        ' Error numbers from 3000 to 3300 get a prefix saying the retrieval statement is
        ' inconsistent, followed by the description.
        If Err.Number >= 3000 And Err.Number <= 3300 Then
            sRet = "Há alguma inconsistência na instrução de recuperação dos dados!"
            CR77Lib.oErr.CR_ExibeErros(Err.Number, sRet & "(" & Err.Description & ")", vbCritical, "Impressão", 0)
        Else
            CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Impressão", 0)
        End If

        Resume Trata_Sair

    End If

End Sub

''' <summary>
''' Opens every row of RUBRICA ordered by code, steps through them while counting in a local, and
''' closes the recordset. Errors answered with vbIgnore continue with the next statement; any other
''' answer goes straight to the close.
''' </summary>
Private Sub sOcupaTempo()

    Dim iret As Short
    Dim Sql As String = ""

    On Error GoTo Trata_Erro

    Dim Selecao As ADODB.Recordset
    Dim i As Short

    Sql = "SELECT * FROM RUBRICA"
    Sql = Sql & " ORDER BY rubCodigoRubrica"

    Selecao = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , 0)

    Do While Not Selecao.EOF
        i = i + 1
        Selecao.MoveNext()
    Loop

Trata_Saida:

    ' The recordset can still be Nothing when Execute failed, hence the check before Close.
    If Not Selecao Is Nothing Then
        Selecao.Close()
    End If
    Selecao = Nothing
    Exit Sub

Trata_Erro:

    iret = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Rotina de Varredura")

    Select Case iret
        Case vbIgnore:
            Resume Next
    End Select

    Resume Trata_Saida

End Sub

''' <summary>
''' Fills and opens the report picklist. Level 0 users see every report. Other users see reports
''' with scope 0 or null, scope 1 reports owned by one of their profiles in the selected module, and
''' scope 2 reports owned by their own user name in upper case.
''' </summary>
Private Sub cmdPLst_Click() Handles cmdPlst.Click

Dim Sql As String = ""
Dim sCodUsr As String = ""

    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
    With oUsr
        .Codigo = CR77LibLogin.HSIS.UsrNome
        .BuscaPerfil(True)
        ' Profile codes are joined into a quoted list with quotes doubled: profiles A and B'C give
        ' 'A','B''C' for the IN clause.
        Do While .Retorno = 0
            If Trim$(sCodUsr) <> "" Then
                sCodUsr = sCodUsr & ","
            End If
            sCodUsr = sCodUsr & "'" & Replace(.CodPerfil, "'", "''") & "'"
            .BuscaProximoPerfil()
            VBLibrary.VB6Methods.DoEvents6()
        Loop
    End With

    PL1.Tipo = 0
    PL1.Titulo = "Relatórios"
    PL1.Campo1 = "grhCodRelat"
    PL1.Campo2 = "grhDenominacao"
    ' The SQL starts with the table name and the optional WHERE follows. Separate ORDER BY texts
    ' are given for code order and name order.
    Sql = "GRL_ESTR_HEADER_N"

    If CR77LibLogin.HSIS.UsrNivel > 0 Then

        Sql = Sql & " WHERE (grhEscopo=0 OR grhEscopo is NULL) "
        ' The three conditions are joined with OR. The module filter applies only inside the scope
        ' 1 condition.
        Sql = Sql & " OR (grhEscopo=1 AND grhIdDono IN (" & sCodUsr & ")"
        Sql = Sql & " AND grhNroModulo=" & CStr(iModulo) & ")"
        Sql = Sql & " OR (grhEscopo=2 AND grhIdDono='" & Replace(UCase(CR77LibLogin.HSIS.UsrNome), "'", "''") & "')"

    End If

    PL1.Sql = Sql
    PL1.SqlOrdCod = "ORDER BY grhCodRelat ASC"
    PL1.SqlOrdAlfa = "ORDER BY grhDenominacao ASC"
    PL1.Ativa()

End Sub

''' <summary>
''' Starts a new page and returns 0, or -1 when any line builder fails. In print mode it writes five
''' lines: company, title and page number; extra title and date; a rule; column titles; a second
''' rule. In export mode it only counts the page, except on the first page, where it writes the
''' column-title line, so the exported file has a single heading.
''' </summary>
Private Function fCabecPag() As Int16

Dim iRet, iErr As Int16
Dim vData As Object = Nothing
Dim sAdjust As String = ""

On Error GoTo Trata_Erro

Dim iDif, iTamTit, iPosIni As Int16

    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação
        ' In export mode contLin is 0 only on the first call of a run, which therefore writes the
        ' column titles. Later calls only renumber.
        If contLin = 0 Then
            contPag = contPag + 1
            contLin = 0
            GoTo Cab
        Else
            contPag = contPag + 1
            contLin = 0
        End If

        Exit Function
    End If

    contPag = contPag + 1
    contLin = 0

    posLin = 0
    lin = ""
    iRet = fImpString(CR77LibLogin.HSIS.NomeEmpresa, VBLibrary.VB6Methods.Len6(Trim$(CR77LibLogin.HSIS.NomeEmpresa)), "", "", 0, 0)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    ' The widths add up to iLargForm. With a 4-character company name, a 20-character title and
    ' iLargForm 96, iPosIni is 35 and iDif is 20 after conversion. The gap after the title is then
    ' 96 - 55 = 41, and 4 + 20 + 20 + 41 + 6 + 5 = 96.
    iPosIni = VBLibrary.VB6Methods.Len6(Trim$(CR77LibLogin.HSIS.NomeEmpresa)) + 1 + 10 + VBLibrary.VB6Methods.Len6(Trim$(sTitRelat))

    iDif = (iLargForm - iPosIni) / 3

    iRet = fImpSpace(iDif)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iRet = fImpString(sTitRelat, VBLibrary.VB6Methods.Len6(Trim$(sTitRelat)), "", "", 0, 0)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iTamTit = iLargForm - (iPosIni + iDif)

    iRet = fImpSpace(iTamTit)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iRet = fImpString("Pág.:", 6, "", "", 0, 0)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iRet = fImpVlr(CStr(contPag), 5, "####0", "", 0, 0)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If


    iRet = fGravaRel("CP")
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    posLin = 0
    lin = ""

    ' The second line holds 50 columns of extra title, iLargForm - 66 spaces, "Data:" and a
    ' 10-character date, again iLargForm wide in total.
    iRet = fImpString(txTitAdicional.Text, 50, "", "", 0, 0)
    iRet = fImpSpace(iLargForm - 66)

    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iRet = fImpString("Data:", 6, "", "", 0, 0)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    vData = Now
    iRet = fImpData(CStr(vData), 10, "dd/mm/yyyy", "D", 0, 0)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iRet = fGravaRel("CP")
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    posLin = 0
    lin = ""

    iRet = fImpRepLit(iLargForm, "-")

    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iRet = fGravaRel("CP")

    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

' Column-title line: a 4-column indent, then each section 9 title padded to its field width plus
' one space, the same layout fDetalhe uses for values.
Cab:

    posLin = 0
    lin = ""

    iRet = fImpSpace(4)
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    For IdxVt = 1 To nroCampos
        If vtRelat(IdxVt).Secao = 9 Then

            ' Titles of numeric fields are right-aligned like their values; the other titles are
            ' left-aligned.
            If vtRelat(IdxVt).TpCampo < 8 Then
                sAdjust = "D"
            Else
                sAdjust = "E"
            End If

            iRet = fImpString(vtRelat(IdxVt).TituloCampo, vtRelat(IdxVt).TamanhoCampo, "", sAdjust, 0, 0)
            If iRet = -1 Then
                fCabecPag = -1
                Exit Function
            End If

            iRet = fImpSpace(1)
            If iRet = -1 Then
                fCabecPag = -1
                Exit Function
            End If

        End If
    Next IdxVt

    iRet = fGravaRel("CP")
    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    ' Export files get no rule under the titles.
    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação
        Exit Function
    End If

    posLin = 0
    lin = ""

    iRet = fImpRepLit(iLargForm, "-")

    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    iRet = fGravaRel("CP")

    If iRet = -1 Then
        fCabecPag = -1
        Exit Function
    End If

    fCabecPag = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iErr = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Cabeçalho de Página")

    Select Case iErr
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fCabecPag = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Writes the header line of break level pQbr: an indent of pQbr - 1 spaces, the title, a space and
''' the field value left-aligned. With pTpQbr "Q" it also stores the value in vtVrQbr as the new
''' baseline; "C" repeats the header after a page overflow without touching the baseline. In export
''' mode the line is built but not saved.
''' </summary>
Private Function fCabecQbr(ByVal pQbr As Int16, ByVal pTpQbr As String) As Int16

Dim iRet, iErr As Int16

On Error GoTo Trata_Erro

    posLin = 0
    lin = ""

    For IdxVt = 1 To nroCampos

        If vtRelat(IdxVt).Secao = pQbr Then

            ' Level 1 gets no indent, level 2 gets one space, and so on.
            iRet = fImpSpace(pQbr - 1)
            If iRet = -1 Then
                fCabecQbr = -1
                Exit Function
            End If

            iRet = fImpString(vtRelat(IdxVt).TituloCampo, VBLibrary.VB6Methods.Len6(vtRelat(IdxVt).TituloCampo), "", "", 0, 0)
            If iRet = -1 Then
                fCabecQbr = -1
                Exit Function
            End If

            iRet = fImpSpace(1)
            If iRet = -1 Then
                fCabecQbr = -1
                Exit Function
            End If

            ' Passing pOrig as "" keeps break header values out of vtTotaliza. iNCF is 0 here
            ' because fDetalhe clears it after every row.
            iRet = fImpCampo("E", "")
            If iRet = -1 Then
                fCabecQbr = -1
                Exit Function
            End If

            If pTpQbr = "Q" Then

                ' Only the break field's value is stored, in the slot of its section, i.e. its
                ' break level.
                If vtRelat(IdxVt).ControleQuebra = 1 Then

                    If vtRelat(IdxVt).NroFuncao = 4 Then

                        Select Case vtRelat(IdxVt).TpCampo

                            Case 5, 6, 7:
                                ' The formatting matches the comparison in sImprime, so the two
                                ' strings are equal when the data has not changed.
                                vtVrQbr(vtRelat(IdxVt).Secao) = fCmpParcial(CR77Lib.oLib.CR_fFormataValor(dset.Fields(IdxVt - 1).Value), vtRelat(IdxVt).DenomCampoExpr)

                            Case Else
                                vtVrQbr(vtRelat(IdxVt).Secao) = fCmpParcial(dset.Fields(IdxVt - 1).Value, vtRelat(IdxVt).DenomCampoExpr)
                        End Select

                    Else

                        Select Case vtRelat(IdxVt).TpCampo

                            Case 5, 6, 7:
                                vtVrQbr(vtRelat(IdxVt).Secao) = CR77Lib.oLib.CR_fFormataValor(dset.Fields(IdxVt - 1).Value)

                            Case Else
                                vtVrQbr(vtRelat(IdxVt).Secao) = dset.Fields(IdxVt - 1).Value

                        End Select

                    End If

                End If

            End If

        End If

    Next IdxVt

    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação
        fCabecQbr = 0
        Exit Function
    End If

    iRet = fGravaRel("CQ")
    If iRet = -1 Then
        fCabecQbr = -1
        Exit Function
    End If

    fCabecQbr = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iErr = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Cabeçalho de Página")

    Select Case iErr
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fCabecQbr = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Writes one detail line: a 4-column indent, then each section 9 field followed by one space.
''' fImpCampo with "D" adds the values to vtTotaliza. The line is saved only for detail reports
''' (iTipoRelat 1), so summary reports show only headers and totals.
''' </summary>
Private Function fDetalhe() As Int16

Dim iRet, iErr As Int16

On Error GoTo Trata_Erro

    posLin = 0
    lin = ""

    iRet = fImpSpace(4)
    If iRet = -1 Then
        fDetalhe = -1
        Exit Function
    End If

    ' iNCF starts at 0 for the row and grows as constant fields print. It is cleared again at the
    ' end so that other callers of fImpCampo also start from 0.
    iNCF = 0

    For IdxVt = 1 To nroCampos
        If vtRelat(IdxVt).Secao = 9 Then

            iRet = fImpCampo("", "D")
            If iRet = -1 Then
                fDetalhe = -1
                Exit Function
            End If

            iRet = fImpSpace(1)
            If iRet = -1 Then
                fDetalhe = -1
                Exit Function
            End If

        End If
    Next IdxVt

    If iTipoRelat = 1 Then
        iRet = fGravaRel("DE")
        If iRet = -1 Then
            fDetalhe = -1
            Exit Function
        End If
    End If

    iNCF = 0

    fDetalhe = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iErr = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Cabeçalho de Página")

    Select Case iErr
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fDetalhe = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Saves lin as the next line of the report image and advances contLin, which sImprime uses for
''' page breaks. The first 150 characters go to txLinha. In export mode the rest is cut into six
''' 250-character slices starting at 151, 401, 651, 901, 1151 and 1401, covering up to 1650
''' characters. In print mode txLinha6 holds the line kind (CP, CQ, DE, BR, TQ or TG).
''' </summary>
Private Function fGravaRel(ByVal pTpLinha As String) As Int16

    Dim objImagem As o76ImagemRelatorio
    Dim iRet As Int16

    On Error GoTo Trata_Erro

    contLin = contLin + 1
    ' Setting objImagem to Nothing later does not clear oImgRel, which sImprime keeps using.
    objImagem = oImgRel
    objImagem.CodEmpresa = CR77LibLogin.HSIS.CodEmpresa
    objImagem.CodRelat = sCodRelat
    objImagem.NroPagina = contPag
    objImagem.NroLinha = contLin
    objImagem.txLinha = Strings.Left(lin, 150)
    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then
        objImagem.txLinha1 = Mid$(lin, 151, 250)
        objImagem.txLinha2 = Mid$(lin, 401, 250)
        objImagem.txLinha3 = Mid$(lin, 651, 250)
        objImagem.txLinha4 = Mid$(lin, 901, 250)
        objImagem.txLinha5 = Mid$(lin, 1151, 250)
        objImagem.txLinha6 = Mid$(lin, 1401, 250)
    Else
        objImagem.txLinha6 = pTpLinha
    End If
    objImagem.Salva()
    objImagem = Nothing

    fGravaRel = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Relatório")

    Select Case iRet
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fGravaRel = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Appends the value of field vtRelat(IdxVt) from the current row to lin, by TpCampo: 1 to 4 as
''' integers with nulls as 0, 5 to 7 as amounts, 8 as dates or date parts, and 10 as text. pAjust is
''' the alignment passed on to the fImp helpers. pOrig "D" marks a detail line and, when the field
''' has Totaliza = 1, adds the value to all of its total rows. Returns -1 if a helper fails.
''' </summary>
Private Function fImpCampo(ByVal pAjust As String, ByVal pOrig As String) As Int16

    Dim iRet, iErr As Int16
    Dim sCampo As String = ""
    Dim sMask As String = ""

    On Error GoTo Trata_Erro

    Dim i As Int16

    Select Case vtRelat(IdxVt).TpCampo

        Case 1, 2, 3, 4:

            ' The column index subtracts iNCF because constant fields before this one have no
            ' SELECT column.
            If IsDBNull(dset.Fields(IdxVt - (1 + iNCF)).Value) Then
                sCampo = 0
            Else
                sCampo = (0 + dset.Fields(IdxVt - (1 + iNCF)).Value)
            End If

            ' Codified fields print a description instead of the number.
            If vtRelat(IdxVt).CodifCmp <> 1 Then
                sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#0", vtRelat(IdxVt).MascFormat)
                iRet = fImpVlr(sCampo, vtRelat(IdxVt).TamanhoCampo, sMask, pAjust, vtRelat(IdxVt).NatCampo, vtRelat(IdxVt).NroFuncao)

                If iRet = -1 Then
                    fImpCampo = -1
                    Exit Function
                End If

                If pOrig = "D" Then
                    If vtRelat(IdxVt).Totaliza = 1 Then
                        ' One detail value feeds every break level and the grand total. Each row
                        ' is zeroed separately when its total prints.
                        For i = 1 To nroQuebras + 1
                            vtTotaliza(i, IdxVt) = vtTotaliza(i, IdxVt) + CDbl(sCampo)
                        Next i
                    End If
                End If
            Else
                ' Codes are compared as Short, so a stored code "01" matches the value 1. When
                ' nothing matches, the number itself prints. The ">" written by PL1_Change ends
                ' the search.
                i = 0
                Do While vtCodCmp(IdxVt, i) <> ">"
                    If CShort(sCampo) = CShort(vtCodCmp(IdxVt, i)) Then
                        sCampo = vtDescrCmp(IdxVt, i)
                        Exit Do
                    End If
                    i = i + 1
                Loop

                sMask = ""

                iRet = fImpString(sCampo, vtRelat(IdxVt).TamanhoCampo, sMask, "", vtRelat(IdxVt).NatCampo, vtRelat(IdxVt).NroFuncao)

                If iRet = -1 Then
                    fImpCampo = -1
                    Exit Function
                End If

            End If

        Case 6:
            ' Amounts pass through CR_fFormataValor and CDbl before masking. The default mask
            ' "#,##0.00" shows two decimals.
            sCampo = CStr(0 + CDbl(CR77Lib.oLib.CR_fFormataValor(dset.Fields(IdxVt - (1 + iNCF)).Value)))

            sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#,##0.00", vtRelat(IdxVt).MascFormat)
            iRet = fImpVlr(sCampo, vtRelat(IdxVt).TamanhoCampo, sMask, pAjust, vtRelat(IdxVt).NatCampo, vtRelat(IdxVt).NroFuncao)

            If iRet = -1 Then
                fImpCampo = -1
                Exit Function
            End If

            If pOrig = "D" Then
                If vtRelat(IdxVt).Totaliza = 1 Then
                    For i = 1 To nroQuebras + 1
                        vtTotaliza(i, IdxVt) = vtTotaliza(i, IdxVt) + CDbl(sCampo)
                    Next i
                End If
            End If

        ' Same handling as type 6.
        Case 5, 7:
            sCampo = CStr(0 + CDbl(CR77Lib.oLib.CR_fFormataValor(dset.Fields(IdxVt - (1 + iNCF)).Value)))

            sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#,##0.00", vtRelat(IdxVt).MascFormat)
            iRet = fImpVlr(sCampo, vtRelat(IdxVt).TamanhoCampo, sMask, pAjust, vtRelat(IdxVt).NatCampo, vtRelat(IdxVt).NroFuncao)

            If iRet = -1 Then
                fImpCampo = -1
                Exit Function
            End If

            If pOrig = "D" Then
                If vtRelat(IdxVt).Totaliza = 1 Then
                    For i = 1 To nroQuebras + 1
                        vtTotaliza(i, IdxVt) = vtTotaliza(i, IdxVt) + CDbl(sCampo)
                    Next i
                End If
            End If

        Case 8:

            ' NroFuncao 1, 2 and 3 print the day, month or year of the date with a two-digit mask,
            ' so month 3 prints as 03. Other values print the whole date as dd/mm/yyyy unless a
            ' mask is set.
            Select Case vtRelat(IdxVt).NroFuncao
                'Dia/Mes/Ano da Data
                Case 1
                    sCampo = CStr(Day(dset.Fields(IdxVt - (1 + iNCF)).Value))
                    sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "0#", vtRelat(IdxVt).MascFormat)
                Case 2
                    sCampo = CStr(Month(dset.Fields(IdxVt - (1 + iNCF)).Value))
                    sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "0#", vtRelat(IdxVt).MascFormat)
                Case 3
                    sCampo = CStr(Year(dset.Fields(IdxVt - (1 + iNCF)).Value))
                    sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "0#", vtRelat(IdxVt).MascFormat)
                Case Else
                    sCampo = "" & dset.Fields(IdxVt - (1 + iNCF)).Value
                    sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "dd/mm/yyyy", vtRelat(IdxVt).MascFormat)
            End Select

            iRet = fImpData(sCampo, vtRelat(IdxVt).TamanhoCampo, sMask, pAjust, vtRelat(IdxVt).NatCampo, vtRelat(IdxVt).NroFuncao)

            If iRet = -1 Then
                fImpCampo = -1
                Exit Function
            End If


        Case 10:
            ' NroFuncao 4 prints the substring that DenomCampoExpr describes, through fCmpParcial.
            If vtRelat(IdxVt).NroFuncao = 4 Then
                sCampo = "" & fCmpParcial(dset.Fields(IdxVt - (1 + iNCF)).Value, vtRelat(IdxVt).DenomCampoExpr)
            Else
                If vtRelat(IdxVt).NatCampo <> 4 Then
                    sCampo = "" & dset.Fields(IdxVt - (1 + iNCF)).Value
                Else
                    ' Constant fields print DenomCampo itself and increment iNCF, so the fields
                    ' that follow read one column earlier.
                    sCampo = "" & vtRelat(IdxVt).DenomCampo
                    iNCF = iNCF + 1
                End If
            End If

            'Campo Codificado
            If vtRelat(IdxVt).CodifCmp <> 1 Then
                ' The mask becomes "" when the trimmed MascFormat equals pAjust. fDetalhe passes
                ' pAjust as "", so a blank mask stays blank.
                sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = pAjust, "", vtRelat(IdxVt).MascFormat)
            Else
                i = 0
                Do While vtCodCmp(IdxVt, i) <> ">"
                    If sCampo = vtCodCmp(IdxVt, i) Then
                        sCampo = vtDescrCmp(IdxVt, i)
                        Exit Do
                    End If
                    i = i + 1
                Loop

                sMask = ""
            End If

            iRet = fImpString(sCampo, vtRelat(IdxVt).TamanhoCampo, sMask, "", vtRelat(IdxVt).NatCampo, vtRelat(IdxVt).NroFuncao)

            If iRet = -1 Then
                fImpCampo = -1
                Exit Function
            End If

            If pOrig = "D" Then
                If vtRelat(IdxVt).Totaliza = 1 Then
                    For i = 1 To nroQuebras + 1
                        ' For text fields, Totaliza counts rows instead of summing values.
                        vtTotaliza(i, IdxVt) = vtTotaliza(i, IdxVt) + 1
                    Next i
                End If
            End If
    End Select

    fImpCampo = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iErr = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Campo Texto")

    Select Case iErr
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fImpCampo = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Appends pCampo formatted with a date mask and padded to pTam columns. posLin first advances by
''' the unscaled width. pTam is then scaled by FtPos and cut to whole columns by keeping the first
''' five characters of a "00000.000" format: 12 becomes "00012.000" and then 12. With "D" the
''' padding goes before the value, otherwise after it.
''' </summary>
Private Function fImpData(ByVal pCampo As String, ByVal pTam As Int16, ByVal pMask As String, ByVal pAjust As String, ByVal pNatCp As Int16, ByVal pNroFuncao As Int16) As Int16

    Dim iRet As Int16
    Dim sCampoRet As String = ""
    Dim iLargura As Int16
    Dim sEspacos As String = ""

    On Error GoTo Trata_Erro

    posLin = posLin + pTam
    pTam = Strings.Left(VBLibrary.VB6Methods.Format6(pTam * FtPos, "00000.000", 0, 0), 5)

    sCampoRet = Strings.Left(VBLibrary.VB6Methods.Format6(pCampo, pMask, 0, 0), pTam)

    ' When the scaled position is past the current line length plus this width, the gap becomes
    ' extra spaces. With lin 10 characters long, posLin 20 and pTam 8, 20 > 18 adds 2 spaces. With
    ' "D" they join the padding before the value; otherwise they follow the value.
    If CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) > VBLibrary.VB6Methods.Len6(lin) + pTam Then
        sEspacos = Space$(CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) - (VBLibrary.VB6Methods.Len6(lin) + pTam))
    End If

    iLargura = pTam - VBLibrary.VB6Methods.Len6(sCampoRet)

    If pAjust = "D" Then
        sCampoRet = Space$(iLargura) & sEspacos & sCampoRet
    Else
        sCampoRet = sCampoRet & sEspacos & Space$(iLargura)
    End If

    lin = lin & sCampoRet

    fImpData = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Campo Data")

    Select Case iRet
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fImpData = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Appends pTam copies of pLit, e.g. 96 dashes for a rule when iLargForm is 96. Position and gap
''' handling work as in fImpSpace.
''' </summary>
Private Function fImpRepLit(ByVal pTam As Int16, ByVal pLit As String) As Int16

    Dim iRet As Int16
    Dim sCampoRet As String = ""

    On Error GoTo Trata_Erro

    posLin = posLin + pTam
    pTam = Strings.Left(VBLibrary.VB6Methods.Format6(pTam * FtPos, "00000.000", 0, 0), 5)

    sCampoRet = VBLibrary.VB6Methods.String6(pTam, pLit)

    If CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) > VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet) Then
        lin = lin & Space$(CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) - (VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet)))
    End If

    lin = lin & sCampoRet

    fImpRepLit = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Espaços")

    Select Case iRet
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fImpRepLit = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Appends pTam spaces, plus any gap lin needs to reach the scaled posLin. pTam 0, used for the
''' level 1 indent, appends nothing.
''' </summary>
Private Function fImpSpace(ByVal pTam As Int16) As Int16

    Dim iRet As Int16
    Dim sCampoRet As String = ""

    On Error GoTo Trata_Erro

    posLin = posLin + pTam
    pTam = Strings.Left(VBLibrary.VB6Methods.Format6(pTam * FtPos, "00000.000", 0, 0), 5)

    sCampoRet = Space$(pTam)

    ' Example: with lin 10 characters long, posLin advanced to 15 and pTam 3, 15 > 13, so 2 extra
    ' spaces go in before the 3.
    If CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) > VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet) Then
        lin = lin & Space$(CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) - (VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet)))
    End If

    lin = lin & sCampoRet

    fImpSpace = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Espaços")

    Select Case iRet
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fImpSpace = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Appends text truncated or padded to pTam columns, left-aligned unless pAjust is "D". When a mask
''' is given, Format6 applies it before the cut. Report types 15 and 25 strip accents first.
''' </summary>
Private Function fImpString(ByVal pCampo As String, ByVal pTam As Int16, ByVal pMask As String, ByVal pAjust As String, ByVal pNatCp As Int16, ByVal pNroFuncao As Int16) As Int16

    Dim iRet As Int16
    Dim sCampoTxt As String = ""
    Dim sCampoRet As String = ""

    On Error GoTo Trata_Erro

    If iCodRelat <> 15 And iCodRelat <> 25 Then
        sCampoTxt = pCampo
    Else
        sCampoTxt = CR77Lib.oLib.CR_fEliminaAcentos(pCampo, False)
    End If

    Dim iLargura As Int16

    posLin = posLin + pTam
    pTam = Strings.Left(VBLibrary.VB6Methods.Format6(pTam * FtPos, "00000.000", 0, 0), 5)

    If pMask <> "" Then
        sCampoRet = Strings.Left(VBLibrary.VB6Methods.Format6(sCampoTxt, pMask, 0, 0), pTam)
    Else
        ' Text longer than the width loses its end: "Relatório Geral" in 9 columns becomes
        ' "Relatório".
        sCampoRet = Strings.Left(sCampoTxt, pTam)
    End If

    iLargura = pTam - VBLibrary.VB6Methods.Len6(sCampoRet)

    If pAjust = "D" Then
        sCampoRet = Space$(iLargura) & sCampoRet
    Else
        sCampoRet = sCampoRet & Space$(iLargura)
    End If

    If CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) > VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet) Then
        lin = lin & Space$(CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) - (VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet)))
    End If

    lin = lin & sCampoRet

    fImpString = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Campo Texto")

    Select Case iRet
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fImpString = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Appends a number formatted with pMask, right-aligned unless pAjust is "E". Only the rightmost
''' pTam characters are kept, so "1,234,567.89" in 8 columns prints as "4,567.89".
''' </summary>
Private Function fImpVlr(ByVal pCampo As String, ByVal pTam As Int16, ByVal pMask As String, ByVal pAjust As String, ByVal pNatCp As Int16, ByVal pNroFuncao As Int16) As Int16

    Dim iRet As Int16
    Dim sCampoRet As String = ""

    On Error GoTo Trata_Erro

    Dim iSpaces As Int16

    posLin = posLin + pTam
    pTam = Strings.Left(VBLibrary.VB6Methods.Format6(pTam * FtPos, "00000.000", 0, 0), 5)

    sCampoRet = Strings.Right(VBLibrary.VB6Methods.Format6(pCampo, pMask, 0, 0), pTam)

    iSpaces = pTam - VBLibrary.VB6Methods.Len6(sCampoRet)

    If pAjust = "E" Then
        sCampoRet = sCampoRet & Space$(iSpaces)
    Else
        sCampoRet = Space$(iSpaces) & sCampoRet
    End If

    If CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) > VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet) Then
        lin = lin & Space$(CShort(Strings.Left(VBLibrary.VB6Methods.Format6(posLin * FtPos, "00000.000", 0, 0), 5)) - (VBLibrary.VB6Methods.Len6(lin) + VBLibrary.VB6Methods.Len6(sCampoRet)))
    End If

    lin = lin & sCampoRet

    fImpVlr = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Campo Valor")

    Select Case iRet
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fImpVlr = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Writes a blank line in print mode. In export mode it returns at once with the default value 0,
''' so callers carry on.
''' </summary>
Private Function fLinBr() As Int16

    On Error GoTo Trata_Erro

    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação
        Exit Function
    End If

    posLin = 0
    lin = ""

    Dim iErr As Int16
    ' The blank line is always 96 columns wide, whatever iLargForm is.
    Dim iRet As Int16 = fImpSpace(96)
    If iRet = -1 Then
        fLinBr = -1
        Exit Function
    End If

    iRet = fGravaRel("BR")
    If iRet = -1 Then
        fLinBr = -1
        Exit Function
    End If

    fLinBr = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iErr = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Linha em Branco")

    Select Case iErr
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fLinBr = -1
    Resume Trata_Saida

End Function

''' <summary>
''' "SAI" closes the form, "CANCELA" stops a running report through iProcCanc, and "IMPRIME" runs
''' sImprime. Every path except closing restores the cursor.
''' </summary>
Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

    On Error GoTo Trata_Erro

    Select Case button.Key

        Case "SAI"
            VBLibrary.VB6Methods.Unload6(Me)
            Exit Sub

        Case "CANCELA"
            iProcCanc = -1

        Case "IMPRIME"
            sImprime()

    End Select

Trata_Sair:

    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    Exit Sub

Trata_Erro:

    'Trata Erro...
    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
    Resume Trata_Sair

End Sub

''' <summary>
''' Prepares the form. It counts the form as an active generation process (Form_Unload undoes this)
''' and shows it. It wires the picklist and the definition and image objects to the login
''' connection, creates the SQL translator for the current database class and fills the module
''' combo. A failed restriction initialisation unloads the form without an error message.
''' </summary>
Private Sub Form_Load() Handles MyBase.Load

    CR77Lib.setaHelpContextID(Me)

    On Error GoTo Trata_Erro

    CR77Lib.I_ProcGeracaoAtivo = CR77Lib.I_ProcGeracaoAtivo + 1

    Me.Top = 1000
    Me.Left = 3200

    'Seta as dimensões da tela de preview a ser usada...
    Report1 = New CRRelMgr80.CRGerenciadorRelatorios
    CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Relatórios do Usuário")

    'Barra de Titulo autorizada ou nao pelo usuario.
    CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)

    'A diferença dos demais form's, deixa o formulário visivel.
    'Desta forma, possibilita que o usuário utilize novas opções de menu no sistema.

    'Desabilita para gerenciar os botões que serão visíveis para o usuário.
    Call CRTBAR1.CR_SetBarra("0000102")
    Me.Show(0, Nothing)
    VBLibrary.VB6Methods.DoEvents6()

    With PL1
        .DBConexao = CR77LibLogin.HSIS.BDConexao
        .DBClasse = CR77LibLogin.HSIS.BDClasse
    End With

    'Verifica restrição de acesso...
    oAccRestricao = New oCRUsrRestrictAcesso
    With oAccRestricao
        .BD = CR77LibLogin.HSIS.BDConexao
        .CR_iUsrCodigo = CR77LibLogin.HSIS.UsrNome
        .CR_iUsrNivel = CR77LibLogin.HSIS.UsrNivel
        ' When CR_Inicializa returns False, control jumps past the error display straight to
        ' unloading.
        If Not .CR_Inicializa() Then
            GoTo Trata_Saida2
        End If
    End With

    oEstRDt.BD = CR77LibLogin.HSIS.BDConexao
    oEstRDt.TipoBanco = CR77LibLogin.HSIS.BDClasse

    oEstRHd.BD = CR77LibLogin.HSIS.BDConexao
    oEstRHd.TipoBanco = CR77LibLogin.HSIS.BDClasse

    oImgRel.BD = CR77LibLogin.HSIS.BDConexao
    oImgRel.TipoBanco = CR77LibLogin.HSIS.BDClasse

    CR77Lib.oSQL = New CRSql80.CRSql
    With CR77Lib.oSQL
        .CR_DBClasse = CR77LibLogin.HSIS.BDClasse
        .CR_DBEsquema = ""
    End With

    fLoading = True

    If CR77LibLogin.HSIS.UsrNivel = 0 Then

        cbModulo.AddItem("TODOS", -1)
        cbModulo.Enabled() = False
        cmdPlst.Enabled() = True

    Else

        ' Other users must choose a module before cbModulo_Click enables the picklist button.
        cbModulo.AddItem("<selecione um módulo>", -1)
        cbModulo.Enabled() = True
        CR77Lib.oModObj.CR_s76CarregaModulos(cbModulo, CR77LibLogin.HSIS.UsrNome)

    End If

    cbModulo.ListIndex = 0
    fLoading = False

Trata_Saida:
    Exit Sub
Trata_Erro:

    ' Load errors are shown, and then the form is unloaded the same way as after a failed
    ' restriction initialisation.
    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Carga da Tela", 0)
Trata_Saida2:
    VBLibrary.VB6Methods.Unload6(Me)
    GoTo Trata_Saida

End Sub

''' <summary>
''' Releases the recordset, the definition objects and all arrays, then undoes the counter increment
''' from Form_Load. On Error Resume Next lets the decrement run even if a release fails.
''' </summary>
Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

    On Error Resume Next

    dset = Nothing

    oEstRHd = Nothing
    oEstRDt = Nothing
    oImgRel = Nothing

    VBLibrary.VB6ArrayMethods.Erase6(vtRelat, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    VBLibrary.VB6ArrayMethods.Erase6(vtVrQbr, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    VBLibrary.VB6ArrayMethods.Erase6(vtQbr, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    VBLibrary.VB6ArrayMethods.Erase6(vtRfQbr, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    VBLibrary.VB6ArrayMethods.Erase6(vtTotaliza, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    VBLibrary.VB6ArrayMethods.ClearArray6(vtCodEmp)
    VBLibrary.VB6ArrayMethods.Erase6(vtCodCmp, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    VBLibrary.VB6ArrayMethods.Erase6(vtDescrCmp, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    CR77Lib.I_ProcGeracaoAtivo = CR77Lib.I_ProcGeracaoAtivo - 1

End Sub

''' <summary>
''' Writes the grand-total line. The label "Total Geral" is built in a 12-column block. The amounts
''' line is then built from column 4 with each total under its detail column, and the label replaces
''' the first 12 characters. Message 371 and a -1 result follow when a totaled column starts inside
''' the label.
''' </summary>
Private Function fTotalGeral() As Int16

Dim iRet, iErr As Int16
Dim sBlk As String = ""
Dim iTotBase, iTotPosAdic As Int16
Dim sMask As String = ""

On Error GoTo Trata_Erro

    posLin = 0
    lin = ""

    iRet = fImpString("Total Geral", 12, "", "", 0, 0)
    If iRet = -1 Then
        fTotalGeral = -1
        Exit Function
    End If

    sBlk = lin
    iTotBase = VBLibrary.VB6Methods.Len6(lin)

    posLin = 0
    lin = ""

    iRet = fImpSpace(4)

    If iRet = -1 Then
        fTotalGeral = -1
        Exit Function
    End If

    iTotPosAdic = 4

    For IdxVt = 1 To nroCampos
        If vtRelat(IdxVt).Secao = 9 Then

            If vtRelat(IdxVt).Totaliza = 1 Then

                ' Example: if the first two detail fields are not totaled and are 10 and 8 wide,
                ' the first totaled column starts at 4 + 11 + 9 = 24, which is not below 12. If
                ' the very first field is totaled, 4 < 12 rejects the line.
                If iTotPosAdic < iTotBase Then
                    iErr = CR77Lib.oErr.CR_Msg(371, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                    fTotalGeral = -1
                    Exit Function
                End If

                Select Case vtRelat(IdxVt).TpCampo

                    Case 1, 2, 3, 4:
                        sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#0", vtRelat(IdxVt).MascFormat)

                    Case 6:
                        sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#,##0.00", vtRelat(IdxVt).MascFormat)

                    Case 5, 7:
                        sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#,##0.00", vtRelat(IdxVt).MascFormat)
                End Select

                ' The grand total is row nroQuebras + 1 of vtTotaliza. No alignment is passed, so
                ' the value is right-aligned.
                iRet = fImpVlr(CStr(vtTotaliza(nroQuebras + 1, IdxVt)), vtRelat(IdxVt).TamanhoCampo, sMask, "", 0, 0)

                If iRet = -1 Then
                    fTotalGeral = -1
                    Exit Function
                End If

                iRet = fImpSpace(1)

                If iRet = -1 Then
                    fTotalGeral = -1
                    Exit Function
                End If

            Else

                iRet = fImpSpace(vtRelat(IdxVt).TamanhoCampo + 1)

                If iRet = -1 Then
                    fTotalGeral = -1
                    Exit Function
                End If

                iTotPosAdic = iTotPosAdic + (vtRelat(IdxVt).TamanhoCampo + 1)

            End If

        End If
    Next IdxVt

    ' Keeps the label block plus the part of the amounts line after it.
    lin = sBlk & Strings.Right(lin, VBLibrary.VB6Methods.Len6(lin) - VBLibrary.VB6Methods.Len6(sBlk))

    ' Export files receive no total lines.
    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação
        fTotalGeral = 0
        Exit Function
    End If

    iRet = fGravaRel("TG")

    If iRet = -1 Then
        fTotalGeral = -1
        Exit Function
    End If

    fTotalGeral = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iErr = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Total Geral")

    Select Case iErr
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fTotalGeral = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Writes the total line of break level pQbr the same way fTotalGeral does, using row pQbr of
''' vtTotaliza and the label "Total " plus the break title, indented by pQbr - 1. For level 2 with
''' the title "Filial", the label is 1 + 6 + 7 = 14 columns wide, so the first totaled column must
''' start at 14 or later.
''' </summary>
Private Function fTotalQbr(ByVal pQbr As Int16) As Int16

    Dim iRet, iErr As Int16
    Dim sBlk As String = ""
    Dim iTotBase, iTotPosAdic As Int16
    Dim sMask As String = ""

    On Error GoTo Trata_Erro

    posLin = 0
    lin = ""

    iRet = fImpSpace(pQbr - 1)

    If iRet = -1 Then
        fTotalQbr = -1
        Exit Function
    End If

    iRet = fImpString("Total ", 6, "", "", 0, 0)
    If iRet = -1 Then
        fTotalQbr = -1
        Exit Function
    End If

    ' The width is the title length plus one, which leaves a space after the title.
    iRet = fImpString(vtRelat(vtRfQbr(pQbr)).TituloCampo, VBLibrary.VB6Methods.Len6(vtRelat(vtRfQbr(pQbr)).TituloCampo) + 1, "", "", 0, 0)
    If iRet = -1 Then
        fTotalQbr = -1
        Exit Function
    End If

    sBlk = lin
    iTotBase = VBLibrary.VB6Methods.Len6(lin)

    posLin = 0
    lin = ""

    iRet = fImpSpace(4)

    If iRet = -1 Then
        fTotalQbr = -1
        Exit Function
    End If

    iTotPosAdic = 4

    For IdxVt = 1 To nroCampos
        If vtRelat(IdxVt).Secao = 9 Then

            If vtRelat(IdxVt).Totaliza = 1 Then

                If iTotPosAdic < iTotBase Then
                    iErr = CR77Lib.oErr.CR_Msg(371, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica")
                    fTotalQbr = -1
                    Exit Function
                End If

                Select Case vtRelat(IdxVt).TpCampo

                    Case 1, 2, 3, 4:
                        sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#0", vtRelat(IdxVt).MascFormat)

                    Case 6:
                        sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#,##0.00", vtRelat(IdxVt).MascFormat)

                    Case 5, 7:
                        sMask = If(Trim$(vtRelat(IdxVt).MascFormat) = "", "#,##0.00", vtRelat(IdxVt).MascFormat)
                End Select

                iRet = fImpVlr(CStr(vtTotaliza(pQbr, IdxVt)), vtRelat(IdxVt).TamanhoCampo, sMask, "", 0, 0)

                If iRet = -1 Then
                    fTotalQbr = -1
                    Exit Function
                End If

                iRet = fImpSpace(1)

                If iRet = -1 Then
                    fTotalQbr = -1
                    Exit Function
                End If

            Else

                iRet = fImpSpace(vtRelat(IdxVt).TamanhoCampo + 1)

                If iRet = -1 Then
                    fTotalQbr = -1
                    Exit Function
                End If

                iTotPosAdic = iTotPosAdic + (vtRelat(IdxVt).TamanhoCampo + 1)

            End If

        End If
    Next IdxVt

    lin = sBlk & Strings.Right(lin, VBLibrary.VB6Methods.Len6(lin) - VBLibrary.VB6Methods.Len6(sBlk))

    If Me.chkDestExp.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then 'Destinado à Exportação
        fTotalQbr = 0
        Exit Function
    End If

    iRet = fGravaRel("TQ")
    If iRet = -1 Then
        fTotalQbr = -1
        Exit Function
    End If

    fTotalQbr = 0

Trata_Saida:

    Exit Function

Trata_Erro:

    iErr = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Total Quebra")

    Select Case iErr
        Case vbRetry:
            Resume
        Case vbIgnore:
            Resume Next
    End Select

    fTotalQbr = -1
    Resume Trata_Saida

End Function

''' <summary>
''' Shows only the filter box and label of the chosen break level and hides the others. Hidden boxes
''' keep their text.
''' </summary>
Private Sub opOpc_Click(ByRef Index As Short)

    Select Case Index
        Case 1:
            lbTitOpc(1).Visible = True
            lbTitOpc(2).Visible = False
            lbTitOpc(3).Visible = False
            lbTitOpc(4).Visible = False
            txOpc(1).Visible = True
            txOpc(2).Visible = False
            txOpc(3).Visible = False

            txOpc(4).Visible = False

        Case 2:
            lbTitOpc(1).Visible = False
            lbTitOpc(2).Visible = True
            lbTitOpc(3).Visible = False
            lbTitOpc(4).Visible = False
            txOpc(1).Visible = False
            txOpc(2).Visible = True
            txOpc(3).Visible = False

            txOpc(4).Visible = False

        Case 3:
            lbTitOpc(1).Visible = False
            lbTitOpc(2).Visible = False
            lbTitOpc(3).Visible = True
            lbTitOpc(4).Visible = False
            txOpc(1).Visible = False
            txOpc(2).Visible = False
            txOpc(3).Visible = True

            txOpc(4).Visible = False

        Case 4:
            lbTitOpc(1).Visible = False
            lbTitOpc(2).Visible = False
            lbTitOpc(3).Visible = False
            lbTitOpc(4).Visible = True
            txOpc(1).Visible = False
            txOpc(2).Visible = False
            txOpc(3).Visible = False

            txOpc(4).Visible = True
    End Select

End Sub

''' <summary>
''' Replaces company placeholders in Sql with the current values. For each of the 14 entries it
''' finds the first case-insensitive occurrence and replaces as many characters as column 3 gives;
''' each count equals the length of its placeholder, e.g. 11 for "P_EmpCCusto". It searches the same
''' entry again until none remains, then moves on to the next.
''' </summary>
Private Sub sTrocaCodEmp()

Dim Result, SQLSize, i As Integer
Dim sCampo As String = ""

    vtCodEmp(1, 1) = "HSIS.CodEmpresa"
    vtCodEmp(2, 1) = "P_EmpLotac"
    vtCodEmp(3, 1) = "P_EmpCCusto"
    vtCodEmp(4, 1) = "P_EmpCargo"
    vtCodEmp(5, 1) = "P_EmpTabSalar"
    vtCodEmp(6, 1) = "P_EmpCurso"
    vtCodEmp(7, 1) = "P_EmpPrest"
    vtCodEmp(8, 1) = "P_EmpPlnContbl"
    vtCodEmp(9, 1) = "P_EmpRubrica"
    vtCodEmp(10, 1) = "P_EmpTpFolha"
    vtCodEmp(11, 1) = "P_EmpHorar"
    vtCodEmp(12, 1) = "P_EmpBenef"
    vtCodEmp(13, 1) = "P_EmpEquip"
    vtCodEmp(14, 1) = "P_EmpExMed"
    vtCodEmp(1, 2) = CR77LibLogin.HSIS.CodEmpresa
    vtCodEmp(2, 2) = CR77Lib.P_EmpLotac
    vtCodEmp(3, 2) = CR77Lib.P_EmpCCusto
    vtCodEmp(4, 2) = CR77Lib.P_EmpCargo
    vtCodEmp(5, 2) = CR77Lib.P_EmpTabSalar
    vtCodEmp(6, 2) = CR77Lib.P_EmpCurso
    vtCodEmp(7, 2) = CR77Lib.P_EmpPrest
    vtCodEmp(8, 2) = CR77Lib.P_EmpPlnContbl
    vtCodEmp(9, 2) = CR77Lib.P_EmpRubrica
    vtCodEmp(10, 2) = CR77Lib.P_EmpTpFolha
    vtCodEmp(11, 2) = CR77Lib.P_EmpHorar
    vtCodEmp(12, 2) = CR77Lib.P_EmpBenef
    vtCodEmp(13, 2) = CR77Lib.P_EmpEquip
    vtCodEmp(14, 2) = CR77Lib.P_EmpExMed
    vtCodEmp(1, 3) = "15"
    vtCodEmp(2, 3) = "10"
    vtCodEmp(3, 3) = "11"
    vtCodEmp(4, 3) = "10"
    vtCodEmp(5, 3) = "13"
    vtCodEmp(6, 3) = "10"
    vtCodEmp(7, 3) = "10"
    vtCodEmp(8, 3) = "14"
    vtCodEmp(9, 3) = "12"
    vtCodEmp(10, 3) = "12"
    vtCodEmp(11, 3) = "10"
    vtCodEmp(12, 3) = "10"
    vtCodEmp(13, 3) = "10"
    vtCodEmp(14, 3) = "10"

    i = 1

    Do

        SQLSize = VBLibrary.VB6Methods.Len6(Sql)
        Result = InStr(1, Sql, vtCodEmp(i, 1), CompareMethod.Text)

        If Result <> 0 Then
            If sTipoSql <> "9" Then
                ' Plain SQL gets the value quoted, with a space on each side. Dialect "9" gets
                ' $[value].
                sCampo = " '" & vtCodEmp(i, 2) & "' "
            Else
                sCampo = "$[" & vtCodEmp(i, 2) & "]"
            End If

            ' Example: Sql "x = HSIS.CodEmpresa" with company 01 finds the placeholder at 5. It
            ' keeps "x = ", drops the 15 placeholder characters and becomes "x =  '01' ".
            Sql = Strings.Left(Sql, Result - 1) & sCampo & Strings.Right(Sql, SQLSize - ((Result - 1) + Val(vtCodEmp(i, 3))))
        Else
            i = i + 1
        End If

        If i > 14 Then
            Exit Do
        End If

    Loop

End Sub

''' <summary>
''' Runs when a report is picked in the picklist. It resets the filter controls and reads the
''' header, rejecting definitions that GR_fVerifSql745 flags, then sets the layout from the report
''' type. It loads the fields into vtRelat while registering break levels and totals, parses
''' codified masks and sizes the break and total arrays. When Status is False, only the cursor is
''' restored.
''' </summary>
Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

Dim iret As Short
Dim iIdx As Int16
Dim sLstCodif As String = ""
Dim sCodCmp As String = ""
Dim j, iPtVg, iLen, iPos, iCont As Int16

    If Status = False Then
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
    End If

    sCodRelat = PL1.Retorno1

    On Error GoTo Trata_Erro

    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

    lbTitOpc(1).Visible = False
    lbTitOpc(2).Visible = False
    lbTitOpc(3).Visible = False
    lbTitOpc(4).Visible = False

    txOpc(1).Visible = False
    txOpc(2).Visible = False
    txOpc(3).Visible = False
    txOpc(4).Visible = False
    txOpc(1).Text = ""
    txOpc(2).Text = ""
    txOpc(3).Text = ""
    txOpc(4).Text = ""

    opOpc(1).Value = False
    opOpc(2).Value = False
    opOpc(3).Value = False
    opOpc(4).Value = False

    opOpc(1).Visible = False
    opOpc(2).Visible = False
    opOpc(3).Visible = False
    opOpc(4).Visible = False
    opOpc(1).Enabled() = False
    opOpc(2).Enabled() = False
    opOpc(3).Enabled() = False
    opOpc(4).Enabled() = False
    frSelEspecif.Enabled() = False

    oEstRHd.TpAcesso = 1
    oEstRHd.CodRelat = sCodRelat
    oEstRHd.MontaSet(0)
    ' A non-zero return ends the handler with the filter controls already cleared.
    If oEstRHd.Retorno <> 0 Then
        GoTo Trata_Sair
    End If

    With oEstRHd

        If GR_GRREL.GR_fVerifSql745(.WHEREFx) Then

            VBLibrary.VB6Methods.MsgBox6("Este relatório deve ser convertido para a versão 76. Edite e salve o relatório!", MsgBoxStyle.Critical, "Critica")
            GoTo Trata_Sair

        Else

            txNmRel.Text = .Denominacao
            sTitRelat = .TituloRelat
            iCodRelat = .TipoRelat

            ' Codes 11 to 17 are detail reports (iTipoRelat 1) and 21 to 27 summary reports (2);
            ' the legacy codes 1 and 2 are stored as 11 and 21. Each code fixes lines per page and
            ' width: 13 and 23, for example, give 35 lines of 130 columns.
            If .TipoRelat = 11 Or .TipoRelat = 1 Then
                iCodRelat = 11
                iTipoRelat = 1
                Me.limLin = 45
                FtPos = 1
                iLargForm = 96

            ElseIf .TipoRelat = 12 Then
                iTipoRelat = 1
                Me.limLin = 45
                FtPos = 1
                iLargForm = 104
            ElseIf .TipoRelat = 13 Then
                iTipoRelat = 1
                Me.limLin = 35
                FtPos = 1
                iLargForm = 130
            ElseIf .TipoRelat = 14 Then
                iTipoRelat = 1
                Me.limLin = 35
                FtPos = 1
                iLargForm = 142
            ElseIf .TipoRelat = 15 Then
                iTipoRelat = 1
                Me.limLin = 47
                FtPos = 1
                iLargForm = 135
            ElseIf .TipoRelat = 16 Then
                iTipoRelat = 1
                Me.limLin = 45
                FtPos = 1
                iLargForm = 117
            ElseIf .TipoRelat = 17 Then
                iTipoRelat = 1
                Me.limLin = 35
                FtPos = 1
                iLargForm = 150

            ElseIf .TipoRelat = 21 Or .TipoRelat = 2 Then
                iCodRelat = 21
                iTipoRelat = 2
                Me.limLin = 45
                FtPos = 1
                iLargForm = 96
            ElseIf .TipoRelat = 22 Then
                iTipoRelat = 2
                Me.limLin = 45
                FtPos = 1
                iLargForm = 104
            ElseIf .TipoRelat = 23 Then
                iTipoRelat = 2
                Me.limLin = 35
                FtPos = 1
                iLargForm = 130
            ElseIf .TipoRelat = 24 Then
                iTipoRelat = 2
                Me.limLin = 35
                FtPos = 1
                iLargForm = 142
            ElseIf .TipoRelat = 25 Then
                iTipoRelat = 2
                Me.limLin = 47
                FtPos = 1
                iLargForm = 135
            ElseIf .TipoRelat = 26 Then
                iTipoRelat = 2
                Me.limLin = 45
                FtPos = 1
                iLargForm = 117
            ElseIf .TipoRelat = 27 Then
                iTipoRelat = 2
                Me.limLin = 35
                FtPos = 1
                iLargForm = 150
            End If

            sFROMFx = .FROMFx
            sWHEREFx = .WHEREFx
            sORDERFx = .ORDERFx

            sWHERE = .WHERE
            sORDER = .ORDER
            sTipoSql = .TipoSql

        End If

    End With

    oEstRDt.CodRelat = sCodRelat
    oEstRDt.MontaSet()

    ' Slot 0 is not filled; fields occupy slots 1..NroRegs.
    ReDim vtRelat(0 To oEstRDt.NroRegs)
    ReDim vtRfQbr(0 To oEstRDt.NroRegs)

    iIdx = 0

    nroQuebras = 0
    nroCampos = 0
    IdTotal = 0

    With oEstRDt
        Do While .Retorno = 0
            iIdx = iIdx + 1

            vtRelat(iIdx).Secao = .NroSecao
            vtRelat(iIdx).NroCampoSecao = .NroCampoSecao
            vtRelat(iIdx).NroCampo = .NroCampo
            vtRelat(iIdx).TabOrigem = .TabOrigem
            vtRelat(iIdx).DenomCampo = .DenomCampo
            vtRelat(iIdx).DenomCampoExpr = .DenomCampoExpr
            vtRelat(iIdx).TituloCampo = .TituloCampo
            vtRelat(iIdx).TamanhoCampo = .TamanhoCampo

            ' Outside dialect "9", the database's type codes are mapped onto the codes fImpCampo
            ' handles. With BDClasse 1, code 12 becomes 10 and code 9 becomes 8; with BDClasse 2,
            ' code 11 becomes 8. Other classes keep the stored code.
            If CR77LibLogin.HSIS.BDClasse = 1 And sTipoSql <> "9" Then
                Select Case .TpCampo
                    Case 4, 5
                        vtRelat(iIdx).TpCampo = 1
                    Case 7
                        vtRelat(iIdx).TpCampo = 6
                    Case 2, 3, 6, 8
                        vtRelat(iIdx).TpCampo = 5
                    Case 9, 10, 11
                        vtRelat(iIdx).TpCampo = 8
                    Case 12
                        vtRelat(iIdx).TpCampo = 10
                End Select
            ElseIf CR77LibLogin.HSIS.BDClasse = 2 And sTipoSql <> "9" Then
                Select Case .TpCampo
                    Case 3, 4, 5
                        vtRelat(iIdx).TpCampo = 1
                    Case 7
                        vtRelat(iIdx).TpCampo = 6
                    Case 2, 6
                        vtRelat(iIdx).TpCampo = 5
                    Case 8, 11
                        vtRelat(iIdx).TpCampo = 8
                    Case 10, 12
                        vtRelat(iIdx).TpCampo = 10
                End Select
            Else
                vtRelat(iIdx).TpCampo = .TpCampo
            End If

            vtRelat(iIdx).NatCampo = .NatCampo
            vtRelat(iIdx).NroFuncao = .NroFuncao
            vtRelat(iIdx).MascFormat = .MascFormat
            vtRelat(iIdx).Totaliza = .Totaliza
            vtRelat(iIdx).PagNova = .PagNova

            vtRelat(iIdx).ControleQuebra = .ControleQuebra

            ' A field outside section 9 with ControleQuebra = 1 is a break. It enables and labels
            ' the next filter option, and its section is mapped to its vtRelat index.
            If vtRelat(iIdx).Secao <> 9 Then
                If vtRelat(iIdx).ControleQuebra = 1 Then
                    nroQuebras = nroQuebras + 1
                    opOpc(nroQuebras).Enabled() = True
                    opOpc(nroQuebras).Visible = True
                    lbTitOpc(nroQuebras).Caption = vtRelat(iIdx).TituloCampo
                    vtRfQbr(vtRelat(iIdx).Secao) = iIdx
                End If
            End If

            ' Any totaled detail field switches on break totals.
            If vtRelat(iIdx).Secao = 9 Then
                If vtRelat(iIdx).Totaliza = 1 Then
                    IdTotal = -1
                End If
            End If

            .LeProximo()
        Loop
    End With

    nroCampos = iIdx

    'Carrega no Array vtDescrCmp(,), os valores possiveis para o campo codificado.
    ReDim vtDescrCmp(nroCampos, 20)
    ReDim vtCodCmp(nroCampos, 20)

    For iCont = 1 To nroCampos

        ' A mask that starts with ">" is a code list such as ">1-Ativo;2-Inativo". The field is
        ' flagged as codified, its mask is cleared, and each code-description pair between
        ' semicolons is stored in order.
        sLstCodif = Strings.Left(vtRelat(iCont).MascFormat, 1)

        If sLstCodif = ">" Then
            sLstCodif = Trim$(Mid$(vtRelat(iCont).MascFormat, 2))

            vtRelat(iCont).CodifCmp = 1
            vtRelat(iCont).MascFormat = ""

            iLen = VBLibrary.VB6Methods.Len6(sLstCodif)
            iPtVg = 1
            j = 0
            ' Trace for "1-A;2-B": the semicolon at position 4 stores 1/A, the last character
            ' completes 2/B, and ">" goes to slot 2. A piece with no dash, or with an empty side,
            ' is not stored and stays in the buffer.
            Do While iPtVg <= iLen

                If Mid$(sLstCodif, iPtVg, 1) <> ";" And iPtVg < iLen Then
                    sCodCmp = sCodCmp & Mid$(sLstCodif, iPtVg, 1)
                Else
                    If iPtVg = iLen Then
                        If Mid$(sLstCodif, iPtVg, 1) <> ";" Then
                            sCodCmp = sCodCmp & Mid$(sLstCodif, iPtVg, 1)
                        End If
                    End If

                    iPos = InStr(sCodCmp, "-", CompareMethod.Binary)
                    If iPos <> 0 AndAlso Strings.Left(sCodCmp, iPos - 1) <> "" AndAlso Mid$(sCodCmp, iPos + 1) <> "" Then
                        ' Only the first 20 pairs are stored, in slots 0 to 19.
                        If j < 20 Then
                            vtCodCmp(iCont, j) = Strings.Left(sCodCmp, iPos - 1)
                            vtDescrCmp(iCont, j) = Mid$(sCodCmp, iPos + 1)
                        End If
                        j = j + 1
                        sCodCmp = ""
                    End If

                End If

                iPtVg = iPtVg + 1
            Loop

            vtCodCmp(iCont, j) = ">"

        End If

    Next iCont

    ' When there are breaks, the first level's filter box is shown and its option selected.
    If nroQuebras > 0 Then
        lbTitOpc(1).Visible = True
        txOpc(1).Visible = True
        frSelEspecif.Enabled() = True
        opOpc(1).Value = True
    End If

    If nroQuebras > 0 Then
        ' The break arrays hold slots 0..nroQuebras and vtTotaliza holds rows 0..nroQuebras + 1.
        ' Trimming vtRfQbr means break sections are expected to be numbered 1..nroQuebras.
        ReDim vtVrQbr(nroQuebras)
        ReDim vtQbr(nroQuebras)
        ReDim vtTotaliza(0 To nroQuebras + 1, 0 To nroCampos)
        ReDim Preserve vtRfQbr(nroQuebras)
    Else
        ' Without breaks, row 1 is the grand total, since nroQuebras + 1 is 1.
        ReDim vtTotaliza(1, 0 To nroCampos)
    End If

    CRTBAR1.CR_SetBarra("0000101")

Trata_Sair:

    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    Exit Sub

Trata_Erro:

    ' vbIgnore continues with the next statement; any other answer restores the cursor and ends.
    iret = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Busca Relatório")

    Select Case iret
        Case vbIgnore:
            Resume Next
    End Select

    GoTo Trata_Sair

End Sub

''' <summary>
''' Forwards picklist errors to the common handler with style 16 and restores the cursor.
''' </summary>
Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError

    CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

End Sub

End Class

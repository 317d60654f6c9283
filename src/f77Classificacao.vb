' Lets the user build a sort clause from the tables in P_grhRelTabelas and hands it back through
' P_grhORDER. Form_Load splits the comma-separated table list into lstTabelas and vtTabelas, then
' loads the first table's fields. Clicking a table reloads lstCampos through oEstRDt.
' Double-clicking a field appends "table.field" to txClassif, and the OK button appends ASC or
' DESC. SALVA copies the text to P_grhORDER and sets P_EstrAlterou, which Form_Load cleared.
Imports CR77Lib
Imports CR77LibLogin


Partial Friend Class f77Classificacao
    Inherits VBLibrary.VB6Form

    Dim oEstRDt As New o76EstrRelDetalhe

    Dim vtTpCampo() As Short
    Dim vtSzCampo() As Short

    ''' <summary>
    ''' Both arrays are read at list index + 1, so slot 0 is never filled and row 0 of a list maps
    ''' to element 1.
    ''' </summary>
    Dim vtTabelas() As String
    Dim vtCampos() As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        opClassif = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opClassif_001, opClassif_000})
        Me.ObjectIsInitializing = False
    End Sub

    Private Sub cmdVarCompOK_Click() Handles cmdVarCompOK.Click

        If opClassif(0).Value Then
            ' The suffix goes after the whole current text, so "CLI.NOME" becomes "CLI.NOME ASC".
            txClassif.Text = Trim(txClassif.Text) + " ASC"
        Else
            txClassif.Text = Trim(txClassif.Text) + " DESC"
        End If

    End Sub

    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo TrataErro

        Select Case button.Key

            Case "SAI", "CANCELA"

                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "SALVA"

                ' Only SALVA publishes the edited text; SAI and CANCELA leave P_grhORDER and
                ' P_EstrAlterou as Form_Load set them.
                P_grhORDER = txClassif.Text
                P_EstrAlterou = True

                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

        End Select

Restaura:

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

TrataErro:

        ' Problemas no clique da opção do toolbar

        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)

        ' Resuming at Restaura puts the mouse pointer back to the default after the error is
        ' shown.
        Resume Restaura

    End Sub

    Private Sub Form_Load() Handles Me.Load

        Call setaHelpContextID(Me)

        CR_s76CenterForm(Me)

        Me.CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        Me.CRTBAR1.CR_SetBarra("00011")

        oEstRDt.BD = HSIS.BDConexao
        oEstRDt.TipoBanco = HSIS.BDClasse
        ' oEstRDt must have its connection, database type and opDenom set before sCarregaTabelas
        ' asks it for fields.
        oEstRDt.opDenom = P_grhOpDenom

        Call sCarregaTabelas(lstTabelas)

        txClassif.Text = P_grhORDER

        P_EstrAlterou = False

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles Me.Unload

    End Sub

    Private Sub lstCampos_DblClick() Handles lstCampos.DblClick

        ' With no table selected, ListIndex is -1 and the unused slot 0 is read, so the message is
        ' shown.
        If Trim(vtTabelas(lstTabelas.ListIndex + 1)) = "" Then

            CR77Lib.oErr.CR_Msg(581, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Crítica") ' Não existe tabela selecionada.

            Exit Sub
        End If

        If Trim(txClassif.Text) <> "" Then
            ' A later field is joined with " ,", e.g. "PED.DATA ASC" becomes "PED.DATA ASC
            ' ,CLI.NOME".
            txClassif.Text = Trim(txClassif.Text) + " ," + vtTabelas(lstTabelas.ListIndex + 1) + "." + vtCampos(lstCampos.ListIndex + 1)
        Else
            txClassif.Text = Trim(txClassif.Text) + " " + vtTabelas(lstTabelas.ListIndex + 1) + "." + vtCampos(lstCampos.ListIndex + 1)
        End If

    End Sub

    Private Sub lstTabelas_Click() Handles lstTabelas.Click

        Dim i As Short
        Dim sTAB As String = ""

        ' Every selected row reloads the fields, so if several are selected the last one's fields
        ' remain.
        For i = 0 To lstTabelas.ListCount - 1
            If lstTabelas.Selected(i) Then
                sTAB = vtTabelas(i + 1)
                lstCampos.Clear()
                Call oEstRDt.sCarregaCampos(sTAB, lstCampos, vtTpCampo, vtSzCampo, vtCampos)
            End If
        Next

    End Sub

    Private Sub sCarregaTabelas(ByRef pLstTabelas As VBLibrary.VB6ListBox)

        Dim iTam As Short
        Dim i As Short
        Dim iPos As Short
        Dim iQtd As Short

        Dim sTAB As String = ""
        Dim iTabela As Short
        Dim sDescrTabela As String = ""

        On Error GoTo TrataErro

        lstTabelas.Clear()
        lstCampos.Clear()

        iTam = VBLibrary.VB6Methods.Len6(Trim(P_grhRelTabelas))
        i = 1
        iTabela = 0
        Do While i <= iTam
            ' Every name is followed by a comma, e.g. "CLI,PED," gives CLI then PED; a last name
            ' without one ends at the comma appended to the search.
            iPos = InStr(i, P_grhRelTabelas & ",", ",")
            sTAB = Mid(P_grhRelTabelas, i, iPos - i)

            If P_grhOpDenom = 1 Then ' Visualiza denominações
                ' When descriptions are shown, vtTabelas still keeps the raw name, so the sort
                ' clause always uses table names.
                sDescrTabela = CR77Lib.oModObj.CR_f76GetDescrTabelaDic(sTAB)
                lstTabelas.AddItem(sDescrTabela)
            Else
                lstTabelas.AddItem(sTAB)
            End If

            i = iPos + 1
            iTabela = iTabela + 1
            ' The array grows by one per table, keeping slot 0 empty to match the ListIndex + 1
            ' lookups.
            ReDim Preserve vtTabelas(iTabela)
            vtTabelas(iTabela) = sTAB
        Loop

        ' Carrega Campos da primeira tabela

        sTAB = vtTabelas(1)

        ' Carrega campos somente se ha tabelas selecionadas

        If Trim(sTAB) <> "" Then
            Call oEstRDt.sCarregaCampos(sTAB, lstCampos, vtTpCampo, vtSzCampo, vtCampos)
        End If

Fim:

        Exit Sub

TrataErro:

        Dim iErro As Short
        iErro = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Carga das Tabelas")

        Select Case iErro
            ' Retry leaves the load, Ignore resumes at the statement after the failing one, and
            ' any other answer also leaves.
            Case vbRetry      'Sair da função

                Resume Fim

            Case vbIgnore      'Continua ou Resume Next

                Resume Next

        End Select

        Resume Fim

    End Sub

End Class

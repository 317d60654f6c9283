' Stand-in for the vendor's CRPLst80 library: PL, the pick list. Ativa lists Campo1 and Campo2 of
' "SELECT Campo1, Campo2 FROM <Sql> <SqlOrdCod or SqlOrdAlfa>" in a modal window (Form "PickList":
' ListView "lvLista", RadioButtons "opOrdCod"/"opOrdAlfa", Buttons "cmdOK"/"cmdCancela"); the chosen
' row comes back in Retorno1 and Change(Indice, True), a cancel gives Change(Indice, False), and a
' failing query raises TrapError.
Namespace CRPLst80

    Public Enum crEnumTipoPickList
        crPickListDireita = 1
    End Enum

    Public Class PL
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Public Event Change(ByVal Indice As Short, ByVal Status As Boolean)
        Public Event TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String)

        Public DBConexao As ADODB.Connection
        Public DBClasse As Short
        Public Tipo As crEnumTipoPickList
        Public Indice As Short
        Public Titulo As String = ""
        Public Campo1 As String = ""
        Public Campo2 As String = ""
        Public Sql As String = ""
        Public SqlOrdCod As String = ""
        Public SqlOrdAlfa As String = ""
        Public KeyPreview As Boolean
        ' Campo1 of the chosen row ("" when nothing was chosen).
        Public Retorno1 As String = ""

        Private mbInvisivel As Boolean

        ' The control itself is never seen at run time when set.
        Public Property InvisibleAtRuntime() As Boolean
            Get
                Return mbInvisivel
            End Get
            Set(ByVal value As Boolean)
                mbInvisivel = value
                Visible = Not value
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub Ativa()
            Dim fLista As New Form
            Dim lvLista As New ListView
            Dim opOrdCod As New RadioButton
            Dim opOrdAlfa As New RadioButton
            Dim cmdOK As New Button
            Dim cmdCancela As New Button

            Retorno1 = ""
            fLista.Name = "PickList"
            fLista.Text = Titulo
            fLista.StartPosition = FormStartPosition.CenterScreen
            fLista.ClientSize = New Size(460, 360)
            fLista.MinimizeBox = False
            fLista.MaximizeBox = False
            fLista.ShowInTaskbar = False

            lvLista.Name = "lvLista"
            lvLista.View = View.Details
            lvLista.FullRowSelect = True
            lvLista.MultiSelect = False
            lvLista.HideSelection = False
            lvLista.SetBounds(8, 36, 444, 280)
            lvLista.Columns.Add("Código", 120)
            lvLista.Columns.Add("Descrição", 300)

            opOrdCod.Name = "opOrdCod"
            opOrdCod.Text = "Ordem de código"
            opOrdCod.SetBounds(8, 8, 140, 22)
            opOrdCod.Checked = True
            opOrdAlfa.Name = "opOrdAlfa"
            opOrdAlfa.Text = "Ordem alfabética"
            opOrdAlfa.SetBounds(160, 8, 140, 22)

            cmdOK.Name = "cmdOK"
            cmdOK.Text = "OK"
            cmdOK.DialogResult = DialogResult.OK
            cmdOK.SetBounds(284, 324, 80, 26)
            cmdCancela.Name = "cmdCancela"
            cmdCancela.Text = "Cancelar"
            cmdCancela.DialogResult = DialogResult.Cancel
            cmdCancela.SetBounds(372, 324, 80, 26)

            fLista.Controls.AddRange(New Control() {opOrdCod, opOrdAlfa, lvLista, cmdOK, cmdCancela})
            fLista.AcceptButton = cmdOK
            fLista.CancelButton = cmdCancela

            If Not fCarrega(lvLista, SqlOrdCod) Then
                fLista.Dispose()
                Exit Sub
            End If
            AddHandler opOrdCod.CheckedChanged, Sub() If opOrdCod.Checked Then fCarrega(lvLista, SqlOrdCod)
            AddHandler opOrdAlfa.CheckedChanged, Sub() If opOrdAlfa.Checked Then fCarrega(lvLista, SqlOrdAlfa)
            AddHandler lvLista.ItemActivate, Sub() fLista.DialogResult = DialogResult.OK

            If fLista.ShowDialog() = DialogResult.OK AndAlso lvLista.SelectedItems.Count > 0 Then
                Retorno1 = lvLista.SelectedItems(0).Text
            End If
            fLista.Dispose()
            RaiseEvent Change(Indice, Retorno1 <> "")
        End Sub

        ' Fills the list in the given order; a failing query raises TrapError and returns False.
        Private Function fCarrega(ByVal lvLista As ListView, ByVal sOrdem As String) As Boolean
            Dim rs As ADODB.Recordset
            Dim oItem As ListViewItem
            Try
                rs = DBConexao.Execute("SELECT " & Campo1 & ", " & Campo2 & " FROM " & Sql & " " & sOrdem)
            Catch ex As Exception
                RaiseEvent TrapError(0, Err.Number, ex.Message, "Ativa")
                Return False
            End Try
            lvLista.Items.Clear()
            Do While Not rs.EOF
                oItem = lvLista.Items.Add("" & rs.Fields(0).Value)
                oItem.SubItems.Add("" & rs.Fields(1).Value)
                rs.MoveNext()
            Loop
            rs.Close()
            If lvLista.Items.Count > 0 Then lvLista.Items(0).Selected = True
            Return True
        End Function

    End Class

End Namespace

' Test helper: what the tests do on the screens as a user does: the toolbar buttons by key, grid rows
' and list items clicked, message boxes raised by a step, windows waited for by type, the preview.
Friend Module Tela

    ' The toolbar items under c (a CRTBAR, a form, or a toolbar's ToolStrip).
    Private Function Botoes(ByVal c As Control) As List(Of ToolStripItem)
        Dim lista As New List(Of ToolStripItem)
        If TypeOf c Is ToolStrip Then lista.AddRange(CType(c, ToolStrip).Items.Cast(Of ToolStripItem)())
        For Each filho As Control In c.Controls
            lista.AddRange(Botoes(filho))
        Next
        Return lista
    End Function

    ' The toolbar button with this key: a CRTBAR item's name, or the Key in a toolbar item's Tag.
    Friend Function Botao(ByVal c As Control, ByVal chave As String) As ToolStripItem
        Return Ui.Run(Function() Botoes(c).First(Function(b) b.Name = chave OrElse CStr(b.Tag & "").Contains(vbCr & chave & vbLf)))
    End Function

    ' Clicks the toolbar button with this key; it must be enabled.
    Friend Sub Clica(ByVal c As Control, ByVal chave As String)
        Ui.Run(Sub()
                   Dim item = Botao(c, chave)
                   Assert.True(item.Enabled, chave & " desabilitado")
                   item.PerformClick()
               End Sub)
    End Sub

    ' For a button that opens a modal window or a message box: the test goes on while it waits.
    Friend Function ClicaPost(ByVal c As Control, ByVal chave As String) As IAsyncResult
        Return Ui.Post(Sub() Clica(c, chave))
    End Function

    ' Runs a step that shows a message box, answers it and returns its text.
    Friend Function Mensagem(ByVal passo As Action, Optional ByVal resposta As String = "OK") As String
        Dim r = Ui.Post(passo)
        Dim texto = Ui.Responde(resposta)
        Ui.Aguarda(r)
        Return texto
    End Function

    ' Waits for the window of type T; with a step (a menu item of the main window), runs it first.
    Friend Function Janela(Of T As Form)(Optional ByVal abre As Action = Nothing) As T
        If abre IsNot Nothing Then Ui.Run(abre)
        Return CType(Ui.Espera(Function(f) TypeOf f Is T), T)
    End Function

    ' Cadastros > Informações Alvo.
    Friend Function AbreInfAlvo() As f77InfAlvo
        Return Janela(Of f77InfAlvo)(Sub() Sessao.MDI.mnuCadOpc(0).PerformClick())
    End Function

    ' Desenvolvimento > Definição de Relatório, unless open; with a code, waits until the grid shows its
    ' row (the list's Load pumps messages before filling it).
    Friend Function AbreDefinicoes(Optional ByVal codigo As String = Nothing) As f77EstruturaRelatorio
        If Not Ui.Forms().OfType(Of f77EstruturaRelatorio)().Any() Then Ui.Run(Sub() Sessao.MDI.mnuDesenvOpc(0).PerformClick())
        Return CType(Ui.Espera(Function(f) TypeOf f Is f77EstruturaRelatorio AndAlso (codigo Is Nothing OrElse Linha(CType(f, f77EstruturaRelatorio).grCot, codigo) >= 0)), f77EstruturaRelatorio)
    End Function

    ' The grid row whose cells, joined by "|", begin with chave ("code" or "code|next column"); -1 if none.
    Friend Function Linha(ByVal g As DataGridView, ByVal chave As String) As Integer
        Return Ui.Run(Function()
                          Dim r = g.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(
                              Function(x) (String.Join("|", x.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value & "")) & "|").StartsWith(chave & "|"))
                          Return If(r Is Nothing, -1, r.Index)
                      End Function)
    End Function

    ' Whether the cell of that row and column shows text on screen: its painted area holds more than
    ' the background and the grid line colours.
    Friend Function Pintada(ByVal g As DataGridView, ByVal chave As String, ByVal coluna As Integer) As Boolean
        Dim i = Linha(g, chave)
        Return Ui.Run(Function()
                          Dim r = g.GetCellDisplayRectangle(coluna, i, False)
                          Using b As New Drawing.Bitmap(g.Width, g.Height)
                              g.DrawToBitmap(b, New Drawing.Rectangle(0, 0, g.Width, g.Height))
                              Return (From x In Enumerable.Range(r.Left, r.Width) From y In Enumerable.Range(r.Top, r.Height)
                                      Select b.GetPixel(x, y)).Distinct().Count() > 3
                          End Using
                      End Function)
    End Function

    ' A mouse click (or double click) on that row, as a step of its own: a double click may open a modal window.
    Friend Function ClicaLinha(ByVal g As DataGridView, ByVal chave As String, Optional ByVal duplo As Boolean = False) As IAsyncResult
        Dim i = Linha(g, chave)
        Assert.True(i >= 0, chave & " não está na grade")
        Dim m = GetType(DataGridView).GetMethod(If(duplo, "OnCellMouseDoubleClick", "OnCellMouseClick"), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return Ui.Post(Sub() m.Invoke(g, {New DataGridViewCellMouseEventArgs(0, i, 1, 1, New MouseEventArgs(MouseButtons.Left, If(duplo, 2, 1), 1, 1, 0))}))
    End Function

    ' The list's items as seen (the fields' fixed-length names are padded with blanks).
    Friend Function Itens(ByVal l As VBLibrary.VB6ListBox) As List(Of String)
        Return Ui.Run(Function() Enumerable.Range(0, l.ListCount).Select(Function(i) l.List(i).TrimEnd()).ToList())
    End Function

    Friend Sub DuploClique(ByVal c As Control)
        Ui.Run(Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty}))
    End Sub

    ' Chooses the list item with this text and double-clicks it.
    Friend Sub DuploClique(ByVal l As VBLibrary.VB6ListBox, ByVal texto As String)
        Ui.Run(Sub()
                   Dim i = Itens(l).IndexOf(texto)
                   Assert.True(i >= 0, texto & " não está na lista")
                   l.ListIndex = i
                   DuploClique(CType(l, Control))
               End Sub)
    End Sub

    ' Runs a step that opens the pick list, chooses the row with this code and clicks OK; returns the codes listed.
    Friend Function Escolhe(ByVal abre As Action, ByVal codigo As String) As List(Of String)
        Dim r = Ui.Post(abre)
        Dim pl = Ui.Espera(Function(x) x.Name = "PickList")
        Dim codigos = Ui.Run(Function()
                                 Dim lv = CType(pl.Controls("lvLista"), ListView)
                                 lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = codigo).Selected = True
                                 CType(pl.Controls("cmdOK"), Button).PerformClick()
                                 Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
                             End Function)
        Ui.Aguarda(r)
        Return codigos
    End Function

    ' IMPRIME on a print screen: returns the preview's text and closes the preview.
    Friend Function Previa(ByVal barra As Control) As String
        Clica(barra, "IMPRIME")
        Dim v = Ui.Espera(Function(x) x.Name = "Visualizacao")
        Dim texto = Ui.Run(Function() v.Controls("txVisualizacao").Text)
        Ui.Run(Sub() v.Close())
        Return texto
    End Function
End Module

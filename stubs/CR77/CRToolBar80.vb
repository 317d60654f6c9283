' Stand-in for the vendor's CRToolBar80 library: CRTBAR, the standard toolbar of every screen
' (INCLUI, EDITA, EXCLUI, SALVA, CANCELA, an unused 6th place, IMPRIME and SAI), docked at the top.
Namespace CRToolBar80

    ' Buttons that CR_ClicaBotao and CR_BotaoAtivo name. crTBInicializa and crTBEXC reset the list
    ' screens (the CANCELA handler reloads the grid and restores the bar).
    Public Enum crEnumTBBotoes
        crTBInicializa = 0
        crTBEXC = 1
        crTBSalva = 2
        crTBEdita = 4
    End Enum

    Public Class CRTBAR
        Inherits VBLibrary.VB6UserControl

        ' Raised with the button's key (SAI, INCLUI, EDITA, EXCLUI, SALVA, CANCELA, IMPRIME).
        Public Event Clicado(ByVal button As VBLibrary.VB6Button)

        ' Positions 1 to 7 of the CR_SetBarra digits, then SAI.
        Private Shared ReadOnly vsChave() As String = {"INCLUI", "EDITA", "EXCLUI", "SALVA", "CANCELA", "", "IMPRIME", "SAI"}
        Private Shared ReadOnly vsTitulo() As String = {"Incluir", "Editar", "Excluir", "Salvar", "Cancelar", "", "Imprimir", "Sair"}

        Private WithEvents tbBarra As New ToolStrip
        Private vBotao(7) As ToolStripButton
        Private msEmClique As String = ""

        Public Sub New()
            tbBarra.Name = "tbBarra"
            tbBarra.Dock = DockStyle.Fill
            tbBarra.GripStyle = ToolStripGripStyle.Hidden
            For i As Integer = 0 To 7
                vBotao(i) = New ToolStripButton(vsTitulo(i), fImagem(vsTitulo(i)))
                vBotao(i).Name = If(vsChave(i) = "", "NAOUSADO", vsChave(i))
                vBotao(i).Tag = vsChave(i)
                vBotao(i).ToolTipText = vsTitulo(i)
                vBotao(i).TextImageRelation = TextImageRelation.ImageAboveText
                vBotao(i).Visible = (i = 7)
                AddHandler vBotao(i).Click, AddressOf sBotao_Click
                tbBarra.Items.Add(vBotao(i))
            Next
            Controls.Add(tbBarra)
            Dock = DockStyle.Top
            CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        End Sub

        ' A small picture with the caption's first letter, so a button stays visible without its caption.
        Private Shared Function fImagem(ByVal sTitulo As String) As Image
            Dim oImg As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(oImg)
                g.DrawRectangle(Pens.DimGray, 0, 0, 15, 15)
                g.DrawString(Strings.Left(sTitulo, 1), SystemFonts.DefaultFont, Brushes.Black, 2, 1)
            End Using
            Return oImg
        End Function

        ' Shows or hides the captions under the pictures.
        Public Sub CR_MostraTitulo(ByVal bMostra As Boolean)
            For Each oBotao As ToolStripButton In vBotao
                oBotao.DisplayStyle = If(bMostra, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            Next
        End Sub

        ' Digit i is button i: 0 hidden, 1 enabled, 2 shown disabled; a missing digit is 0.
        ' The 6th place is never shown and SAI is always shown and enabled.
        Public Sub CR_SetBarra(ByVal sDigitos As String)
            Dim sDig As String
            For i As Integer = 0 To 6
                sDig = Mid(sDigitos & "", i + 1, 1)
                vBotao(i).Visible = (i <> 5) And (sDig = "1" Or sDig = "2")
                vBotao(i).Enabled = (sDig = "1")
            Next
        End Sub

        ' Raises Clicado as if the button had been clicked, whatever its state.
        Public Sub CR_ClicaBotao(ByVal iBotao As crEnumTBBotoes)
            sClica(fChave(iBotao))
        End Sub

        ' Is the button shown and enabled?
        Public Function CR_BotaoAtivo(ByVal iBotao As crEnumTBBotoes) As Boolean
            Dim oBotao As ToolStripButton = fBotao(fChave(iBotao))
            Return oBotao IsNot Nothing AndAlso oBotao.Visible AndAlso oBotao.Enabled
        End Function

        Private Shared Function fChave(ByVal iBotao As crEnumTBBotoes) As String
            Select Case iBotao
                Case crEnumTBBotoes.crTBInicializa, crEnumTBBotoes.crTBEXC : Return "CANCELA"
                Case crEnumTBBotoes.crTBSalva : Return "SALVA"
                Case crEnumTBBotoes.crTBEdita : Return "EDITA"
            End Select
            Return ""
        End Function

        Private Function fBotao(ByVal sChave As String) As ToolStripButton
            For Each oBotao As ToolStripButton In vBotao
                If sChave <> "" And CStr(oBotao.Tag) = sChave Then Return oBotao
            Next
            Return Nothing
        End Function

        ' A click on the button whose Clicado handler is running is ignored: after a successful save,
        ' f77InfAlvoEdita clicks SALVA again from inside its SALVA handler.
        Private Sub sClica(ByVal sChave As String)
            If sChave = "" Or sChave = msEmClique Then Exit Sub
            Dim sAnterior As String = msEmClique
            Dim oBotao As New VBLibrary.VB6Button
            oBotao.Key = sChave
            msEmClique = sChave
            Try
                RaiseEvent Clicado(oBotao)
            Finally
                msEmClique = sAnterior
            End Try
        End Sub

        ' The button's own Click, which PerformClick raises too (Mono raises ItemClicked only for the mouse).
        Private Sub sBotao_Click(ByVal sender As Object, ByVal e As EventArgs)
            If CType(sender, ToolStripItem).Enabled Then sClica(CStr(CType(sender, ToolStripItem).Tag))
        End Sub

    End Class

End Namespace

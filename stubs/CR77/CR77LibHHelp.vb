' Stand-in for the vendor's CR77LibHHelp module (the help viewer): CR_s77ObtemAjuda opens a plain
' window (Form "Ajuda", Text "Ajuda - <file name>", TextBox "txAjuda") naming the help file asked
' for and showing its text when the file exists. A relative name is looked up beside the program.
Public Module CR77LibHHelp

    Public Sub CR_s77ObtemAjuda(ByVal sArquivo As String)
        Dim fAjuda As New Form
        Dim txAjuda As New TextBox
        Dim sCaminho As String = sArquivo & ""

        If sCaminho <> "" AndAlso Not IO.Path.IsPathRooted(sCaminho) Then
            sCaminho = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sCaminho)
        End If
        fAjuda.Name = "Ajuda"
        fAjuda.Text = "Ajuda - " & IO.Path.GetFileName(sCaminho)
        fAjuda.Size = New Size(600, 450)
        fAjuda.StartPosition = FormStartPosition.CenterScreen
        txAjuda.Name = "txAjuda"
        txAjuda.Multiline = True
        txAjuda.ReadOnly = True
        txAjuda.ScrollBars = ScrollBars.Vertical
        txAjuda.Dock = DockStyle.Fill
        If sCaminho = "" Then
            txAjuda.Text = "Nenhum arquivo de ajuda informado."
        ElseIf IO.File.Exists(sCaminho) Then
            txAjuda.Text = "Arquivo de ajuda: " & sCaminho & vbCrLf & vbCrLf & IO.File.ReadAllText(sCaminho)
        Else
            txAjuda.Text = "Arquivo de ajuda não encontrado: " & sCaminho
        End If
        fAjuda.Controls.Add(txAjuda)
        fAjuda.Show()
    End Sub

End Module

' Stand-in for the vendor's CR77LibRelats module (report helpers): CR_s77SetRPreviewDim gives the
' report engine's preview window its title and a size of three quarters of the screen.
Public Module CR77LibRelats

    Public Sub CR_s77SetRPreviewDim(ByVal Report As CRRelMgr80.CRGerenciadorRelatorios, ByVal sTitulo As String)
        Report.WindowTitle = sTitulo
        Report.WindowWidth = Screen.PrimaryScreen.WorkingArea.Width * 3 \ 4
        Report.WindowHeight = Screen.PrimaryScreen.WorkingArea.Height * 3 \ 4
    End Sub

End Module

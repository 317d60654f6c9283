' Stand-in for the vendor's CR77LibView module (window helpers): the main window (FMDI, used
' late-bound), centring, the background image, the grid outline, the user's companies
' (SEG_USUARIO_EMPRESA), the leave question, the session box f77InfoSessao, a plain window in place
' of the screen recorder, and the check for a running window by title (xdotool, or /proc).
Public Module CR77LibView

    Public FMDI As Object
    Public FMDINroTela As Integer

    Private mImgFundo As Bitmap
    Private mInfoSessao As CR77Forms.f77InfoSessao
    Private mGravador As Form

    ' Keeps the main window; its title gets the user, panel 1 the data source in use.
    Public Sub CR_s76SetMDI(ByVal oMDI As Object)
        FMDI = oMDI
        On Error Resume Next
        FMDI.Text = FMDI.Text & " - " & CR77LibLogin.HSIS.UsrNome
        FMDI.stBar.Panels(1).Text = CR_oRegConexao.FonteDados
    End Sub

    ' Centres the form over the main window, or else on screen FMDINroTela.
    Public Sub CR_s76CenterForm(ByVal oForm As Form)
        Dim rArea As Rectangle
        Dim oMDI As Form = TryCast(FMDI, Form)
        If oForm.MdiParent IsNot Nothing Then
            oForm.StartPosition = FormStartPosition.Manual
            oForm.Location = New Point(Math.Max(0, (oForm.MdiParent.ClientSize.Width - oForm.Width) \ 2), Math.Max(0, (oForm.MdiParent.ClientSize.Height - oForm.Height) \ 2))
            Exit Sub
        End If
        If oMDI IsNot Nothing AndAlso oMDI.Visible Then
            rArea = oMDI.Bounds
        Else
            rArea = Screen.AllScreens(Math.Min(FMDINroTela, Screen.AllScreens.Length - 1)).WorkingArea
        End If
        oForm.StartPosition = FormStartPosition.Manual
        oForm.Location = New Point(rArea.X + Math.Max(0, (rArea.Width - oForm.Width) \ 2), rArea.Y + Math.Max(0, (rArea.Height - oForm.Height) \ 2))
    End Sub

    ' The background image of the main window: a blank placeholder.
    Public Sub CR_s76SetaImgFundo(ByVal vCustomID As Object)
        Dim oMDI As Form = TryCast(FMDI, Form)
        If oMDI Is Nothing Then Exit Sub
        If mImgFundo Is Nothing Then
            mImgFundo = New Bitmap(1, 1)
            mImgFundo.SetPixel(0, 0, SystemColors.AppWorkspace)
        End If
        If oMDI.BackgroundImage IsNot mImgFundo Then oMDI.BackgroundImage = mImgFundo
    End Sub

    ' A line drawn one pixel around the grid on the form.
    Public Sub CR_sOutline(ByVal oGrid As Control, ByVal oForm As Form)
        Using g As Graphics = oForm.CreateGraphics()
            Dim r As Rectangle = oGrid.Bounds
            r.Inflate(1, 1)
            g.DrawRectangle(SystemPens.ControlDark, r)
        End Using
    End Sub

    ' Fills FMDI.cbEmpresa with the user's companies as "001 - Matriz".
    Public Function CR_f76CarregaEmpresasUsuario() As Boolean
        Dim rs As ADODB.Recordset
        Try
            rs = CR_fConsulta(CR77LibLogin.HSIS.BDConexao, "SELECT e.empCodigo, e.empNome FROM SEG_USUARIO_EMPRESA u JOIN SEG_EMPRESA e ON e.empCodigo = u.empCodigo WHERE u.usrCodigo = ? ORDER BY e.empCodigo", CR77LibLogin.HSIS.UsrNome)
            FMDI.cbEmpresa.Clear()
            Do While Not rs.EOF
                FMDI.cbEmpresa.AddItem(rs.Fields("empCodigo").Value & " - " & rs.Fields("empNome").Value, -1)
                rs.MoveNext()
            Loop
        Catch ex As Exception
            oErr.CR_ExibeErros(Err.Number, ex.Message, MsgBoxStyle.Critical, "Empresas do Usuário", 0)
            Return False
        End Try
        Return True
    End Function

    ' Asks before leaving: 0 leaves, 1 (No) keeps the window open (the caller's Cancel).
    Public Function CR_f76ConfirmaEncerramento() As Short
        If CR_fMsgBox("Confirma o encerramento do Gerador de Relatórios?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Encerramento") = MsgBoxResult.Yes Then Return 0
        Return 1
    End Function

    ' Nothing is customised by these stand-ins: the recorder window is closed if open.
    Public Sub CR_s77FechaCustomizacoes()
        If mGravador IsNot Nothing AndAlso Not mGravador.IsDisposed Then mGravador.Close()
    End Sub

    ' Default instance of the session box, as VB gives forms: a new one after each Show(1).
    Public ReadOnly Property f77InfoSessao() As CR77Forms.f77InfoSessao
        Get
            If mInfoSessao Is Nothing OrElse mInfoSessao.IsDisposed Then mInfoSessao = New CR77Forms.f77InfoSessao
            Return mInfoSessao
        End Get
    End Property

    ' In place of the screen recorder: a plain window saying so.
    Public Sub sAbreGravador()
        If mGravador Is Nothing OrElse mGravador.IsDisposed Then
            Dim lbTexto As New Label
            mGravador = New Form
            mGravador.Name = "Gravador"
            mGravador.Text = "Gravador de Tela"
            mGravador.Size = New Size(420, 140)
            mGravador.StartPosition = FormStartPosition.CenterScreen
            lbTexto.Dock = DockStyle.Fill
            lbTexto.TextAlign = ContentAlignment.MiddleCenter
            lbTexto.Text = "Esta janela substitui o gravador de tela, que não existe nesta instalação."
            mGravador.Controls.Add(lbTexto)
        End If
        mGravador.Show()
        mGravador.Activate()
    End Sub

    ' Is a window with exactly this title open? xdotool asks the X server; without it, a process
    ' whose command line carries the title (calc.exe runs "xcalc -title Calculadora").
    Public Function CR_f76Executando(ByVal sTitulo As String) As Boolean
        Try
            Dim oInfo As New ProcessStartInfo("xdotool", "search --name ""^" & sTitulo & "$""")
            oInfo.UseShellExecute = False
            oInfo.RedirectStandardOutput = True
            Using oProc As Process = Process.Start(oInfo)
                Dim sSaida As String = oProc.StandardOutput.ReadToEnd()
                oProc.WaitForExit()
                Return Trim(sSaida) <> ""
            End Using
        Catch ex As ComponentModel.Win32Exception
        End Try
        For Each sDir As String In IO.Directory.GetDirectories("/proc")
            Try
                If Array.IndexOf(IO.File.ReadAllText(IO.Path.Combine(sDir, "cmdline")).Split(ChrW(0)), sTitulo) >= 0 Then Return True
            Catch
            End Try
        Next
        Return False
    End Function

End Module

Namespace CR77Forms

    ' The session box (Ajuda > Sobre): user and level, company, data source and version; OK closes it.
    Public Class f77InfoSessao
        Inherits VBLibrary.VB6Form

        Public WithEvents cmdOK As Button
        Public lbInfo As Label

        Public Sub New()
            InitializeComponents()
        End Sub

        Protected Overrides Sub InitializeComponents()
            MyBase.ObjectIsInitializing = True
            Name = "f77InfoSessao"
            Text = "Sobre"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(380, 180)
            lbInfo = New Label
            lbInfo.Name = "lbInfo"
            lbInfo.Location = New Point(12, 12)
            lbInfo.Size = New Size(356, 120)
            cmdOK = New Button
            cmdOK.Name = "cmdOK"
            cmdOK.Text = "OK"
            cmdOK.Location = New Point(293, 145)
            cmdOK.Size = New Size(75, 25)
            Controls.Add(lbInfo)
            Controls.Add(cmdOK)
            AcceptButton = cmdOK
            MyBase.ObjectIsInitializing = False
        End Sub

        Private Sub f77InfoSessao_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            With CR77LibLogin.HSIS
                lbInfo.Text = "Gerador de Relatórios" & vbNewLine & vbNewLine & _
                    "Usuário: " & .UsrNome & vbNewLine & _
                    "Nível: " & .UsrNivel & " - " & .UsrNomeNivel & vbNewLine & _
                    "Empresa: " & .CodEmpresa & " - " & .NomeEmpresa & vbNewLine & _
                    "Fonte de dados: " & CR_oRegConexao.FonteDados & vbNewLine & _
                    "Versão: " & .VERSAO
            End With
        End Sub

        Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
            VBLibrary.VB6Methods.Unload6(Me)
        End Sub

    End Class

End Namespace

Module GR_Main
    Public Sub Main()
        On Error Resume Next
        
        Dim vRetorno As Integer
        HSIS.NroModulo = 16
        HSIS.NroChaveModKey = 0
        HSIS.VERSAO = VisualBasic6_Support.App6.Major & "." & VisualBasic6_Support.App6.Minor
        
        VisualBasic6_Support.EnsureVB6LibraryInitialization()
        System.Windows.Forms.Application.EnableVisualStyles()
        If Not CR_f77BuscaConfiguracao() Then
            Exit Sub
        End If

        ' Variáveis String para armazenar os dados recebidos
        Dim args(0) As String

        ' verifica se esta sendo aberto passando os dados por linha de comando
        gsCommand = Command()
        
        ' separa os dados e guarda em um vetor
        If InStr(gsCommand, "\") > 0 Then
            args = gsCommand.Split(New [Char]() {"\"c})
        ElseIf InStr(gsCommand, "/") > 0 Then
            args = gsCommand.Split(New [Char]() {"/"c})
        End If

        ' se estiver preenchido, restaura as informacoes
        If Not IsNothing(args) Then
            If UBound(args) > 0 Then
                With HConexLoginAtivo
                    .FonteDados = args(1) & ""
                    .NroEstacao = CShort(0 & args(2))
                    .UserID = args(3) & ""
                    .UsrNivel = CShort(0 & args(4))
                End With
           End If
        End If

        ' abre conexao com AdmMgr
        If Not CR_f77AbreConexao(0, False, 0, False, "", "") Then
            Exit Sub
        End If
        
        If Not CR_f77Login(False, False, "") Then
            Exit Sub
        End If
        
        If Not CR_f77VerificaLicenca(0, 0) Then
            Exit Sub
        End If
        
        If Not CR_f77BootUp() Then
            Exit Sub
        End If
        
        vRetorno = CR_f77VerificaAtualizacao()
        If vRetorno < 0 Or vRetorno > 1 Then
            Exit Sub
        End If

        ' carrega menu principal
        VBLibrary.VB6Methods.Load6(MDIGerRelat)

    End Sub
End Module

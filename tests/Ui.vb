' Test helper: one UI thread with a running message loop for the whole test run, as the program has
' after Sub Main; the tests hand their steps to it and answer the dialogs the program opens. It runs
' in the program's culture, pt-BR, as the README's start command does with LANG=pt_BR.UTF-8.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ui
    Private mCtl As Control

    Private Sub Inicia()
        If mCtl IsNot Nothing Then Return
        Dim pronto As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                EmPtBR(Sub() mCtl = New Control())()
                                mCtl.CreateControl()
                                Dim h = mCtl.Handle
                                pronto.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        pronto.WaitOne()
    End Sub

    ' Runs a step on the UI thread and waits for it.
    Friend Sub Run(ByVal passo As Action)
        Inicia()
        mCtl.Invoke(EmPtBR(passo))
    End Sub

    Friend Function Run(Of T)(ByVal passo As Func(Of T)) As T
        Inicia()
        Dim r As T
        mCtl.Invoke(EmPtBR(Sub() r = passo()))
        Return r
    End Function

    ' Starts a step that opens a modal window; the test goes on while it waits.
    Friend Function Post(ByVal passo As Action) As IAsyncResult
        Inicia()
        Return mCtl.BeginInvoke(EmPtBR(passo))
    End Function

    ' Mono runs an invoked step in the culture of the thread that invoked it: each step sets pt-BR.
    Private Function EmPtBR(ByVal passo As Action) As Action
        Return Sub()
                   Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
                   Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture
                   passo()
               End Sub
    End Function

    Friend Function Forms() As List(Of Form)
        Return Run(Function() Application.OpenForms.Cast(Of Form)().ToList())
    End Function

    ' Waits for an open window that satisfies the test, for up to 20 seconds.
    Friend Function Espera(ByVal teste As Func(Of Form, Boolean), Optional ByVal segundos As Integer = 20) As Form
        Dim fim = DateTime.Now.AddSeconds(segundos)
        Do
            Dim f = Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso teste(x)))
            If f IsNot Nothing Then Return f
            Thread.Sleep(100)
        Loop While DateTime.Now < fim
        Throw New TimeoutException("janela esperada não apareceu; abertas: " & String.Join(", ", Forms().Select(Function(x) x.Text)))
    End Function

    ' Waits for a message box and returns its text; the button whose caption is given closes it.
    Friend Function Responde(ByVal botao As String) As String
        Dim f = Espera(Function(x) x.GetType().Name = "MessageBoxForm")
        Return Run(Function()
                       Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       Dim texto = CStr(campo.GetValue(f))
                       Dim b = f.Controls.OfType(Of Button)().First(Function(x) x.Text.Replace("&", "") = botao)
                       b.PerformClick()
                       Return texto
                   End Function)
    End Function

    Friend Sub Aguarda(ByVal r As IAsyncResult, Optional ByVal segundos As Integer = 20)
        If Not r.AsyncWaitHandle.WaitOne(segundos * 1000) Then Throw New TimeoutException("passo não terminou")
        mCtl.EndInvoke(r)
    End Sub
End Module

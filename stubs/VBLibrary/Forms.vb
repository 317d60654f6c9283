' Stand-in for the VB6 migration runtime (VBLibrary): VB6 forms, the MDI form, App and Forms.
Public Module VisualBasic6_Support

    ''' <summary>VB6 App object.</summary>
    Public ReadOnly App6 As New VBLibrary.VB6App

    ''' <summary>VB6 Forms collection: every loaded VB6 form, the MDI form included.</summary>
    Public ReadOnly Property Forms6 As List(Of VBLibrary.VB6Form)
        Get
            ' A fresh copy is made on each read, so forms loaded or unloaded later do not appear
            ' in a list already taken. VB6's Forms collection is live.
            Return New List(Of VBLibrary.VB6Form)(VBLibrary.VB6Form.s_loaded)
        End Get
    End Property

    ''' <summary>Nothing to set up in this stand-in; Main calls it before any window exists.</summary>
    Public Sub EnsureVB6LibraryInitialization()
    End Sub

End Module

Namespace VBLibrary

    Public Class VB6App

        Private m_helpFile As String = ""

        Private Shared Function AppVersion() As Version
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
            If asm Is Nothing Then asm = System.Reflection.Assembly.GetCallingAssembly()
            Return asm.GetName().Version
        End Function

        Public ReadOnly Property Major As Integer
            Get
                Return AppVersion().Major
            End Get
        End Property

        Public ReadOnly Property Minor As Integer
            Get
                Return AppVersion().Minor
            End Get
        End Property

        Public Property HelpFile As String
            Get
                Return m_helpFile
            End Get
            Set(ByVal value As String)
                m_helpFile = If(value, "")
            End Set
        End Property

        ''' <summary>True when another process runs the same program file.</summary>
        Public ReadOnly Property PrevInstance As Boolean
            Get
                Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
                If asm Is Nothing Then Return False
                Dim ownPid As Integer = System.Diagnostics.Process.GetCurrentProcess().Id
                If IO.Directory.Exists("/proc") Then
                    ' Under Mono every program is "mono": compare the command lines instead.
                    Dim exe As String = IO.Path.GetFileName(asm.Location)
                    For Each d As String In IO.Directory.GetDirectories("/proc")
                        Dim pid As Integer
                        If Not Integer.TryParse(IO.Path.GetFileName(d), pid) OrElse pid = ownPid Then Continue For
                        Try
                            ' "mono [options] path/Program.exe ...": the first argument not starting with "-".
                            Dim args() As String = IO.File.ReadAllText(IO.Path.Combine(d, "cmdline")).Split(ChrW(0))
                            If Not IO.Path.GetFileName(args(0)).StartsWith("mono") Then Continue For
                            For i As Integer = 1 To args.Length - 1
                                If args(i).StartsWith("-") Then Continue For
                                If IO.Path.GetFileName(args(i)) = exe Then Return True
                                Exit For
                            Next
                        Catch
                        End Try
                    Next
                    Return False
                End If
                Return System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess().ProcessName).Length > 1
            End Get
        End Property

    End Class

    ''' <summary>Handler shape of the control-array events: Sub x_Click(ByRef Index As Short).</summary>
    Public Delegate Sub VB6IndexHandler(ByRef Index As Short)

    Public Class VB6Form
        Inherits Form

        Friend Shared ReadOnly s_loaded As New List(Of VB6Form)
        Private Shared s_lastActive As VB6Form

        Private m_initializing As Boolean
        Private m_loaded As Boolean
        Private m_inLoad As Integer
        Private m_inSetVisible As Integer
        Private m_modal As Boolean
        Private m_unloading As Boolean
        Private m_unloadPending As Boolean
        Private m_mousePointer As VBRUN.MousePointerConstants
        Private m_borderStyle As VBRUN.FormBorderStyleConstants = VBRUN.FormBorderStyleConstants.vbSizable

        Public Event Unload(ByRef Cancel As Short)
        Public Event QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short)
        Public Shadows Event Activate()

        Private m_toolTip As ToolTip

        Public Property MDIChild As Boolean
        Public Property HelpContextID As Integer

        ''' <summary>A VB6 form keeps the size it is given: the designers' AutoSize (GrowAndShrink) is ignored,
        ''' else a Form_Resize that fits a control to the form shrinks the form step by step.</summary>
        Public Overrides Property AutoSize As Boolean
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property

        ''' <summary>The form's tooltip provider; the designers call Me.ToolTip1.SetToolTip without declaring it.</summary>
        Public ReadOnly Property ToolTip1 As ToolTip
            Get
                If m_toolTip Is Nothing Then m_toolTip = New ToolTip
                Return m_toolTip
            End Get
        End Property

        ''' <summary>Each form's Sub New calls it; the base constructor does not.</summary>
        Protected Overridable Sub InitializeComponents()
        End Sub

        ''' <summary>True while the designer code runs. Turning False wires the control arrays.</summary>
        Public Property ObjectIsInitializing As Boolean
            Get
                Return m_initializing
            End Get
            Set(ByVal value As Boolean)
                Dim was As Boolean = m_initializing
                m_initializing = value
                If was AndAlso Not value Then WireControlArrays()
            End Set
        End Property

        ''' <summary>Connects each element of every VB6ControlArray field to the form's
        ''' Private Sub field_Click(ByRef Index As Short), matched case-insensitively.</summary>
        Private Sub WireControlArrays()
            Const flags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or
                System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or
                System.Reflection.BindingFlags.DeclaredOnly
            Dim t As Type = Me.GetType()
            Do While t IsNot Nothing AndAlso t IsNot GetType(VB6Form)
                For Each f As System.Reflection.FieldInfo In t.GetFields(flags)
                    Dim arr As IVB6ControlArray = TryCast(f.GetValue(Me), IVB6ControlArray)
                    If arr Is Nothing Then Continue For
                    Dim m As System.Reflection.MethodInfo = FindHandler(f.Name & "_Click")
                    If m IsNot Nothing Then
                        arr.WireClick(Me, DirectCast([Delegate].CreateDelegate(GetType(VB6IndexHandler), Me, m), VB6IndexHandler))
                    End If
                Next
                t = t.BaseType
            Loop
        End Sub

        Private Function FindHandler(ByVal name As String) As System.Reflection.MethodInfo
            Dim t As Type = Me.GetType()
            Do While t IsNot Nothing AndAlso t IsNot GetType(VB6Form)
                For Each m As System.Reflection.MethodInfo In t.GetMethods(System.Reflection.BindingFlags.Instance Or
                        System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or
                        System.Reflection.BindingFlags.DeclaredOnly)
                    If String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase) Then
                        Dim p() As System.Reflection.ParameterInfo = m.GetParameters()
                        If p.Length = 1 AndAlso p(0).ParameterType Is GetType(Short).MakeByRefType() Then Return m
                    End If
                Next
                t = t.BaseType
            Loop
            Return Nothing
        End Function

        ' ---------------------------------------------------------------- appearance

        Public Property MousePointer As VBRUN.MousePointerConstants
            Get
                Return m_mousePointer
            End Get
            Set(ByVal value As VBRUN.MousePointerConstants)
                m_mousePointer = value
                ' Only vbHourglass gets its own cursor. Every other VB6 pointer value, such as
                ' vbCrosshair, shows the default cursor.
                Me.Cursor = If(value = VBRUN.MousePointerConstants.vbHourglass, Cursors.WaitCursor, Cursors.Default)
            End Set
        End Property

        Public Property BorderStyle As VBRUN.FormBorderStyleConstants
            Get
                Return m_borderStyle
            End Get
            Set(ByVal value As VBRUN.FormBorderStyleConstants)
                m_borderStyle = value
                Select Case CInt(value)
                    Case VBRUN.FormBorderStyleConstants.vbBSNone : FormBorderStyle = FormBorderStyle.None
                    Case VBRUN.FormBorderStyleConstants.vbFixedSingle : FormBorderStyle = FormBorderStyle.FixedSingle
                    Case VBRUN.FormBorderStyleConstants.vbFixedDialog : FormBorderStyle = FormBorderStyle.FixedDialog
                    Case 4 : FormBorderStyle = FormBorderStyle.FixedToolWindow
                    Case 5 : FormBorderStyle = FormBorderStyle.SizableToolWindow
                    Case Else : FormBorderStyle = FormBorderStyle.Sizable
                End Select
            End Set
        End Property

        Public Property MaxButton As Boolean
            Get
                Return MaximizeBox
            End Get
            Set(ByVal value As Boolean)
                MaximizeBox = value
            End Set
        End Property

        Public Property MinButton As Boolean
            Get
                Return MinimizeBox
            End Get
            Set(ByVal value As Boolean)
                MinimizeBox = value
            End Set
        End Property

        ' ---------------------------------------------------------------- twips geometry

        Public Shadows Property Top As Single
            Get
                ' Twips here are always 15 per pixel, whereas VB6 uses the screen's twips per
                ' pixel, which is not 15 at other dpi settings.
                Return MyBase.Top * 15
            End Get
            Set(ByVal value As Single)
                MyBase.Top = CInt(value / 15)
            End Set
        End Property

        Public Shadows Property Left As Single
            Get
                Return MyBase.Left * 15
            End Get
            Set(ByVal value As Single)
                MyBase.Left = CInt(value / 15)
            End Set
        End Property

        Public Shadows Property Width As Single
            Get
                Return MyBase.Width * 15
            End Get
            Set(ByVal value As Single)
                MyBase.Width = CInt(value / 15)
            End Set
        End Property

        Public Shadows Property Height As Single
            Get
                Return MyBase.Height * 15
            End Get
            Set(ByVal value As Single)
                MyBase.Height = CInt(value / 15)
            End Set
        End Property

        Public ReadOnly Property ScaleHeight As Single
            Get
                ' Always in twips, as if ScaleMode were vbTwips, whereas VB6 gives ScaleHeight in
                ' the form's ScaleMode units.
                Return ClientSize.Height * 15
            End Get
        End Property

        ' ---------------------------------------------------------------- VBA names inside forms
        ' In VB6 form code Right$(..) and Day(..) are the VBA functions; in a WinForms class they
        ' would bind to Control.Right and to the System.Windows.Forms.Day enum.

        Public Shadows Function Right(ByVal Str As String, ByVal Length As Integer) As String
            Return Strings.Right(Str, Length)
        End Function

        Public Function Day(ByVal DateValue As Object) As Integer
            Return DateAndTime.Day(CDate(DateValue))
        End Function

        ' ---------------------------------------------------------------- showing

        ''' <summary>VB6 Show: 1 = modal (returns once the form is unloaded), 0 = modeless.</summary>
        Public Overloads Sub Show(ByVal Modal As Integer, Optional ByVal OwnerForm As Object = Nothing)
            If Modal = 0 Then
                ' Called from the form's own Load while it is being shown: it will appear anyway.
                If m_inSetVisible > 0 Then Exit Sub
                Show()
                Exit Sub
            End If
            ' Showing an already visible form modally just returns here, whereas VB6 raises error
            ' 400.
            If Visible OrElse IsDisposed Then Exit Sub
            m_modal = True
            If MdiParent IsNot Nothing Then MdiParent = Nothing
            Dim prev As VB6Form = s_lastActive
            Try
                Dim owner As Form = TryCast(OwnerForm, Form)
                If owner IsNot Nothing Then ShowDialog(owner) Else ShowDialog()
            Finally
                m_modal = False
            End Try
            ' The form is unloaded and disposed however ShowDialog ended, so a modal form that
            ' only hides itself loses its controls' values. In VB6, Hide returns from the modal
            ' Show and keeps the form loaded.
            s_loaded.Remove(Me)
            If Not IsDisposed Then Dispose()
            ' Activation goes back to the form that was active (without relying on a window manager).
            If prev IsNot Nothing AndAlso Not prev.IsUnloaded AndAlso prev.Visible Then RaiseActivate(prev)
        End Sub

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            If value AndAlso Not m_modal AndAlso MDIChild AndAlso MdiParent Is Nothing AndAlso Not IsMdiContainer Then
                Dim p As VB6MdiForm = VB6MdiForm.Instance
                If p IsNot Nothing AndAlso Not p.IsDisposed Then MdiParent = p
            End If
            If Not value Then
                MyBase.SetVisibleCore(value)
                Exit Sub
            End If
            m_inSetVisible += 1
            Try
                MyBase.SetVisibleCore(value)
            Finally
                m_inSetVisible -= 1
            End Try
        End Sub

        ''' <summary>Raises Load once, whether through Load6 or through showing.</summary>
        Friend Sub LoadForm()
            If m_loaded Then Exit Sub
            Dim h As IntPtr = Handle
            OnLoad(EventArgs.Empty)
        End Sub

        Friend ReadOnly Property IsUnloaded As Boolean
            Get
                Return m_unloading OrElse IsDisposed
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If m_loaded Then Exit Sub
            m_loaded = True
            If Not s_loaded.Contains(Me) Then s_loaded.Add(Me)
            m_inLoad += 1
            Try
                MyBase.OnLoad(e)
            Finally
                m_inLoad -= 1
            End Try
            If m_unloadPending Then
                m_unloadPending = False
                If m_modal Then
                    DialogResult = DialogResult.Cancel
                ElseIf m_inSetVisible > 0 AndAlso IsHandleCreated Then
                    BeginInvoke(New MethodInvoker(AddressOf CloseAndDispose))
                Else
                    CloseAndDispose()
                End If
            End If
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            RaiseActivate(Me)
        End Sub

        Protected Overrides Sub OnActivated(ByVal e As EventArgs)
            MyBase.OnActivated(e)
            Dim target As VB6Form = Me
            If IsMdiContainer AndAlso TypeOf ActiveMdiChild Is VB6Form Then target = DirectCast(ActiveMdiChild, VB6Form)
            RaiseActivate(target)
        End Sub

        ''' <summary>VB6 Activate: only when activation comes from another form of the program
        ''' (or on the first show), not when a message box closes.</summary>
        Friend Shared Sub RaiseActivate(ByVal f As VB6Form)
            If f Is s_lastActive OrElse f.IsUnloaded Then Exit Sub
            s_lastActive = f
            If Not f.ObjectIsInitializing Then f.OnVB6Activate()
        End Sub

        Private Sub OnVB6Activate()
            RaiseEvent Activate()
        End Sub

        ' ---------------------------------------------------------------- unloading

        ''' <summary>QueryUnload then Unload, honouring Cancel. For the MDI form the children are
        ''' unloaded in between. Returns False when cancelled.</summary>
        Private Function RaiseUnloadEvents(ByVal mode As Short) As Boolean
            Dim cancel As Short = 0
            RaiseEvent QueryUnload(cancel, mode)
            If cancel <> 0 Then Return False
            If IsMdiContainer Then
                ' Each child gets QueryUnload and then Unload in turn, so a child that cancels
                ' leaves the earlier ones already unloaded. In VB6, QueryUnload runs in the MDI
                ' form and every child before any Unload.
                For Each c As Form In MdiChildren
                    Dim vc As VB6Form = TryCast(c, VB6Form)
                    If vc IsNot Nothing Then
                        If Not vc.DoUnload(4) Then Return False
                    Else
                        c.Close()
                    End If
                Next
            End If
            cancel = 0
            RaiseEvent Unload(cancel)
            If cancel <> 0 Then Return False
            Return True
        End Function

        ''' <summary>Unload from code (Unload6: mode 1) or by the MDI form (mode 4).</summary>
        Friend Function DoUnload(ByVal mode As Short) As Boolean
            If IsUnloaded Then Return True
            If Not RaiseUnloadEvents(mode) Then Return False
            m_unloading = True
            s_loaded.Remove(Me)
            If m_inLoad > 0 Then
                m_unloadPending = True
            ElseIf m_modal Then
                DialogResult = DialogResult.Cancel
                If Visible Then Close()
            Else
                CloseAndDispose()
            End If
            Return True
        End Function

        Private Sub CloseAndDispose()
            If IsDisposed Then Exit Sub
            If Visible Then Close()
            If Not IsDisposed Then Dispose()
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            If Not m_unloading AndAlso Not (e.CloseReason = CloseReason.MdiFormClosing AndAlso MdiParent IsNot Nothing) Then
                Dim mode As Short
                Select Case e.CloseReason
                    Case CloseReason.WindowsShutDown : mode = 2
                    Case CloseReason.TaskManagerClosing : mode = 3
                    Case CloseReason.FormOwnerClosing : mode = 5
                    Case CloseReason.ApplicationExitCall : mode = 1
                    Case Else : mode = 0
                End Select
                If RaiseUnloadEvents(mode) Then
                    m_unloading = True
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End If
            MyBase.OnFormClosing(e)
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            s_loaded.Remove(Me)
            MyBase.OnFormClosed(e)
        End Sub

        Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
            If IsDisposed OrElse Disposing Then s_loaded.Remove(Me)
            MyBase.OnHandleDestroyed(e)
        End Sub

    End Class

    Public Class VB6MdiForm
        Inherits VB6Form

        ''' <summary>The program's single MDI form, for the MDIChild forms.</summary>
        Friend Shared Instance As VB6MdiForm

        Public Sub New()
            MyBase.New()
            IsMdiContainer = True
            Instance = Me
        End Sub

        ''' <summary>VB6 ActiveForm: the active MDI child.</summary>
        Public Shadows ReadOnly Property ActiveForm As Form
            Get
                Return ActiveMdiChild
            End Get
        End Property

        Protected Overrides Sub OnMdiChildActivate(ByVal e As EventArgs)
            MyBase.OnMdiChildActivate(e)
            Dim c As VB6Form = TryCast(ActiveMdiChild, VB6Form)
            If c IsNot Nothing Then RaiseActivate(c)
        End Sub

    End Class

End Namespace

' Stand-in for the VB6 migration runtime (VBLibrary): toolbar, status bar, image list, timer, common dialog.
Namespace VBLibrary

    ''' <summary>A toolbar button as VB6 code sees it: Key and Enabled.</summary>
    Public Class VB6Button

        Private ReadOnly m_item As ToolStripItem
        Private m_enabled As Boolean = True

        ''' <summary>
        ''' Set from the item's Tag only when this wrapper is made. Assigning Key later changes this
        ''' wrapper alone, never the Tag, so a later Buttons(key) lookup still finds the old key. In
        ''' VB6 the button's own Key changes.
        ''' </summary>
        Public Property Key As String = ""

        Public Sub New()
        End Sub

        Friend Sub New(ByVal item As ToolStripItem)
            m_item = item
            Key = VB6Toolbar.TagValue(item, "Key")
        End Sub

        Public Property Enabled As Boolean
            Get
                If m_item IsNot Nothing Then Return m_item.Enabled
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                If m_item IsNot Nothing Then m_item.Enabled = value Else m_enabled = value
            End Set
        End Property

    End Class

    Public Class VB6ToolbarButtons

        Private ReadOnly m_bar As VB6Toolbar

        Friend Sub New(ByVal bar As VB6Toolbar)
            m_bar = bar
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                If m_bar.ToolStrip Is Nothing Then Return 0
                Return m_bar.ToolStrip.Items.Count
            End Get
        End Property

        ''' <summary>1-based, every item counted.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As VB6Button
            Get
                Return New VB6Button(m_bar.ToolStrip.Items(Index - 1))
            End Get
        End Property

        ''' <summary>The item whose Tag carries this Key.</summary>
        Default Public ReadOnly Property Item(ByVal Key As String) As VB6Button
            Get
                For Each it As ToolStripItem In m_bar.ToolStrip.Items
                    If String.Equals(VB6Toolbar.TagValue(it, "Key"), Key, StringComparison.OrdinalIgnoreCase) Then Return New VB6Button(it)
                Next
                Err.Raise(35601) ' Element not found
                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>VB6 Toolbar: a placeholder control wrapping the real ToolStrip.</summary>
    Public Class VB6Toolbar
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private m_strip As ToolStrip

        Public Event ButtonClick(ByVal Button As VB6Button)

        Public Property ImageList As VB6ImageList
        ''' <summary>Twips.</summary>
        Public Property ButtonHeight As Single
        ''' <summary>Twips.</summary>
        Public Property ButtonWidth As Single

        Public ReadOnly Property Buttons As VB6ToolbarButtons
            Get
                Return New VB6ToolbarButtons(Me)
            End Get
        End Property

        Public Property ToolStrip As ToolStrip
            Get
                Return m_strip
            End Get
            Set(ByVal value As ToolStrip)
                If m_strip IsNot Nothing Then RemoveHandler m_strip.ItemAdded, AddressOf StripItemAdded
                m_strip = value
                If value IsNot Nothing Then
                    ' Each item's own Click (Mono's PerformClick does not raise ItemClicked).
                    AddHandler value.ItemAdded, AddressOf StripItemAdded
                    For Each it As ToolStripItem In value.Items
                        AddHandler it.Click, AddressOf ItemClick
                    Next
                    value.Enabled = Enabled
                End If
            End Set
        End Property

        ''' <summary>Reads "Name" &amp; Chr(13) &amp; "value" &amp; Chr(10) pairs from an item's Tag.</summary>
        Friend Shared Function TagValue(ByVal item As ToolStripItem, ByVal name As String) As String
            For Each pair As String In Convert.ToString(item.Tag).Split(ChrW(10))
                Dim p As Integer = pair.IndexOf(ChrW(13))
                If p > 0 AndAlso String.Equals(pair.Substring(0, p), name, StringComparison.OrdinalIgnoreCase) Then Return pair.Substring(p + 1)
            Next
            Return ""
        End Function

        Private Sub StripItemAdded(ByVal sender As Object, ByVal e As ToolStripItemEventArgs)
            AddHandler e.Item.Click, AddressOf ItemClick
        End Sub

        Private Sub ItemClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim it As ToolStripItem = DirectCast(sender, ToolStripItem)
            If TypeOf it Is ToolStripButton AndAlso it.Enabled AndAlso m_strip.Enabled Then RaiseEvent ButtonClick(New VB6Button(it))
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            If m_strip IsNot Nothing Then m_strip.Enabled = Enabled
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class VB6StatusBarPanels

        Private ReadOnly m_bar As VB6StatusBar

        Friend Sub New(ByVal bar As VB6StatusBar)
            m_bar = bar
        End Sub

        ''' <summary>1-based.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As ToolStripItem
            Get
                Return m_bar.StatusStrip.Items(Index - 1)
            End Get
        End Property

    End Class

    ''' <summary>VB6 StatusBar: a placeholder control wrapping the real StatusStrip.</summary>
    Public Class VB6StatusBar
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property StatusStrip As StatusStrip

        Public ReadOnly Property Panels As VB6StatusBarPanels
            Get
                Return New VB6StatusBarPanels(Me)
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class VB6ImageList
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Public Property ImageList As ImageList
        Public Property MaskColor As Color
        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>VB6 Timer: fires Timer every Interval ms while Enabled; Interval 0 never fires.</summary>
    Public Class VB6Timer
        Inherits System.ComponentModel.Component

        Private ReadOnly m_timer As New Timer
        Private m_interval As Integer
        Private m_enabled As Boolean = True

        Public Event Timer()

        Public Property Name6 As String
        Public Property ParentForm As Form

        Public Sub New()
            AddHandler m_timer.Tick, Sub(s, e) RaiseEvent Timer()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Interval As Integer
            Get
                Return m_interval
            End Get
            Set(ByVal value As Integer)
                m_interval = value
                Apply()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                m_enabled = value
                Apply()
            End Set
        End Property

        Private Sub Apply()
            ' An Interval of 0 stops the timer, as in VB6. No upper limit is checked here, whereas
            ' VB6 accepts at most 65,535.
            If m_enabled AndAlso m_interval > 0 Then
                m_timer.Interval = m_interval
                m_timer.Start()
            Else
                m_timer.Stop()
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>VB6 CommonDialog: Action 1 = Open, 2 = Save As. Cancel with CancelError raises Err 32755.</summary>
    Public Class VB6CommonDialog
        Inherits System.ComponentModel.Component

        Public Property ColorDialog As ColorDialog
        Public Property FontDialog As FontDialog
        Public Property OpenFileDialog As OpenFileDialog
        Public Property PrintDialog As PrintDialog
        Public Property SaveFileDialog As SaveFileDialog
        Public Property FontSize As Single
        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form
        Public Property DialogTitle As String = ""
        Public Property Filter As String = ""
        Public Property InitDir As String = ""
        Public Property FileName As String = ""
        Public Property CancelError As Boolean

        Public Property Action As Integer
            Get
                Return 0
            End Get
            Set(ByVal value As Integer)
                Dim dlg As FileDialog
                Select Case value
                    Case 1
                        If OpenFileDialog Is Nothing Then OpenFileDialog = New OpenFileDialog
                        dlg = OpenFileDialog
                    Case 2
                        If SaveFileDialog Is Nothing Then SaveFileDialog = New SaveFileDialog
                        dlg = SaveFileDialog
                    ' Any other Action shows nothing here and leaves FileName as it was. In VB6, 3
                    ' (Color), 4 (Font), 5 (Printer) and 6 (Help) each open a dialog.
                    Case Else
                        Exit Property
                End Select
                dlg.Title = DialogTitle
                dlg.Filter = Filter
                dlg.InitialDirectory = InitDir
                dlg.FileName = FileName
                If dlg.ShowDialog() = DialogResult.OK Then
                    FileName = dlg.FileName
                ElseIf CancelError Then
                    Err.Raise(32755, , "Cancel was selected.")
                End If
            End Set
        End Property

    End Class

End Namespace

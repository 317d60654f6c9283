' Stand-in for the VB6 migration runtime (VBLibrary): VB6 controls and control arrays.
Namespace VBLibrary

    Friend Interface IVB6ControlArray
        Sub WireClick(ByVal form As VB6Form, ByVal handler As VB6IndexHandler)
    End Interface

    ''' <summary>VB6 control array. Each element's index is the numeric suffix of its Name
    ''' after the last "_" (mnuArqOpc_004 is element 4), whatever the constructor order.</summary>
    Public Class VB6ControlArray(Of T)
        Implements IVB6ControlArray

        Private ReadOnly m_items As New Dictionary(Of Integer, T)
        Private m_wired As Boolean

        Public Sub New(ByVal items() As T)
            For Each it As T In items
                m_items(IndexFromName(it)) = it
            Next
        End Sub

        Private Shared Function IndexFromName(ByVal item As Object) As Integer
            Dim name As String = ""
            If TypeOf item Is Control Then
                name = DirectCast(item, Control).Name
            ElseIf TypeOf item Is ToolStripItem Then
                name = DirectCast(item, ToolStripItem).Name
            End If
            Return CInt(Mid(name, InStrRev(name, "_") + 1))
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As T
            Get
                ' A missing index throws the dictionary's KeyNotFoundException, where VB6 raises
                ' error 340 for a control array element that does not exist.
                Return m_items(Index)
            End Get
        End Property

        ''' <summary>
        ''' Only Click is routed to the shared handler with the element's index; the elements' other
        ''' events are not. In VB6 every event of a control array element reaches the array's
        ''' handler with its Index.
        ''' </summary>
        Private Sub WireClick(ByVal form As VB6Form, ByVal handler As VB6IndexHandler) Implements IVB6ControlArray.WireClick
            If m_wired Then Exit Sub
            m_wired = True
            For Each kv As KeyValuePair(Of Integer, T) In m_items
                Dim index As Short = CShort(kv.Key)
                Dim raise As Action = Sub()
                                          If form.ObjectIsInitializing Then Exit Sub
                                          Dim i As Short = index
                                          handler(i)
                                      End Sub
                Dim el As Object = kv.Value
                If TypeOf el Is VB6OptionButton Then
                    AddHandler DirectCast(el, VB6OptionButton).Click, Sub() raise()
                ElseIf TypeOf el Is VB6CheckBox Then
                    AddHandler DirectCast(el, VB6CheckBox).Click, Sub() raise()
                ElseIf TypeOf el Is ToolStripItem Then
                    AddHandler DirectCast(el, ToolStripItem).Click, Sub(s, e) raise()
                ElseIf TypeOf el Is Control Then
                    AddHandler DirectCast(el, Control).Click, Sub(s, e) raise()
                End If
            Next
        End Sub

    End Class

    Friend Module VB6ControlHelper
        ''' <summary>VB6-style events stay quiet while the owning form runs its designer code.</summary>
        Friend Function Quiet(ByVal c As Control) As Boolean
            Dim f As Form = c.FindForm()
            If f Is Nothing Then Return True
            Dim vf As VB6Form = TryCast(f, VB6Form)
            Return vf IsNot Nothing AndAlso vf.ObjectIsInitializing
        End Function
    End Module

    Public Class VB6Label
        Inherits Label

        Private m_backStyle As VB6BackStyleConstants = VB6BackStyleConstants.Opaque

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Property BackStyle As VB6BackStyleConstants
            Get
                Return m_backStyle
            End Get
            Set(ByVal value As VB6BackStyleConstants)
                m_backStyle = value
                ' Setting Opaque again leaves BackColor transparent, whereas in VB6 an opaque
                ' label shows its BackColor once more.
                If value = VB6BackStyleConstants.Transparent Then BackColor = Color.Transparent
            End Set
        End Property

        Public Property Appearance As VB6AppearanceConstants
    End Class

    Public Class VB6TextBox
        Inherits TextBox

        ''' <summary>Raised on every change of Text, by the user or by code.</summary>
        Public Event Change()

        ''' <summary>VB6 GotFocus: raised when the focus moves to the box from another control (Enter), not
        ''' when its window gets the focus back, as after a message box.</summary>
        Public Shadows Event GotFocus()

        Public Property HelpContextID As Integer

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            RaiseEvent GotFocus()
        End Sub

        Public Sub SetFocus()
            Focus()
        End Sub

        Public Shadows Property ScrollBars As VBRUN.ScrollBarConstants
            Get
                Return CType(CInt(MyBase.ScrollBars), VBRUN.ScrollBarConstants)
            End Get
            Set(ByVal value As VBRUN.ScrollBarConstants)
                ' This can be set at run time here, whereas in VB6 a text box's ScrollBars is
                ' read-only at run time.
                MyBase.ScrollBars = CType(CInt(value), System.Windows.Forms.ScrollBars)
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not Quiet(Me) Then RaiseEvent Change()
        End Sub
    End Class

    Public Class VB6ListBox
        Inherits ListBox

        Private m_quiet As Integer
        Private m_lastIndex As Integer = -1

        ''' <summary>VB6 Click: raised when the selection changes, by the user or through ListIndex.</summary>
        Public Shadows Event Click()
        Public Event DblClick()

        Public Property HelpContextID As Integer

        Public Sub AddItem(ByVal Item As Object, Optional ByVal Index As Integer = -1)
            m_quiet += 1
            Try
                Dim s As String = Convert.ToString(Item)
                If Index < 0 Then Items.Add(s) Else Items.Insert(Index, s)
            Finally
                m_quiet -= 1
                m_lastIndex = SelectedIndex
            End Try
        End Sub

        Public Sub RemoveItem(ByVal Index As Integer)
            m_quiet += 1
            Try
                Items.RemoveAt(Index)
            Finally
                m_quiet -= 1
                m_lastIndex = SelectedIndex
            End Try
        End Sub

        Public Sub Clear()
            m_quiet += 1
            Try
                Items.Clear()
            Finally
                m_quiet -= 1
                m_lastIndex = SelectedIndex
            End Try
        End Sub

        Public Property ListIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>The item's text; "" when out of range.</summary>
        Public ReadOnly Property List(ByVal Index As Integer) As String
            Get
                If Index < 0 OrElse Index >= Items.Count Then Return ""
                Return Convert.ToString(Items(Index))
            End Get
        End Property

        Public ReadOnly Property Selected(ByVal Index As Integer) As Boolean
            Get
                Return GetSelected(Index)
            End Get
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If m_quiet > 0 Then Exit Sub
            If SelectionMode = SelectionMode.One AndAlso SelectedIndex = m_lastIndex Then Exit Sub
            m_lastIndex = SelectedIndex
            If Not Quiet(Me) Then RaiseEvent Click()
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If Not Quiet(Me) Then RaiseEvent DblClick()
        End Sub
    End Class

    Public Class VB6ComboBox
        Inherits ComboBox

        Private m_quiet As Integer
        Private m_lastIndex As Integer = -1
        Private ReadOnly m_itemData As New List(Of Integer)
        Private m_newIndex As Integer = -1

        ''' <summary>VB6 Click: raised when the selection changes, by the user or through ListIndex.</summary>
        Public Shadows Event Click()

        Public Sub AddItem(ByVal Item As Object, Optional ByVal Index As Integer = -1)
            m_quiet += 1
            Try
                SyncItemData()
                Dim s As String = Convert.ToString(Item)
                If Index < 0 Then
                    m_newIndex = Items.Add(s)
                Else
                    Items.Insert(Index, s)
                    m_newIndex = Index
                End If
                m_itemData.Insert(m_newIndex, 0)
            Finally
                m_quiet -= 1
                m_lastIndex = SelectedIndex
            End Try
        End Sub

        Public Sub RemoveItem(ByVal Index As Integer)
            m_quiet += 1
            Try
                SyncItemData()
                ' RemoveItem and Clear leave NewIndex as it was. In VB6, NewIndex returns -1 once
                ' an item has been removed after the last add.
                Items.RemoveAt(Index)
                m_itemData.RemoveAt(Index)
            Finally
                m_quiet -= 1
                m_lastIndex = SelectedIndex
            End Try
        End Sub

        Public Sub Clear()
            m_quiet += 1
            Try
                Items.Clear()
                m_itemData.Clear()
                Text = ""
            Finally
                m_quiet -= 1
                m_lastIndex = SelectedIndex
            End Try
        End Sub

        ''' <summary>Keeps one ItemData slot per item, for items added other than by AddItem.</summary>
        Private Sub SyncItemData()
            Do While m_itemData.Count < Items.Count
                m_itemData.Add(0)
            Loop
            If m_itemData.Count > Items.Count Then m_itemData.RemoveRange(Items.Count, m_itemData.Count - Items.Count)
        End Sub

        Public Property ItemData(ByVal Index As Integer) As Integer
            Get
                SyncItemData()
                Return m_itemData(Index)
            End Get
            Set(ByVal value As Integer)
                SyncItemData()
                m_itemData(Index) = value
            End Set
        End Property

        Public ReadOnly Property NewIndex As Integer
            Get
                Return m_newIndex
            End Get
        End Property

        Public Property ListIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public ReadOnly Property List(ByVal Index As Integer) As String
            Get
                If Index < 0 OrElse Index >= Items.Count Then Return ""
                Return Convert.ToString(Items(Index))
            End Get
        End Property

        Public Property Style As VBRUN.ComboBoxConstants
            Get
                Return If(DropDownStyle = ComboBoxStyle.DropDownList, VBRUN.ComboBoxConstants.vbComboDropDownList,
                          If(DropDownStyle = ComboBoxStyle.Simple, VBRUN.ComboBoxConstants.vbComboSimple, VBRUN.ComboBoxConstants.vbComboDropDown))
            End Get
            Set(ByVal value As VBRUN.ComboBoxConstants)
                Select Case value
                    Case VBRUN.ComboBoxConstants.vbComboDropDownList : DropDownStyle = ComboBoxStyle.DropDownList
                    Case VBRUN.ComboBoxConstants.vbComboSimple : DropDownStyle = ComboBoxStyle.Simple
                    Case Else : DropDownStyle = ComboBoxStyle.DropDown
                End Select
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If m_quiet > 0 OrElse SelectedIndex = m_lastIndex Then Exit Sub
            m_lastIndex = SelectedIndex
            If Not Quiet(Me) Then RaiseEvent Click()
        End Sub
    End Class

    Public Class VB6OptionButton
        Inherits RadioButton

        ''' <summary>VB6 Click: raised when the button becomes checked, by the user or through Value.</summary>
        Public Shadows Event Click()

        Public Property Value As Boolean
            Get
                Return Checked
            End Get
            Set(ByVal value As Boolean)
                Checked = value
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            If Checked AndAlso Not Quiet(Me) Then RaiseEvent Click()
        End Sub
    End Class

    Public Class VB6CheckBox
        Inherits CheckBox

        ''' <summary>VB6 Click: raised on every change of Value, by the user or by code.</summary>
        Public Shadows Event Click()

        ''' <summary>0 = unchecked, 1 = checked.</summary>
        Public Property Value As Integer
            Get
                Return If(Checked, VBRUN.CheckBoxConstants.vbChecked, VBRUN.CheckBoxConstants.vbUnchecked)
            End Get
            Set(ByVal value As Integer)
                ' Any nonzero value checks the box, and Value reads back only 0 or 1, so VB6's
                ' vbGrayed (2) is neither shown nor kept.
                Checked = (value <> VBRUN.CheckBoxConstants.vbUnchecked)
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            If Not Quiet(Me) Then RaiseEvent Click()
        End Sub
    End Class

    Public Class VB6Frame
        Inherits GroupBox
    End Class

    Public Class VB6CommandButton
        Inherits Button

        Public Property Picture As Image
            Get
                Return Image
            End Get
            Set(ByVal value As Image)
                Image = value
            End Set
        End Property
    End Class

    Public Class VB6PictureBox
        Inherits PictureBox

        Public Shadows Property BorderStyle As VB6BorderStyleConstants
            Get
                Return CType(CInt(MyBase.BorderStyle), VB6BorderStyleConstants)
            End Get
            Set(ByVal value As VB6BorderStyleConstants)
                MyBase.BorderStyle = CType(CInt(value), System.Windows.Forms.BorderStyle)
            End Set
        End Property
    End Class

    Public Class VB6Menu
        Inherits ToolStripMenuItem
    End Class

    Public Class VB6MainMenu
        Inherits MenuStrip
    End Class

    Public Class VB6UserControl
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private m_align As VBRUN.AlignConstants

        Public Property Align As VBRUN.AlignConstants
            Get
                Return m_align
            End Get
            Set(ByVal value As VBRUN.AlignConstants)
                m_align = value
                Select Case value
                    Case VBRUN.AlignConstants.vbAlignTop : Dock = DockStyle.Top
                    Case VBRUN.AlignConstants.vbAlignBottom : Dock = DockStyle.Bottom
                    Case VBRUN.AlignConstants.vbAlignLeft : Dock = DockStyle.Left
                    Case VBRUN.AlignConstants.vbAlignRight : Dock = DockStyle.Right
                    Case Else : Dock = DockStyle.None
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Only stored here; nothing is painted to a persistent image as VB6 AutoRedraw does.
        ''' </summary>
        Public Property AutoRedraw As Boolean

        Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Drawn line (VB6 Line control), coordinates in twips on its Container.</summary>
    Public Class VB6Line
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private m_container As Control

        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form
        Public Property X1 As Single
        Public Property X2 As Single
        Public Property Y1 As Single
        Public Property Y2 As Single

        Public Shadows Property Container As Control
            Get
                Return m_container
            End Get
            Set(ByVal value As Control)
                If m_container IsNot Nothing Then RemoveHandler m_container.Paint, AddressOf PaintLine
                m_container = value
                If value IsNot Nothing Then
                    AddHandler value.Paint, AddressOf PaintLine
                    value.Invalidate()
                End If
            End Set
        End Property

        Private Sub PaintLine(ByVal sender As Object, ByVal e As PaintEventArgs)
            Using p As New Pen(SystemColors.WindowText)
                ' Coordinates are divided by a fixed 15 twips per pixel, where VB6 uses the
                ' screen's twips per pixel, which is 15 only at 96 dpi.
                e.Graphics.DrawLine(p, X1 / 15, Y1 / 15, X2 / 15, Y2 / 15)
            End Using
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            If m_container IsNot Nothing Then m_container.Invalidate()
        End Sub
    End Class

End Namespace

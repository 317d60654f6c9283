' Stand-in for the VB6 migration runtime (VBLibrary): the MSFlexGrid control, on a DataGridView.
Namespace VBLibrary

    ''' <summary>Per-column value reached as grid.ColWidth(i), grid.ColAlignment(i), grid.FixedAlignment(i).</summary>
    Public Class VB6GridColumnValues

        Private ReadOnly m_get As Func(Of Integer, Integer)
        Private ReadOnly m_set As Action(Of Integer, Integer)

        Friend Sub New(ByVal getter As Func(Of Integer, Integer), ByVal setter As Action(Of Integer, Integer))
            m_get = getter
            m_set = setter
        End Sub

        Default Public Property Item(ByVal Index As Integer) As Integer
            Get
                Return m_get(Index)
            End Get
            Set(ByVal value As Integer)
                m_set(Index, value)
            End Set
        End Property

    End Class

    ''' <summary>VB6 MSFlexGrid. Row 0 is the header row (the DataGridView column headers);
    ''' row r (r >= 1) is DataGridView row r - 1. Heights, tops and widths are in twips.</summary>
    Public Class VB6MSFlexGrid
        Inherits DataGridView

        Private m_row As Integer
        Private m_col As Integer
        Private m_gridColor As Color

        Public Shadows Event Click()
        Public Event DblClick()

        Public Sub New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            AllowUserToResizeColumns = False
            Me.ReadOnly = True
            RowHeadersVisible = False
            MultiSelect = False
            MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        End Sub

        ' ------------------------------------------------ designer settings (mostly stored)

        Public Property AllowBigSelection As Boolean
        Public Property Appearance As MSFlexGridLib.AppearanceSettings
        Public Property FocusRect As MSFlexGridLib.FocusRectSettings
        Public Property GridLines As MSFlexGridLib.GridLineSettings
        Public Property GridLinesFixed As MSFlexGridLib.GridLineSettings
        Public Property HighLight As MSFlexGridLib.HighLightSettings
        ''' <summary>
        ''' FixedCols, GridLineWidth and FormatString are only stored here, and nothing reads them.
        ''' In MSFlexGrid they keep columns fixed, set the grid line width, and set header texts,
        ''' widths and alignments.
        ''' </summary>
        Public Property FixedCols As Integer
        Public Property GridLineWidth As Integer
        Public Property FormatString As String
        ''' <summary>Stored only: painting never stops (a designer sets False and nothing resets it).</summary>
        Public Property Redraw As Boolean = True
        Public Property GridColorFixed As Color

        Public Property AllowUserResizing As MSFlexGridLib.AllowUserResizeSettings
            Get
                Return If(AllowUserToResizeColumns, MSFlexGridLib.AllowUserResizeSettings.flexResizeColumns, MSFlexGridLib.AllowUserResizeSettings.flexResizeNone)
            End Get
            Set(ByVal value As MSFlexGridLib.AllowUserResizeSettings)
                AllowUserToResizeColumns = (CInt(value) And 1) <> 0
            End Set
        End Property

        Public Shadows Property BorderStyle As MSFlexGridLib.BorderStyleSettings
            Get
                Return If(MyBase.BorderStyle = System.Windows.Forms.BorderStyle.None, MSFlexGridLib.BorderStyleSettings.flexBorderNone, MSFlexGridLib.BorderStyleSettings.flexBorderSingle)
            End Get
            Set(ByVal value As MSFlexGridLib.BorderStyleSettings)
                MyBase.BorderStyle = If(value = MSFlexGridLib.BorderStyleSettings.flexBorderNone, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Shadows Property ScrollBars As MSFlexGridLib.ScrollBarsSettings
            Get
                Return CType(CInt(MyBase.ScrollBars), MSFlexGridLib.ScrollBarsSettings)
            End Get
            Set(ByVal value As MSFlexGridLib.ScrollBarsSettings)
                MyBase.ScrollBars = CType(CInt(value), System.Windows.Forms.ScrollBars)
            End Set
        End Property

        Public Shadows Property SelectionMode As MSFlexGridLib.SelectionModeSettings
            Get
                Return If(MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect, MSFlexGridLib.SelectionModeSettings.flexSelectionByRow, MSFlexGridLib.SelectionModeSettings.flexSelectionFree)
            End Get
            Set(ByVal value As MSFlexGridLib.SelectionModeSettings)
                MyBase.SelectionMode = If(value = MSFlexGridLib.SelectionModeSettings.flexSelectionByRow, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        ' Color.Empty means "keep the default" for every colour below.
        Public Shadows Property GridColor As Color
            Get
                Return m_gridColor
            End Get
            Set(ByVal value As Color)
                m_gridColor = value
                If Not value.IsEmpty Then MyBase.GridColor = value
            End Set
        End Property

        Public Property BackColorBkg As Color
            Get
                Return BackgroundColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then BackgroundColor = value
            End Set
        End Property

        Public Property BackColorFixed As Color
            Get
                Return ColumnHeadersDefaultCellStyle.BackColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then ColumnHeadersDefaultCellStyle.BackColor = value
            End Set
        End Property

        Public Property ForeColorFixed As Color
            Get
                Return ColumnHeadersDefaultCellStyle.ForeColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then ColumnHeadersDefaultCellStyle.ForeColor = value
            End Set
        End Property

        Public Property BackColorSel As Color
            Get
                Return DefaultCellStyle.SelectionBackColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then DefaultCellStyle.SelectionBackColor = value
            End Set
        End Property

        Public Property ForeColorSel As Color
            Get
                Return DefaultCellStyle.SelectionForeColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then DefaultCellStyle.SelectionForeColor = value
            End Set
        End Property

        ' ------------------------------------------------ twips geometry

        Public Shadows Property Height As Integer
            Get
                Return MyBase.Height * 15
            End Get
            Set(ByVal value As Integer)
                ' Twips are fixed here at 15 per pixel, whereas VB6 scales by the screen's twips
                ' per pixel, which is 15 only at 96 DPI.
                MyBase.Height = Math.Max(0, CInt(value / 15))
            End Set
        End Property

        Public Shadows Property Top As Integer
            Get
                Return MyBase.Top * 15
            End Get
            Set(ByVal value As Integer)
                MyBase.Top = CInt(value / 15)
            End Set
        End Property

        ' ------------------------------------------------ rows, columns, cells

        ''' <summary>Row count including the header row 0.</summary>
        Public Shadows Property Rows As Integer
            Get
                Return MyBase.RowCount + 1
            End Get
            Set(ByVal value As Integer)
                MyBase.RowCount = Math.Max(0, value - 1)
                If m_row > MyBase.RowCount Then m_row = MyBase.RowCount
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return ColumnCount
            End Get
            Set(ByVal value As Integer)
                ColumnCount = value
                For Each c As DataGridViewColumn In Columns
                    c.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return m_row
            End Get
            Set(ByVal value As Integer)
                ' Row and Col are only stored, with no range check, and the current cell and the
                ' selection do not move. MSFlexGrid raises an error for a row outside 0 to Rows -
                ' 1 and makes (Row, Col) the current cell.
                m_row = value
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return m_col
            End Get
            Set(ByVal value As Integer)
                m_col = value
            End Set
        End Property

        ''' <summary>Text of the cell (Row, Col); row 0 holds the headers.</summary>
        Public Shadows Property Text As String
            Get
                If m_row = 0 Then Return Columns(m_col).HeaderText
                Return Convert.ToString(MyBase.Rows(m_row - 1).Cells(m_col).Value)
            End Get
            Set(ByVal value As String)
                If m_row = 0 Then
                    Columns(m_col).HeaderText = value
                Else
                    MyBase.Rows(m_row - 1).Cells(m_col).Value = value
                End If
            End Set
        End Property

        ''' <summary>Selects row Row from column Col to ColSel.</summary>
        Public WriteOnly Property ColSel As Integer
            Set(ByVal value As Integer)
                If m_row < 1 OrElse m_row > MyBase.RowCount Then Exit Property
                ClearSelection()
                Dim r As DataGridViewRow = MyBase.Rows(m_row - 1)
                For c As Integer = Math.Min(m_col, value) To Math.Max(m_col, value)
                    r.Cells(c).Selected = True
                Next
                If MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then r.Selected = True
            End Set
        End Property

        ''' <summary>Empties every data cell; the row count and the header texts stay.</summary>
        Public Sub Clear()
            ' Unlike this stub, MSFlexGrid's Clear empties the fixed cells as well.
            For Each r As DataGridViewRow In MyBase.Rows
                For Each c As DataGridViewCell In r.Cells
                    c.Value = Nothing
                Next
            Next
        End Sub

        ''' <summary>Twips.</summary>
        Public ReadOnly Property ColWidth As VB6GridColumnValues
            Get
                Return New VB6GridColumnValues(Function(i) Columns(i).Width * 15, AddressOf SetColWidth)
            End Get
        End Property

        Private Sub SetColWidth(ByVal Index As Integer, ByVal value As Integer)
            ' A width of 0 hides the column in MSFlexGrid but still leaves a narrow visible column
            ' here. A width of -1 does not restore the default width here, unlike in MSFlexGrid.
            Columns(Index).Width = Math.Max(2, CInt(value / 15))
        End Sub

        Public ReadOnly Property ColAlignment As VB6GridColumnValues
            Get
                Return New VB6GridColumnValues(Function(i) FlexAlignment(Columns(i).DefaultCellStyle.Alignment), AddressOf SetColAlignment)
            End Get
        End Property

        Private Sub SetColAlignment(ByVal Index As Integer, ByVal value As Integer)
            Columns(Index).DefaultCellStyle.Alignment = GridAlignment(value)
        End Sub

        Public ReadOnly Property FixedAlignment As VB6GridColumnValues
            Get
                Return New VB6GridColumnValues(Function(i) FlexAlignment(Columns(i).HeaderCell.Style.Alignment), AddressOf SetFixedAlignment)
            End Get
        End Property

        Private Sub SetFixedAlignment(ByVal Index As Integer, ByVal value As Integer)
            Columns(Index).HeaderCell.Style.Alignment = GridAlignment(value)
        End Sub

        ' flex: 0 left-top, 1 left-center, 2 left-bottom, 3 center-top, 4 center-center,
        ' 5 center-bottom, 6 right-top, 7 right-center, 8 right-bottom, 9 general.
        Private Shared ReadOnly s_alignments() As DataGridViewContentAlignment = {
            DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft,
            DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter,
            DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight}

        Private Shared Function GridAlignment(ByVal flex As Integer) As DataGridViewContentAlignment
            If flex < 0 OrElse flex > 8 Then Return DataGridViewContentAlignment.NotSet
            Return s_alignments(flex)
        End Function

        Private Shared Function FlexAlignment(ByVal a As DataGridViewContentAlignment) As Integer
            Dim i As Integer = Array.IndexOf(s_alignments, a)
            Return If(i < 0, 9, i)
        End Function

        ' ------------------------------------------------ events: Row and Col follow the clicked cell

        Protected Overrides Sub OnCellMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            m_row = e.RowIndex + 1
            m_col = e.ColumnIndex
            RaiseEvent Click()
        End Sub

        Protected Overrides Sub OnCellMouseDoubleClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseDoubleClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            m_row = e.RowIndex + 1
            m_col = e.ColumnIndex
            RaiseEvent DblClick()
        End Sub

    End Class

End Namespace

' Stand-in for the ComponentOne C1FlexGrid control (only the members the program calls), drawn
' by a DataGridView. Rows are numbered like the original: the fixed rows come first (with
' Rows.Fixed = 1, row 0 is the header row holding the column captions), then the data rows.

Namespace C1.Win.C1FlexGrid

    Public Enum AllowDraggingEnum
        None
    End Enum

    Public Enum AllowSortingEnum
        Free
        None
    End Enum

    Public Enum FocusRectEnum
        Solid
    End Enum

    Public Enum SelectionModeEnum
        [Default]
        Row
    End Enum

    Public Enum SubtotalPositionEnum
        BelowData
    End Enum

    Public Class CellRange
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            r1 = row : r2 = row : c1 = col : c2 = col
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs

        Public ReadOnly OldRange As CellRange
        Public ReadOnly NewRange As CellRange

        Public Sub New(ByVal oldRange As CellRange, ByVal newRange As CellRange)
            Me.OldRange = oldRange
            Me.NewRange = newRange
        End Sub
    End Class

    Public Delegate Sub RangeEventHandler(ByVal sender As Object, ByVal e As RangeEventArgs)

    Public Class CellStyle
        Private ReadOnly mOwner As CellStyleCollection
        Private mBackColor As Color = Color.Empty

        Friend Sub New(ByVal owner As CellStyleCollection)
            mOwner = owner
        End Sub

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(ByVal value As Color)
                mBackColor = value
                mOwner.Apply()
            End Set
        End Property
    End Class

    ' The style string of the designer is kept as given; the colours come from BackColor.
    Public Class CellStyleCollection
        Public ReadOnly Property Fixed As CellStyle
        Public ReadOnly Property Normal As CellStyle
        Public ReadOnly Property StyleInfo As String
        Friend Grid As C1FlexGrid

        Public Sub New(ByVal styleInfo As String)
            Me.StyleInfo = styleInfo
            Fixed = New CellStyle(Me)
            Normal = New CellStyle(Me)
        End Sub

        Friend Sub Apply()
            If Grid IsNot Nothing Then Grid.ApplyStyles()
        End Sub
    End Class

    Public Class Column
        Private ReadOnly mGrid As C1FlexGrid
        Private ReadOnly mCol As DataGridViewColumn

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal col As DataGridViewColumn)
            mGrid = grid
            mCol = col
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return mCol.Index
            End Get
        End Property

        Public Property Name As String
            Get
                Return mCol.Name
            End Get
            Set(ByVal value As String)
                mCol.Name = value
            End Set
        End Property

        ' The text of the column's cell in the fixed (header) row.
        Public Property Caption As String
            Get
                Return mCol.HeaderText
            End Get
            Set(ByVal value As String)
                mCol.HeaderText = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mCol.Width
            End Get
            Set(ByVal value As Integer)
                ' A negative width gives the column its minimum width here, whereas in C1FlexGrid
                ' a width of -1 means the grid's default column width.
                mCol.Width = Math.Max(value, mCol.MinimumWidth)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mCol.Visible
            End Get
            Set(ByVal value As Boolean)
                mCol.Visible = value
                mGrid.ApplyColumnLayout()
            End Set
        End Property

        Public Property Format As String
            Get
                Return mCol.DefaultCellStyle.Format
            End Get
            Set(ByVal value As String)
                mCol.DefaultCellStyle.Format = value
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly mGrid As C1FlexGrid
        Private mFixed As Integer = 1

        Friend Sub New(ByVal grid As C1FlexGrid)
            mGrid = grid
        End Sub

        Public Property Count As Integer
            Get
                Return mGrid.View.ColumnCount
            End Get
            Set(ByVal value As Integer)
                Dim cols As DataGridViewColumnCollection = mGrid.View.Columns
                Do While cols.Count < value
                    cols.Add(New DataGridViewTextBoxColumn())
                Loop
                Do While cols.Count > value
                    cols.RemoveAt(cols.Count - 1)
                Loop
                mGrid.ApplyColumnLayout()
            End Set
        End Property

        ' Fixed columns are frozen at the left and painted with the fixed style.
        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(ByVal value As Integer)
                mFixed = value
                mGrid.ApplyColumnLayout()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return New Column(mGrid, mGrid.View.Columns(index))
            End Get
        End Property

        ' Nothing when no column has that name.
        Default Public ReadOnly Property Item(ByVal name As String) As Column
            Get
                For Each col As DataGridViewColumn In mGrid.View.Columns
                    If String.Compare(col.Name, name, True) = 0 Then Return New Column(mGrid, col)
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly mGrid As C1FlexGrid
        Private mFixed As Integer = 1

        Friend Sub New(ByVal grid As C1FlexGrid)
            mGrid = grid
        End Sub

        ' Fixed rows included.
        Public Property Count As Integer
            Get
                Return mFixed + mGrid.View.RowCount
            End Get
            Set(ByVal value As Integer)
                If value < mFixed Then mFixed = value
                mGrid.ApplyFixedRows()
                mGrid.SetDataRowCount(value - mFixed)
            End Set
        End Property

        ' Changing the number of fixed rows keeps the total row count.
        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(ByVal value As Integer)
                Dim total As Integer = Count
                mFixed = value
                Count = Math.Max(total, value)
            End Set
        End Property

        Public Property DefaultSize As Integer
            Get
                Return mGrid.View.RowTemplate.Height
            End Get
            ' At least the height the grid needs to draw a line of text.
            Set(ByVal value As Integer)
                mGrid.View.RowTemplate.Height = Math.Max(value, mGrid.View.Font.Height + 6)
            End Set
        End Property

        ''' <summary>
        ''' Adds a data row but returns nothing, whereas C1FlexGrid's Rows.Add returns the new Row.
        ''' </summary>
        Public Sub Add()
            mGrid.SetDataRowCount(mGrid.View.RowCount + 1)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            mGrid.RemoveDataRow(index - mFixed)
        End Sub
    End Class

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly View As New DataGridView
        Private ReadOnly mRows As RowCollection
        Private ReadOnly mCols As ColumnCollection
        Private mStyles As New CellStyleCollection("")
        Private mColumnInfo As String = ""
        Private mAllowEditing As Boolean = True
        Private mAllowSorting As AllowSortingEnum = AllowSortingEnum.Free
        Private mSelectionMode As SelectionModeEnum = SelectionModeEnum.Default
        Private mExtendLastCol As Boolean
        Private mBorderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.Light3D
        Private mMouseRow As Integer = -1
        Private mLastRow As Integer = -1
        Private mLastCol As Integer = -1
        Private mQuiet As Boolean

        Public Event AfterRowColChange As RangeEventHandler

        ''' <summary>
        ''' AllowDragging, FocusRect, ShowSort and SubtotalPosition are only stored and change
        ''' nothing the grid draws or allows, unlike C1FlexGrid, where they govern dragging, the
        ''' focus rectangle, the sort glyph and where subtotal rows go.
        ''' </summary>
        Public Property AllowDragging As AllowDraggingEnum
        Public Property FocusRect As FocusRectEnum
        Public Property ShowSort As Boolean = True
        Public Property SubtotalPosition As SubtotalPositionEnum
        Public Property StyleInfo As String = ""

        Public Sub New()
            mRows = New RowCollection(Me)
            mCols = New ColumnCollection(Me)
            With View
                .Dock = DockStyle.Fill
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .RowHeadersVisible = False
                .MultiSelect = False
                .EnableHeadersVisualStyles = False
                .BackgroundColor = SystemColors.Window
                .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            End With
            Controls.Add(View)
            mStyles.Grid = Me
            AddHandler View.CurrentCellChanged, AddressOf View_CurrentCellChanged
            AddHandler View.MouseMove, AddressOf View_Mouse
            AddHandler View.MouseDown, AddressOf View_Mouse
            AddHandler View.MouseLeave, Sub(s, e) mMouseRow = -1
            ' A click on the cursor row reports a cursor the grid put there itself (see SetDataRowCount).
            AddHandler View.Click, Sub(s, e)
                                       NoteCursor(True, False)
                                       OnClick(e)
                                   End Sub
            AddHandler View.DoubleClick, Sub(s, e) OnDoubleClick(e)
            ' The original's defaults: 10 columns and 50 rows, one of each fixed.
            mCols.Count = 10
            mRows.Count = 50
            ApplySettings()
        End Sub

        Public ReadOnly Property Rows As RowCollection
            Get
                Return mRows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return mCols
            End Get
        End Property

        ' Cells of fixed rows hold the column captions.
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                ' Every fixed row reads and writes the same column header text, and a value set
                ' there is kept only as its string, unlike C1FlexGrid, where each fixed row has
                ' its own cells holding any object.
                If row < mRows.Fixed Then Return View.Columns(col).HeaderText
                Return View.Rows(row - mRows.Fixed).Cells(col).Value
            End Get
            Set(ByVal value As Object)
                If row < mRows.Fixed Then
                    View.Columns(col).HeaderText = If(value Is Nothing, "", value.ToString())
                Else
                    View.Rows(row - mRows.Fixed).Cells(col).Value = value
                End If
            End Set
        End Property

        ' The cursor row, or -1 when there is none.
        Public ReadOnly Property Row As Integer
            Get
                If View.CurrentCell Is Nothing Then Return -1
                Return View.CurrentCell.RowIndex + mRows.Fixed
            End Get
        End Property

        ' The other end of the selected rows (shift+click in row selection), or Row.
        Public ReadOnly Property RowSel As Integer
            Get
                Dim rows As List(Of Integer) = View.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index + mRows.Fixed).ToList()
                If rows.Count < 2 OrElse Not rows.Contains(Row) Then Return Row
                Return If(Row = rows.Min(), rows.Max(), rows.Min())
            End Get
        End Property

        ' The row under the mouse, or -1 when the mouse is on no row.
        Public ReadOnly Property MouseRow As Integer
            Get
                Return mMouseRow
            End Get
        End Property

        Public Property ColumnInfo As String
            Get
                Return mColumnInfo
            End Get
            Set(ByVal value As String)
                mColumnInfo = value
                ColumnInfoReader.Apply(Me, value)
            End Set
        End Property

        Public Property Styles As CellStyleCollection
            Get
                Return mStyles
            End Get
            Set(ByVal value As CellStyleCollection)
                mStyles = value
                mStyles.Grid = Me
                ApplyStyles()
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return mAllowEditing
            End Get
            Set(ByVal value As Boolean)
                mAllowEditing = value
                ApplySettings()
            End Set
        End Property

        Public Property AllowSorting As AllowSortingEnum
            Get
                Return mAllowSorting
            End Get
            Set(ByVal value As AllowSortingEnum)
                mAllowSorting = value
                ApplyColumnLayout()
            End Set
        End Property

        Public Property SelectionMode As SelectionModeEnum
            Get
                Return mSelectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                mSelectionMode = value
                ApplySettings()
            End Set
        End Property

        ' The last visible column takes the remaining width.
        Public Property ExtendLastCol As Boolean
            Get
                Return mExtendLastCol
            End Get
            Set(ByVal value As Boolean)
                mExtendLastCol = value
                ApplyColumnLayout()
            End Set
        End Property

        Public Shadows Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As Util.BaseControls.BorderStyleEnum)
                mBorderStyle = value
                ApplySettings()
            End Set
        End Property

        ' Searches column col from rowStart down for a cell whose text equals strFind
        ' (fullMatch) or starts with it; with wrap the search goes on from the first data row.
        ' Returns the row, or -1.
        Public Function FindRow(ByVal strFind As String, ByVal rowStart As Integer, ByVal col As Integer, ByVal caseSensitive As Boolean, ByVal fullMatch As Boolean, ByVal wrap As Boolean) As Integer
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim first As Integer = Math.Max(rowStart, mRows.Fixed)
            For pass As Integer = 0 To If(wrap, 1, 0)
                Dim startAt As Integer = If(pass = 0, first, mRows.Fixed)
                Dim stopAt As Integer = If(pass = 0, mRows.Count - 1, first - 1)
                For r As Integer = startAt To stopAt
                    Dim v As Object = Item(r, col)
                    Dim text As String = If(v Is Nothing, "", v.ToString())
                    If (fullMatch AndAlso String.Equals(text, strFind, cmp)) OrElse (Not fullMatch AndAlso text.StartsWith(strFind, cmp)) Then
                        Return r
                    End If
                Next
            Next
            Return -1
        End Function

        ' Moves the cursor to the cell (to the row's first visible cell when col is hidden).
        Public Shadows Sub [Select](ByVal row As Integer, ByVal col As Integer)
            If Not View.Columns(col).Visible Then col = VisibleColumns()(0).Index
            View.CurrentCell = View.Rows(row - mRows.Fixed).Cells(col)
        End Sub

        ' The drawing view is never bound, and Mono's view drops its cursor on a new binding context
        ' (one is made above it when a form with a list box first shows), so it is not told of one.
        Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
        End Sub

        ' The grid's context menu is the drawing view's.
        Protected Overrides Sub OnContextMenuChanged(ByVal e As EventArgs)
            MyBase.OnContextMenuChanged(e)
            View.ContextMenu = ContextMenu
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Sub SetDataRowCount(ByVal n As Integer)
            Dim hadCursor As Boolean = View.CurrentCell IsNot Nothing
            mQuiet = True
            Try
                If n < View.RowCount Then
                    Do While View.RowCount > n
                        View.Rows.RemoveAt(View.RowCount - 1)
                    Loop
                ElseIf n > View.RowCount Then
                    If View.ColumnCount = 0 Then Return
                    View.Rows.Add(n - View.RowCount)
                End If
                ' Like the original, a grid with data rows has its cursor on one of them.
                If View.CurrentCell Is Nothing AndAlso View.RowCount > 0 AndAlso VisibleColumns().Count > 0 Then
                    View.CurrentCell = View.Rows(0).Cells(VisibleColumns()(0).Index)
                End If
                ' A cursor put on the rows here is not noted, so the first click on it reports it.
                If hadCursor OrElse View.CurrentCell Is Nothing Then NoteCursor(False, False)
            Finally
                mQuiet = False
            End Try
        End Sub

        ' The removal moves the cursor to another row: reported once, after the removal.
        Friend Sub RemoveDataRow(ByVal index As Integer)
            mQuiet = True
            Try
                View.Rows.RemoveAt(index)
            Finally
                mQuiet = False
            End Try
            NoteCursor(True, True)
        End Sub

        Private Function VisibleColumns() As List(Of DataGridViewColumn)
            Return View.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        End Function

        Friend Sub ApplyFixedRows()
            ' Only one header line is shown however many rows are fixed, unlike C1FlexGrid, which
            ' draws each fixed row as a row of its own.
            View.ColumnHeadersVisible = mRows.Fixed > 0
        End Sub

        Friend Sub ApplySettings()
            View.ReadOnly = Not mAllowEditing
            View.SelectionMode = If(mSelectionMode = SelectionModeEnum.Row, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            View.MultiSelect = mSelectionMode = SelectionModeEnum.Row
            View.BorderStyle = If(mBorderStyle = Util.BaseControls.BorderStyleEnum.FixedSingle, System.Windows.Forms.BorderStyle.FixedSingle, System.Windows.Forms.BorderStyle.Fixed3D)
        End Sub

        Friend Sub ApplyColumnLayout()
            Dim lastVisible As DataGridViewColumn = VisibleColumns().LastOrDefault()
            For Each col As DataGridViewColumn In View.Columns
                col.SortMode = If(mAllowSorting = AllowSortingEnum.None, DataGridViewColumnSortMode.NotSortable, DataGridViewColumnSortMode.Automatic)
                col.AutoSizeMode = If(mExtendLastCol AndAlso col Is lastVisible, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
                col.Frozen = col.Index < mCols.Fixed
            Next
            ApplyStyles()
        End Sub

        Friend Sub ApplyStyles()
            If Not mStyles.Fixed.BackColor.IsEmpty Then
                View.ColumnHeadersDefaultCellStyle.BackColor = mStyles.Fixed.BackColor
            End If
            If Not mStyles.Normal.BackColor.IsEmpty Then
                View.DefaultCellStyle.BackColor = mStyles.Normal.BackColor
            End If
            For Each col As DataGridViewColumn In View.Columns
                col.DefaultCellStyle.BackColor = If(col.Index < mCols.Fixed, View.ColumnHeadersDefaultCellStyle.BackColor, Color.Empty)
            Next
        End Sub

        Private Sub View_Mouse(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim hit As DataGridView.HitTestInfo = View.HitTest(e.X, e.Y)
            Select Case hit.Type
                Case DataGridViewHitTestType.Cell, DataGridViewHitTestType.RowHeader
                    mMouseRow = hit.RowIndex + mRows.Fixed
                Case DataGridViewHitTestType.ColumnHeader
                    mMouseRow = If(mRows.Fixed > 0, 0, -1)
                Case Else
                    mMouseRow = -1
            End Select
        End Sub

        Private Sub View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not mQuiet Then NoteCursor(True, False)
        End Sub

        ' Notes the cursor cell; raises AfterRowColChange (when asked) if it has moved, or always
        ' with force (the rows under the cursor changed).
        Friend Sub NoteCursor(ByVal raise As Boolean, ByVal force As Boolean)
            Dim r As Integer = Row
            Dim c As Integer = If(View.CurrentCell Is Nothing, -1, View.CurrentCell.ColumnIndex)
            If r = mLastRow AndAlso c = mLastCol AndAlso Not force Then Return
            Dim oldRange As New CellRange(mLastRow, mLastCol)
            mLastRow = r
            mLastCol = c
            If raise Then RaiseEvent AfterRowColChange(Me, New RangeEventArgs(oldRange, New CellRange(r, c)))
        End Sub

    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls

    Public Enum BorderStyleEnum
        Light3D
        FixedSingle
    End Enum

End Namespace

' Stand-in for the ComponentOne C1FlexGrid tree grid, which no registry here serves: only the members that
' dlgSelect_Budget and its designer use. Row 0 is the fixed caption row; the rows beneath are cells by
' (row, col), optionally tree nodes with a level. A DataGridView inside draws the visible rows; selecting one
' sets Row, and double-clicking a node with children folds or unfolds it.
Imports System.ComponentModel

Namespace Util.BaseControls
    ''' <summary>
    ''' C1FlexGrid's BorderStyleEnum has more members; this stub keeps only None and XpThemes.
    ''' </summary>
    Public Enum BorderStyleEnum
        None
        XpThemes
    End Enum
End Namespace

''' <summary>
''' Only two of C1FlexGrid's selection modes exist here. The getter reports Default for every
''' DataGridView mode except full-row select.
''' </summary>
Public Enum SelectionModeEnum
    [Default]
    Row
End Enum

<Flags()> Public Enum TreeStyleFlags
    None = 0
    Lines = 1
    Symbols = 2
    ButtonBar = 4
    Leaf = 8
End Enum

Public Class RowColEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' No constructor sets these fields, so they are always 0 here. In C1FlexGrid, the event
    ''' arguments carry the event's row and column.
    ''' </summary>
    Public ReadOnly Row As Integer
    Public ReadOnly Col As Integer
End Class

''' <summary>
''' Unlike C1FlexGrid's RangeEventArgs, this one carries no range.
''' </summary>
Public Class RangeEventArgs
    Inherits EventArgs
End Class

Public Class CellStyle
    Public BackColor As Color = Color.Empty
End Class

Public Class Row
    Public Height As Integer = -1
    Friend Level As Integer
    Friend Collapsed As Boolean
    Friend ReadOnly Cells As New Dictionary(Of Integer, Object)
    Friend Style As CellStyle

    Public ReadOnly Property StyleNew() As CellStyle
        Get
            If Style Is Nothing Then Style = New CellStyle
            Return Style
        End Get
    End Property
End Class

Public Class RowCollection
    Private ReadOnly grid As C1FlexGrid
    Private ReadOnly items As New List(Of Row)

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Row
        Get
            Return items(index)
        End Get
    End Property

    Public Property Count() As Integer
        Get
            Return items.Count
        End Get
        Set(ByVal value As Integer)
            If value < items.Count Then items.RemoveRange(value, items.Count - value)
            Do While items.Count < value
                items.Add(New Row)
            Loop
            grid.SyncRows()
        End Set
    End Property

    ' The designer's row height; the inner grid sizes its rows to its font, as Mono draws no text in a shorter row.
    Public DefaultSize As Integer

    Public Function InsertNode(ByVal index As Integer, ByVal level As Integer) As Row
        Dim node As New Row With {.Level = level}
        items.Insert(index, node)
        grid.SyncRows()
        Return node
    End Function
End Class

Public Class Column
    Private ReadOnly grid As C1FlexGrid
    Private ReadOnly index As Integer
    Private _width As Integer = -1
    Private _dataType As Type

    Friend Sub New(ByVal grid As C1FlexGrid, ByVal index As Integer)
        Me.grid = grid
        Me.index = index
    End Sub

    Public Format As String

    ' The caption is the column's cell in the fixed row 0.
    Public Property Caption() As String
        Get
            Return CStr(grid(0, index))
        End Get
        Set(ByVal value As String)
            grid(0, index) = value
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal value As Integer)
            _width = value
            grid.SyncColumn(index)
        End Set
    End Property

    Public Property DataType() As Type
        Get
            Return _dataType
        End Get
        Set(ByVal value As Type)
            _dataType = value
            grid.SyncColumn(index)
        End Set
    End Property
End Class

Public Class ColumnCollection
    Private ReadOnly grid As C1FlexGrid
    Private ReadOnly items As New List(Of Column)

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Column
        Get
            Return items(index)
        End Get
    End Property

    Public Property Count() As Integer
        Get
            Return items.Count
        End Get
        Set(ByVal value As Integer)
            If value < items.Count Then items.RemoveRange(value, items.Count - value)
            Do While items.Count < value
                items.Add(New Column(grid, items.Count))
            Loop
            grid.SyncColumns()
        End Set
    End Property
End Class

Public Class GridTree
    Private ReadOnly grid As C1FlexGrid

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    Public Column As Integer
    ''' <summary>
    ''' Style, LineStyle and LineColor are stored but never read, so no tree lines or symbols are
    ''' drawn as C1FlexGrid draws them. Only Column is used, for the text indent.
    ''' </summary>
    Public Style As TreeStyleFlags
    Public LineStyle As System.Drawing.Drawing2D.DashStyle
    Public LineColor As Color

    ''' <summary>Shows the outline down to level: nodes at that level and deeper are folded.</summary>
    Public Sub Show(ByVal level As Integer)
        For i As Integer = 1 To grid.Rows.Count - 1
            grid.Rows(i).Collapsed = grid.Rows(i).Level >= level
        Next
        grid.SyncRows()
    End Sub
End Class

Public Class C1FlexGrid
    Inherits Control
    Implements ISupportInitialize

    Friend WithEvents View As New DataGridView
    Private ReadOnly shown As New List(Of Integer)
    Private syncing As Boolean
    ''' <summary>
    ''' Row is read-only in this stub and follows only the user's selection. C1FlexGrid's Row can
    ''' also be set to move the cursor.
    ''' </summary>
    Private _row As Integer = -1

    Public ReadOnly Rows As RowCollection
    Public ReadOnly Cols As ColumnCollection
    Public ReadOnly Tree As GridTree
    ''' <summary>
    ''' ColumnInfo and StyleInfo are plain fields that nothing reads. C1FlexGrid applies the column
    ''' layout and styles that such strings describe.
    ''' </summary>
    Public ColumnInfo As String
    Public StyleInfo As String
    ''' <summary>
    ''' Nothing reads BorderStyle, so unlike in C1FlexGrid it changes no border.
    ''' </summary>
    Public BorderStyle As Util.BaseControls.BorderStyleEnum

    Public Sub New()
        View.Dock = DockStyle.Fill
        View.ReadOnly = True
        View.AllowUserToAddRows = False
        View.AllowUserToDeleteRows = False
        View.AllowUserToResizeRows = False
        View.RowHeadersVisible = False
        View.MultiSelect = False
        Controls.Add(View)
        Rows = New RowCollection(Me)
        Cols = New ColumnCollection(Me)
        Tree = New GridTree(Me)
        Rows.Count = 1
    End Sub

    ''' <summary>The selected row; -1 while no row is selected.</summary>
    Public ReadOnly Property Row() As Integer
        Get
            Return _row
        End Get
    End Property

    Public Property SelectionMode() As SelectionModeEnum
        Get
            Return If(View.SelectionMode = DataGridViewSelectionMode.FullRowSelect, SelectionModeEnum.Row, SelectionModeEnum.Default)
        End Get
        Set(ByVal value As SelectionModeEnum)
            View.SelectionMode = If(value = SelectionModeEnum.Row, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
        End Set
    End Property

    ''' <summary>A cell; a value set below the caption row takes the column's DataType when it has one.</summary>
    Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
        Get
            Dim value As Object = Nothing
            Rows(row).Cells.TryGetValue(col, value)
            Return value
        End Get
        Set(ByVal value As Object)
            Dim type As Type = Cols(col).DataType
            If row > 0 AndAlso type IsNot Nothing AndAlso value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
                value = Convert.ChangeType(value, type)
            End If
            Rows(row).Cells(col) = value
            If row = 0 Then
                SyncColumn(col)
            ElseIf shown.Contains(row) Then
                View(col, shown.IndexOf(row)).Value = CellText(row, col)
            End If
        End Set
    End Property

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        MyBase.OnBackColorChanged(e)
        View.BackgroundColor = BackColor
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Friend Sub SyncColumns()
        syncing = True
        View.Columns.Clear()
        For i As Integer = 0 To Cols.Count - 1
            View.Columns.Add(New DataGridViewTextBoxColumn)
            SyncColumn(i)
        Next
        syncing = False
        SyncRows()
    End Sub

    Friend Sub SyncColumn(ByVal index As Integer)
        If index >= View.Columns.Count Then Exit Sub
        Dim wasSyncing As Boolean = syncing
        syncing = True
        Dim isCheck As Boolean = Cols(index).DataType Is GetType(Boolean)
        If isCheck <> TypeOf View.Columns(index) Is DataGridViewCheckBoxColumn Then
            View.Columns.RemoveAt(index)
            View.Columns.Insert(index, If(isCheck, New DataGridViewCheckBoxColumn, CType(New DataGridViewTextBoxColumn, DataGridViewColumn)))
        End If
        With View.Columns(index)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .HeaderText = CStr(Me(0, index))
            .Visible = Cols(index).Width <> 0
            If Cols(index).Width > 0 Then .Width = Cols(index).Width
        End With
        If Rows(0).Height > 0 Then
            View.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            View.ColumnHeadersHeight = Rows(0).Height
        End If
        syncing = wasSyncing
    End Sub

    ''' <summary>Shows the rows below the caption row that no folded node hides, keeping the selection.</summary>
    Friend Sub SyncRows()
        syncing = True
        shown.Clear()
        Dim foldedLevel As Integer = Integer.MaxValue
        For i As Integer = 1 To Rows.Count - 1
            If Rows(i).Level <= foldedLevel Then
                shown.Add(i)
                foldedLevel = If(Rows(i).Collapsed, Rows(i).Level, Integer.MaxValue)
            End If
        Next
        If View.Columns.Count > 0 Then
            View.RowCount = shown.Count
            For i As Integer = 0 To shown.Count - 1
                For col As Integer = 0 To View.Columns.Count - 1
                    View(col, i).Value = CellText(shown(i), col)
                Next
            Next
        End If
        View.ClearSelection()
        View.CurrentCell = Nothing
        If shown.Contains(_row) AndAlso View.Columns.Count > 0 Then
            View.CurrentCell = View(FirstVisibleColumn(), shown.IndexOf(_row))
        Else
            _row = -1
        End If
        syncing = False
    End Sub

    Private Function FirstVisibleColumn() As Integer
        For i As Integer = 0 To View.Columns.Count - 1
            If View.Columns(i).Visible Then Return i
        Next
        Return 0
    End Function

    Private Function NodeHasChildren(ByVal row As Integer) As Boolean
        Return row + 1 < Rows.Count AndAlso Rows(row + 1).Level > Rows(row).Level
    End Function

    ' A cell as the grid shows it: formatted, and indented by level in the tree column.
    Private Function CellText(ByVal row As Integer, ByVal col As Integer) As Object
        Dim value As Object = Me(row, col)
        If TypeOf View.Columns(col) Is DataGridViewCheckBoxColumn Then Return TypeOf value Is Boolean AndAlso CBool(value)
        Dim text As String
        If Cols(col).Format IsNot Nothing AndAlso TypeOf value Is IFormattable Then
            text = CType(value, IFormattable).ToString(Cols(col).Format, Nothing)
        ElseIf TypeOf value Is Date Then
            text = CDate(value).ToShortDateString()
        Else
            text = Convert.ToString(value)
        End If
        If col = Tree.Column Then
            text = New String(" "c, Rows(row).Level * 4) & If(NodeHasChildren(row), If(Rows(row).Collapsed, "+ ", "- "), "   ") & text
        End If
        Return text
    End Function

    Private Sub View_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles View.CellFormatting
        If e.RowIndex < 0 OrElse e.RowIndex >= shown.Count Then Exit Sub
        Dim style As CellStyle = Rows(shown(e.RowIndex)).Style
        If style IsNot Nothing AndAlso Not style.BackColor.IsEmpty Then e.CellStyle.BackColor = style.BackColor
    End Sub

    Private Sub View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles View.CurrentCellChanged
        If Not syncing AndAlso View.CurrentCell IsNot Nothing AndAlso View.CurrentCell.RowIndex < shown.Count Then
            _row = shown(View.CurrentCell.RowIndex)
        End If
    End Sub

    Private Sub View_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles View.CellDoubleClick
        If e.RowIndex < 0 OrElse e.RowIndex >= shown.Count OrElse Not NodeHasChildren(shown(e.RowIndex)) Then Exit Sub
        Rows(shown(e.RowIndex)).Collapsed = Not Rows(shown(e.RowIndex)).Collapsed
        SyncRows()
    End Sub
End Class

' Stand-in for the TenTec iGrid control, which no package registry serves: a small working grid with
' only the members the editor calls. It keeps its rows in a DataGridView inside it, which draws them;
' its cells are read-only to the user, as the editor edits times and text in its own fields.

Namespace TenTec.Windows.iGridLib

    Public Enum iGActions
        GoNextRow
    End Enum

    Public Class iGrid
        Inherits Control

        Friend ReadOnly View As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .ReadOnly = True}
        Private _lastRow As DataGridViewRow

        Public Event CellDoubleClick As EventHandler(Of iGCellDoubleClickEventArgs)
        Public Event CurRowChanged As EventHandler(Of iGCurRowChangedEventArgs)

        Public Sub New()
            View.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Controls.Add(View)
            AddHandler View.CurrentCellChanged, AddressOf OnViewCurrentCellChanged
            AddHandler View.CellDoubleClick, Sub(s, e) RaiseEvent CellDoubleClick(Me, New iGCellDoubleClickEventArgs())
            AddHandler View.KeyDown, Sub(s, e) OnKeyDown(e)
        End Sub

        ''' <summary>Adds a column whose key is the name the cells are read by.</summary>
        Public Sub AddColumn(key As String, text As String)
            View.Columns.Add(key, text)
        End Sub

        Public ReadOnly Property Rows As New iGRowCollection(Me)
        Public ReadOnly Property Cells As New iGCellCollection(Me)
        Public ReadOnly Property DefaultRow As New iGRowPattern(Me)

        Public Property CurRow As iGRow
            Get
                Return If(View.CurrentRow Is Nothing, Nothing, New iGRow(View.CurrentRow))
            End Get
            Set(value As iGRow)
                View.CurrentCell = If(value Is Nothing, Nothing, value.Cells(Math.Max(View.CurrentCellAddress.X, 0)).Cell)
            End Set
        End Property

        Public ReadOnly Property CurCell As iGCell
            Get
                Return If(View.CurrentCell Is Nothing, Nothing, New iGCell(View.CurrentCell))
            End Get
        End Property

        Public Sub PerformAction(action As iGActions)
            Dim index As Integer = View.CurrentCellAddress.Y
            If action = iGActions.GoNextRow AndAlso index >= 0 AndAlso index < View.Rows.Count - 1 Then
                View.CurrentCell = View.Rows(index + 1).Cells(View.CurrentCellAddress.X)
            End If
        End Sub

        Private Sub OnViewCurrentCellChanged(sender As Object, e As EventArgs)
            If View.CurrentRow Is _lastRow Then Return
            _lastRow = View.CurrentRow
            RaiseEvent CurRowChanged(Me, New iGCurRowChangedEventArgs())
        End Sub
    End Class

    Public Class iGRowCollection
        Implements IEnumerable

        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.View.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As iGRow
            Get
                Return New iGRow(_grid.View.Rows(index))
            End Get
        End Property

        ''' <summary>Appends a row; the current row stays as it was.</summary>
        Public Function Add() As iGRow
            Dim current As DataGridViewCell = _grid.View.CurrentCell
            Dim row As iGRow = Item(_grid.View.Rows.Add())
            If _grid.View.CurrentCell IsNot current Then _grid.View.CurrentCell = current
            Return row
        End Function

        Public Sub RemoveAt(index As Integer)
            _grid.View.Rows.RemoveAt(index)
        End Sub

        Public Sub Clear()
            _grid.View.Rows.Clear()
        End Sub

        ''' <summary>Fits each row's height to its text.</summary>
        Public Sub AutoHeight()
            _grid.View.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).ToList().GetEnumerator()
        End Function
    End Class

    Public Class iGRow
        Friend ReadOnly Row As DataGridViewRow

        Friend Sub New(row As DataGridViewRow)
            Me.Row = row
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Row.Index
            End Get
        End Property

        Public ReadOnly Property Cells As New iGRowCellCollection(Me)

        Public ReadOnly Property CellStyle As iGCellStyle
            Get
                Return New iGCellStyle(Row.DefaultCellStyle)
            End Get
        End Property

        ''' <summary>Selecting a row makes it the current row.</summary>
        Public Property Selected As Boolean
            Get
                Return Row.Selected
            End Get
            Set(value As Boolean)
                If value Then Row.DataGridView.CurrentCell = Row.Cells(Math.Max(Row.DataGridView.CurrentCellAddress.X, 0))
                Row.Selected = value
            End Set
        End Property

        Public ReadOnly Property Visible As Boolean
            Get
                Return Row.Visible
            End Get
        End Property

        ''' <summary>The rows have no children, so each is always expanded.</summary>
        Public ReadOnly Property Expanded As Boolean
            Get
                Return True
            End Get
        End Property

        Public Property Height As Integer
            Get
                Return Row.Height
            End Get
            Set(value As Integer)
                Row.Height = value
            End Set
        End Property

        Public Sub Move(newIndex As Integer)
            Dim view As DataGridView = Row.DataGridView
            view.Rows.Remove(Row)
            view.Rows.Insert(newIndex, Row)
        End Sub
    End Class

    Public Class iGRowCellCollection
        Private ReadOnly _row As iGRow

        Friend Sub New(row As iGRow)
            _row = row
        End Sub

        ''' <summary>A cell by its column's key (String) or index (Integer).</summary>
        Default Public ReadOnly Property Item(col As Object) As iGCell
            Get
                Return New iGCell(_row.Row.Cells(col))
            End Get
        End Property
    End Class

    Public Class iGCellCollection
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(rowIndex As Integer, col As Object) As iGCell
            Get
                Return _grid.Rows(rowIndex).Cells(col)
            End Get
        End Property
    End Class

    Public Class iGCell
        Friend ReadOnly Cell As DataGridViewCell

        Friend Sub New(cell As DataGridViewCell)
            Me.Cell = cell
        End Sub

        Public Property Value As Object
            Get
                Return Cell.Value
            End Get
            Set(value As Object)
                Cell.Value = value
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                Return Convert.ToString(Cell.Value)
            End Get
        End Property

        ''' <summary>Selecting a cell makes it the current cell.</summary>
        Public Property Selected As Boolean
            Get
                Return Cell.Selected
            End Get
            Set(value As Boolean)
                If value Then Cell.DataGridView.CurrentCell = Cell
                Cell.Selected = value
            End Set
        End Property

        Public ReadOnly Property Row As iGRow
            Get
                Return New iGRow(Cell.OwningRow)
            End Get
        End Property

        Public Sub EnsureVisible()
            Cell.DataGridView.FirstDisplayedScrollingRowIndex = Cell.RowIndex
        End Sub
    End Class

    Public Class iGRowPattern
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Public Property Height As Integer
            Get
                Return _grid.View.RowTemplate.Height
            End Get
            Set(value As Integer)
                _grid.View.RowTemplate.Height = value
            End Set
        End Property
    End Class

    Public Class iGCellStyle
        Private ReadOnly _style As DataGridViewCellStyle

        Friend Sub New(style As DataGridViewCellStyle)
            _style = style
        End Sub

        Public Property BackColor As Color
            Get
                Return _style.BackColor
            End Get
            Set(value As Color)
                _style.BackColor = value
            End Set
        End Property
    End Class

    Public Class iGColHdrStyle
    End Class

    Public Class iGCellDoubleClickEventArgs
        Inherits EventArgs
    End Class

    Public Class iGCurRowChangedEventArgs
        Inherits EventArgs
    End Class

    Namespace Filtering
        Public Class iGAutoFilterManager
        End Class
    End Namespace

End Namespace

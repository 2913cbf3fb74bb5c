' Stand-in for the Gizmox.WebGUI.Forms grid: keeps columns, rows and cells in memory. The host
' clicks a cell or a column header (row -1) through ClickCell; a header click sorts the rows.
Imports System.ComponentModel

Namespace Gizmox.WebGUI.Forms

    Public Class DataGridView
        Inherits Control
        Implements ISupportInitialize

        Public Property AllowDrag As Boolean
        Public Property AllowDragTargetsPropagation As Boolean
        Public Property AllowUserToAddRows As Boolean
        Public Property AllowUserToDeleteRows As Boolean
        Public Property AllowUserToResizeColumns As Boolean
        Public Property AllowUserToResizeRows As Boolean
        Public Property MultiSelect As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property RowHeadersVisible As Boolean
        Public Property ShowCellErrors As Boolean
        Public Property ShowEditingIcon As Boolean
        Public Property ShowRowErrors As Boolean
        Public Property UseInternalPaging As Boolean
        Public Property ColumnHeadersHeight As Integer
        Public Property RowHeadersWidth As Integer
        Public Property ItemsPerPage As Integer
        Public Property ColumnHeadersDefaultCellStyle As New DataGridViewCellStyle
        Public Property AlternatingRowsDefaultCellStyle As New DataGridViewCellStyle
        Public Property RowsDefaultCellStyle As New DataGridViewCellStyle
        Public Property BackgroundColor As Color
        Public Property BorderColor As BorderColor
        Public Property BorderStyle As BorderStyle
        Public Property CellBorderStyle As DataGridViewCellBorderStyle
        Public Property ColumnHeadersHeightSizeMode As DataGridViewColumnHeadersHeightSizeMode
        Public Property ScrollBars As ScrollBars
        Public Property SelectionMode As DataGridViewSelectionMode
        Public ReadOnly Property SortOrder As SortOrder
        Public ReadOnly Property RowTemplate As New DataGridViewRow
        Public ReadOnly Property Columns As New DataGridViewColumnCollection
        Public ReadOnly Property Rows As DataGridViewRowCollection

        Public Event CellClick As EventHandler(Of DataGridViewCellEventArgs)
        Public Event SortCompare As EventHandler(Of DataGridViewSortCompareEventArgs)

        Private _colunaOrdenada As DataGridViewColumn

        Public Sub New()
            Rows = New DataGridViewRowCollection(Me)
        End Sub

        Default Public ReadOnly Property Item(columnIndex As Integer, rowIndex As Integer) As DataGridViewCell
            Get
                Return Rows(rowIndex).Cells(columnIndex)
            End Get
        End Property

        ''' <summary>
        ''' This is an empty body, so row heights never change. The real grid resizes its rows to
        ''' fit their contents.
        ''' </summary>
        Public Sub AutoResizeRows()
        End Sub

        ''' <summary>A user's click on a cell; rowIndex -1 is the column header, which also sorts.</summary>
        Public Sub ClickCell(columnIndex As Integer, rowIndex As Integer)
            RaiseEvent CellClick(Me, New DataGridViewCellEventArgs(columnIndex, rowIndex))
            If rowIndex = -1 AndAlso Columns(columnIndex).SortMode <> DataGridViewColumnSortMode.NotSortable Then
                Sort(Columns(columnIndex))
            End If
        End Sub

        ''' <summary>
        ''' Ascending on a new column, then alternating. Each comparison is offered to SortCompare with
        ''' the rows' current indices; a descending sort reverses the result. Equal rows keep their order.
        ''' </summary>
        Private Sub Sort(column As DataGridViewColumn)
            _SortOrder = If(column Is _colunaOrdenada AndAlso _SortOrder = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
            _colunaOrdenada = column
            Dim sinal As Integer = If(_SortOrder = SortOrder.Descending, -1, 1)
            Dim comparador = Comparer(Of Integer).Create(
                Function(i1, i2)
                    Dim e As New DataGridViewSortCompareEventArgs(column, i1, i2)
                    RaiseEvent SortCompare(Me, e)
                    If Not e.Handled Then
                        e.SortResult = String.Compare(CStr(Rows(i1).Cells(column.Index).Value), CStr(Rows(i2).Cells(column.Index).Value))
                    End If
                    Return sinal * e.SortResult
                End Function)
            Rows.Reorder(Enumerable.Range(0, Rows.Count).OrderBy(Function(i) i, comparador).ToList())
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class DataGridViewColumnCollection
        Inherits ObjectModel.Collection(Of DataGridViewColumn)

        Public Sub AddRange(ParamArray columns() As DataGridViewColumn)
            For Each c In columns
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DataGridViewColumn)
            MyBase.InsertItem(index, item)
            For i = 0 To Count - 1
                Me(i).Index = i
            Next
        End Sub
    End Class

    Public Class DataGridViewRowCollection
        Implements IEnumerable(Of DataGridViewRow)

        Private ReadOnly _grid As DataGridView
        Private _rows As New List(Of DataGridViewRow)

        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As DataGridViewRow
            Get
                Return _rows(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        ''' <summary>Adds a row with a cell per column, filled from values in column order; returns its index.</summary>
        Public Function Add(ParamArray values() As Object) As Integer
            Dim row As New DataGridViewRow
            For i = 0 To _grid.Columns.Count - 1
                row.Cells.Add(New DataGridViewCell With {.Value = If(i < values.Length, values(i), Nothing)})
            Next
            _rows.Add(row)
            Return _rows.Count - 1
        End Function

        Public Sub Clear()
            _rows.Clear()
        End Sub

        Friend Sub Reorder(ordem As List(Of Integer))
            _rows = ordem.Select(Function(i) _rows(i)).ToList()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of DataGridViewRow) Implements IEnumerable(Of DataGridViewRow).GetEnumerator
            Return _rows.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class DataGridViewColumn
        Public Property Index As Integer = -1
        Public Property AutoSizeMode As DataGridViewAutoSizeColumnMode
        Public Property DefaultCellStyle As New DataGridViewCellStyle
        Public Property HeaderText As String = ""
        Public Property MinimumWidth As Integer
        Public Property Name As String = ""
        Public Property [ReadOnly] As Boolean
        Public Property SortMode As DataGridViewColumnSortMode
        Public Property ToolTipText As String = ""
        Public Property Visible As Boolean = True
        Public Property Width As Integer = 100
    End Class

    Public Class DataGridViewTextBoxColumn
        Inherits DataGridViewColumn
    End Class

    Public Class DataGridViewRow
        Public ReadOnly Property Cells As New List(Of DataGridViewCell)
        Public Property DefaultCellStyle As New DataGridViewCellStyle
        Public Property Tag As Object
    End Class

    Public Class DataGridViewCell
        Public Property Value As Object
        Public Property ToolTipText As String = ""
        Public Property Tag As Object
    End Class

    Public Class DataGridViewCellStyle
        Public Property Alignment As DataGridViewContentAlignment
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property SelectionBackColor As Color
        Public Property SelectionForeColor As Color
        Public Property Font As Font
        Public Property FormatProvider As IFormatProvider
        Public Property WrapMode As DataGridViewTriState
        Public Property Padding As Padding
    End Class

    Public Class DataGridViewCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property ColumnIndex As Integer
        Public ReadOnly Property RowIndex As Integer

        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            Me.ColumnIndex = columnIndex
            Me.RowIndex = rowIndex
        End Sub
    End Class

    Public Class DataGridViewSortCompareEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As DataGridViewColumn
        Public ReadOnly Property RowIndex1 As Integer
        Public ReadOnly Property RowIndex2 As Integer
        Public Property SortResult As Integer
        Public Property Handled As Boolean

        Public Sub New(column As DataGridViewColumn, rowIndex1 As Integer, rowIndex2 As Integer)
            Me.Column = column
            Me.RowIndex1 = rowIndex1
            Me.RowIndex2 = rowIndex2
        End Sub
    End Class

    Public Enum SortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum DataGridViewContentAlignment
        NotSet
        MiddleLeft
        MiddleCenter
        MiddleRight
    End Enum

    Public Enum DataGridViewTriState
        NotSet
        [True]
        [False]
    End Enum

    Public Enum DataGridViewColumnHeadersHeightSizeMode
        EnableResizing
        DisableResizing
        AutoSize
    End Enum

    Public Enum DataGridViewAutoSizeColumnMode
        NotSet
        None
        AllCells
        Fill
    End Enum

    Public Enum DataGridViewSelectionMode
        CellSelect
        FullRowSelect
    End Enum

    Public Enum DataGridViewCellBorderStyle
        [Single]
        None
    End Enum

    Public Enum DataGridViewColumnSortMode
        Automatic
        NotSortable
    End Enum

End Namespace

' Stands in for GridEXRow, GridEXCell and the ColumnActionEventArgs/ColumnActionEventHandler of the Janus GridEX control.

''' <summary>A data row of the grid, in the grid's current (filtered and sorted) order.</summary>
Public Class GridEXRow
    Private ReadOnly Grid As GridEX

    Friend Sub New(grid As GridEX, viewRow As DataGridViewRow)
        Me.Grid = grid
        Position = viewRow.Index
        DataRow = viewRow.DataBoundItem
    End Sub

    ''' <summary>The position of the row in the grid.</summary>
    Public ReadOnly Property Position As Integer
    ''' <summary>The row index in the grid; the same as Position, as the grid has no group rows.</summary>
    Public ReadOnly Property RowIndex As Integer
        Get
            Return Position
        End Get
    End Property
    ''' <summary>The bound item: a DataRowView when the grid shows a DataTable.</summary>
    Public ReadOnly Property DataRow As Object

    Public ReadOnly Property RowType As RowType
        Get
            Return RowType.Record
        End Get
    End Property

    Public ReadOnly Property Cells(columnKey As String) As GridEXCell
        Get
            Return Cells(Grid.RootTable.Columns(columnKey).Index)
        End Get
    End Property

    Public ReadOnly Property Cells(columnIndex As Integer) As GridEXCell
        Get
            Dim col As GridEXColumn = Grid.RootTable.Columns(columnIndex)
            Dim drv As DataRowView = TryCast(DataRow, DataRowView)
            If drv IsNot Nothing Then Return New GridEXCell(col, drv(col.DataMember))
            Return New GridEXCell(col, Grid.View.Rows(Position).Cells(col.ViewColumn.Index).Value)
        End Get
    End Property
End Class

Public Class GridEXCell
    Friend Sub New(column As GridEXColumn, value As Object)
        Me.Column = column
        Me.Value = value
    End Sub

    Public ReadOnly Property Column As GridEXColumn
    Public ReadOnly Property Value As Object
End Class

Public Delegate Sub ColumnActionEventHandler(sender As Object, e As ColumnActionEventArgs)

Public Class ColumnActionEventArgs
    Inherits EventArgs

    Public Sub New(column As GridEXColumn)
        Me.Column = column
    End Sub

    Public ReadOnly Property Column As GridEXColumn
End Class

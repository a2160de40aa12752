' Stands in for GridEXTable, GridEXColumnCollection, GridEXColumn, GridEXFormatStyle and GridEXFormatCondition of the Janus GridEX control.

''' <summary>The column layout of the grid: columns, totals row, row header width, tooltips and row colours.</summary>
Public Class GridEXTable
    Private xGrid As GridEX
    Private xTotalRow As InheritableBoolean
    Private xRowHeaderWidth As Integer = 50
    Private xCellToolTip As CellToolTip

    Public Sub New()
        Columns = New GridEXColumnCollection(Me)
    End Sub

    Public ReadOnly Property Columns As GridEXColumnCollection
    Public ReadOnly Property FormatConditions As New List(Of GridEXFormatCondition)

    Public Property TotalRow As InheritableBoolean
        Get
            Return xTotalRow
        End Get
        Set(value As InheritableBoolean)
            xTotalRow = value
            If xGrid IsNot Nothing Then xGrid.LayoutChanged()
        End Set
    End Property

    Public Property RowHeaderWidth As Integer
        Get
            Return xRowHeaderWidth
        End Get
        Set(value As Integer)
            xRowHeaderWidth = value
            If xGrid IsNot Nothing Then xGrid.View.RowHeadersWidth = Math.Max(value, 4)
        End Set
    End Property

    Public Property CellToolTip As CellToolTip
        Get
            Return xCellToolTip
        End Get
        Set(value As CellToolTip)
            xCellToolTip = value
            If xGrid IsNot Nothing Then xGrid.View.ShowCellToolTips = (value = CellToolTip.Text)
        End Set
    End Property

    ''' <summary>The grid showing this table, or Nothing.</summary>
    Friend Property Grid As GridEX
        Get
            Return xGrid
        End Get
        Set(value As GridEX)
            xGrid = value
            If value IsNot Nothing Then
                value.View.RowHeadersWidth = Math.Max(xRowHeaderWidth, 4)
                value.View.ShowCellToolTips = (xCellToolTip = CellToolTip.Text)
            End If
        End Set
    End Property
End Class

Public Class GridEXColumnCollection
    Implements IEnumerable(Of GridEXColumn)

    Private ReadOnly Table As GridEXTable
    Private ReadOnly List As New List(Of GridEXColumn)

    Friend Sub New(table As GridEXTable)
        Me.Table = table
    End Sub

    Default Public ReadOnly Property Item(key As String) As GridEXColumn
        Get
            Return List.First(Function(c) c.Key = key)
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As GridEXColumn
        Get
            Return List(index)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    Public Function Contains(key As String) As Boolean
        Return List.Exists(Function(c) c.Key = key)
    End Function

    ''' <summary>Adds a column bound to the data field of the same name.</summary>
    Public Function Add(key As String) As GridEXColumn
        Dim col As New GridEXColumn(Table, key)
        List.Add(col)
        If Table.Grid IsNot Nothing Then Table.Grid.AddViewColumn(col)
        Return col
    End Function

    Friend Function IndexOf(col As GridEXColumn) As Integer
        Return List.IndexOf(col)
    End Function

    Public Function GetEnumerator() As IEnumerator(Of GridEXColumn) Implements IEnumerable(Of GridEXColumn).GetEnumerator
        Return List.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return List.GetEnumerator()
    End Function
End Class

''' <summary>One grid column; it shows the data field DataMember through a DataGridView column.</summary>
Public Class GridEXColumn
    Private ReadOnly Table As GridEXTable
    Private xDataMember As String
    Private xCaption As String
    Private xVisible As Boolean = True
    Private xWidth As Integer = 100
    Private xSelectableCells As SelectableCells = SelectableCells.All
    Private xAggregateFunction As AggregateFunction

    ''' <summary>The DataGridView column that shows this column while its table is on a grid.</summary>
    Friend ViewColumn As DataGridViewColumn

    Friend Sub New(table As GridEXTable, key As String)
        Me.Table = table
        Me.Key = key
        xDataMember = key
        xCaption = key
    End Sub

    Public ReadOnly Property Key As String
    Public Property FilterRowComparison As ConditionOperator = ConditionOperator.Equal
    Public Property FormatString As String = ""
    Public Property TotalFormatString As String = ""
    Public ReadOnly Property GroupRowStyle As New GridEXFormatStyle
    Public ReadOnly Property CellStyle As New GridEXFormatStyle

    Public ReadOnly Property Index As Integer
        Get
            Return Table.Columns.IndexOf(Me)
        End Get
    End Property

    Public Property DataMember As String
        Get
            Return xDataMember
        End Get
        Set(value As String)
            xDataMember = value
            ApplyToView()
        End Set
    End Property

    Public Property Caption As String
        Get
            Return xCaption
        End Get
        Set(value As String)
            xCaption = value
            ApplyToView()
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return xVisible
        End Get
        Set(value As Boolean)
            xVisible = value
            ApplyToView()
        End Set
    End Property

    Public Property Width As Integer
        Get
            Return xWidth
        End Get
        Set(value As Integer)
            xWidth = value
            ApplyToView()
        End Set
    End Property

    Public Property SelectableCells As SelectableCells
        Get
            Return xSelectableCells
        End Get
        Set(value As SelectableCells)
            xSelectableCells = value
            ApplyToView()
        End Set
    End Property

    Public Property AggregateFunction As AggregateFunction
        Get
            Return xAggregateFunction
        End Get
        Set(value As AggregateFunction)
            xAggregateFunction = value
            If Table.Grid IsNot Nothing Then Table.Grid.LayoutChanged()
        End Set
    End Property

    ''' <summary>The type code of the bound data field, Empty while the grid has no DataTable holding it.</summary>
    Public ReadOnly Property DataTypeCode As TypeCode
        Get
            Dim dt As DataTable = If(Table.Grid Is Nothing, Nothing, TryCast(Table.Grid.DataSource, DataTable))
            If dt Is Nothing OrElse Not dt.Columns.Contains(xDataMember) Then Return TypeCode.Empty
            Return Type.GetTypeCode(dt.Columns(xDataMember).DataType)
        End Get
    End Property

    ''' <summary>Copies caption, field, visibility, width and read-only state to the DataGridView column.
    ''' A Boolean column is the row's check box, which the grid ticks on a click (GridEX.View_CellClick).</summary>
    Friend Sub ApplyToView()
        If ViewColumn Is Nothing Then Exit Sub
        ViewColumn.HeaderText = xCaption
        ViewColumn.DataPropertyName = xDataMember
        ViewColumn.Visible = xVisible
        ViewColumn.MinimumWidth = 2
        ViewColumn.Width = Math.Max(xWidth, 2)
        ViewColumn.FillWeight = Math.Max(xWidth, 1)
        ViewColumn.ReadOnly = xSelectableCells = SelectableCells.None OrElse TypeOf ViewColumn Is DataGridViewCheckBoxColumn
        If Table.Grid IsNot Nothing Then Table.Grid.LayoutChanged()
    End Sub
End Class

Public Class GridEXFormatStyle
    Public Property FontName As String
    Public Property FontSize As Single
    Public Property Appearance As Appearance
    Public Property TextAlignment As TextAlignment
    Public Property BackColor As Color
    Public Property ForeColor As Color
End Class

''' <summary>Colours the cells of the rows whose Column value meets the condition: the whole row, or only TargetColumn.</summary>
Public Class GridEXFormatCondition
    Public Sub New(column As GridEXColumn, conditionOperator As ConditionOperator, value1 As Object, value2 As Object)
        Me.Column = column
        Me.ConditionOperator = conditionOperator
        Me.Value1 = value1
        Me.Value2 = value2
    End Sub

    Public ReadOnly Property Column As GridEXColumn
    Public ReadOnly Property ConditionOperator As ConditionOperator
    Public ReadOnly Property Value1 As Object
    Public ReadOnly Property Value2 As Object
    Public ReadOnly Property FormatStyle As New GridEXFormatStyle
    Public Property TargetColumn As GridEXColumn

    Friend Function Matches(row As DataRowView) As Boolean
        Dim v As Object = row(Column.DataMember)
        If ConditionOperator = ConditionOperator.Contains Then Return Convert.ToString(v).Contains(Convert.ToString(Value1))
        If IsDBNull(v) Then Return False
        Dim c As Integer = CompareValues(v, Value1)
        Select Case ConditionOperator
            Case ConditionOperator.Equal : Return c = 0
            Case ConditionOperator.NotEqual : Return c <> 0
            Case ConditionOperator.GreaterThan : Return c > 0
            Case ConditionOperator.GreaterThanOrEqualTo : Return c >= 0
            Case ConditionOperator.LessThan : Return c < 0
            Case ConditionOperator.LessThanOrEqualTo : Return c <= 0
            Case ConditionOperator.Between : Return c >= 0 AndAlso CompareValues(v, Value2) <= 0
        End Select
        Return False
    End Function

    ''' <summary>Numbers compare as numbers, anything else as text.</summary>
    Private Shared Function CompareValues(a As Object, b As Object) As Integer
        If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
        Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture)
    End Function
End Class

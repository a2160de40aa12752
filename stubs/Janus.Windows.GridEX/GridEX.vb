' Stands in for the Janus GridEX grid control (Janus.Windows.GridEX.GridEX), built on a WinForms DataGridView.

''' <summary>
''' A grid showing its DataSource (a DataTable) through RootTable's columns, with a filter row above it
''' (FilterMode.Automatic), column sorting by header click, a totals row (AggregateFunction of the columns),
''' a Boolean column as the rows' check box, and the format conditions of RootTable as row colours.
''' </summary>
Public Class GridEX
    Inherits UserControl
    Implements ISupportInitialize

    Public Event SelectionChanged As EventHandler
    Public Event CellValueChanged As ColumnActionEventHandler

    Friend WithEvents View As GridView
    Private ReadOnly FilterPanel As New Panel With {.Dock = DockStyle.Top, .Height = 24}
    Private WithEvents TotalPanel As New Panel With {.Dock = DockStyle.Top, .Height = 24, .Visible = False}
    Private WithEvents FilterTimer As New Timer With {.Interval = 50}
    Private ReadOnly FilterBoxes As New List(Of TextBox)
    Private ReadOnly xBuiltInTexts As New Dictionary(Of GridEXBuiltInText, String)
    Private xRootTable As GridEXTable
    Private xDataSource As Object
    ''' <summary>The grid's own view of its table (not its shared DefaultView), when the filter row has filtered it.</summary>
    Private FilteredView As DataView
    Private xFilterMode As FilterMode = FilterMode.Automatic
    Private xTotalRow As InheritableBoolean
    Private xTotalRowPosition As TotalRowPosition
    Private xRowHeaders As InheritableBoolean
    Private xColumnAutoResize As Boolean

    Public Sub New()
        View = New GridView(Me)
        View.Dock = DockStyle.Fill
        View.AutoGenerateColumns = False
        View.AllowUserToAddRows = False
        View.AllowUserToDeleteRows = False
        View.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        View.MultiSelect = False
        Controls.Add(View)
        Controls.Add(TotalPanel)
        Controls.Add(FilterPanel)
    End Sub

    Public Property BuiltInTexts(key As GridEXBuiltInText) As String
        Get
            Dim s As String = Nothing
            xBuiltInTexts.TryGetValue(key, s)
            Return s
        End Get
        Set(value As String)
            xBuiltInTexts(key) = value
        End Set
    End Property

    ''' <summary>
    ''' Kept but never read, so the grid looks like a plain DataGridView whatever style is set,
    ''' unlike GridEX, which draws itself in the chosen visual style.
    ''' </summary>
    Public Property VisualStyle As VisualStyle
    Public Property RowHeaderContent As RowHeaderContent
    ''' <summary>
    ''' Neither this nor RowHeaderFormatStyle is ever read, so their colours show nowhere, whereas
    ''' GridEX paints group rows and row headers with them.
    ''' </summary>
    Public ReadOnly Property GroupRowFormatStyle As New GridEXFormatStyle
    Public ReadOnly Property RowHeaderFormatStyle As New GridEXFormatStyle
    Public ReadOnly Property TotalRowFormatStyle As New GridEXFormatStyle
    Public Property FilterRowUpdateMode As FilterRowUpdateMode
    ''' <summary>Milliseconds between a typed filter text and the filtering when filtering runs while typing.</summary>
    Public Property FilterRowUpdateDelay As Integer = 50
    ''' <summary>Filters while typing, as FilterRowUpdateMode.WhenTextChanges does.</summary>
    Public Property DynamicFiltering As Boolean
    ''' <summary>
    ''' GroupTotals and GroupMode are stored only; with no group rows there are no group totals or
    ''' collapsed groups here, as GridEX would show.
    ''' </summary>
    Public Property GroupTotals As GroupTotals
    Public Property ColumnAutoSizeMode As ColumnAutoSizeMode
    ''' <summary>
    ''' Kept but unused: no group-by box is ever shown, while GridEX shows one above its rows when
    ''' this is True.
    ''' </summary>
    Public Property GroupByBoxVisible As Boolean = True
    ''' <summary>
    ''' Stored but never read: Enter always goes to EnterPressed and the current cell stays, whereas
    ''' GridEX with MoveToNextCell moves on to the next cell.
    ''' </summary>
    Public Property EnterKeyBehavior As EnterKeyBehavior
    Public Property FilterRowButtonStyle As FilterRowButtonStyle
    Public Property GroupMode As GroupMode

    Public Property RootTable As GridEXTable
        Get
            Return xRootTable
        End Get
        Set(value As GridEXTable)
            If xRootTable IsNot Nothing Then xRootTable.Grid = Nothing
            xRootTable = value
            View.Columns.Clear()
            If value IsNot Nothing Then
                value.Grid = Me
                For Each col As GridEXColumn In value.Columns
                    AddViewColumn(col)
                Next
            End If
            LayoutChanged()
        End Set
    End Property

    ''' <summary>Binding a DataTable with no RootTable builds one column per table column.</summary>
    Public Property DataSource As Object
        Get
            Return xDataSource
        End Get
        Set(value As Object)
            ClearFilter()
            xDataSource = value
            Dim dt As DataTable = TryCast(value, DataTable)
            If xRootTable Is Nothing AndAlso dt IsNot Nothing Then
                Dim t As New GridEXTable()
                For Each dc As DataColumn In dt.Columns
                    t.Columns.Add(dc.ColumnName).Caption = dc.Caption
                Next
                RootTable = t
            ElseIf xRootTable IsNot Nothing Then
                RootTable = xRootTable
            End If
            View.DataSource = If(dt Is Nothing, value, New DataView(dt))
            LayoutChanged()
        End Set
    End Property

    Public ReadOnly Property CurrentRow As GridEXRow
        Get
            If View.CurrentRow Is Nothing OrElse View.CurrentRow.Index < 0 Then Return Nothing
            Return New GridEXRow(Me, View.CurrentRow)
        End Get
    End Property

    Public ReadOnly Property RowCount As Integer
        Get
            Return View.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Counts the same rows as RowCount, since this grid has no group rows; in GridEX RowCount also
    ''' counts group rows, so the two can differ there.
    ''' </summary>
    Public ReadOnly Property RecordCount As Integer
        Get
            Return View.Rows.Count
        End Get
    End Property

    Public Property FilterMode As FilterMode
        Get
            Return xFilterMode
        End Get
        Set(value As FilterMode)
            xFilterMode = value
            If value = FilterMode.None Then ClearFilter()
            FilterPanel.Visible = value = FilterMode.Automatic
        End Set
    End Property

    Public Property TotalRow As InheritableBoolean
        Get
            Return xTotalRow
        End Get
        Set(value As InheritableBoolean)
            xTotalRow = value
            LayoutChanged()
        End Set
    End Property

    Public Property TotalRowPosition As TotalRowPosition
        Get
            Return xTotalRowPosition
        End Get
        Set(value As TotalRowPosition)
            xTotalRowPosition = value
            TotalPanel.Dock = If(value = TotalRowPosition.TopFixed, DockStyle.Top, DockStyle.Bottom)
        End Set
    End Property

    Public Property RowHeaders As InheritableBoolean
        Get
            Return xRowHeaders
        End Get
        Set(value As InheritableBoolean)
            xRowHeaders = value
            View.RowHeadersVisible = value <> InheritableBoolean.False
        End Set
    End Property

    ''' <summary>True fits the columns into the grid's width, in proportion to their widths.</summary>
    Public Property ColumnAutoResize As Boolean
        Get
            Return xColumnAutoResize
        End Get
        Set(value As Boolean)
            xColumnAutoResize = value
            View.AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
        End Set
    End Property

    ''' <summary>Sizes each column to its content (FitColumns) or to its header (FitHeader).</summary>
    Public Sub AutoSizeColumns()
        If xRootTable Is Nothing Then Exit Sub
        Dim mode As DataGridViewAutoSizeColumnMode = If(ColumnAutoSizeMode = ColumnAutoSizeMode.FitHeader,
            DataGridViewAutoSizeColumnMode.ColumnHeader, DataGridViewAutoSizeColumnMode.AllCells)
        For Each col As GridEXColumn In xRootTable.Columns
            If col.ViewColumn IsNot Nothing Then col.Width = col.ViewColumn.GetPreferredWidth(mode, True)
        Next
    End Sub

    ''' <summary>The grid has no group rows, so there is nothing to expand or collapse.</summary>
    Public Sub ExpandGroups()
    End Sub

    ''' <summary>
    ''' Does nothing either, where GridEX collapses its group rows.
    ''' </summary>
    Public Sub CollapseGroups()
    End Sub

    ''' <summary>Commits a pending cell edit to the data source and redraws the grid.</summary>
    Public Sub UpdateData()
        View.EndEdit()
        If xDataSource IsNot Nothing AndAlso BindingContext IsNot Nothing Then BindingContext(View.DataSource).EndCurrentEdit()
        View.Refresh()
        LayoutChanged()
    End Sub

    Public Function GetRows() As GridEXRow()
        Return View.Rows.Cast(Of DataGridViewRow)().Select(Function(r) New GridEXRow(Me, r)).ToArray()
    End Function

    ''' <summary>The rows whose check box (the first Boolean column) is ticked.</summary>
    Public Function GetCheckedRows() As GridEXRow()
        If xRootTable Is Nothing Then Return New GridEXRow() {}
        Dim sel As GridEXColumn = xRootTable.Columns.FirstOrDefault(Function(c) c.DataTypeCode = TypeCode.Boolean)
        If sel Is Nothing Then Return New GridEXRow() {}
        Return GetRows().Where(Function(r) TypeOf r.Cells(sel.Index).Value Is Boolean AndAlso CBool(r.Cells(sel.Index).Value)).ToArray()
    End Function

    ''' <summary>The total of a column over the rows shown: the sum of its numbers, or the count of its non-empty values.</summary>
    Private Function GetTotal(column As GridEXColumn, aggregateFunction As AggregateFunction) As Object
        Dim values = GetRows().Select(Function(r) r.Cells(column.Index).Value).Where(Function(v) Not IsDBNull(v) AndAlso Convert.ToString(v) <> "")
        Select Case aggregateFunction
            Case AggregateFunction.Sum : Return values.Where(Function(v) IsNumeric(v)).Sum(Function(v) CDec(v))
            Case AggregateFunction.ValueCount : Return values.Count()
        End Select
        Return Nothing
    End Function

    Public Shadows Function Focus() As Boolean
        Return View.Focus()
    End Function

    Public Shadows Sub [Select]()
        View.Select()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        SuspendLayout()
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        ResumeLayout()
    End Sub

    ''' <summary>Shows a column through a DataGridView column: a check box for a Boolean field, else text.</summary>
    Friend Sub AddViewColumn(col As GridEXColumn)
        Dim vc As DataGridViewColumn
        If col.DataTypeCode = TypeCode.Boolean Then vc = New DataGridViewCheckBoxColumn() Else vc = New DataGridViewTextBoxColumn()
        vc.Name = col.Key
        vc.SortMode = DataGridViewColumnSortMode.Automatic
        vc.Tag = col
        col.ViewColumn = vc
        col.ApplyToView()
        View.Columns.Add(vc)
        LayoutChanged()
    End Sub

    ''' <summary>Rebuilds the filter row's boxes and redraws the totals after a change of columns, data or totals.</summary>
    Friend Sub LayoutChanged()
        Dim cols As List(Of GridEXColumn) = If(xRootTable Is Nothing, New List(Of GridEXColumn), xRootTable.Columns.Where(Function(c) c.Visible).ToList())
        If Not FilterBoxes.Select(Function(b) b.Tag).SequenceEqual(cols) Then
            ClearFilter()
            For Each b As TextBox In FilterBoxes
                FilterPanel.Controls.Remove(b)
                b.Dispose()
            Next
            FilterBoxes.Clear()
            For Each col As GridEXColumn In cols
                Dim b As New TextBox With {.Tag = col, .Name = "Filter_" & col.Key}
                AddHandler b.TextChanged, AddressOf FilterBox_TextChanged
                AddHandler b.KeyDown, AddressOf FilterBox_KeyDown
                AddHandler b.Leave, Sub() ApplyFilter()
                FilterBoxes.Add(b)
                FilterPanel.Controls.Add(b)
            Next
        End If
        PlaceFilterBoxes()
        TotalPanel.Visible = xTotalRow = InheritableBoolean.True OrElse (xRootTable IsNot Nothing AndAlso xRootTable.TotalRow = InheritableBoolean.True)
        TotalPanel.Invalidate()
        Invalidate()
    End Sub

    Private Sub PlaceFilterBoxes()
        For Each b As TextBox In FilterBoxes
            Dim vc As DataGridViewColumn = DirectCast(b.Tag, GridEXColumn).ViewColumn
            Dim r As Rectangle = If(vc Is Nothing OrElse vc.Index < 0, Rectangle.Empty, View.GetColumnDisplayRectangle(vc.Index, False))
            b.Visible = r.Width > 0
            b.SetBounds(r.Left, 0, r.Width, FilterPanel.Height)
        Next
    End Sub

    Private Sub FilterBox_TextChanged(sender As Object, e As EventArgs)
        If FilterRowUpdateMode = FilterRowUpdateMode.WhenTextChanges OrElse DynamicFiltering Then
            FilterTimer.Stop()
            FilterTimer.Interval = Math.Max(1, FilterRowUpdateDelay)
            FilterTimer.Start()
        End If
    End Sub

    Private Sub FilterBox_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then ApplyFilter()
    End Sub

    Private Sub FilterTimer_Tick(sender As Object, e As EventArgs) Handles FilterTimer.Tick
        FilterTimer.Stop()
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' Shows only the rows meeting every filled filter box: a Contains column holds the text, a numeric
    ''' column equals the number, any other column equals the text.
    ''' </summary>
    Private Sub ApplyFilter()
        Dim dt As DataTable = TryCast(xDataSource, DataTable)
        ' Only a DataTable source is filtered, so with any other source the filter row has no
        ' effect, while GridEX filters the rows of any bound source itself.
        If dt Is Nothing Then Exit Sub
        Dim parts As New List(Of String)
        For Each b As TextBox In FilterBoxes.Where(Function(x) x.Text <> "")
            Dim col As GridEXColumn = DirectCast(b.Tag, GridEXColumn)
            If Not dt.Columns.Contains(col.DataMember) Then Continue For
            Dim field As String = "[" & col.DataMember.Replace("\", "\\").Replace("]", "\]") & "]"
            Dim t As String = b.Text.Replace("'", "''")
            Dim num As Double
            If col.FilterRowComparison = ConditionOperator.Contains Then
                Dim pattern As String = String.Concat(t.Select(Function(ch) If("*%[]".Contains(ch), "[" & ch & "]", ch.ToString())))
                parts.Add("CONVERT(" & field & ", 'System.String') LIKE '%" & pattern & "%'")
            ElseIf IsNumericType(dt.Columns(col.DataMember).DataType) AndAlso Double.TryParse(b.Text, num) Then
                parts.Add(field & " = " & num.ToString(CultureInfo.InvariantCulture))
            Else
                parts.Add("CONVERT(" & field & ", 'System.String') = '" & t & "'")
            End If
        Next
        If parts.Count = 0 AndAlso FilteredView Is Nothing Then Exit Sub
        DirectCast(View.DataSource, DataView).RowFilter = String.Join(" AND ", parts)
        FilteredView = If(parts.Count = 0, Nothing, View.DataSource)
        LayoutChanged()
    End Sub

    Private Sub ClearFilter()
        FilterTimer.Stop()
        For Each b As TextBox In FilterBoxes
            RemoveHandler b.TextChanged, AddressOf FilterBox_TextChanged
            b.Text = ""
            AddHandler b.TextChanged, AddressOf FilterBox_TextChanged
        Next
        If FilteredView IsNot Nothing Then FilteredView.RowFilter = ""
        FilteredView = Nothing
    End Sub

    Private Shared Function IsNumericType(t As Type) As Boolean
        Select Case Type.GetTypeCode(t)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return True
        End Select
        Return False
    End Function

    ''' <summary>The text of a value under a column's format string.</summary>
    Friend Shared Function FormatValue(value As Object, format As String) As String
        If format <> "" AndAlso TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(format, Nothing)
        Return Convert.ToString(value)
    End Function

    Private Sub TotalPanel_Paint(sender As Object, e As PaintEventArgs) Handles TotalPanel.Paint
        If TotalRowFormatStyle.BackColor <> Color.Empty Then e.Graphics.Clear(TotalRowFormatStyle.BackColor)
        If xRootTable Is Nothing Then Exit Sub
        For Each col As GridEXColumn In xRootTable.Columns
            If col.AggregateFunction = AggregateFunction.None OrElse col.ViewColumn Is Nothing OrElse col.ViewColumn.Index < 0 Then Continue For
            Dim r As Rectangle = View.GetColumnDisplayRectangle(col.ViewColumn.Index, False)
            If r.Width <= 0 Then Continue For
            Dim total As Object = GetTotal(col, col.AggregateFunction)
            TextRenderer.DrawText(e.Graphics, FormatValue(total, If(col.AggregateFunction = AggregateFunction.Sum, col.TotalFormatString, "")),
                                  Font, New Rectangle(r.Left, 0, r.Width, TotalPanel.Height), ForeColor,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
        Next
    End Sub

    Private Sub View_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles View.CellFormatting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim col As GridEXColumn = TryCast(View.Columns(e.ColumnIndex).Tag, GridEXColumn)
        If col Is Nothing Then Exit Sub
        If col.CellStyle.ForeColor <> Color.Empty Then e.CellStyle.ForeColor = col.CellStyle.ForeColor
        If col.CellStyle.BackColor <> Color.Empty Then e.CellStyle.BackColor = col.CellStyle.BackColor
        If col.FormatString <> "" AndAlso TypeOf e.Value Is IFormattable Then
            e.Value = FormatValue(e.Value, col.FormatString)
            e.FormattingApplied = True
        End If
        Dim row As DataRowView = TryCast(View.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If row Is Nothing OrElse xRootTable Is Nothing Then Exit Sub
        For Each fc As GridEXFormatCondition In xRootTable.FormatConditions
            If (fc.TargetColumn Is Nothing OrElse fc.TargetColumn Is col) AndAlso fc.Matches(row) Then
                If fc.FormatStyle.ForeColor <> Color.Empty Then e.CellStyle.ForeColor = fc.FormatStyle.ForeColor
                If fc.FormatStyle.BackColor <> Color.Empty Then e.CellStyle.BackColor = fc.FormatStyle.BackColor
            End If
        Next
    End Sub

    ''' <summary>RowHeaderContent.Text numbers the rows in the row header.</summary>
    Private Sub View_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles View.RowPostPaint
        If RowHeaderContent <> RowHeaderContent.Text OrElse Not View.RowHeadersVisible Then Exit Sub
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), View.Font, View.GetCellDisplayRectangle(-1, e.RowIndex, False),
                              View.RowHeadersDefaultCellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
    End Sub

    ''' <summary>A click on a row's check box ticks or clears it in the data at once.</summary>
    Private Sub View_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles View.CellClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not TypeOf View.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then Exit Sub
        Dim col As GridEXColumn = DirectCast(View.Columns(e.ColumnIndex).Tag, GridEXColumn)
        Dim row As DataRowView = TryCast(View.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If row Is Nothing Then Exit Sub
        row(col.DataMember) = Not (TypeOf row(col.DataMember) Is Boolean AndAlso CBool(row(col.DataMember)))
        row.EndEdit()
        RaiseEvent CellValueChanged(Me, New ColumnActionEventArgs(col))
        TotalPanel.Invalidate()
    End Sub

    Private Sub View_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles View.CellValueChanged
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        RaiseEvent CellValueChanged(Me, New ColumnActionEventArgs(TryCast(View.Columns(e.ColumnIndex).Tag, GridEXColumn)))
        TotalPanel.Invalidate()
    End Sub

    Private Sub View_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles View.DataError
        e.ThrowException = False
    End Sub

    Private Sub View_Layout(sender As Object, e As EventArgs) Handles View.ColumnWidthChanged, View.Scroll, View.SizeChanged,
            View.RowHeadersWidthChanged, View.DataBindingComplete, View.Sorted
        PlaceFilterBoxes()
        TotalPanel.Invalidate()
        Invalidate()
    End Sub

    Private Sub View_SelectionChanged(sender As Object, e As EventArgs) Handles View.SelectionChanged
        RaiseEvent SelectionChanged(Me, e)
    End Sub

    Private Sub View_KeyDown(sender As Object, e As KeyEventArgs) Handles View.KeyDown
        OnKeyDown(e)
    End Sub

    Private Sub View_KeyPress(sender As Object, e As KeyPressEventArgs) Handles View.KeyPress
        If e.KeyChar <> ChrW(Keys.Enter) Then OnKeyPress(e)
    End Sub

    Private Sub View_Click(sender As Object, e As EventArgs) Handles View.Click
        OnClick(e)
    End Sub

    Private Sub View_DoubleClick(sender As Object, e As EventArgs) Handles View.DoubleClick
        OnDoubleClick(e)
    End Sub

    ''' <summary>Enter on the grid is passed on as a KeyPress of Enter; the current row stays.</summary>
    Friend Sub EnterPressed()
        OnKeyPress(New KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    Friend Class GridView
        Inherits DataGridView

        Private ReadOnly Owner As GridEX

        Public Sub New(owner As GridEX)
            Me.Owner = owner
        End Sub

        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If keyData = Keys.Enter Then
                Owner.EnterPressed()
                Return True
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            If e.KeyData = Keys.Enter Then
                Owner.EnterPressed()
                Return True
            End If
            Return MyBase.ProcessDataGridViewKey(e)
        End Function
    End Class
End Class

' Wraps a GridEX grid in a user control that adds a two-condition find bar, sort and top-count
' selectors, and a toolbar for printing, .xls export and group expand or collapse. Z_L_Data binds
' a DataTable: it rebuilds the root table's columns, gives Decimal columns sum formatting, makes
' every column non-selectable and picks filter behaviour from the row count. The find, sort and
' top-count controls run no query themselves; they raise Z_SMA, and the host reads
' Top_Count_String, Z_ASC_String, the sort flag and the find texts to build its own query. Grid
' click, double-click and key events are passed on only while the current row is a record row. The
' checked-row helpers read GetCheckedRows back as tables, joined strings, lists, arrays or sums.
Imports Janus.Windows.GridEX
Imports System.Windows.Forms
Imports System.ComponentModel

<DefaultProperty("Find_Visible")>
Partial Public Class UC_Grid
    Inherits UC_Object
    ''' <summary>
    ''' Thousands groups, at least one integer digit and up to three decimals, so 1234567.5 shows as
    ''' 1,234,567.5 and 0 shows as 0.
    ''' </summary>
    Const Format_String As String = "###,###,###,###,###,##0.###"
    ''' <summary>
    ''' Holds the last comma-separated width list given to Z_Resize_Grid.
    ''' </summary>
    Dim xSize_Grid As String
    Dim xVisible_Top_Tools As Boolean = True
    ''' <summary>
    ''' When not Nothing, the CurrentValue and CurrentDataRow getters read this row in place of the
    ''' grid's current row.
    ''' </summary>
    Dim vCurrentDataRow As GridEXRow

    ''' <summary>
    ''' Raised by the find button, by Enter in either find box, by a TOPCOUNT change and by every
    ''' Z_Sort_ASC assignment. The host is expected to rerun its query from the control's current
    ''' settings.
    ''' </summary>
    Event Z_SMA()
    ''' <summary>
    ''' Carries the new CMB_Find index.
    ''' </summary>
    Event Z_Active_Find_Changhe(ByVal SelectedIndex As Integer)

    Public Event SelectionChanged As EventHandler
    ''' <summary>
    ''' KeyDown, DoubleClick and Click are raised only while the grid's current row is a record row,
    ''' so group and total rows never reach these handlers.
    ''' </summary>
    Public Event KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Click(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Raised only for Enter on a record row, and with this control as sender rather than the inner
    ''' grid.
    ''' </summary>
    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event CellValueChanged As ColumnActionEventHandler

    Public Property Value As String

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The find bar is laid out right to left. Each control's right edge is placed on the left
        ' edge of the one before it, starting from Label1. For example, with Label1.Left = 500 and
        ' CMB_Find.Width = 120, CMB_Find.Left becomes 380.
        CMB_Find.Left = Label1.Left - CMB_Find.Width
        CMB_Type1.Left = CMB_Find.Left - CMB_Type1.Width
        txt_Find.Left = CMB_Type1.Left - txt_Find.Width

        CMB_And.Left = txt_Find.Left - CMB_And.Width
        CMB_Find2.Left = CMB_And.Left - CMB_Find2.Width
        CMB_Type2.Left = CMB_Find2.Left - CMB_Type2.Width
        txt_Find2.Left = CMB_Type2.Left - txt_Find2.Width

        ' Index 0 ("-") means there is no second condition. Moving from no selection to index 0
        ' runs CMB_And_SelectedIndexChanged, which hides the second condition's controls at
        ' start-up.
        CMB_And.Items.AddRange(New String() {"-", "AND", "OR"})
        CMB_And.SelectedIndex = 0

        ' Both operator lists use the same order, so an index means the same operator in either
        ' condition.
        CMB_Type1.Items.AddRange(New String() {"=", "LIKE", ">", "<"})
        CMB_Type2.Items.AddRange(New String() {"=", "LIKE", ">", "<"})

        CMB_Type1.SelectedIndex = 0
        CMB_Type2.SelectedIndex = 0
        ' Replaces the grid's built-in filter-operator and group-by-box captions with the fixed
        ' strings below.
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.ClearFilter) = "پاک کردن"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.BeginsWith) = "شروع عبارت"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.Contains) = "قسمتی از عبارت"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.EndsWith) = "پایان عبارت"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.EqualTo) = "برابر"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.GreaterThan) = "بزرگتر"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.GreaterThanOrEqualTo) = "بزرگتر مساوی"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.IsEmpty) = "بدون مقدار"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.IsNotEmpty) = "با مقدار"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.NotEqualTo) = "مخالف"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.LessThan) = "کوچکتر"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.LessThanOrEqualTo) = "کوچکتر مساوی"
        _JanusGrid.BuiltInTexts(GridEXBuiltInText.GroupByBoxInfoText) = "به منظور دسته بندی اطلاعات، عنوان ستون مورد نظر را به داخل این قسمت بکشید"

    End Sub
    ''' <summary>
    ''' Index 0 hides the second condition's field, operator and text. AND or OR shows them.
    ''' </summary>
    Private Sub CMB_And_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_And.SelectedIndexChanged
        Select Case CMB_And.SelectedIndex
            Case 0
                CMB_Find2.Visible = False
                CMB_Type2.Visible = False
                txt_Find2.Visible = False
            Case Else
                CMB_Find2.Visible = True
                CMB_Type2.Visible = True
                txt_Find2.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Keeps Sort_ASC and Sort_Desc opposite each other. The setter raises Z_SMA on every
    ''' assignment, even when the value does not change.
    ''' </summary>
    <DefaultValue(False)> Public Property Z_Sort_ASC() As Boolean
        Get
            Return Sort_ASC.Checked
        End Get
        Set(ByVal value As Boolean)
            Sort_ASC.Checked = value
            If value = False Then
                Sort_Desc.Checked = True
            Else
                Sort_Desc.Checked = False
            End If
            RaiseEvent Z_SMA()

        End Set
    End Property
    ''' <summary>
    ''' Write-only. It does nothing while the grid has no root table. True sets SelectableCells to
    ''' None on every column, which is what the [ReadOnly] getters test for. For False, VB's And
    ''' binds tighter than Or, so the value is All Or Cells Or Column Or (Record And Not Row).
    ''' </summary>
    <DefaultValue(True)> WriteOnly Property ReadOnlyAll() As Boolean
        Set(ByVal value As Boolean)
            If _JanusGrid.RootTable Is Nothing Then
                Exit Property
            End If
            For Each GridEX_columns1 As Janus.Windows.GridEX.GridEXColumn In _JanusGrid.RootTable.Columns
                If value = True Then
                    ' Each column is looked up again by its Key in the root table's collection,
                    ' not changed through the loop variable.
                    _JanusGrid.RootTable.Columns(GridEX_columns1.Key).SelectableCells = SelectableCells.None
                Else
                    _JanusGrid.RootTable.Columns(GridEX_columns1.Key).SelectableCells = _
                    SelectableCells.All Or SelectableCells.Cells Or SelectableCells.Column _
                                              Or SelectableCells.Record And Not SelectableCells.Row
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Each member takes the matching GridEX value, so the two enums convert to each other with
    ''' CType.
    ''' </summary>
    Public Enum VisualStyles
        Defaults = Janus.Windows.GridEX.VisualStyle.Default
        Office2003 = Janus.Windows.GridEX.VisualStyle.Office2003
        Office2007 = Janus.Windows.GridEX.VisualStyle.Office2007
        Office2010 = Janus.Windows.GridEX.VisualStyle.Office2010
        Standard = Janus.Windows.GridEX.VisualStyle.Standard
        VS2005 = Janus.Windows.GridEX.VisualStyle.VS2005
        VS2010 = Janus.Windows.GridEX.VisualStyle.VS2010
    End Enum

    ''' <summary>
    ''' Reports Standard when the inner grid is missing. The setter catches and ignores any
    ''' exception from the grid, then repaints the control.
    ''' </summary>
    <DefaultValue(GetType(VisualStyles), "VS2010")> Public Property VisualStyle() As VisualStyles
        Get
            If _JanusGrid IsNot Nothing Then
                Return CType(_JanusGrid.VisualStyle, VisualStyles)
            Else
                Return VisualStyles.Standard
            End If
        End Get
        Set(ByVal Value As VisualStyles)
            If _JanusGrid IsNot Nothing Then
                Try
                    _JanusGrid.VisualStyle = Value
                Catch ex As Exception

                End Try
            End If
            Invalidate()
        End Set
    End Property

    Public Property DataSource() As Object
        Get
            Return _JanusGrid.DataSource
        End Get
        Set(ByVal Value As Object)
            _JanusGrid.DataSource = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the current row's Position, or -1 when there is no current row. The
    ''' setter does nothing without a data source. Otherwise it moves the CurrencyManager that this
    ''' control's BindingContext gives for DataSource, and DirectCast requires that manager to be a
    ''' CurrencyManager.
    ''' </summary>
    Public Property CurrentRowIndex() As Integer
        Get
            If _JanusGrid.CurrentRow IsNot Nothing Then
                Return _JanusGrid.CurrentRow.Position
            End If
            Return -1
        End Get
        Set(ByVal Value As Integer)
            If DataSource IsNot Nothing Then
                Dim currencyManager1 As CurrencyManager = DirectCast(Me.BindingContext(DataSource), CurrencyManager)
                currencyManager1.Position = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property, so host code can write uc("Col") = True. An unknown column name
    ''' reads as False and is ignored on set.
    ''' </summary>
    Default Public Property [ReadOnly](ByVal ColumnName As String) As Boolean
        Get
            If Not _JanusGrid.RootTable.Columns.Contains(ColumnName) Then Return False
            Return _JanusGrid.RootTable.Columns(ColumnName).SelectableCells = SelectableCells.None
        End Get
        Set(ByVal Value As Boolean)
            If Not _JanusGrid.RootTable.Columns.Contains(ColumnName) Then Exit Property

            If Value Then
                _JanusGrid.RootTable.Columns(ColumnName).SelectableCells = SelectableCells.None
            Else
                _JanusGrid.RootTable.Columns(ColumnName).SelectableCells = _
                SelectableCells.All Or SelectableCells.Cells Or SelectableCells.Column _
                                          Or SelectableCells.Record And Not SelectableCells.Row
            End If

        End Set
    End Property
    ''' <summary>
    ''' Unlike the name overload, this one has no existence check, so the index must fall within the
    ''' root table's columns.
    ''' </summary>
    Default Public Property [ReadOnly](ByVal ColumnID As Integer) As Boolean
        Get
            Return _JanusGrid.RootTable.Columns(ColumnID).SelectableCells = SelectableCells.None
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                _JanusGrid.RootTable.Columns(ColumnID).SelectableCells = SelectableCells.None
            Else
                _JanusGrid.RootTable.Columns(ColumnID).SelectableCells = SelectableCells.All Or SelectableCells.Cells Or SelectableCells.Column Or SelectableCells.Record And Not SelectableCells.Row
            End If
        End Set
    End Property
    Public Property Grid() As GridEX
        Get
            Return _JanusGrid
        End Get
        Set(ByVal Value As GridEX)
            _JanusGrid = Value
        End Set
    End Property
    ''' <summary>
    ''' Shows or hides the whole find group box.
    ''' </summary>
    <DefaultValue(True)> Public Property Z_Find_Visible() As Boolean
        Get
            Return _GRP_Find.Visible
        End Get
        Set(ByVal Value As Boolean)
            _GRP_Find.Visible = Value
        End Set
    End Property
    Public Property Z_Find_Text() As String
        Get
            Return txt_Find.Text
        End Get
        Set(ByVal Value As String)
            txt_Find.Text = Value
        End Set
    End Property
    Public Property Z_Find_Text2() As String
        Get
            Return txt_Find2.Text
        End Get
        Set(ByVal Value As String)
            txt_Find2.Text = Value
        End Set
    End Property


    Public ReadOnly Property RowCount() As Integer
        Get
            Return _JanusGrid.RowCount
        End Get
    End Property
    ''' <summary>
    ''' The getter reads only the Expand item. The setter enables or disables Expand and Collapse
    ''' together.
    ''' </summary>
    Public Property Toolbar_Expand() As Boolean
        Get
            Return toolStripItemExpand.Enabled
        End Get
        Set(ByVal Value As Boolean)
            toolStripItemExpand.Enabled = Value
            toolStripItemCollaps.Enabled = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the grid's rows as GetRows gives them, not the DataTable's rows.
    ''' </summary>
    Public ReadOnly Property Rows() As GridEXRow()
        Get
            Return Me._JanusGrid.GetRows()
        End Get
    End Property

    Public ReadOnly Property Columns() As GridEXColumnCollection
        Get
            Return Me._JanusGrid.RootTable.Columns
        End Get
    End Property


    ''' <summary>
    ''' Returns Nothing when there is no row, when the row is not a record (such as a group or total
    ''' row), or when the override row has no DataRow. Otherwise it casts the DataRow to
    ''' DataRowView, reads column Col and converts the value to String. For example, a record whose
    ''' column 2 holds 15 gives "15".
    ''' </summary>
    ReadOnly Property CurrentValue(ByVal Col As Integer) As String
        Get
            If vCurrentDataRow Is Nothing Then
                If _JanusGrid.CurrentRow Is Nothing Then
                    Return Nothing
                End If
                If _JanusGrid.CurrentRow.RowType = RowType.Record Then
                    Return (DirectCast(_JanusGrid.CurrentRow.DataRow, DataRowView))(Col)
                End If
            Else
                If vCurrentDataRow.DataRow Is Nothing Then
                    Return Nothing
                End If
                If vCurrentDataRow.RowType = RowType.Record Then
                    Return (DirectCast(vCurrentDataRow.DataRow, DataRowView))(Col)
                End If
            End If
            Return Nothing
        End Get

    End Property

    ''' <summary>
    ''' Same lookup as the index overload, but the DataRowView is indexed by column name.
    ''' </summary>
    ReadOnly Property CurrentValue(ByVal ColName As String) As String
        Get
            If vCurrentDataRow Is Nothing Then
                If _JanusGrid.CurrentRow Is Nothing Then
                    Return Nothing
                End If
                If _JanusGrid.CurrentRow.RowType = RowType.Record Then
                    Return (DirectCast(_JanusGrid.CurrentRow.DataRow, DataRowView))(ColName)
                End If
            Else
                If vCurrentDataRow.DataRow Is Nothing Then
                    Return Nothing
                End If
                If vCurrentDataRow.RowType = RowType.Record Then
                    Return (DirectCast(vCurrentDataRow.DataRow, DataRowView))(ColName)
                End If
            End If


            Return Nothing
        End Get

    End Property

    ''' <summary>
    ''' Returns the DataRowView's underlying table row, so changes made through it go to the bound
    ''' DataTable itself.
    ''' </summary>
    ReadOnly Property CurrentDataRow() As DataRow
        Get
            If vCurrentDataRow Is Nothing Then
                If _JanusGrid.CurrentRow Is Nothing Then
                    Return Nothing
                End If
                If _JanusGrid.CurrentRow.RowType = RowType.Record Then
                    Return (DirectCast(_JanusGrid.CurrentRow.DataRow, DataRowView)).Row
                End If
            Else
                If vCurrentDataRow.DataRow Is Nothing Then
                    Return Nothing
                End If
                If vCurrentDataRow.RowType = RowType.Record Then
                    Return (DirectCast(vCurrentDataRow.DataRow, DataRowView)).Row
                End If
            End If


            Return Nothing
        End Get

    End Property

    ''' <summary>
    ''' Returns False at once when Data_Table is Nothing. Returns True only when every step below
    ''' completes. Any exception shows a message box and returns False. The three colour arguments
    ''' are comma lists of column indexes.
    ''' </summary>
    Function Z_L_Data(ByVal Data_Table As DataTable, Optional ByVal isTotalRow As Boolean = False, _
                      Optional ByVal Cels_IS_Blue As String = "", _
                      Optional ByVal Cels_IS_Red As String = "", _
                      Optional ByVal Cels_IS_Green As String = "") As Boolean
        Try
            If Data_Table Is Nothing Then Return False
            ' Drops the previous root table so columns from an earlier table do not carry over
            ' into this binding.
            If Not _JanusGrid.RootTable Is Nothing AndAlso Not _JanusGrid.RootTable.Columns Is Nothing Then
                _JanusGrid.RootTable = Nothing
            End If
            _JanusGrid.DataSource = Data_Table
            ' If binding created no root table, an empty one is made so the column loop has
            ' somewhere to add columns.
            If _JanusGrid.RootTable Is Nothing Then
                _JanusGrid.RootTable = New GridEXTable()
            End If

            _JanusGrid.RowHeaderContent = RowHeaderContent.Text
            ' Grid columns are then addressed by position i, so the i-th grid column is treated as
            ' the i-th table column. A column is added only when its name is missing.
            For i = 0 To Data_Table.Columns.Count - 1
                If Not _JanusGrid.RootTable.Columns.Contains(Data_Table.Columns(i).ColumnName) Then
                    _JanusGrid.RootTable.Columns.Add(Data_Table.Columns(i).ColumnName)
                End If
                _JanusGrid.RootTable.Columns(i).DataMember = Data_Table.Columns(i).ColumnName
                _JanusGrid.RootTable.Columns(i).Visible = True
                ' Text columns filter by "contains" rather than exact match.
                If Data_Table.Columns(i).DataType.Name = "String" Then
                    _JanusGrid.RootTable.Columns(i).FilterRowComparison = ConditionOperator.Contains
                End If
                ' Each Decimal column gets blue sum formatting, and the root table's total row is
                ' switched on.
                If Data_Table.Columns(i).DataType.Name = "Decimal" Then
                    Call Format_Number(i, "Titr", AggregateFunction.Sum, Drawing.Color.Blue)
                    _JanusGrid.RootTable.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
                End If
                _JanusGrid.RootTable.Columns(i).Caption = Data_Table.Columns(i).Caption

            Next
            ' Val reads the leading number of each piece, so "3, 5" formats columns 3 and 5, while
            ' a non-numeric piece becomes 0. Indexes past the last column are skipped by
            ' Format_Number. Blue is applied first, then maroon, then green, so a column listed
            ' twice ends with the later colour.
            If Cels_IS_Blue <> "" Then
                Dim arrBlue As String() = Cels_IS_Blue.Split(New Char() {","c})
                For i As Integer = 0 To arrBlue.Length - 1
                    Call Format_Number(CInt(Val(arrBlue(i))), "Titr", AggregateFunction.Sum, Drawing.Color.Blue)
                Next
            End If
            If Cels_IS_Red <> "" Then
                Dim arrBlue As String() = Cels_IS_Red.Split(New Char() {","c})
                For i As Integer = 0 To arrBlue.Length - 1
                    Call Format_Number(CInt(Val(arrBlue(i))), "Titr", AggregateFunction.Sum, Drawing.Color.Maroon)
                Next
            End If
            If Cels_IS_Green <> "" Then
                Dim arrBlue As String() = Cels_IS_Green.Split(New Char() {","c})
                For i As Integer = 0 To arrBlue.Length - 1
                    Call Format_Number(CInt(Val(arrBlue(i))), "Titr", AggregateFunction.Sum, Drawing.Color.DarkGreen)
                Next
            End If

            ' Group rows are drawn in this font name.
            _JanusGrid.GroupRowFormatStyle.FontName = "B Titr"
            _JanusGrid.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhenValueChanges
            _JanusGrid.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
            _JanusGrid.FilterRowUpdateDelay = 50
            ' Above 1000 rows the row header widens from 50 to 75, the filter row updates as text
            ' is typed rather than when the value changes, and DynamicFiltering is turned on.
            If Data_Table.Rows.Count > 1000 Then
                _JanusGrid.RootTable.RowHeaderWidth = 75
                _JanusGrid.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhenTextChanges
                _JanusGrid.DynamicFiltering = True
            Else
                _JanusGrid.RootTable.RowHeaderWidth = 50
            End If
            ' Runs after the columns exist, so every newly bound column becomes non-selectable.
            ReadOnlyAll = True
            ' This grid-level total row is separate from the root-table total row that Decimal
            ' columns already switch on.
            If isTotalRow Then
                _JanusGrid.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
            End If

            _JanusGrid.RootTable.CellToolTip = Janus.Windows.GridEX.CellToolTip.Text
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Color is a structure, so Nothing is Color.Empty, and an omitted colour becomes DarkGreen.
    ''' When ColumnID is not below the column count the method returns before touching anything,
    ''' including GroupTotals. The default aggregate is ValueCount, not Sum.
    ''' </summary>
    Sub Format_Number(ByVal ColumnID As Integer, Optional ByVal FontName As String = "Titr", Optional ByVal AggregateFunction As AggregateFunction = AggregateFunction.ValueCount, Optional ByVal ForeColor As Color = Nothing)
        If ForeColor = Nothing Then
            ForeColor = Drawing.Color.DarkGreen
        End If
        If _JanusGrid.RootTable.Columns.Count > ColumnID Then
            _JanusGrid.RootTable.Columns(ColumnID).AggregateFunction = AggregateFunction
            _JanusGrid.RootTable.Columns(ColumnID).FormatString = Format_String
            _JanusGrid.RootTable.Columns(ColumnID).TotalFormatString = Format_String
            _JanusGrid.RootTable.Columns(ColumnID).GroupRowStyle.FontName = FontName
            _JanusGrid.RootTable.Columns(ColumnID).CellStyle.ForeColor = ForeColor
        Else
            Exit Sub
        End If
        ' Group totals are shown on expanded groups once any column has been formatted.
        _JanusGrid.GroupTotals = Janus.Windows.GridEX.GroupTotals.ExpandedGroup
    End Sub
    ''' <summary>
    ''' Resolves the name to its column index, then applies the index overload.
    ''' </summary>
    Sub Format_Number(ByVal Col_Name As String, Optional ByVal FontName As String = "Titr", Optional ByVal AggregateFunction As AggregateFunction = AggregateFunction.ValueCount, Optional ByVal ForeColor As Color = Nothing)
        Dim ColumnID1 As Integer = _JanusGrid.RootTable.Columns(Col_Name).Index
        Call Format_Number(ColumnID1, FontName, AggregateFunction, ForeColor)
    End Sub

    ''' <summary>
    ''' An empty list auto-sizes all columns. Otherwise each comma piece, read with Val, becomes the
    ''' width of the column at the same position; pieces past the last column are ignored, and
    ''' columns without a piece keep their width. For example, "80,120,,60" sets widths 80, 120, 0
    ''' and 60, because Val("") is 0.
    ''' </summary>
    Sub Z_Resize_Grid(ByVal Size_Grid As String, Optional ByVal STR_SaveSetting As String = "")
        xSize_Grid = Size_Grid
        _JanusGrid.ColumnAutoResize = True
        If Size_Grid = "" Then
            _JanusGrid.AutoSizeColumns()
            Exit Sub
        End If
        Dim arrSize As String() = Size_Grid.Split(New Char() {","c})
        Dim Col_Size As Integer
        For i As Integer = 0 To arrSize.Length - 1
            Col_Size = CInt(Val(arrSize(i)))
            If i < _JanusGrid.RootTable.Columns.Count Then
                _JanusGrid.RootTable.Columns(i).Width = Col_Size
            End If

        Next
    End Sub
    ''' <summary>
    ''' Applies the same Decimal rule as Z_L_Data, but it reads each grid column's DataTypeCode.
    ''' This lets it work on a grid that was bound without Z_L_Data.
    ''' </summary>
    Sub Z_Format_Auto()
        If _JanusGrid.RootTable Is Nothing Then Exit Sub
        For i = 0 To _JanusGrid.RootTable.Columns.Count - 1
            Dim sColText As String = _JanusGrid.RootTable.Columns(i).Caption
            If _JanusGrid.RootTable.Columns(i).DataTypeCode = Type.GetTypeCode(GetType(System.Decimal)) Then
                Call Format_Number(i, "Titr", AggregateFunction.Sum, Drawing.Color.Blue)
                _JanusGrid.RootTable.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True

            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one format condition that compares column Col_ID with Value1 and Value2 using the given
    ''' operator. Each call adds another condition, and nothing here removes earlier ones. Omitted
    ''' colours default to a white background and black text through the Color.Empty check.
    ''' </summary>
    Sub Z_Row_Style(ByVal Col_ID As Integer, ByVal Condition_Operator As Janus.Windows.GridEX.ConditionOperator, _
                   Optional ByVal Value1 As Object = 0, _
                   Optional ByVal Value2 As Object = 0, _
                   Optional ByVal TargetColumn As Integer = -1, _
                   Optional ByVal BackColor As Color = Nothing, _
                   Optional ByVal ForeColor As Color = Nothing)
        If BackColor = Nothing Then BackColor = Drawing.Color.White
        If ForeColor = Nothing Then ForeColor = Drawing.Color.Black
        Dim Format_Style1 As GridEXFormatCondition = New GridEXFormatCondition(Grid.RootTable.Columns(Col_ID), _
                    Condition_Operator, Value1, Value2)
        Format_Style1.FormatStyle.ForeColor = ForeColor
        Format_Style1.FormatStyle.BackColor = BackColor
        ' With -1, no target column is set. Any other index limits the style to that column.
        If TargetColumn > -1 Then
            Format_Style1.TargetColumn = Grid.RootTable.Columns(TargetColumn)
        End If
        Grid.RootTable.FormatConditions.Add(Format_Style1)
    End Sub
    ''' <summary>
    ''' Resolves the column name to its index, then applies the index overload.
    ''' </summary>
    Sub Z_Row_Style(ByVal Col_Name As String, ByVal Condition_Operator As Janus.Windows.GridEX.ConditionOperator, _
                Optional ByVal Value1 As Object = 0, _
                Optional ByVal Value2 As Object = 0, _
                Optional ByVal TargetColumn As Integer = -1, _
                Optional ByVal BackColor As Color = Nothing, _
                Optional ByVal ForeColor As Color = Nothing)
        Dim ColumnID1 As Integer = _JanusGrid.RootTable.Columns(Col_Name).Index
        Call Z_Row_Style(ColumnID1, Condition_Operator, Value1, Value2, TargetColumn, BackColor, ForeColor)

    End Sub

#Region "Getcheck"
    ''' <summary>
    ''' Clone copies only the schema. ImportRow then copies each checked row's values into the new
    ''' table. DataSource must be a DataTable for the DirectCast to succeed.
    ''' </summary>
    Function GetCheckedInGrid() As DataTable
        Dim Checked_DT As DataTable = _
            DirectCast(Me.Grid.DataSource, DataTable).Clone
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            Checked_DT.ImportRow(DirectCast(gridExRow.DataRow, DataRowView).Row)
        Next gridExRow
        Return Checked_DT
    End Function
    ''' <summary>
    ''' Builds ",a,b,…" and then drops the first character with Mid, so checked values 12 and 7 give
    ''' "12,7". Count_List receives the number of checked rows, here 2.
    ''' </summary>
    Function GetCheckedInGrid(ByVal Name_Column As String, Optional ByRef Count_List As Int64 = Nothing) As String
        Dim List1 As String = Nothing
        Count_List = 0
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            List1 &= "," & gridExRow.Cells(Name_Column).Value
            Count_List += 1
        Next gridExRow
        List1 = Mid(List1, 2)
        Return List1
    End Function
    ''' <summary>
    ''' Each cell value goes into the List(Of Long) through an implicit conversion.
    ''' </summary>
    Function GetCheckedInGrid(ByVal Column_ID As Integer) As List(Of Long)
        Dim List1 As New List(Of Long)
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            List1.Add(gridExRow.Cells(Column_ID).Value)
        Next gridExRow
        Return List1
    End Function
    ''' <summary>
    ''' Same as the index overload, but each value is converted to String.
    ''' </summary>
    Function GetCheckedInGrid_Str(ByVal Column_ID As Integer) As List(Of String)
        Dim List1 As New List(Of String)
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            List1.Add(gridExRow.Cells(Column_ID).Value)
        Next gridExRow
        Return List1
    End Function
    ''' <summary>
    ''' Same as the Long index overload, but the column is chosen by name.
    ''' </summary>
    Function GetCheckedInGrid(ByVal Name_Column As String) As List(Of Long)
        Dim List1 As New List(Of Long)
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            List1.Add(gridExRow.Cells(Name_Column).Value)
        Next gridExRow
        Return List1
    End Function
    ''' <summary>
    ''' Val turns each cell into a number, and non-numeric text counts as 0. For example, "1500" and
    ''' "250.5" sum to 1750.5, with Count_List 2.
    ''' </summary>
    Function GetCheckedInGrid_SUM(ByVal Name_Price As String, Optional ByRef Count_List As Int64 = Nothing) As Double
        Count_List = 0
        Dim SUM1 As Double
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            SUM1 += Val(gridExRow.Cells(Name_Price).Value)
            Count_List += 1
        Next gridExRow
        Return SUM1
    End Function
    ''' <summary>
    ''' The array starts with one slot and is resized to hold each checked value. With no checked
    ''' rows it returns a one-element array holding Nothing; with n rows its length is n.
    ''' </summary>
    Function GetCheckedInGrid_Value(ByVal Name_Column As String) As String()
        Dim List1() As String = Nothing
        Dim arrItem As Integer = 0
        ReDim List1(0)
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            ReDim Preserve List1(arrItem)
            List1(arrItem) = gridExRow.Cells(Name_Column).Value
            arrItem += 1
        Next gridExRow
        Return List1
    End Function
    ''' <summary>
    ''' Same growth as GetCheckedInGrid_Value. With no checked rows the single slot holds 0.
    ''' </summary>
    Function GetCheckedInGrid_Value_Long(ByVal Name_Column As String) As Double()
        Dim List1() As Double = Nothing
        Dim arrItem As Integer = 0
        ReDim List1(0)
        Dim gridExRows As GridEXRow() = Me.Grid.GetCheckedRows()
        For Each gridExRow As GridEXRow In gridExRows
            ReDim Preserve List1(arrItem)
            List1(arrItem) = Val(gridExRow.Cells(Name_Column).Value)
            arrItem += 1
        Next gridExRow
        Return List1
    End Function

    ''' <summary>
    ''' Reads all grid rows, not only checked ones. With Not_Fist set, the first row's value is left
    ''' out but still counted: rows A, B and C give "B,C" with Count_List 3.
    ''' </summary>
    Function GetListInGrid(ByVal Name_Column As String, Optional ByRef Count_List As Int64 = Nothing, Optional ByVal Not_Fist As Boolean = False) As String
        Dim List1 As String = Nothing
        Count_List = 0
        Dim gridExRows As GridEXRow() = Me.Grid.GetRows()
        For Each gridExRow As GridEXRow In gridExRows
            If Not_Fist And Count_List = 0 Then
            Else
                List1 &= "," & gridExRow.Cells(Name_Column).Value
            End If
            Count_List += 1
        Next gridExRow
        List1 = Mid(List1, 2)
        Return List1
    End Function
    ''' <summary>
    ''' Marks rows checked whose column 1 value, read with Val, is in Data_Code, by setting column 0
    ''' of the bound DataTable to True. The table row is taken from each grid row's bound
    ''' DataRowView, so sorting or filtering the grid does not change which row is marked.
    ''' </summary>
    Sub SetCheckInGrid(ByVal Data_Code As List(Of Long))
        Dim gridExRows As GridEXRow() = Me.Grid.GetRows()
        For Each gridExRow As GridEXRow In gridExRows
            If Data_Code.Contains(CLng(Val(gridExRow.Cells(1).Value))) Then
                DirectCast(gridExRow.DataRow, DataRowView).Row(0) = True
            End If
        Next gridExRow
        ' Runs once after all matching rows have been marked, not once per row.
        Grid.UpdateData()
    End Sub
   
#End Region

#Region "Getcheck"
    ''' <summary>
    ''' Maps TOPCOUNT's index to a TOP clause padded with spaces, ready to concatenate into a query.
    ''' Index 2 gives " TOP 1000 ", index 7 gives a single space (no limit), and any other index,
    ''' including -1, gives "".
    ''' </summary>
    Function Top_Count_String() As String
        Select Case TOPCOUNT.SelectedIndex
            Case 0
                Return " TOP 100 "
            Case 1
                Return " TOP 500 "
            Case 2
                Return " TOP 1000 "
            Case 3
                Return " TOP 5000 "
            Case 4
                Return " TOP 10000 "
            Case 5
                Return " TOP 50000 "
            Case 6
                Return " TOP 100000 "
            Case 7
                Return " "
        End Select
        Return ""
    End Function

#End Region


#Region "Event"

    ''' <summary>
    ''' Enter in either find box searches the same way the button does. Other keys pass through
    ''' untouched.
    ''' </summary>
    Private Sub txt_Find_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Find.KeyPress, txt_Find2.KeyPress
        If e.KeyChar <> ChrW(Keys.Enter) Then
            Exit Sub
        End If
        Call cmdFind_Click(sender, Nothing)
    End Sub
    Private Sub CMB_Find_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_Find.SelectedIndexChanged
        ' Forwards the new field index so the host can react to the chosen search field.
        RaiseEvent Z_Active_Find_Changhe(CMB_Find.SelectedIndex)
    End Sub

    Private Sub _JanusGrid_Invalidated(sender As Object, e As Windows.Forms.InvalidateEventArgs) Handles _JanusGrid.Invalidated
        ' Refreshed on every invalidation, so the label follows filtering and rebinding.
        toolStripItemRecourdCount.Text = "تعداد ركورد: " & _JanusGrid.RecordCount
    End Sub

    Private Sub _JanusGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _JanusGrid.SelectionChanged
        RaiseEvent SelectionChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Passes the grid's cell-change event on unchanged.
    ''' </summary>
    Protected Sub OnCellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles _JanusGrid.CellValueChanged
        RaiseEvent CellValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Forwarded only for record rows.
    ''' </summary>
    Private Sub _JanusGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles _JanusGrid.KeyDown
        If _JanusGrid.CurrentRow Is Nothing Then Return
        If _JanusGrid.CurrentRow.RowType = RowType.Record Then
            RaiseEvent KeyDown(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Only Enter on a record row is forwarded.
    ''' </summary>
    Private Sub _JanusGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _JanusGrid.KeyPress
        If e.KeyChar <> ChrW(Keys.Enter) Then
            Exit Sub
        End If

        If _JanusGrid.CurrentRow Is Nothing Then Return
        If _JanusGrid.CurrentRow.RowType = RowType.Record Then
            RaiseEvent Z_Keylost(Me, e)
        End If
    End Sub
    Private Sub _JanusGrid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _JanusGrid.DoubleClick
        If _JanusGrid.CurrentRow Is Nothing Then Return
        If _JanusGrid.CurrentRow.RowType = RowType.Record Then
            RaiseEvent DoubleClick(sender, e)
        End If
    End Sub
    Private Sub _JanusGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _JanusGrid.Click
        If _JanusGrid.CurrentRow Is Nothing Then Return
        If _JanusGrid.CurrentRow.RowType = RowType.Record Then
            RaiseEvent Click(sender, e)
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Reads the sender's Name late-bound and maps Resize1 to mode 0 and Resize2 to mode 1.
    ''' </summary>
    Private Sub Resize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Resize1.Click, Resize2.Click
        Select Case sender.name
            Case Resize1.Name
                Call Z_Resize_Auto(0)
            Case Resize2.Name
                Call Z_Resize_Auto(1)

        End Select

    End Sub
    ''' <summary>
    ''' Mode 0 fits columns to the width and keeps resizing them. Mode 1 sizes columns to their
    ''' headers once. Mode 2 fits columns once without continuous resizing. Any other value changes
    ''' nothing.
    ''' </summary>
    Sub Z_Resize_Auto(ByVal Type_Auto As Integer)
        Select Case Type_Auto
            Case 0
                _JanusGrid.ColumnAutoSizeMode = Janus.Windows.GridEX.ColumnAutoSizeMode.FitColumns
                _JanusGrid.ColumnAutoResize = True
            Case 1
                _JanusGrid.ColumnAutoSizeMode = Janus.Windows.GridEX.ColumnAutoSizeMode.FitHeader
                _JanusGrid.ColumnAutoResize = False
                _JanusGrid.AutoSizeColumns()
            Case 2
                _JanusGrid.ColumnAutoSizeMode = Janus.Windows.GridEX.ColumnAutoSizeMode.FitColumns
                _JanusGrid.ColumnAutoResize = False
                _JanusGrid.AutoSizeColumns()

        End Select
    End Sub

    ''' <summary>
    ''' Shows or hides the group-by box, toolbar and find group together, and turns the filter row
    ''' off while they are hidden. The getter returns the stored flag, not the controls' state.
    ''' </summary>
    Property Visible_Top_Tools() As Boolean
        Get
            Return xVisible_Top_Tools
        End Get
        Set(ByVal Value As Boolean)
            xVisible_Top_Tools = Value
            Grid.GroupByBoxVisible = Value
            _ToolBar.Visible = Value
            Z_Find_Visible = Value
            If Value = False Then
                Grid.FilterMode = Janus.Windows.GridEX.FilterMode.None
            Else
                Grid.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised for every toolbar item before the built-in print, export and expand or collapse
    ''' handling below.
    ''' </summary>
    Event Z_ItemClick As ToolStripItemClickedEventHandler

    Private Sub _ToolBar_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles _ToolBar.ItemClicked
        RaiseEvent Z_ItemClick(sender, e)
        Select Case e.ClickedItem.Name
            Case toolStripItemPrint.Name
                Try
                    ' Nothing is printed for an empty grid, and any exception during preview is
                    ' caught and ignored.
                    If _JanusGrid.RecordCount = 0 Then Exit Sub
                    Using printPreviewDialog1 As PrintPreviewDialog = New PrintPreviewDialog()
                        Using gridexPrintDocument1 As GridEXPrintDocument = New GridEXPrintDocument()
                            gridexPrintDocument1.GridEX = _JanusGrid
                            gridexPrintDocument1.DefaultPageSettings.Margins.Left = 20
                            gridexPrintDocument1.DefaultPageSettings.Margins.Right = 20
                            gridexPrintDocument1.DefaultPageSettings.Margins.Top = 20
                            gridexPrintDocument1.DefaultPageSettings.Margins.Bottom = 30
                            ' The page header takes the hosting form's title.
                            gridexPrintDocument1.PageHeaderCenter = FindForm.Text
                            gridexPrintDocument1.FitColumns = Janus.Windows.GridEX.FitColumnsMode.SizingColumn
                            ' Pages are landscape when the parent is wider than 900 pixels.
                            If Parent.Width > 900 Then
                                gridexPrintDocument1.DefaultPageSettings.Landscape = True
                            Else
                                gridexPrintDocument1.DefaultPageSettings.Landscape = False
                            End If
                            printPreviewDialog1.Document = gridexPrintDocument1
                            ' The preview window fills the screen's working area.
                            printPreviewDialog1.Height = My.Computer.Screen.WorkingArea.Height
                            printPreviewDialog1.Width = My.Computer.Screen.WorkingArea.Width
                            printPreviewDialog1.ShowDialog()
                        End Using
                    End Using
                Catch ex As Exception

                End Try
            Case toolStripItemExcel.Name
                Dim saveFileDialog1 As New SaveFileDialog()
                saveFileDialog1.DefaultExt = "*.xls"
                saveFileDialog1.Filter = "Excel (*.xls) |*.xls"
                Dim gridExExporter1 As New Janus.Windows.GridEX.Export.GridEXExporter()
                gridExExporter1.GridEX = _JanusGrid
                ' Exports all rows, including child tables and collapsed group rows, with column
                ' headers.
                gridExExporter1.ExportMode = Janus.Windows.GridEX.ExportMode.AllRows
                gridExExporter1.IncludeChildTables = True
                gridExExporter1.IncludeCollapsedRows = True
                gridExExporter1.IncludeHeaders = True
                If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Using xStream As System.IO.Stream = saveFileDialog1.OpenFile()
                        gridExExporter1.Export(xStream)
                    End Using
                    ' The confirmation is shown only after the stream has been closed.
                    MessageBox.Show(" فایل " & " " & saveFileDialog1.FileName & vbNewLine & _
                                    "  در مسیر انتخابی ذخیره شد ")
                End If
            ' Matches either the fixed text or the toolbar item's own name.
            Case "Expand", toolStripItemExpand.Name
                _JanusGrid.ExpandGroups()
            Case "Collapse", toolStripItemCollaps.Name
                _JanusGrid.CollapseGroups()
        End Select

    End Sub

    Private Sub Sort_ASC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Sort_ASC.Click
        ' Assigning the property also raises Z_SMA.
        Z_Sort_ASC = True
    End Sub
    Private Sub Sort_Desc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Sort_Desc.Click
        Z_Sort_ASC = False

    End Sub

    ''' <summary>
    ''' Select Case True takes the first case that evaluates True, so this returns " ASC " or " DESC
    ''' " with padding for concatenation.
    ''' </summary>
    Function Z_ASC_String() As String
        Select Case True
            Case Z_Sort_ASC
                Return " ASC "
            Case Else
                Return " DESC "
        End Select
    End Function

    Private Sub TOPCOUNT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TOPCOUNT.SelectedIndexChanged
        ' A new row limit asks the host to query again.
        RaiseEvent Z_SMA()
    End Sub

    ''' <summary>
    ''' Public, so the Enter handlers can call it with a Nothing argument.
    ''' </summary>
    Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Find.Click
        RaiseEvent Z_SMA()
    End Sub
End Class

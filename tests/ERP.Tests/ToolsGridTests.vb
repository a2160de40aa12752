Imports ERP.Tools
Imports Janus.Windows.GridEX
Imports Xunit
Imports WinForm = System.Windows.Forms.Form

' Forms of tests run at once share Application.OpenForms and the X display: the tests run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' UC_Grid and the child lists of 001_ERPTools, hosted on a form of the calling program that
''' answers their events from in-memory tables. Open dialogs are worked through their real
''' controls from the message loop, as a user would.
''' </summary>
Public Class ToolsGridTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance of the class for each test, so every test starts with a fresh
    ''' Host form and an empty Store. Dispose then closes the form together with every control the
    ''' test added to it.
    ''' </summary>
    Private ReadOnly Host As New WinForm With {.Size = New Size(1000, 700)}
    ''' <summary>The host's child list: code and name of each item.</summary>
    Private ReadOnly Store As New DataTable
    ''' <summary>
    ''' Counts the Z_Keylost events of the child lists wired up by Host_SubChild. Tests assert it to
    ''' see how many times Enter or a pick completed an entry.
    ''' </summary>
    Private Keylost As Integer

    ''' <summary>
    ''' Store's column order is fixed: Code at ordinal 0 and Name at 1. Store_Rows, Name_Of, and the
    ''' Column_Values and Select_Row calls that pass 0 or 1 all read by position.
    ''' </summary>
    Public Sub New()
        Store.Columns.Add("Code", GetType(Long))
        Store.Columns.Add("Name", GetType(String))
    End Sub

    ''' <summary>
    ''' Disposing the form also disposes the controls added to its Controls collection. No test has
    ''' to remove its own grids or lists.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Dispose()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Single throws unless the grid's Grid member holds exactly one DataGridView among its
    ''' children. Every helper that reads rows or columns depends on that layout.
    ''' </summary>
    Private Shared Function View(ByVal G As UC_Grid) As DataGridView
        Return G.Grid.Controls.OfType(Of DataGridView)().Single()
    End Function

    ''' <summary>Raises a protected On... method, as the control does on a key or a click.</summary>
    Private Shared Sub Raise(ByVal C As Control, ByVal Name As String, ByVal E As EventArgs)
        ' The method is looked up on the runtime type with E's exact type, so a KeyPressEventArgs
        ' finds OnKeyPress(KeyPressEventArgs). Reflection invoke of a virtual method still
        ' dispatches to overrides, so the control's own handling runs before the event reaches
        ' subscribers. An unknown name gives Nothing, and Invoke then fails.
        C.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {E.GetType()}, Nothing).Invoke(C, {E})
    End Sub

    ''' <summary>
    ''' Typing without a keyboard: each character first goes through OnKeyPress. Only a character no
    ''' handler marks Handled replaces the selection at the caret, so the control's key filter
    ''' decides what actually lands in the box.
    ''' </summary>
    Private Shared Sub Type_Text(ByVal T As TextBox, ByVal Text As String)
        For Each Ch As Char In Text
            Dim E As New KeyPressEventArgs(Ch)
            Raise(T, "OnKeyPress", E)
            If Not E.Handled Then T.SelectedText = Ch
        Next
    End Sub

    ''' <summary>Makes the row whose column Col holds Code the grid's current row.</summary>
    Private Shared Sub Select_Row(ByVal G As UC_Grid, ByVal Col As Integer, ByVal Code As Long)
        ' Matches on the bound DataRowView rather than the row index, so the right row is found
        ' even after sorting or filtering. First throws if no shown row holds Code. Setting
        ' CurrentCell is what CurrentValue and CurrentDataRow report afterwards.
        Dim V As DataGridView = View(G)
        V.CurrentCell = V.Rows.Cast(Of DataGridViewRow)().First(Function(R) CLng(DirectCast(R.DataBoundItem, DataRowView)(Col)) = Code).Cells(Col)
    End Sub

    Private Shared Function Column_Values(ByVal G As UC_Grid, ByVal Col As Integer) As String()
        ' Values come in display order through each row's DataRowView, so they reflect the grid's
        ' sort and filter. CStr would throw on a DBNull cell.
        Return View(G).Rows.Cast(Of DataGridViewRow)().Select(Function(R) CStr(DirectCast(R.DataBoundItem, DataRowView)(Col))).ToArray()
    End Function

    Private Function Store_Rows() As String()
        ' Produces "code name" per row in table order, for example "3 Figs". A row deleted but not
        ' accepted would throw on read, which is why On_Delete_Data_By_Code accepts changes.
        Return Store.Rows.Cast(Of DataRow)().Select(Function(R) CStr(R(0)) & " " & CStr(R(1))).ToArray()
    End Function

    Private Function Name_Of(ByVal Code As Long) As String
        ' The filter is built from the number. An unknown code yields an empty array and an empty
        ' name, not an exception.
        Dim Found As DataRow() = Store.Select("Code = " & Code)
        Return If(Found.Length = 0, "", CStr(Found(0)(1)))
    End Function

    ' The host's answers to a child-list control (UC_SubChild or UC_SubChild_Multi).
    Private Sub On_SMA(sender As Object, ByRef MSH As UC_Grid, IS_Multi As Boolean)
        ' The list gets a copy, so its grid never shares rows with Store. Within this class, Store
        ' changes only through the save and delete handlers below.
        Dim T As DataTable = Store.Copy()
        ' The multi list needs a Boolean check column in front. Its click target is column 0, and
        ' codes then sit in column 1, which is what GetCheckedInGrid(1) reads in the multi test.
        If IS_Multi Then T.Columns.Add("Sel", GetType(Boolean)).SetOrdinal(0)
        MSH.Z_L_Data(T)
    End Sub

    Private Sub On_Max_Code(sender As Object, ByRef Result As Long)
        ' The next code is the largest present plus one: with codes 1, 2 and 3 the proposal is 4,
        ' the code the edit dialog shows for a new item. On an empty Store, Compute returns DBNull
        ' and CLng throws, so this assumes at least one row.
        Result = CLng(Store.Compute("MAX(Code)", "")) + 1
    End Sub

    Private Sub On_Save_Data(sender As Object, STID As Long, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean)
        ' STID 0 adds a new row. Any other STID names the edited row's old code, and its whole
        ' ItemArray is replaced, so an edit may change the code too. Select(...)(0) throws if STID
        ' matches no row.
        If STID = 0 Then Store.Rows.Add(Code_Data, Name_Data) Else Store.Select("Code = " & STID)(0).ItemArray = {Code_Data, Name_Data}
        IS_OK = True
    End Sub

    Private Sub On_Delete_Data_By_Code(sender As Object, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean)
        ' A row must match both code and name. Only the first match is deleted.
        Store.Select("Code = " & Code_Data & " AND Name = '" & Name_Data & "'")(0).Delete()
        ' Accepting removes the deleted row from Rows at once, so Store_Rows, Compute and later
        ' Select calls no longer meet it.
        Store.AcceptChanges()
        IS_OK = True
    End Sub

    Private Sub On_Keylost(Sender As Object, e As KeyPressEventArgs)
        Keylost += 1
    End Sub
#End Region

#Region "UC_Grid"
    ''' <summary>
    ''' Loads a table straight into the grid with Z_L_Data, with no Z_SMA handler. It then applies
    ''' widths, a number format and two conditional styles before reading what each cell would
    ''' display.
    ''' </summary>
    <Fact>
    Public Sub Grid_Shows_Table_With_Captions_Widths_Formats_Row_Colours_And_Totals()
        Dim G As New UC_Grid With {.Dock = DockStyle.Fill}
        Host.Controls.Add(G)
        Host.Show()
        Dim T As New DataTable
        T.Columns.Add("Code", GetType(Integer)).Caption = "کد"
        T.Columns.Add("Name", GetType(String)).Caption = "نام"
        T.Columns.Add("Price", GetType(Decimal)).Caption = "مبلغ"
        T.Columns.Add("Qty", GetType(Double)).Caption = "تعداد"
        T.Rows.Add(1, "Apple", 1234567.891D, 2.5)
        T.Rows.Add(2, "Pear", 0.5D, 1000.0)
        T.Rows.Add(3, "Apple pie", 0D, 3.0)

        Assert.True(G.Z_L_Data(T))
        ' Widths apply to the leading columns in order: 60, 200 and 120 for Code, Name and Price.
        ' Qty keeps its width, which is why only three are checked.
        G.Z_Resize_Grid("60,200,120")
        G.Format_Number("Qty")
        ' The first style matches column Code equal to 2 and is expected to colour the whole of
        ' row 1. The second matches column index 1 containing "pie" with 2 as its fifth argument,
        ' and only cell 2 of row 2 is expected in LightBlue.
        G.Z_Row_Style("Code", ConditionOperator.Equal, 2, , , Color.Yellow, Color.Red)
        G.Z_Row_Style(1, ConditionOperator.Contains, "pie", , 2, Color.LightBlue)

        Dim V As DataGridView = View(G)
        Assert.Equal({"کد", "نام", "مبلغ", "تعداد"}, V.Columns.Cast(Of DataGridViewColumn)().Select(Function(C) C.HeaderText).ToArray())
        Assert.Equal({60, 200, 120}, G.Columns.Take(3).Select(Function(C) C.Width).ToArray())
        ' Each cell as shown: its text and colours after the grid's formatting.
        Dim Shown As New Dictionary(Of Point, Tuple(Of String, Color, Color))
        ' Records each cell's formatted text and back and fore colours, keyed by (column, row).
        ' Later writes for the same cell overwrite earlier ones.
        AddHandler V.CellFormatting, Sub(s, e) Shown(New Point(e.ColumnIndex, e.RowIndex)) = Tuple.Create(CStr(e.Value), e.CellStyle.BackColor, e.CellStyle.ForeColor)
        ' Reading FormattedValue makes the DataGridView raise CellFormatting for that cell. This
        ' fills Shown for every cell without painting the form; the value read is not used.
        For Each R As DataGridViewRow In V.Rows
            For Each C As DataGridViewCell In R.Cells
                Dim Text As Object = C.FormattedValue
            Next
        Next
        ' Price is Decimal: 1234567.891 is shown with group separators and all three decimals,
        ' while 0.5 and 0 carry no trailing zeros.
        Assert.Equal({"1,234,567.891", "0.5", "0"}, {0, 1, 2}.Select(Function(R) Shown(New Point(2, R)).Item1).ToArray())
        ' Qty, formatted through Format_Number, is Double: 1000.0 is shown as "1,000", 2.5 keeps
        ' its single decimal and 3.0 shows as "3".
        Assert.Equal({"2.5", "1,000", "3"}, {0, 1, 2}.Select(Function(R) Shown(New Point(3, R)).Item1).ToArray())
        ' Row 0 matches no style, so these fore colours are the grid's own per-column choices:
        ' Blue for Price, DarkGreen for Qty.
        Assert.Equal({Color.Blue, Color.DarkGreen}, {Shown(New Point(2, 0)).Item3, Shown(New Point(3, 0)).Item3})
        For C As Integer = 0 To 3
            Assert.Equal((Color.Yellow, Color.Red), (Shown(New Point(C, 1)).Item2, Shown(New Point(C, 1)).Item3))
            Assert.NotEqual(Color.Yellow, Shown(New Point(C, 0)).Item2)
        Next
        Assert.Equal(Color.LightBlue, Shown(New Point(2, 2)).Item2)
        Assert.NotEqual(Color.LightBlue, Shown(New Point(1, 2)).Item2)

        ' Loading is also expected to switch on the GridEX total row.
        Assert.Equal(InheritableBoolean.True, G.Grid.RootTable.TotalRow)
    End Sub

    <Fact>
    Public Sub Grid_Row_Limit_Sort_And_Search_Reload_Through_The_Host_And_The_Filter_Row_Filters()
        ' 150 rows, more than the 100-row limit of the first TOPCOUNT entry, so the cut shows in
        ' RowCount.
        For I As Integer = 1 To 150
            Store.Rows.Add(I, "Item " & I)
        Next
        Dim G As New UC_Grid With {.Dock = DockStyle.Fill}
        Host.Controls.Add(G)
        Host.Show()
        Dim Loads As Integer
        ' Plays the host. On each Z_SMA it rebuilds the page from Store, filtering names by
        ' Z_Find_Text, ordering by Code with Z_ASC_String, and keeping at most the TOP count.
        ' Loads counts how often the grid asked.
        AddHandler G.Z_SMA, Sub()
                                Loads += 1
                                Dim Found As New DataView(Store, If(G.Z_Find_Text = "", "", "Name LIKE '%" & G.Z_Find_Text & "%'"), "Code" & G.Z_ASC_String, DataViewRowState.CurrentRows)
                                ' Strips "TOP" and takes Val of the rest: a count string ending in
                                ' 100 gives 100. A string with no number gives 0, which the loop
                                ' below treats as no limit.
                                Dim Top As Integer = CInt(Val(Replace(G.Top_Count_String, "TOP", "")))
                                Dim T As DataTable = Store.Clone()
                                For Each R As DataRowView In Found
                                    ' Stops after Top rows are copied; with Top 0 every matching
                                    ' row is copied.
                                    If Top > 0 AndAlso T.Rows.Count = Top Then Exit For
                                    T.ImportRow(R.Row)
                                Next
                                G.Z_L_Data(T)
                            End Sub

        ' Choosing the first limit raises the first Z_SMA: one load, 100 rows, and code 150 first,
        ' since the initial order is descending.
        G.TOPCOUNT.SelectedIndex = 0
        Assert.Equal((1, 100, "150"), (Loads, G.RowCount, Column_Values(G, 0)(0)))

        ' The sort button reloads through the host rather than sorting in place: Loads becomes 2,
        ' code 1 comes first, and Z_ASC_String reads " ASC ".
        G._ToolBar.Items("Sort_ASC").PerformClick()
        Assert.Equal((2, 100, "1", " ASC "), (Loads, G.RowCount, Column_Values(G, 0)(0), G.Z_ASC_String))

        ' The host filters before the TOP cut. Of codes 1 to 150, fifteen end in 7 and 70 to 79
        ' add nine more (77 counted once), giving 24 rows, under the 100 limit.
        G.Z_Find_Text = "7"
        Raise(G.txt_Find, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
        Assert.Equal((3, 24), (Loads, G.RowCount))

        ' The filter-row box works on the 24 rows already loaded and raises no Z_SMA, so Loads
        ' stays 3. Only names containing "Item 1" remain: Item 17 and Items 107 to 147.
        Dim Filter As TextBox = Ctl(Of TextBox)(G, "Filter_Name")
        Filter.Text = "Item 1"
        Raise(Filter, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"17", "107", "117", "127", "137", "147"}, Column_Values(G, 0))
        Assert.Equal(3, Loads)
    End Sub

    <Fact>
    Public Sub Grid_Checks_And_Current_Row_Give_The_Rows_Values()
        Dim G As New UC_Grid With {.Dock = DockStyle.Fill}
        Host.Controls.Add(G)
        Host.Show()
        Dim T As New DataTable
        T.Columns.Add("Sel", GetType(Boolean))
        T.Columns.Add("Code", GetType(Long))
        T.Columns.Add("Name", GetType(String))
        T.Columns.Add("Price", GetType(Decimal))
        T.Rows.Add(False, 5, "A", 1200D)
        T.Rows.Add(False, 8, "B", 300D)
        T.Rows.Add(False, 9, "C", 50D)
        G.Z_L_Data(T)

        ' Checks are set by code, not by position: 8 and 9 check rows B and C.
        G.SetCheckInGrid(New List(Of Long) From {8, 9})
        Dim Count As Long
        ' The string form joins checked codes with commas in row order and returns their number
        ' through Count.
        Assert.Equal("8,9", G.GetCheckedInGrid("Code", Count))
        Assert.Equal(2, Count)
        Assert.Equal({8L, 9L}, G.GetCheckedInGrid(1))
        Assert.Equal({"B", "C"}, G.GetCheckedInGrid_Str(2))
        Assert.Equal({"B", "C"}, G.GetCheckedInGrid_Value("Name"))
        ' Each overload reads the same checked rows by column index or name. Price over B and C
        ' sums to 300 + 50 = 350.
        Assert.Equal(350.0, G.GetCheckedInGrid_SUM("Price"))
        Assert.Equal({8L, 9L}, G.GetCheckedInGrid().Rows.Cast(Of DataRow)().Select(Function(R) CLng(R("Code"))))

        ' A click on the check box of row B clears it.
        Raise(View(G), "OnCellClick", New DataGridViewCellEventArgs(0, 1))
        ' Cell (0, 1) is row B's check box, so after that click only code 9 is still checked.
        Assert.Equal("9", G.GetCheckedInGrid("Code", Count))

        Select_Row(G, 1, 9)
        Assert.Equal(("9", "C"), (G.CurrentValue(1), G.CurrentValue("Name")))
        ' CurrentDataRow is the table's own DataRow, hence Assert.Same rather than Equal.
        Assert.Same(T.Rows(2), G.CurrentDataRow)

        ' Sorted by price, the rows checked are still those with the codes given.
        T.Rows(2)("Sel") = False
        ' With nothing checked and rows sorted by Price as C, B, A, setting code 5 must still
        ' check row A, now shown last.
        View(G).Sort(View(G).Columns("Price"), System.ComponentModel.ListSortDirection.Ascending)
        G.SetCheckInGrid(New List(Of Long) From {5})
        Assert.Equal("5", G.GetCheckedInGrid("Code", Count))
    End Sub

    <Fact>
    Public Sub Grid_Toolbar_Exports_The_Rows_To_An_Excel_File()
        Dim G As New UC_Grid With {.Dock = DockStyle.Fill}
        Host.Controls.Add(G)
        Host.Show()
        Store.Rows.Add(1, "Apple")
        G.Z_L_Data(Store)
        ' A unique temp name keeps runs from meeting an earlier file. Told records that the
        ' confirmation message box appeared.
        Dim File_Name As String = Path.Combine(Path.GetTempPath(), "erp_grid_" & Guid.NewGuid().ToString("N") & ".xls"), Told As Boolean

        ' Two handlers are queued before the click: one for the save dialog, matched by runtime
        ' type name, and one for the message box the export shows afterwards, closed with its
        ' first button.
        When_Open(Of WinForm)(Sub(D)
                                  ' The GetType test excludes ComboBox subclasses, so only the
                                  ' plain editable file-name box takes the path.
                                  D.Controls.OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown AndAlso C.GetType() Is GetType(ComboBox)).Text = File_Name
                                  CType(D.AcceptButton, Button).PerformClick()
                              End Sub, Function(D) D.GetType().Name = "DialogForm")
        When_Open(Of WinForm)(Sub(D)
                                  Told = True
                                  D.Controls.OfType(Of Button)().First().PerformClick()
                              End Sub, Function(D) D.GetType().Name = "MessageBoxForm")
        ' The toolbar raises ItemClicked for a click on an item.
        Raise(G._ToolBar, "OnItemClicked", New ToolStripItemClickedEventArgs(G._ToolBar.Items("toolStripItemExcel")))

        ' The test needs both the written file and the message box. The file is removed
        ' afterwards.
        Assert.Equal((True, True), (File.Exists(File_Name), Told))
        File.Delete(File_Name)
    End Sub

    <Fact>
    Public Sub Grid_Toolbar_Prints_The_Rows()
        Dim G As New UC_Grid With {.Dock = DockStyle.Fill}
        Host.Controls.Add(G)
        ' The form title is expected to become the printed page header, so it is set before the
        ' grid prints.
        Host.Text = "Fruits"
        Host.Show()
        Store.Rows.Add(1, "Apple")
        G.Z_L_Data(Store)
        Dim Shown As Object = Nothing

        ' The handler reads the preview's GridEXPrintDocument and closes the preview so the print
        ' call can return.
        When_Open(Of PrintPreviewDialog)(Sub(D)
                                             Dim Doc As GridEXPrintDocument = CType(D.Document, GridEXPrintDocument)
                                             Shown = (Doc.GridEX Is G.Grid, Doc.PageHeaderCenter, Doc.DefaultPageSettings.Landscape, Doc.DefaultPageSettings.Margins.ToString())
                                             D.Close()
                                         End Sub)
        ' A click on the toolbar's print button.
        Dim B As ToolStripItem = G._ToolBar.Items("toolStripItemPrint")
        ' The point is the item's centre in toolbar coordinates; for example, an item at X 50 with
        ' width 24 gives X 62. Move, down and up are raised at that point, as a mouse click
        ' delivers them.
        Dim At As New MouseEventArgs(MouseButtons.Left, 1, B.Bounds.X + B.Width \ 2, B.Bounds.Y + B.Height \ 2, 0)
        Raise(G._ToolBar, "OnMouseMove", At)
        Raise(G._ToolBar, "OnMouseDown", At)
        Raise(G._ToolBar, "OnMouseUp", At)

        ' The expected document prints this grid, uses the form title as header, is landscape, and
        ' has margins of 20 on three sides and 30 at the bottom.
        Assert.Equal((True, "Fruits", True, "[Margins Left=20 Right=20 Top=20 Bottom=30]"), Shown)
    End Sub

    <Fact>
    Public Sub Grids_On_One_Table_Filter_And_Sort_Each_Its_Own_View()
        Store.Rows.Add(1, "Apple")
        Store.Rows.Add(2, "Pear")
        Store.Rows.Add(3, "Fig")
        ' B starts at Left 500 so the grids do not overlap. Both are loaded from the same Store.
        Dim A As New UC_Grid, B As New UC_Grid With {.Left = 500}
        Host.Controls.AddRange({A, B})
        Host.Show()
        A.Z_L_Data(Store)
        B.Z_L_Data(Store)
        ' Sorting and filtering A must not touch B, which still lists codes in table order.
        ' Reloading A drops both; a descending Name sort left in place would show 2, 3, 1 instead
        ' of 1, 2, 3.
        View(A).Sort(View(A).Columns(1), ComponentModel.ListSortDirection.Descending)
        Dim Filter As TextBox = Ctl(Of TextBox)(A, "Filter_Code")
        Filter.Text = "3"
        Raise(Filter, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"3"}, Column_Values(A, 0))
        Assert.Equal({"1", "2", "3"}, Column_Values(B, 0))
        A.Z_L_Data(Store)
        Assert.Equal({"1", "2", "3"}, Column_Values(A, 0))
    End Sub
#End Region

#Region "Child lists"
    ''' <summary>Hosts a UC_SubChild whose list is Store, with a text box after it.</summary>
    Private Function Host_SubChild() As UC_SubChild
        ' Codes 1 to 3, so On_Max_Code proposes 4 for a new item.
        Store.Rows.Add(1, "Apple")
        Store.Rows.Add(2, "Pear")
        Store.Rows.Add(3, "Fig")
        Dim S As New UC_SubChild With {.Caption = "میوه:", .Child_Type_ID = 101, .Width = 400, .TabIndex = 0}
        Host.Controls.Add(S)
        ' The box at TabIndex 1 gives the focus somewhere to go when the child list moves on,
        ' which the IS_NextFocus part checks with ContainsFocus.
        Host.Controls.Add(New TextBox With {.Top = 100, .TabIndex = 1})
        AddHandler S.Z_SMA, AddressOf On_SMA
        AddHandler S.Z_Max_Code, AddressOf On_Max_Code
        AddHandler S.Z_Save_Data, AddressOf On_Save_Data
        AddHandler S.Z_Delete_Data_By_Code, AddressOf On_Delete_Data_By_Code
        AddHandler S.Z_Keylost, AddressOf On_Keylost
        ' sender is used late-bound as the control whose Code needs a name. An unknown code gives
        ' an empty name through Name_Of.
        AddHandler S.Z_Get_Data_Name, Sub(sender As Object, ByRef Name_Data As String) Name_Data = Name_Of(CLng(sender.Code))
        AddHandler S.Z_Get_Data_Code_By_Name, Sub(sender As Object, ByRef Code_Data As Long, ByRef Name_Data As String)
                                                   Dim Found As DataRow() = Store.Select("Name = '" & Name_Data & "'")
                                                   ' With no matching name, Code_Data is left as
                                                   ' passed.
                                                   If Found.Length > 0 Then Code_Data = CLng(Found(0)(0))
                                               End Sub
        AddHandler S.Z_Get_List_Name, Sub(sender As Object, ByRef Data_Table As DataTable, Name_Data As String, ByRef IS_OK As Boolean)
                                          ' Suggestions are names starting with the typed text,
                                          ' sorted, in a one-column table: "Pe" gives only Pear.
                                          Data_Table = New DataView(Store, "Name LIKE '" & Name_Data & "%'", "Name", DataViewRowState.CurrentRows).ToTable(False, "Name")
                                          IS_OK = True
                                      End Sub
        Host.Show()
        ' Lets the shown form finish creating its controls before a test focuses or reads them.
        Application.DoEvents()
        Return S
    End Function

    <Fact>
    Public Sub SubChild_Picks_Adds_Edits_And_Deletes_Through_The_Child_List()
        Dim S As UC_SubChild = Host_SubChild()
        S.Code = 2
        ' Collects what the edit dialog's first box shows each time it opens: "4" for the new
        ' item, then ",3 Fig" for the edit.
        Dim Edit_Shown As String = Nothing

        ' The edit dialog is modal on the list: its button returns when it has closed.
        When_Open(Of Form_ChildList)(Sub(D)
                                         ' MSH is the list dialog's grid, loaded through On_SMA
                                         ' from a copy of Store.
                                         Dim MSH As UC_Grid = Ctl(Of UC_Grid)(D, "MSH")
                                         Assert.Equal({"1", "2", "3"}, Column_Values(MSH, 0))
                                         When_Open(Of Form_ChildEdit)(Sub(E)
                                                                          Dim Boxes As UC_TextBox() = E.Controls.OfType(Of UC_TextBox)().ToArray()
                                                                          Edit_Shown = Boxes(0).Value
                                                                          Boxes(1).Value = "Plum"
                                                                          CType(E.AcceptButton, Button).PerformClick()
                                                                      End Sub)
                                         ' cmdNew opens the edit dialog with code 4 from
                                         ' On_Max_Code. Saving it reaches On_Save_Data with STID 0
                                         ' and adds "4 Plum".
                                         Ctl(Of Button)(D, "cmdNew").PerformClick()
                                         Assert.Equal({"Apple", "Pear", "Fig", "Plum"}, Column_Values(MSH, 1))
                                         Select_Row(MSH, 0, 3)
                                         When_Open(Of Form_ChildEdit)(Sub(E)
                                                                          Dim Boxes As UC_TextBox() = E.Controls.OfType(Of UC_TextBox)().ToArray()
                                                                          Edit_Shown &= "," & Boxes(0).Value & " " & Boxes(1).Value
                                                                          Boxes(1).Value = "Figs"
                                                                          CType(E.AcceptButton, Button).PerformClick()
                                                                      End Sub)
                                         ' cmdEdit on code 3 saves with STID 3, so Fig becomes
                                         ' Figs in the same row.
                                         Ctl(Of Button)(D, "cmdEdit").PerformClick()
                                         Select_Row(MSH, 0, 1)
                                         ' cmdDelete on code 1 reaches On_Delete_Data_By_Code,
                                         ' which matches both code 1 and name Apple.
                                         Ctl(Of Button)(D, "cmdDelete").PerformClick()
                                         Assert.Equal({"Pear", "Figs", "Plum"}, Column_Values(MSH, 1))
                                         Select_Row(MSH, 0, 4)
                                         ' Picking code 4 closes the list, sets the field to Plum
                                         ' and raises Z_Keylost once.
                                         Ctl(Of Button)(D, "cmdSelect").PerformClick()
                                     End Sub)
        ' This click opens the list dialog, where the handler queued above does its work; the
        ' click returns only after the dialog has closed.
        Ctl(Of Button)(S, "Cmd_Select").PerformClick()

        Assert.Equal("4,3 Fig", Edit_Shown)
        Assert.Equal({"2 Pear", "3 Figs", "4 Plum"}, Store_Rows())
        ' Value is a separate number from Code; the test pins 1014 for code 4 with this field's
        ' settings.
        Assert.Equal((4.0, 1014.0, "Plum", 1), (S.Code, S.Value, Ctl(Of TextBox)(S, "txt").Text, Keylost))
    End Sub

    <Fact>
    Public Sub SubChild_Looks_Up_A_Typed_Code_Or_Name()
        Dim S As UC_SubChild = Host_SubChild()
        Dim Code_Box As TextBox = Ctl(Of TextBox)(S, "txt_Code"), Name_Box As TextBox = Ctl(Of TextBox)(S, "txt")

        ' Enter on a typed code: IS_Validate = True checks the name loaded on leaving the box,
        ' IS_NextFocus = False keeps the focus, True moves on and shows the name.
        S.IS_Validate = True
        Code_Box.Focus()
        ' Code 3 and Enter load Fig through Z_Get_Data_Name and count the first Z_Keylost.
        Type_Text(Code_Box, "3")
        Raise(Code_Box, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
        Assert.Equal(("Fig", 1), (Name_Box.Text, Keylost))
        S.IS_Validate = False
        S.IS_NextFocus = False
        Code_Box.Focus()
        ' Enter still raises Z_Keylost, bringing the count to 2, but with IS_NextFocus False the
        ' code box keeps the focus.
        Raise(Code_Box, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
        Application.DoEvents()
        Assert.True(Code_Box.Focused)
        S.IS_NextFocus = True
        Raise(Code_Box, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
        ' Pumps pending messages before checking that the focus has left the field. This third
        ' Enter brings Keylost to 3.
        Application.DoEvents()
        Assert.False(S.ContainsFocus)
        Assert.Equal((3.0, "Fig", 3), (S.Code, Name_Box.Text, Keylost))

        ' A typed name lists the suggestions; Down and Enter pick the first.
        Name_Box.Focus()
        Name_Box.Text = ""
        ' Typed key by key so the field's own key handling runs and asks Z_Get_List_Name for
        ' suggestions.
        Type_Text(Name_Box, "Pe")
        ' Down moves into the suggestion list without replacing the typed text.
        Raise(Name_Box, "OnKeyDown", New KeyEventArgs(Keys.Down))
        Assert.Equal("Pe", Name_Box.Text)
        ' Enter on the list picks its only entry, Pear: code 2 and a fourth Z_Keylost.
        Raise(Ctl(Of ListBox)(Host, "ListBox1"), "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
        Assert.Equal((2.0, 1012.0, "Pear", 4), (S.Code, S.Value, Name_Box.Text, Keylost))

        ' A whole name typed and Enter give its code.
        Name_Box.Focus()
        Name_Box.Text = "Fig"
        ' A whole name and Enter resolve the code through Z_Get_Data_Code_By_Name.
        Raise(Name_Box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(3.0, S.Code)
    End Sub

    <Fact>
    Public Sub SubChild_Multi_Gives_The_Checked_Rows_Codes_And_Names()
        Store.Rows.Add(1, "Red")
        Store.Rows.Add(2, "Green")
        Store.Rows.Add(3, "Blue")
        Store.Rows.Add(4, "Black")
        Dim M As New UC_SubChild_Multi With {.Caption = "رنگ:", .Width = 400}
        Host.Controls.Add(M)
        AddHandler M.Z_SMA, AddressOf On_SMA
        AddHandler M.Z_Keylost, AddressOf On_Keylost
        AddHandler M.Z_Get_Name_List, Sub(sender As Object, Code_Data As List(Of Long), ByRef Name_Data As List(Of String))
                                          Name_Data = Code_Data.Select(Function(C) Name_Of(C)).ToList()
                                      End Sub
        Host.Show()
        ' Codes set as a comma list are named through Z_Get_Name_List and shown joined: "1,3"
        ' gives "Red,Blue".
        M.Value = "1,3"
        Assert.Equal("Red,Blue", Ctl(Of TextBox)(M, "txt").Text)

        When_Open(Of Form_ChildList_Multi)(Sub(D)
                                               Dim MSH As UC_Grid = Ctl(Of UC_Grid)(D, "MSH")
                                               ' The dialog opens with the codes of Value already
                                               ' checked.
                                               Assert.Equal({1L, 3L}, MSH.GetCheckedInGrid(1))
                                               ' Clicking row 1's check cell adds Green, so the
                                               ' pick yields 1, 2 and 3 in list order.
                                               Raise(View(MSH), "OnCellClick", New DataGridViewCellEventArgs(0, 1))
                                               Ctl(Of Button)(D, "cmdSelect").PerformClick()
                                           End Sub)
        Ctl(Of Button)(M, "Cmd_Select").PerformClick()

        Assert.Equal(("1,2,3", "Red,Green,Blue", 1), (M.Value, Ctl(Of TextBox)(M, "txt").Text, Keylost))
        M.Clear()
        ' Clear leaves Value as Nothing, not as an empty string.
        Assert.Null(M.Value)
        ' Cleared, the same codes again are a change.
        Dim Changed As Integer
        AddHandler M.Z_Change, Sub(sender) Changed += 1
        M.Value = "1,2,3"
        Assert.Equal(1, Changed)
    End Sub

    ''' <summary>The name of the control that a click on the middle of button Name reaches.</summary>
    Private Shared Function Hit(ByVal D As WinForm, ByVal Name As String) As String
        ' Starts at the button's centre in screen coordinates and descends through GetChildAtPoint
        ' until no child lies there. If another control covers the button, that control's name is
        ' returned instead.
        Dim B As Button = Ctl(Of Button)(D, Name), At As Point = B.PointToScreen(New Point(B.Width \ 2, B.Height \ 2))
        Dim C As Control = D
        Do While C.GetChildAtPoint(C.PointToClient(At)) IsNot Nothing
            C = C.GetChildAtPoint(C.PointToClient(At))
        Loop
        Return C.Name
    End Function

    <Fact>
    Public Sub Child_Lists_And_Their_Edit_Dialog_Show_Their_Buttons()
        ' For each dialog, checks that a click on its save or select button reaches the button
        ' itself. M needs only Z_SMA to fill its list.
        Dim S As UC_SubChild = Host_SubChild()
        Dim M As New UC_SubChild_Multi With {.Top = 50}
        Host.Controls.Add(M)
        AddHandler M.Z_SMA, AddressOf On_SMA
        Dim Hits As New List(Of String)
        When_Open(Of Form_ChildList)(Sub(D)
                                                 When_Open(Of Form_ChildEdit)(Sub(E)
                                                                                          Hits.Add(Hit(E, "CmdSave"))
                                                                                          E.Close()
                                                                                      End Sub)
                                                 Ctl(Of Button)(D, "cmdNew").PerformClick()
                                                 Hits.Add(Hit(D, "cmdSelect"))
                                                 D.Close()
                                             End Sub)
        Ctl(Of Button)(S, "Cmd_Select").PerformClick()
        When_Open(Of Form_ChildList_Multi)(Sub(D)
                                                       Hits.Add(Hit(D, "cmdSelect"))
                                                       D.Close()
                                                   End Sub)
        Ctl(Of Button)(M, "Cmd_Select").PerformClick()
        Assert.Equal({"CmdSave", "cmdSelect", "cmdSelect"}, Hits)
    End Sub
#End Region
End Class

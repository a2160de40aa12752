Imports ERP.Public
Imports ERP.Tools
Imports Xunit

''' <summary>
''' The input controls of 001_ERPTools on a form, as a calling program hosts them: values are typed
''' into their inner boxes through the boxes' real key handlers, and the host answers their events.
''' Forms share the display and its focus, so they run one test at a time with the other forms tests.
''' </summary>
<Collection("Forms")>
Public Class ToolsInputTests
    ''' <summary>
    ''' A shown host form holding the given controls, one under the other.
    ''' </summary>
    Private Shared Function Host(ParamArray Controls As Control()) As System.Windows.Forms.Form
        ' Each control gets a 45-pixel row (the third starts at Y 100) and a TabIndex in argument
        ' order. The Enter tests rely on that order when the focus moves to the next control.
        Dim F As New System.Windows.Forms.Form With {.ClientSize = New Size(700, 500)}
        For I As Integer = 0 To Controls.Length - 1
            Controls(I).SetBounds(10, 10 + I * 45, 600, 38)
            Controls(I).TabIndex = I
            F.Controls.Add(Controls(I))
        Next
        F.Show()
        ' Showing and pumping once creates the handles that Focus and key handling need.
        Application.DoEvents()
        Return F
    End Function

    ''' <summary>
    ''' Raises a key press on the box through its handlers; a key they do not take is inserted at
    ''' the caret, as the box itself does. Returns whether the key was taken.
    ''' </summary>
    Private Shared Function Press(ByVal Box As Control, ByVal Key As Char) As Boolean
        Dim e As New KeyPressEventArgs(Key)
        ' Calls Control.OnKeyPress through the base type, but virtual dispatch still runs the
        ' box's override and every KeyPress handler.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {e})
        ' Control characters such as Enter (13) are never inserted, and only TextBoxes receive
        ' text, so a ListBox or TreeView just sees the event.
        If Not e.Handled AndAlso Not Char.IsControl(Key) AndAlso TypeOf Box Is TextBox Then CType(Box, TextBox).SelectedText = Key
        ' Pending messages run after every key, so focus changes and list updates are done before
        ' the next key or assert.
        Application.DoEvents()
        Return e.Handled
    End Function

    Private Shared Sub Type(ByVal Box As Control, ByVal Text As String)
        ' Focus first, since some boxes act on keys only while they hold the focus.
        Box.Focus()
        For Each Key As Char In Text
            Press(Box, Key)
        Next
    End Sub

    Private Shared Sub Key_Down(ByVal Box As Control, ByVal Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {New KeyEventArgs(Key)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The text of the balloon that PM_EmptyError shows, while it is on screen: the text of the
    ''' window that the runtime's tool tip shows it in.
    ''' </summary>
    Private Shared Function Balloon_Text() As String
        ' Reads the private shared Balloon field of Public_MDLS, the ToolTip that the
        ' required-field check shows.
        Return Tip_Text(GetType(Public_MDLS).GetField("Balloon", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
    End Function

    Private Shared Function Tip_Text(ByVal Tip As ToolTip) As String
        ' Scans the ToolTip's private fields for a visible Control and returns its text. Nothing
        ' means the tip is not on screen.
        For Each Field As FieldInfo In GetType(ToolTip).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim Window As Control = TryCast(Field.GetValue(Tip), Control)
            If Window IsNot Nothing AndAlso Window.Visible Then Return Window.Text
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub TextBox_Takes_Its_Characters_Gives_Value_Words_Required_Check_And_Enter()
        ' The boxes sit in tab order Money, Code, Ratio, Name. Noe_Text decides which characters
        ' each box accepts.
        Dim Money As New UC_TextBox With {.Caption = "مبلغ:", .Noe_Text = EMVC.V_Object.DataType.Z_Money}
        Dim Code As New UC_TextBox With {.Caption = "کد:", .Noe_Text = EMVC.V_Object.DataType.Z_Code}
        Dim Ratio As New UC_TextBox With {.Caption = "ضریب:", .Noe_Text = EMVC.V_Object.DataType.Z_ErtebathTahzilerClose}
        Dim Name As New UC_TextBox With {.Caption = "نام:", .IS_Validate = True}
        Dim F = Host(Money, Code, Ratio, Name)
        Dim Lost As New List(Of Object)
        AddHandler Code.Z_Keylost, Sub(s, e) Lost.Add(s)
        AddHandler Name.Z_Keylost, Sub(s, e) Lost.Add(s)
        Try
            ' The letter and the comma are refused while typing, so "12a50,000" leaves 1250000.
            Type(Ctl(Of TextBox)(Money, "txt"), "12a50,000")
            Assert.Equal("1250000", Ctl(Of TextBox)(Money, "txt").Text)
            ' ToltHelp is a non-public property holding the tip that spells the amount in words.
            Dim Words = CType(GetType(UC_TextBox).GetProperty("ToltHelp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Money), ToolTip)
            Assert.Equal("یک میلیون و دویست و پنجاه هزار ریال", Tip_Text(Words))
            ' Typing in Ratio takes the focus from Money, which then shows grouped digits while
            ' its Value stays plain. The dot is kept in Ratio and the letter refused.
            Type(Ctl(Of TextBox)(Ratio, "txt"), "1.5a")
            Assert.Equal("1,250,000", Ctl(Of TextBox)(Money, "txt").Text)
            Assert.Equal("1250000", Money.Value)
            Assert.Equal("1.5", Ratio.Value)
            ' A code box keeps digits only: "7.5x" gives 75.
            Type(Ctl(Of TextBox)(Code, "txt"), "7.5x")
            Assert.Equal("75", Code.Value)

            ' Enter in Code raises its Z_Keylost and moves the focus to Ratio, next by TabIndex.
            Press(Ctl(Of TextBox)(Code, "txt"), ChrW(13))
            Assert.Equal({Code}, Lost.ToArray())
            Assert.True(Ctl(Of TextBox)(Ratio, "txt").Focused)

            Type(Ctl(Of TextBox)(Name, "txt"), " ")
            ' A required name holding only a space fails on Enter: the balloon shows the caption
            ' and the empty-field message, and no Z_Keylost is raised.
            Press(Ctl(Of TextBox)(Name, "txt"), ChrW(13))
            Assert.Equal("نام: خالی است", Balloon_Text())
            Assert.Equal({Code}, Lost.ToArray())
            Type(Ctl(Of TextBox)(Name, "txt"), "O'Neil;")
            ' The space typed before stays. Clear_Text drops the apostrophe and turns the
            ' semicolon into a colon.
            Assert.Equal(" ONeil:", Name.Clear_Text())
            ' A pasted amount with its unit has no words.
            Ctl(Of TextBox)(Money, "txt").Text = "500 ریال"
            ' Text with a unit in it is not a number to spell, so Z_Horof gives Nothing.
            Assert.Null(Money.Z_Horof())
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ComboBox_Value_Item_Codes_And_Required_Check()
        Dim Pay As New UC_ComboBox With {.Caption = "پرداخت:", .IS_Validate = True}
        Dim Next_Box As New UC_TextBox With {.Caption = "شرح:"}
        Pay.Items.AddRange({"نقد", "چک", "کارت"})
        ' Codes pair with items by position: index 1 gives 20, and code 30 selects index 2.
        Pay.Items_Code = {10, 20, 30}
        Dim F = Host(Pay, Next_Box)
        Dim Changed As Integer, Lost As Integer
        AddHandler Pay.SelectedIndexChanged, Sub(s, e) Changed += 1
        AddHandler Pay.Z_Keylost, Sub(s, e) Lost += 1
        Try
            Dim CBX = Ctl(Of ComboBox)(Pay, "CBX")
            CBX.Focus()
            ' Enter with nothing selected fails the required check and raises no Z_Keylost.
            Press(CBX, ChrW(13))
            Assert.Equal("پرداخت: خالی است", Balloon_Text())
            Assert.Equal(0, Lost)
            CBX.SelectedIndex = 1
            Assert.Equal(1, Changed)
            ' Value is the selected index, 1 for the second item.
            Assert.Equal(1, Pay.Value)
            Assert.Equal("چک", Pay.Text)
            Assert.Equal(20.0, Pay.Curent_Item_Code())
            Pay.SetFrom_Item_Code(30)
            Assert.Equal(2, Pay.Value)
            ' With an item chosen, Enter passes, raises Z_Keylost and moves on to the next box.
            Press(CBX, ChrW(13))
            Assert.Equal(1, Lost)
            Assert.True(Ctl(Of TextBox)(Next_Box, "txt").Focused)
            ' A list not yet filled clears and hides.
            Dim Empty As New UC_ComboBox
            ' A combo never hosted or filled must clear and hide without throwing; with nothing
            ' selected Value is -1.
            Empty.Clear()
            Empty.Valid_AND_Visible(False)
            Assert.Equal(-1, Empty.Value)
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Date_And_Date_Time_Take_A_Persian_Date_Refuse_A_Wrong_One_And_Ask_The_Host_For_A_Calendar()
        Dim Day As New UC_Date With {.Caption = "تاریخ:"}
        Dim Time As New UC_Date_Time With {.Caption = "زمان:"}
        Dim Next_Box As New UC_TextBox With {.Caption = "شرح:"}
        ' With the day box hidden, Month takes a year and month only.
        Dim Month As New UC_Date With {.Caption = "ماه:", .Z_Roz_Visible = False}
        Dim F = Host(Day, Time, Next_Box, Month)
        Dim Lost As New List(Of Object)
        AddHandler Day.Z_Keylost, Sub(s, e) Lost.Add(s)
        AddHandler Time.Z_Keylost, Sub(s, e) Lost.Add(s)
        ' The host's calendar gives the day picked in it.
        AddHandler Day.Z_Calend_Click, Sub(s, Curent) s.Value = Curent.Replace("/12/", "/11/")
        Try
            Dim Sal = Ctl(Of TextBox)(Day, "txt_Sal"), Mah = Ctl(Of TextBox)(Day, "txt_Mah"), Roz = Ctl(Of TextBox)(Day, "txt_Roz")
            ' Four year digits fill the year box and move the focus to the month box.
            Type(Sal, "1403")
            Assert.True(Mah.Focused)
            ' Month 13 is out of range and becomes 12. Two digits then move on to the day.
            Type(Mah, "13")
            Assert.Equal("12", Mah.Text)
            Assert.True(Roz.Focused)
            ' Day 31 is past the end of month 12 and resets to 01.
            Type(Roz, "31")
            Assert.Equal("01", Roz.Text)
            Type(Roz, "29")
            Assert.Equal("1403/12/29", Day.Value)
            ' Miladi_Value converts to the Gregorian date: 1403/12/29 is 19 March 2025.
            Assert.Equal(New Date(2025, 3, 19), Day.Miladi_Value)
            Press(Roz, ChrW(13))
            Assert.Equal({Day}, Lost.ToArray())
            Assert.True(Ctl(Of TextBox)(Time, "txt_Sal").Focused)
            ' The host's calendar handler rebuilds Value from the current date with month 12
            ' turned into 11, giving 1403/11/29.
            Ctl(Of Button)(Day, "Calend").PerformClick()
            Assert.Equal("1403/11/29", Day.Value)
            Day.Reset_Date(-1, 1)
            ' Reset_Date(-1, 1) is expected to give today minus one day plus one month.
            Assert.Equal(Today.AddDays(-1).AddMonths(1), Day.Miladi_Value)

            Assert.Equal("", Time.Value)
            Type(Ctl(Of TextBox)(Time, "txt_Sal"), "1403")
            Type(Ctl(Of TextBox)(Time, "txt_Mah"), "1")
            Type(Ctl(Of TextBox)(Time, "txt_Roz"), "5")
            Dim H = Ctl(Of TextBox)(Time, "txt_H"), M = Ctl(Of TextBox)(Time, "txt_M")
            ' Hours 25 and 24 are both out of range and reset to 00; typing 9 afterwards gives 09.
            Type(H, "25")
            Assert.Equal("00", H.Text)
            Type(H, "24")
            Assert.Equal("00", H.Text)
            Type(H, "9")
            Type(M, "30")
            Press(M, ChrW(13))
            Assert.Equal("1403/01/05-09:30", Time.Value)
            ' 1403/01/05 at 09:30 is 24 March 2024 at 09:30. Enter in the minute box raises Time's
            ' Z_Keylost, the second entry in Lost.
            Assert.Equal(New Date(2024, 3, 24, 9, 30, 0), Time.Miladi_Value)
            Assert.Equal({Day, Time}, Lost.ToArray())
            ' Month 12 of the common year 1404 has no day 30; without a day there is no date yet.
            For Each Box As Control In {Day, Time}
                ' Setting Text directly, without key presses, is enough for the day check. Day 30
                ' resets to 01 and is then emptied.
                Ctl(Of TextBox)(Box, "txt_Sal").Text = "1404"
                Ctl(Of TextBox)(Box, "txt_Mah").Text = "12"
                Ctl(Of TextBox)(Box, "txt_Roz").Text = "30"
                Assert.Equal("01", Ctl(Of TextBox)(Box, "txt_Roz").Text)
                Ctl(Of TextBox)(Box, "txt_Roz").Text = ""
            Next
            ' With no day, neither control has a date, and both give Date.MinValue.
            Assert.Equal((Date.MinValue, Date.MinValue), (Day.Miladi_Value, Time.Miladi_Value))
            ' Value carries no seconds (see 09:30), so the lower bound is a minute early to allow
            ' for the dropped seconds.
            Dim Before As Date = Now.AddDays(2).AddMinutes(-1)
            Time.Reset_Date(2)
            Assert.InRange(Time.Miladi_Value, Before, Now.AddDays(2))

            ' Without the day box, a year and month are a whole date: the month's first day.
            Ctl(Of TextBox)(Month, "txt_Sal").Text = "1403"
            ' Year 1403, month 2 is read as its first day, 20 April 2024, and passes the check.
            Ctl(Of TextBox)(Month, "txt_Mah").Text = "02"
            Assert.Equal(New Date(2024, 4, 20), Month.Miladi_Value)
            Assert.True(Month.Check_Validate())
        Finally
            F.Dispose()
        End Try
    End Sub

    Private Shared Function Open_Form(Of T As System.Windows.Forms.Form)() As T
        ' Pumps messages so a form shown without ShowDialog is listed in OpenForms. Single throws
        ' if none or several such forms are open.
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' A calling program's form with a product-category field: it answers the field's events from
    ''' its own table of categories and opens the tree picker from the field's button.
    ''' </summary>
    Private Class Category_Host
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Required, so an empty or unknown category fails its check and shows the balloon.
        ''' </summary>
        Public WithEvents Category As New UC_Lists With {.Caption = "دسته:", .IS_Validate = True, .MVC_Classes = New ERP.Z_Models.P_Category()}
        Public Next_Box As New UC_TextBox With {.Caption = "شرح:"}
        ''' <summary>
        ''' Columns hold code, name and parent code; a DBNull parent marks a top-level group. Rows 1
        ''' and 4 are groups, 2 and 3 sit under 1, and 5 sits under 4.
        ''' </summary>
        Public Table As New DataTable
        Public Lost As Integer

        Public Sub New()
            Table.Columns.Add("کد", GetType(Long))
            Table.Columns.Add("نام دسته", GetType(String))
            Table.Columns.Add("دسته پدر", GetType(Long))
            Table.Rows.Add(1, "لبنیات", DBNull.Value)
            Table.Rows.Add(2, "شیر", 1)
            Table.Rows.Add(3, "پنیر", 1)
            Table.Rows.Add(4, "نوشیدنی", DBNull.Value)
            Table.Rows.Add(5, "آب معدنی", 4)
            ClientSize = New Size(700, 300)
            Category.SetBounds(10, 10, 600, 38)
            Next_Box.SetBounds(10, 60, 600, 38)
            Controls.AddRange({Category, Next_Box})
        End Sub

        Public Function Row(ByVal Code As Long) As DataRow
            ' Select skips deleted rows, so a deleted or unknown code gives Nothing.
            Return Table.Select("[کد] = " & Code).FirstOrDefault()
        End Function

        Private Sub Category_Z_Get_Data_Name(sender As Object, ByRef Name_Data As String) Handles Category.Z_Get_Data_Name
            ' sender.Value is used late-bound. An unknown code leaves Name_Data as passed.
            Dim R = Row(CLng(sender.Value))
            If R IsNot Nothing Then Name_Data = R(1)
        End Sub

        Private Sub Category_Z_Get_List_Name(sender As Object, ByRef Data_Table As DataTable, Name_Data As String, ByRef IS_OK As Boolean) Handles Category.Z_Get_List_Name
            ' Adds one column to the table it is given, so Data_Table must arrive non-null. It
            ' lists names starting with the typed text, in table order.
            Data_Table.Columns.Add("نام")
            For Each R As DataRow In Table.Rows
                If CStr(R(1)).StartsWith(Name_Data) Then Data_Table.Rows.Add(R(1))
            Next
            IS_OK = True
        End Sub

        Private Sub Category_Z_Get_Data_Code_By_Name(sender As Object, ByRef Code_Data As Long, ByRef Name_Data As String) Handles Category.Z_Get_Data_Code_By_Name
            For Each R As DataRow In Table.Rows
                ' The last matching row wins; with no match Code_Data stays as passed.
                If R(1) = Name_Data Then Code_Data = R(0)
            Next
        End Sub

        Private Sub Category_Z_Get_Data_Set(sender As Object, ByRef Data_Table As DataTable) Handles Category.Z_Get_Data_Set
            Data_Table = Table.Copy()
        End Sub

        Private Sub Category_Z_Get_Max_Code(sender As Object, ByRef Code_Max As Long) Handles Category.Z_Get_Max_Code
            ' The next code is the largest plus one: 6 after the five starting rows, and 7 once
            ' row 6 exists.
            Code_Max = CLng(Table.Compute("Max([کد])", "")) + 1
        End Sub

        ''' <summary>
        ''' An unknown code adds a row, with Code_GH 0 stored as a DBNull parent (top level). An
        ''' existing code only changes its name and keeps its parent.
        ''' </summary>
        Private Sub Category_Z_Save_Data(sender As Object, Code_Data As Long, Name_Data As String, Code_GH As Long, ByRef IS_OK As Boolean) Handles Category.Z_Save_Data
            Dim R = Row(Code_Data)
            If R Is Nothing Then
                Table.Rows.Add(Code_Data, Name_Data, If(Code_GH = 0, DBNull.Value, CObj(Code_GH)))
            Else
                R(1) = Name_Data
            End If
            IS_OK = True
        End Sub

        Private Sub Category_Z_Click(Sender As Object, ByRef xCode As Long) Handles Category.Z_Click
            ' The field is disabled while the tree is open. The test expects the tree to enable it
            ' again after a pick.
            Category.Enabled = False
            Dim Tree As New frm_ERP_Tree(Category, xCode, CLng(Category.Value))
        End Sub

        Private Sub Category_Z_Keylost(Sender As Object, e As KeyPressEventArgs) Handles Category.Z_Keylost
            Lost += 1
        End Sub
    End Class

    <Fact>
    Public Sub Lists_Shows_Names_Suggests_And_Picks_Adds_And_Renames_In_The_Tree()
        Dim F As New Category_Host
        F.Show()
        Application.DoEvents()
        Try
            Dim Code = Ctl(Of TextBox)(F.Category, "txt_Code"), Name = Ctl(Of TextBox)(F.Category, "txt")
            ' A code the host does not know is cleared and fails the required check.
            Type(Code, "9")
            ' Code 9 is not in the table: the code box is cleared, the required check shows its
            ' balloon and no Z_Keylost is raised.
            Press(Code, ChrW(13))
            Assert.Equal("", Code.Text)
            Assert.Equal("دسته: خالی است", Balloon_Text())
            Assert.Equal(0, F.Lost)
            Type(Code, "2")
            ' Code 2 takes its name from the host, counts one Z_Keylost and moves the focus to the
            ' next box.
            Press(Code, ChrW(13))
            Assert.Equal("شیر", Name.Text)
            Assert.Equal(2.0, F.Category.Value)
            Assert.Equal(1, F.Lost)
            Assert.True(Ctl(Of TextBox)(F.Next_Box, "txt").Focused)

            ' A letter typed in the code box goes on in the name box, with the host's suggestions.
            Code.Focus()
            ' A letter in the code box carries on in the name box and asks Z_Get_List_Name; one
            ' name starts with it.
            Press(Code, "پ"c)
            Dim List = Ctl(Of ListBox)(F, "ListBox1")
            Assert.Equal({"پنیر"}, List.Items.Cast(Of String)())
            Key_Down(Name, Keys.Down)
            Assert.Equal("پ", Name.Text)
            ' Enter on the suggestion list picks it: code 3, and a second Z_Keylost.
            Press(List, ChrW(13))
            Assert.Equal(3.0, F.Category.Value)
            Assert.Equal("پنیر", Name.Text)
            Assert.Equal(2, F.Lost)

            ' The tree shows the host's table, finds a name typed in its search box and picks it.
            Ctl(Of Button)(F.Category, "Cmd_Select").PerformClick()
            ' The button raises Z_Click, whose handler builds the tree. Open_Form finds it once
            ' messages have run.
            Dim Tree = Open_Form(Of frm_ERP_Tree)()
            Dim TRV = Ctl(Of TreeView)(Tree, "TRV")
            Assert.False(F.Category.Enabled)
            Assert.Equal("پنیر", TRV.SelectedNode.Text)
            ' Node 0 is a caption root above the groups. Groups and their children follow the
            ' parent column, in table order.
            Dim Root = TRV.Nodes(0)
            Assert.Equal({"لبنیات", "نوشیدنی"}, Root.Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text))
            Assert.Equal({"شیر", "پنیر"}, Root.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text))
            Ctl(Of TextBox)(Tree, "TextBox1").Text = "آب"
            ' Typing in the search box selects the matching node, code 5.
            Assert.Equal("آب معدنی", TRV.SelectedNode.Text)
            Ctl(Of Button)(Tree, "cmd_Select").PerformClick()
            Application.DoEvents()
            ' Picking closes the tree, enables the field again and sets code 5 with its name.
            Assert.True(Tree.IsDisposed)
            Assert.True(F.Category.Enabled)
            Assert.Equal(5.0, F.Category.Value)
            Assert.Equal("آب معدنی", Name.Text)

            ' A new node under the first group takes the host's next code; it is renamed and picked.
            Ctl(Of Button)(F.Category, "Cmd_Select").PerformClick()
            Tree = Open_Form(Of frm_ERP_Tree)()
            TRV = Ctl(Of TreeView)(Tree, "TRV")
            ' With the first group selected, TMI_New proposes code 6 from Z_Get_Max_Code and saves
            ' with parent 1. The new node becomes that group's third child.
            TRV.SelectedNode = TRV.Nodes(0).Nodes(0)
            Dim Proposed As String = Nothing
            When_Open(Of frm_ERP_Tree_DTL)(Sub(D)
                                               ' The dialog's first UC_TextBox holds the proposed
                                               ' code and the second holds the name.
                                               Proposed = D.Controls.OfType(Of UC_TextBox)()(0).Value
                                               Type(Ctl(Of TextBox)(D.Controls.OfType(Of UC_TextBox)()(1), "txt"), "ماست")
                                               CType(D.AcceptButton, Button).PerformClick()
                                           End Sub)
            TRV.ContextMenuStrip.Items("TMI_New").PerformClick()
            Assert.Equal("6", Proposed)
            Assert.Equal({"ماست", "1"}, {F.Row(6)(1), F.Row(6)(2).ToString()})
            Dim Added = TRV.Nodes(0).Nodes(0).Nodes(2)
            Assert.Equal("ماست", Added.Text)
            TRV.SelectedNode = Added
            When_Open(Of frm_ERP_Tree_DTL)(Sub(D)
                                               Dim Box = Ctl(Of TextBox)(D.Controls.OfType(Of UC_TextBox)()(1), "txt")
                                               Box.Focus()
                                               ' SelectAll makes the typed name replace the old
                                               ' one. The edit saves with the same code, so
                                               ' Z_Save_Data renames row 6.
                                               Box.SelectAll()
                                               Type(Box, "ماست محلی")
                                               CType(D.AcceptButton, Button).PerformClick()
                                           End Sub)
            TRV.ContextMenuStrip.Items("TMI_Edit").PerformClick()
            Assert.Equal("ماست محلی", Added.Text)
            Assert.Equal("ماست محلی", F.Row(6)(1))

            ' With no node selected, the new node is a top-level one.
            TRV.SelectedNode = Nothing
            When_Open(Of frm_ERP_Tree_DTL)(Sub(D)
                                               Type(Ctl(Of TextBox)(D.Controls.OfType(Of UC_TextBox)()(1), "txt"), "خشکبار")
                                               CType(D.AcceptButton, Button).PerformClick()
                                           End Sub)
            TRV.ContextMenuStrip.Items("TMI_New").PerformClick()
            ' Row 7 has no parent and shows as a second top-level node beside the caption root.
            Assert.Equal({"خشکبار", ""}, {F.Row(7)(1), F.Row(7)(2).ToString()})
            Assert.Equal("خشکبار", TRV.Nodes(1).Text)
            TRV.SelectedNode = Added
            ' Selecting the renamed node and picking sets code 6 and its new name.
            Ctl(Of Button)(Tree, "cmd_Select").PerformClick()
            Assert.Equal(6.0, F.Category.Value)
            Assert.Equal("ماست محلی", Name.Text)

            ' A whole name typed and Enter give its code.
            Name.Focus()
            Name.Text = "شیر"
            ' A whole name and Enter resolve its code through Z_Get_Data_Code_By_Name.
            Key_Down(Name, Keys.Enter)
            Assert.Equal(2.0, F.Category.Value)
            ' Cleared, the same code again is a change.
            Dim Changed As Integer
            AddHandler F.Category.Z_Change, Sub(sender) Changed += 1
            ' From 2, clearing to 0 is one change and setting 2 again is a second.
            F.Category.Value = 0
            F.Category.Value = 2
            Assert.Equal(2, Changed)
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Tree_Passes_Over_Its_Caption_Root_And_Deletes_A_Nested_Node()
        Dim F As New Category_Host
        AddHandler F.Category.Z_Delete_Data_By_Code, Sub(sender As Object, Code_Data As Long, ByRef IS_OK As Boolean)
                                                         ' The host deletes the DataRow, so Row returns
                                                         ' Nothing for that code afterwards.
                                                         F.Row(Code_Data).Delete()
                                                         IS_OK = True
                                                     End Sub
        F.Show()
        Try
            Ctl(Of Button)(F.Category, "Cmd_Select").PerformClick()
            Dim Tree = Open_Form(Of frm_ERP_Tree)()
            Dim TRV = Ctl(Of TreeView)(Tree, "TRV")
            ' Enter, Edit and Delete on the caption root do nothing.
            TRV.SelectedNode = TRV.Nodes(0)
            ' On the caption root, Enter does not pick and the tree stays open. Edit and Delete
            ' leave one root with two groups.
            Press(TRV, ChrW(13))
            TRV.ContextMenuStrip.Items("TMI_Edit").PerformClick()
            TRV.ContextMenuStrip.Items("TMI_Delete").PerformClick()
            Assert.Equal((False, 1, 2), (Tree.IsDisposed, TRV.Nodes.Count, TRV.Nodes(0).Nodes.Count))
            ' This node is code 3 under group 1. Deleting it leaves only code 2 there and removes
            ' row 3 from the table.
            TRV.SelectedNode = TRV.Nodes(0).Nodes(0).Nodes(1)
            TRV.ContextMenuStrip.Items("TMI_Delete").PerformClick()
            Assert.Equal({"شیر"}, TRV.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text))
            Assert.Null(F.Row(3))
        Finally
            F.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A calling program's sales form with a barcode field, answering it from its product list.
    ''' </summary>
    Private Class Sale_Host
        Inherits System.Windows.Forms.Form
        Public WithEvents Product As New UC_Barcode With {.Caption = "کالا:", .IS_Validate = True}
        Public Next_Box As New UC_TextBox With {.Caption = "تعداد:"}
        Public Heard As New List(Of String)

        Public Sub New()
            ClientSize = New Size(700, 300)
            Product.SetBounds(10, 10, 600, 38)
            Next_Box.SetBounds(10, 60, 600, 38)
            Controls.AddRange({Product, Next_Box})
        End Sub

        Private Sub Product_Z_Get_Barcode(sender As Object, IS_Code As Boolean, ByRef Serial As String, ByRef Name_Data As String, ByRef Last_Price As Double, ByRef Code_Product As Double) Handles Product.Z_Get_Barcode
            ' Only this serial is known. For any other serial, the ByRef outputs stay as passed.
            If Serial = "6260100" Then
                Name_Data = "شیر پاکتی"
                Last_Price = 45000
                Code_Product = 12
            End If
        End Sub

        Private Sub Product_Z_Get_Data_By_Name(sender As Object, ByRef Code_Data As Long, ByRef Name_Data As String) Handles Product.Z_Get_Data_By_Name
            If Name_Data = "شیر پاکتی" Then Code_Data = 6260100
        End Sub

        Private Sub Product_Z_Not_Fount(sender As Object, ByRef Barcode As String) Handles Product.Z_Not_Fount
            ' Heard records the event order: a scan, an unknown code, and Enter.
            Heard.Add("not found " & Barcode)
        End Sub

        Private Sub Product_Z_Full_Scan(sender As Object) Handles Product.Z_Full_Scan
            Heard.Add("scan " & Product.Value)
        End Sub

        Private Sub Product_Z_Keylost(Sender As Object, e As KeyPressEventArgs) Handles Product.Z_Keylost
            Heard.Add("enter")
        End Sub
    End Class

    <Fact>
    Public Sub Barcode_Asks_The_Host_For_A_Scanned_Code_And_Tells_Of_An_Unknown_One()
        Dim F As New Sale_Host
        F.Show()
        Application.DoEvents()
        Try
            Dim Code = Ctl(Of TextBox)(F.Product, "txt_Code")
            Type(Code, "6260100")
            ' A known code gets its name, price and product code from the host. Z_Full_Scan is
            ' heard before Z_Keylost, and the focus moves on.
            Press(Code, ChrW(13))
            Assert.Equal("شیر پاکتی", Ctl(Of TextBox)(F.Product, "txt").Text)
            Assert.Equal({45000.0, 12.0}, {F.Product.Last_Price, F.Product.Code_Product})
            Assert.Equal({"scan 6260100", "enter"}, F.Heard)
            Assert.True(Ctl(Of TextBox)(F.Next_Box, "txt").Focused)

            F.Heard.Clear()
            Code.Focus()
            ' SelectAll makes 999 replace the old code. An unknown code keeps Value 999 with an
            ' empty name, raises Z_Not_Fount but no Enter event, and fails the required check.
            Code.SelectAll()
            Type(Code, "999")
            Press(Code, ChrW(13))
            Assert.Equal("", Ctl(Of TextBox)(F.Product, "txt").Text)
            Assert.Equal("999", F.Product.Value)
            Assert.Equal("not found 999", F.Heard(0))
            Assert.DoesNotContain("enter", F.Heard)
            Assert.Equal("کالا: خالی است", Balloon_Text())

            ' Moving into the suggestion list keeps a typed name, and the list hides once the focus
            ' leaves it; a whole name typed and Enter give its code.
            F.Product.Clear()
            Dim Name = Ctl(Of TextBox)(F.Product, "txt")
            Name.Focus()
            Name.Text = "شیر"
            ' Down moves into the suggestions and keeps the typed name. Moving the focus elsewhere
            ' hides the list.
            Key_Down(Name, Keys.Down)
            Assert.Equal("شیر", Name.Text)
            Ctl(Of TextBox)(F.Next_Box, "txt").Focus()
            Application.DoEvents()
            Assert.False(Ctl(Of ListBox)(F, "ListBox1").Visible)
            Name.Focus()
            Name.Text = "شیر پاکتی"
            ' A whole name and Enter resolve through Z_Get_Data_By_Name.
            Key_Down(Name, Keys.Enter)
            Assert.Equal("6260100", F.Product.Value)
            ' Cleared, the same code again is a change.
            Dim Changed As Integer
            AddHandler F.Product.Z_Change, Sub(sender) Changed += 1
            ' Clearing is one change and the same code again is a second.
            F.Product.Value = ""
            F.Product.Value = "6260100"
            Assert.Equal(2, Changed)
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub List_Multi_And_MSH_Show_The_Hosts_List_And_Give_The_Checked_Codes_And_Names()
        Dim Multi As New UC_List_Multi With {.Caption = "انبارها:"}
        Dim MSH As New UC_List_Multi_MSH With {.Caption = "شعبه‌ها:"}
        ' Parallel arrays: code i belongs to name i.
        Dim Codes As Long() = {5, 7, 12}, Names As String() = {"مرکزی", "شعبه", "فروشگاه"}
        Dim Fill = Function(Data_Code As List(Of Long), Data_Name As List(Of String))
                       Data_Code.AddRange(Codes)
                       Data_Name.AddRange(Names)
                       Return True
                   End Function
        AddHandler Multi.Z_Get_List_Data, Sub(s As Object, ByRef IS_OK As Boolean, ByRef C As List(Of Long), ByRef N As List(Of String), Col_2 As Integer) IS_OK = Fill(C, N)
        AddHandler MSH.Z_Get_List_Data, Sub(s As Object, ByRef IS_OK As Boolean, ByRef C As List(Of Long), ByRef N As List(Of String), Col_2 As Integer) IS_OK = Fill(C, N)
        ' The host's own dialog picks the second and third items.
        AddHandler MSH.Z_Click, Sub(s As Object, ByRef xCode As Long, ByRef Data_Code As List(Of Long), ByRef Data_Name As List(Of String))
                                    Data_Code = New List(Of Long) From {7, 12}
                                    Data_Name = New List(Of String) From {"شعبه", "فروشگاه"}
                                    xCode = 7
                                End Sub
        ' Both controls get their lists from the same arrays through Fill.
        Dim F = Host(Multi, MSH)
        Try
            ' Focusing Multi's name box shows its CheckedListBox filled with the host's names.
            Ctl(Of TextBox)(Multi, "txt").Focus()
            Dim List = Ctl(Of CheckedListBox)(F, "ListBox1")
            Assert.True(List.Visible)
            Assert.Equal(Names, List.Items.Cast(Of String)())
            ' Value lists codes in the order they were checked, not list order: index 2 then index
            ' 0 gives "12,5".
            List.SetItemChecked(2, True)
            List.SetItemChecked(0, True)
            Assert.Equal("12,5", Multi.Value)
            Assert.Equal("فروشگاه,مرکزی", Ctl(Of TextBox)(Multi, "txt").Text)
            ' Setting a code list replaces the checks and shows the matching names.
            Multi.Value = "7"
            Assert.Equal("7", Multi.Value)
            Assert.Equal("شعبه", Ctl(Of TextBox)(Multi, "txt").Text)

            ' MSH's button raises Z_Click and takes the host's codes and names as given.
            Ctl(Of Button)(MSH, "Cmd_Select").PerformClick()
            Assert.Equal("7,12", MSH.Value)
            Assert.Equal("شعبه,فروشگاه", Ctl(Of TextBox)(MSH, "txt").Text)
            MSH.Value = "12,5"
            Assert.Equal("12,5", MSH.Value)
            Assert.Equal("فروشگاه,مرکزی", Ctl(Of TextBox)(MSH, "txt").Text)
            ' An empty string clears MSH to Nothing.
            MSH.Value = ""
            Assert.Null(MSH.Value)

            ' Cleared, its list is empty until it is shown again, and an arrow key moves into it; the
            ' same code again is a change.
            Dim Changed As Integer
            ' From 7, clearing is one change and 7 again is a second.
            AddHandler Multi.Z_Change, Sub(sender) Changed += 1
            Multi.Value = ""
            Key_Down(Ctl(Of TextBox)(Multi, "txt"), Keys.Down)
            Multi.Value = "7"
            Assert.Equal(2, Changed)
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Pic_Loads_A_File_Gives_Jpeg_Bytes_Shows_Bytes_Makes_A_Thumb_And_Deletes()
        Dim Pic As New UC_Pic
        Dim F = Host(Pic)
        ' A unique temp path for the picture and for the copy saved later.
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "erp_pic_" & Guid.NewGuid().ToString("N") & ".bmp")
        ' An 800 by 600 red bitmap saved as BMP, the file the open dialog picks.
        Using Photo As New Bitmap(800, 600)
            Using G = Graphics.FromImage(Photo)
                G.Clear(Color.Red)
            End Using
            Photo.Save(File, Imaging.ImageFormat.Bmp)
        End Using
        Try
            ' The file is picked in the open dialog, as a user picks it.
            When_Open(Of System.Windows.Forms.Form)(Sub(D)
                                                        ' The open dialog is matched by its title. Its
                                                        ' editable ComboBox takes the path, and AcceptButton
                                                        ' confirms it.
                                                        D.Controls.OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = File
                                                        CType(D.AcceptButton, Button).PerformClick()
                                                    End Sub, Function(D) D.Text = "تصاویر")
            Dim Tools = Ctl(Of ToolStrip)(Pic, "ToolStrip1")
            Tools.Items("TSB_Open").PerformClick()
            Assert.Equal(New Size(800, 600), Pic.Image.Size)
            ' Opening a file marks the picture as changed.
            Assert.True(Pic.IS_Changed)
            Dim Bytes As Byte() = Pic.Value()
            ' Value gives JPEG bytes whatever the source format; FF D8 is the JPEG start-of-image
            ' marker.
            Assert.Equal({&HFF, &HD8}, Bytes.Take(2).Select(Function(B) CInt(B)))
            Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, Image.FromStream(New IO.MemoryStream(Bytes)).RawFormat.Guid)
            ' The stream's first byte is FF, so it starts at position 0.
            Assert.Equal(&HFF, Pic.Z_Save_Stream().ReadByte())

            ' Saved from the toolbar, the file is a bitmap.
            When_Open(Of System.Windows.Forms.Form)(Sub(D)
                                                        D.Controls.OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = File & ".bmp"
                                                        CType(D.AcceptButton, Button).PerformClick()
                                                    End Sub, Function(D) D.Text = "ذخیره تصویر")
            Tools.Items("TSB_Save").PerformClick()
            ' The saved file starts with the ASCII letters BM, the bitmap signature.
            Assert.Equal("BM", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(File & ".bmp"), 0, 2))

            Pic.Image = Nothing
            Pic.Z_Load_Byte(Bytes)
            Assert.Equal(New Size(800, 600), Pic.Image.Size)
            ' Loading bytes restores the image at its full size but, unlike opening a file, leaves
            ' IS_Changed False.
            Assert.False(Pic.IS_Changed)
            ' A thumb 200 wide keeps the 4:3 ratio: 600 × 200 / 800 = 150.
            Assert.Equal(New Size(200, 150), Pic.Save_Thumb(200).Size)

            Tools.Items("TSB_Delete").PerformClick()
            ' After the delete button, Value gives Nothing.
            Assert.Null(Pic.Value())
        Finally
            F.Dispose()
            IO.File.Delete(File)
            IO.File.Delete(File & ".bmp")
        End Try
    End Sub

    ''' <summary>
    ''' A calling program's data-entry form built on Form_Save: it saves its one field into the
    ''' program's table when Form_Save asks, and reloads the saved row.
    ''' </summary>
    Private Class Form_Unit
        Inherits Form_Save
        Public Name_Box As New UC_TextBox With {.Caption = "نام:"}
        Public Table As New List(Of String)
        Public Loaded As New List(Of Double)

        Public Sub New()
            Name_Box.SetBounds(10, 10, 440, 38)
            Controls.Add(Name_Box)
        End Sub

        Private Sub Form_Unit_Z_Save(IS_Close As Boolean) Handles Me.Z_Save
            ' Form_Save raises Z_Save. The host checks its field first and only then calls
            ' S_Data_Public, which leads to Z_S_Data.
            If Name_Box.Check_Validate() Then S_Data_Public(IS_Close)
        End Sub

        Private Sub Form_Unit_Z_S_Data(ByRef ID_IDENTITY As Double, ByRef Result As Boolean) Handles Me.Z_S_Data
            Table.Add(Name_Box.Value)
            ' A saved row's identity is its 1-based position: the first save gives 1.
            ID_IDENTITY = Table.Count
            Result = True
        End Sub

        Private Sub Form_Unit_Z_L_Data() Handles Me.Z_L_Data
            Loaded.Add(Code_Data)
            ' Code_Data serves as that 1-based position, so code 1 reads Table(0).
            Name_Box.Value = Table(CInt(Code_Data) - 1)
        End Sub
    End Class

    <Fact>
    Public Sub Form_Save_Saves_Through_The_Host_Reloads_And_Tells_Of_Success()
        Dim F As New Form_Unit
        Dim Balloons As New List(Of String)
        ' Queued before ShowDialog, which blocks until the form closes, so all the steps run
        ' inside this handler.
        When_Open(Of Form_Unit)(Sub(D)
                                    Dim Box = Ctl(Of TextBox)(D.Name_Box, "txt")
                                    Type(Box, "کیلوگرم")
                                    ' CmdSave2 saves and keeps the form open. It is expected to
                                    ' show the success balloon and reload row 1 once.
                                    Ctl(Of Button)(D, "CmdSave2").PerformClick()
                                    Balloons.Add(Balloon_Text())
                                    Box.Text = ""
                                    ' An empty name fails Check_Validate, so nothing is saved and
                                    ' the balloon names the field.
                                    Ctl(Of Button)(D, "CmdSave2").PerformClick()
                                    Balloons.Add(Balloon_Text())
                                    Type(Box, "گرم")
                                    ' CmdSave saves the second name as row 2 and closes the dialog
                                    ' with Yes, without a reload. Code_Data stays at 1.
                                    Ctl(Of Button)(D, "CmdSave").PerformClick()
                                End Sub)
        Try
            Assert.Equal(DialogResult.Yes, F.ShowDialog())
            Assert.True(F.IS_Save)
            Assert.Equal({"ذخیره با موفقیت انجام شد", "نام: خالی است"}, Balloons)
            Assert.Equal({"کیلوگرم", "گرم"}, F.Table)
            Assert.Equal({1.0}, F.Loaded)
            Assert.Equal(1.0, F.Code_Data)
        Finally
            F.Dispose()
        End Try
    End Sub
End Class

' A lookup field that pairs a numeric code box (txt_Code) with a name box (txt), a select button,
' a caption label and a suggestion list, and gets every piece of data from its host through events
' whose ByRef arguments the handler fills in. Setting or typing a code loads its name through
' Z_Get_Data_Name. Typing a name fills the suggestion list through Z_Get_List_Name and resolves
' the code through Z_Get_Data_Code_By_Name. The button lets the host pick a code through Z_Click.
' Confirming with Enter, the button or a list choice raises Z_Keylost, and Z_Change is raised when
' the shown value changes. The button's tooltip remembers the last loaded name, and L_Data
' compares against it to decide whether the value changed.
Imports System.ComponentModel

Public Class UC_Lists
    Inherits UC_Object
    Public MVC_Classes As ERP.[Public].EMVC

    ''' <summary>
    ''' ส่งกลับสถานะ ว่า User เลือกอยู่หรือเปล่า 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Shadows Event GotFocus(sender As Object, e As System.EventArgs)
    Shadows Event LostFocus(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' ส่งกลับสถานะ ว่า User เลือกอยู่หรือเปล่า 
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Event Z_Keylost(Sender As Object, e As KeyPressEventArgs)
    ''' <summary>
    ''' เมื่อ User คลิ๊ก เพื่อ เพิ่ม หรือแก้ไขค่าใน List
    ''' </summary>
    ''' <remarks></remarks>
    Event Z_Click(ByVal Sender As Object, ByRef xCode As Long)
    ''' <summary>
    ''' เมื่อมีการเปลี่ยน ค่า 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Event Z_Change(ByVal sender As Object)
    ''' <summary>
    ''' ให้ส่ง ข้อมูลชื่อ NG คาดว่าจะได้รับ ชื่อ กลุ่ม มา 
    ''' </summary>
    ''' <param name="NG_Data"></param>
    ''' <remarks></remarks>
    Event Z_Get_Data_Code_By_NG(ByVal sender As Object, ByVal NG_Data As String, ByRef Code_Data As Long, ByRef Code_Data_NG As Long)
    ''' <summary>
    ''' ฮับข้อมูลสำหรับรับ Gian เข้ามา
    ''' </summary>
    ''' <remarks></remarks>
    Event Z_Get_Max_Code(ByVal sender As Object, ByRef Code_Max As Long)
    ''' <summary>
    ''' เพื่อให้ User เรียกใช้ คำสั่ง Save data
    ''' </summary>
    ''' <remarks></remarks>
    Event Z_Save_Data(sender As Object, ByVal Code_Data As Long, ByVal Name_Data As String, ByVal Code_GH As Long, ByRef IS_OK As Boolean)
    ''' <summary>
    ''' การลบข้อมูล 
    ''' </summary>
    ''' <remarks></remarks>
    Event Z_Delete_Data_By_Code(sender As Object, ByVal Code_Data As Long, ByRef IS_OK As Boolean)
    ''' <summary>
    ''' ให้ส่งข้อมูลเข้ามา แล้วเรา จะใส่เข้าไปใน DataTable 
    ''' </summary>
    ''' <param name="Data_Table"></param>
    ''' <remarks></remarks>
    Event Z_Get_Data_Set(sender As Object, ByRef Data_Table As DataTable)
    ''' <summary>
    ''' ให้ส่งข้อมูล ชื่อ เข้ามา จึงจะโชว์รายละเอียด
    ''' </summary>
    ''' <param name="Name_Data"></param>
    ''' <remarks></remarks>
    Event Z_Get_Data_Name(sender As Object, ByRef Name_Data As String)

    ''' <summary>
    ''' เนื่องจาก เป็นลักษณะ DataTable ของ VB ถ้าจะส่ง ข้อมูลออกไป ใส่ชื่อ ตัวแปร ได้เลย ไม่ต้อง New อีก
    ''' </summary>
    ''' <param name="Name_Data"></param>
    ''' <param name="Code_Data"></param>
    ''' <remarks></remarks>
    Event Z_Get_Data_Code_By_Name(sender As Object, ByRef Code_Data As Long, ByRef Name_Data As String)
    ''' <summary>
    ''' แบบเดียวกันกะตัวข้างบน
    ''' </summary>
    ''' <remarks></remarks>
    Event Z_Get_List_Name(ByVal sender As Object, ByRef Data_Table As DataTable, ByVal Name_Data As String, ByRef IS_OK As Boolean)

    ''' <summary>
    ''' When True, pressing Enter in the code box runs Check_Validate and stops before Z_Keylost if
    ''' the check fails.
    ''' </summary>
    Public Property IS_Validate As Boolean = False

    ''' <summary>
    ''' When True, every confirming action moves focus to the next control on the form, which also
    ''' fires this control's LostFocus handlers.
    ''' </summary>
    Public Property IS_NextFocus As Boolean = True

#Region "درجه"
    Private xValidate_Visible As Boolean

    <DefaultValue(False)>
    Public Property Validate_Visible As Boolean
        Get
            Return xValidate_Visible
        End Get
        Set(value As Boolean)
            xValidate_Visible = value
            lbl_Valid.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Ties the control's visibility, the Enter-time check and the lbl_Valid marker to one flag, so
    ''' a hidden field is never checked.
    ''' </summary>
    Public Sub Valid_AND_Visible(NewVlaue As Boolean)
        Me.Visible = NewVlaue
        IS_Validate = NewVlaue
        Validate_Visible = NewVlaue
    End Sub

#End Region

#Region "Size"

    Private xCaption_Visible As Boolean = True

    ''' <summary>
    ''' میزان جایی که مقدار ورودی در اون جا نوشته میشه 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Text_Size As Integer
        Get
            ' Counts the name and code boxes together as one text area; the button and caption are
            ' not included.
            Return txt.Width + txt_Code.Width
        End Get
        Set(value As Integer)
            ' Only the name box is resized, e.g. 180 with a 50-wide code box gives txt.Width 130.
            txt.Width = value - txt_Code.Width
            If Text_Auto_Size = Noe_Size.Fixed Then Resize_Object()
        End Set
    End Property

    Private xLabel_Size As Integer

    ''' <summary>
    ''' میزان پهنای لیبل در صورتی منده که موقعیت نوع سایز روی منده باشه
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Label_Size As Integer
        Get
            Return xLabel_Size
        End Get
        Set(value As Integer)
            xLabel_Size = value
            ' In Fixed mode the text area takes what the label leaves, e.g. Width 300, label 80
            ' and button 25 give Text_Size 197.
            If Text_Auto_Size = Noe_Size.Fixed Then Text_Size = Me.Width - xLabel_Size - Cmd_Select.Width + 2
        End Set
    End Property

    Private xText_Auto_Size As Noe_Size = Noe_Size.Auto

    Public Property Text_Auto_Size As Noe_Size
        Get
            Return xText_Auto_Size
        End Get
        Set(value As Noe_Size)
            xText_Auto_Size = value
            Resize_Object()
        End Set
    End Property

    Public Property Caption As String
        Get
            Return lbl.Text
        End Get
        Set(value As String)
            lbl.Text = value
            Resize_Object()
        End Set
    End Property

    Public Property Caption_Color As Color
        Get
            Return lbl.ForeColor
        End Get
        Set(value As Color)
            lbl.ForeColor = value
        End Set
    End Property

    Public Property Value As Double
        Get
            ' Val gives 0 for an empty or non-numeric code box, so 0 means no selection.
            Return Val(txt_Code.Text)
        End Get
        Set(value As Double)
            ' Zero clears both boxes. Any other value goes through L_Data, so an unknown code is
            ' wiped again and reads back as 0.
            If value = 0 Then
                Clear()
            Else
                txt_Code.Text = value
                L_Data()
            End If
        End Set
    End Property

    Public Property Caption_Visible As Boolean
        Get
            Return xCaption_Visible
        End Get
        Set(value As Boolean)
            lbl.Visible = value
            xCaption_Visible = value
            ' A hidden caption also drops its width and the 10-pixel margin from the Auto layout.
            Resize_Object()
        End Set
    End Property
#End Region

#Region "Button_Click"

    ''' <summary>
    ''' هنگامی که مقدار وارد میشه و کاربر 
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txt_KeyPress(Sender As Object, e As KeyPressEventArgs) Handles txt_Code.KeyPress
        Dim x As String = e.KeyChar.ToString
        Dim IS_Num As Boolean = IsNumeric(x)
        ' Handles the code box. A key that is not a digit, Enter, Backspace or Ctrl+S is moved
        ' into the name box as the start of a name search.
        If Not IS_Num And x <> ChrW(13) And x <> ChrW(8) And e.KeyChar <> ChrW(19) Then
            e.Handled = True
            txt.Focus()
            txt.Text = e.KeyChar.ToString
            ' The caret goes past the single typed character, so the next keys append to it.
            txt.SelectionStart = 50
            ' Nothing tells txtName_KeyPress that the character is already in txt.Text and must
            ' not be appended again.
            txtName_KeyPress(txt, Nothing)
        Else
            Select Case e.KeyChar
                Case ChrW(13), ChrW(10)
                    If e.KeyChar = ChrW(13) Then
                        ' Enter on an empty code opens the host's selection instead of confirming.
                        If txt_Code.Text = "" Then
                            Cmd_Select_Click(Cmd_Select, Nothing)
                        Else
                            ' Leaving the box loads the name of the typed code, which the check needs.
                            If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
                            If IS_Validate Then
                                If Check_Validate() = False Then Exit Sub
                            End If
                            RaiseEvent Z_Keylost(Me, e)
                        End If
                    End If
            End Select
        End If
    End Sub

#End Region

#Region "Button"

    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles txt_Code.GotFocus
        On Error Resume Next
        ' sender is an Object, so SelectAll and BackColor are late-bound; On Error Resume Next
        ' hides a failure on a sender without those members.
        sender.SelectAll()
        sender.BackColor = Color.PapayaWhip
    End Sub

    Private Sub TXTName_GotFocus(sender As Object, e As EventArgs) Handles txt.GotFocus
        ' Adding the list to the parent form's controls lets it drop below the name box past the
        ' edges of this control.
        Me.ParentForm.Controls.Add(ListBox1)
        ListBox1.BringToFront()
        ListBox1.Height = 150
        ListBox1.Left = txt.Left + GetLeftOffset(txt)
        ListBox1.Top = txt.Bottom + GetTopOffset(txt)
        ListBox1.Visible = True
        sender.BackColor = Color.PapayaWhip
    End Sub

    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs) Handles txt.LostFocus, txt_Code.LostFocus
        On Error Resume Next
        sender.BackColor = Color.White
        ' Leaving either box reloads the name from the code, so a typed code fills in its name or
        ' is cleared if unknown. Moving into the suggestion list keeps the typed name.
        If ListBox1.ContainsFocus Then Exit Sub
        L_Data()
    End Sub

    Private Sub Cmd_Select_LostFocus(sender As Object, e As EventArgs) Handles Cmd_Select.LostFocus
        ' Leaving the button also reloads the name, in case a selection changed the code.
        L_Data()
    End Sub

    Private Sub UC_TextBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Resize_Object()
    End Sub

    ''' <summary>
    ''' Lays the parts out with the button at the left edge, then the name box, then the code box,
    ''' each overlapping the one before by 1 pixel, and the caption right-aligned 5 pixels from the
    ''' right edge.
    ''' </summary>
    Private Sub Resize_Object()
        Dim Opt As Integer = lbl.Width
        ' Top is used here as a horizontal margin in the Auto width, not as a coordinate.
        Dim Top As Integer = 10
        If xCaption_Visible = False Then
            Opt = 0
            Top = 0
        End If

        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2
        Select Case Text_Auto_Size
            Case Noe_Size.Auto
                ' e.g. Width 300, button 25, caption 60, margin 10 and code box 50 give a name box
                ' 155 wide.
                txt.Width = Me.Width - Cmd_Select.Width - Opt - Top - txt_Code.Width
            Case Noe_Size.Fixed
                ' A zero text area is set to 100 first; the following line then leaves the width
                ' as it is, because Text_Size is read back from the boxes.
                If Text_Size = 0 Then Text_Size = 100
                txt.Width = Text_Size - txt_Code.Width
            Case Noe_Size.Big
                ' Big, Medium and Small fix the total of both boxes at 500, 200 or 100 pixels.
                txt.Width = 500 - txt_Code.Width
            Case Noe_Size.Medium
                txt.Width = 200 - txt_Code.Width
            Case Noe_Size.Small
                txt.Width = 100 - txt_Code.Width
        End Select

        txt.Left = Cmd_Select.Right - 1
        txt_Code.Left = txt.Right - 1

        ' With a border, the parts shift 1 pixel up and left so their edges line up with it.
        If BorderStyle = Windows.Forms.BorderStyle.None Then
            txt.Top = (Me.Height - txt.Height) / 2
            Cmd_Select.Left = 0
        Else
            txt.Top = (Me.Height - txt.Height - 2) / 2
            Cmd_Select.Left = -1
        End If


        txt_Code.Top = txt.Top
        Cmd_Select.Top = txt.Top

        ' The validation marker sits over the top-right corner of the code box.
        lbl_Valid.Left = txt_Code.Right - 4
        lbl_Valid.Top = txt_Code.Top - 6

    End Sub

    Public Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean
        ' A disabled field always passes the check.
        If Me.Enabled = False Then Return True
        ' In VB an empty string equals Nothing, so "" also falls back to Caption.
        If Optinal_Caption = Nothing Then Optinal_Caption = Caption
        ' Fails when either box is empty, so a code whose name was not found also fails.
        If Val(txt_Code.Text) = 0 Or txt.Text = Nothing Then
            PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Raises Z_Change even when the boxes were already empty.
    ''' </summary>
    Sub Clear()
        txt.Text = Nothing
        txt_Code.Text = Nothing
        ToltHelp.SetToolTip(Cmd_Select, Nothing)
        zChange()
    End Sub

#End Region



#Region "User Functions"

    Private Sub Cmd_Select_Click(sender As Object, e As EventArgs) Handles Cmd_Select.Click
        ' The current code goes to the handler ByRef. e.g. an empty box sends 0, and a handler
        ' that writes 15 makes the box show 15 and load its name.
        Dim Out_Code As Long = Val(txt_Code.Text)
        RaiseEvent Z_Click(Me, Out_Code)
        If Out_Code > 0 Then
            txt_Code.Text = Out_Code
            L_Data()
            RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(ChrW(13)))
        End If
    End Sub

    Private Sub L_Data()
        ' A zero or empty code clears the name and always raises Z_Change.
        If Val(txt_Code.Text) = 0 Then
            txt.Text = Nothing
            zChange()
            Exit Sub
        End If
        Dim Name_Data As String = Nothing
        RaiseEvent Z_Get_Data_Name(Me, Name_Data)
        txt.Text = Name_Data
        ' A code the host has no name for is removed, so the two boxes never show a code without a
        ' name.
        If txt.Text = "" Then
            txt_Code.Text = Nothing
        End If
        ' The tooltip holds the last loaded name, e.g. "Steel" loaded twice raises Z_Change only
        ' the first time.
        If ToltHelp.GetToolTip(Cmd_Select) <> txt.Text Then zChange()
        ToltHelp.SetToolTip(Cmd_Select, txt.Text)
        ToltHelp.SetToolTip(txt, txt.Text)
    End Sub

    Function Get_Data_Table() As DataTable
        ' The handler may fill the new empty table or replace it through the ByRef argument.
        Dim Data_Table As New DataTable
        RaiseEvent Z_Get_Data_Set(Me, Data_Table)
        Return Data_Table
    End Function

#End Region

#Region "CRUD"
    ''' <summary>
    ''' The CRUD functions just forward to events. With no handler attached they return 0 or False.
    ''' </summary>
    Function Get_Data_Code_By_NG(ByVal NG_Data As String, Optional ByRef Code_Data_NG As Long = 0) As Long
        Dim Code_Data As Long
        RaiseEvent Z_Get_Data_Code_By_NG(Me, NG_Data, Code_Data, Code_Data_NG)
        Return Code_Data
    End Function
    Function Delete_Data_By_Code(ByVal Code_Data As Long) As Boolean
        Dim IS_OK As Boolean
        RaiseEvent Z_Delete_Data_By_Code(Me, Code_Data, IS_OK)
        Return IS_OK
    End Function

    Function Save_Data(ByVal Code_Data As Long, ByVal Name_Data As String, ByVal Code_GH As Long) As Boolean
        Dim IS_OK As Boolean
        RaiseEvent Z_Save_Data(Me, Code_Data, Name_Data, Code_GH, IS_OK)
        Return IS_OK
    End Function

    Function Get_Max_Code() As Long
        Dim Code_Max As Long
        RaiseEvent Z_Get_Max_Code(Me, Code_Max)
        Return Code_Max
    End Function

#End Region

#Region "Functions"
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txt.KeyDown
        ' Up or Down moves into the suggestion list and selects its first entry when there is one.
        If e.KeyData = Keys.Down Or e.KeyData = Keys.Up Then
            ListBox1.Focus()
            If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
        End If
        If e.KeyData <> Keys.Enter Then Exit Sub


        If txt.Text = "" Then
            Cmd_Select_Click(Cmd_Select, Nothing)
            Exit Sub
        End If

        ' The code is looked up from the typed name. A name with no match gives 0, and the code
        ' box is cleared.
        Dim Out As Long = Find_Code(txt.Text)
        If Out = Nothing Then
            txt_Code.Clear()
        Else
            txt_Code.Text = Out
        End If
        zChange()

        ' Moving focus fires the name box's LostFocus, which reloads the name from the code just
        ' found, so an unmatched name is cleared there.
        If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
        RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>
    ''' KeyPress fires before the character reaches txt.Text, so the pending character is added to
    ''' the text to form the search string. Enter and Backspace add nothing.
    ''' </summary>
    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt.KeyPress
        Dim x As String = Nothing
        If e IsNot Nothing Then
            x = e.KeyChar.ToString
            If x <> ChrW(13) And x <> ChrW(8) Then
                x = e.KeyChar.ToString
            Else : x = Nothing

            End If
        End If
        Dim DTX As New DataTable
        Dim is_OK As Boolean


        RaiseEvent Z_Get_List_Name(Me, DTX, Me.txt.Text & x, is_OK)
        ' A refused request, or one that returns no rows, leaves the previous suggestions in the
        ' list.
        If is_OK = False Then Exit Sub
        If DTX.Rows.Count > 0 Then
            ListBox1.Items.Clear()
            For ir As Integer = 0 To DTX.Rows.Count - 1
                ' Only the first column of each returned row is shown.
                ListBox1.Items.Add(DTX.Rows(ir).Item(0).ToString)
            Next
        End If

    End Sub

    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1.KeyPress
        ' Enter takes the highlighted suggestion. Other keys except Backspace are sent back into
        ' the name box, where setting Text does not raise KeyPress, so the list is not searched
        ' again until the next key typed there.
        If e.KeyChar = ChrW(Keys.Enter) Then
            L_Name(e)
        Else
            Dim x As String = e.KeyChar.ToString
            If x <> ChrW(13) And x <> ChrW(8) Then

                e.Handled = True
                txt.Focus()
                txt.Text = txt.Text & e.KeyChar.ToString
                txt.SelectionStart = 50
            End If
        End If
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        L_Name(Nothing)
    End Sub
    Private Sub L_Name(e As KeyPressEventArgs)
        ' With nothing highlighted the list only closes. Otherwise the name is copied and its code
        ' looked up, the list is emptied, and Z_Keylost and Z_Change are raised.
        If ListBox1.Text = Nothing Then
            ListBox1.Visible = False
        Else
            txt.Text = ListBox1.Text
            ListBox1.Visible = False
            txt_Code.Text = Find_Code(ListBox1.Text)
            ListBox1.Items.Clear()
            RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(ChrW(13)))
            zChange()
            ' Focus moves on from the whole control, not from the list, so focus does not land
            ' back in the name box.
            If IS_NextFocus Then Me.FindForm.SelectNextControl(Me, True, True, True, True)
        End If
    End Sub

#End Region

    Private Sub Me_Leave(sender As Object, e As EventArgs) Handles Me.Leave, ListBox1.LostFocus
        ' Closes the list when the control is left or the list loses focus, but not while the list
        ' itself has focus.
        If ListBox1.Focused = False Then
            ListBox1.Visible = False
        End If
    End Sub

#Region "Sub & Functions"
    ''' <summary>
    ''' Returns the code the handler writes for the name, or 0 when no handler sets it.
    ''' </summary>
    Private Function Find_Code(ByRef Name_Str As String) As Long
        Dim Code_Data As Long
        RaiseEvent Z_Get_Data_Code_By_Name(Me, Code_Data, Name_Str)
        Return Code_Data
    End Function

    ''' <summary>
    ''' Every path that changes the shown value raises Z_Change through here.
    ''' </summary>
    Private Sub zChange()
        RaiseEvent Z_Change(Me)
    End Sub


#End Region
End Class

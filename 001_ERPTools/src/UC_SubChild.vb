' A lookup control that pairs a numeric code box (txt_Code) with a name box (txt), a pick button
' and a floating suggestion list, and gets all of its data from the host through ByRef events.
' Entering or leaving with a code calls L_Data, which asks Z_Get_Data_Name for the matching name.
' Typing a name fills the list through Z_Get_List_Name, and Enter or a chosen item turns the name
' back into a code through Find_Code. Z_Keylost reports a committed entry, and Z_Change reports a
' change in the displayed pair. Resize_Object lays out the parts whenever size, caption or sizing
' mode changes.
Imports System.ComponentModel

Public Class UC_SubChild : Inherits UC_Object
    Public Event GotFocus(sender As Object, e As EventArgs)
    Public Event LostFocus(sender As Object, e As EventArgs)
    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As KeyPressEventArgs)
    Public Event Z_Change(sender As Object)
    ''' <summary>
    ''' The handler writes the name into Name_Data. If it leaves it empty, L_Data treats the code as
    ''' unknown and clears it.
    ''' </summary>
    Public Event Z_Get_Data_Name(sender As Object, ByRef Name_Data As String)
    Public Event Z_SMA(sender As Object, ByRef MSH As UC_Grid, IS_Multi As Boolean)
    Public Event Z_Max_Code(sender As Object, ByRef Result As Long)
    Public Event Z_Save_Data(sender As Object, STID As Long, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean)
    Public Event Z_Delete_Data_By_Code(sender As Object, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean)
    ''' <summary>
    ''' The handler sets Code_Data from the name. If it leaves Code_Data at zero, no code was found
    ''' and the code box is cleared.
    ''' </summary>
    Public Event Z_Get_Data_Code_By_Name(sender As Object, ByRef Code_Data As Long, ByRef Name_Data As String)
    ''' <summary>
    ''' The handler fills Data_Table, and only column 0 of each row is shown. If IS_OK stays False,
    ''' the list keeps its previous items.
    ''' </summary>
    Public Event Z_Get_List_Name(sender As Object, ByRef Data_Table As DataTable, Name_Data As String, ByRef IS_OK As Boolean)

    ''' <summary>
    ''' When True, Enter in the code box runs Check_Validate, and a failure stops Z_Keylost from
    ''' being raised.
    ''' </summary>
    Public Property IS_Validate As Boolean = False
    ''' <summary>
    ''' When True, each commit path moves focus to the next control on the form.
    ''' </summary>
    Public Property IS_NextFocus As Boolean = True

    Public MVC_Classes As ERP.Public.EMVC
    ''' <summary>
    ''' Its digits are prefixed to the code by the Value getter.
    ''' </summary>
    Public Child_Type_ID As Integer

    ''' <summary>
    ''' Reports the combined width of the name and code boxes, so the setter takes the code box
    ''' width away before sizing the name box.
    ''' </summary>
    Public Property Text_Size() As Integer
        Get
            Return txt.Width + txt_Code.Width
        End Get
        Set(ByVal value As Integer)
            Me.txt.Width = value - txt_Code.Width
            If Text_Auto_Size = Noe_Size.Fixed Then
                Resize_Object()
            End If
        End Set
    End Property

    Dim xCaption_Visible As Boolean = True
    Private xLabel_Size As Integer
    Private xText_Auto_Size As Noe_Size = Noe_Size.Auto
    Public Property Label_Size() As Integer
        Get
            Return xLabel_Size
        End Get
        Set(ByVal value As Integer)
            xLabel_Size = value
            If Text_Auto_Size = Noe_Size.Fixed Then
                ' In Fixed mode the text area fills what the label and button leave. For example,
                ' Width 300, label 80 and button 25 give Text_Size 197.
                Text_Size = Me.Width - xLabel_Size - Cmd_Select.Width + 2
            End If
        End Set
    End Property
    Public Property Text_Auto_Size() As Noe_Size
        Get
            Return xText_Auto_Size
        End Get
        Set(ByVal value As Noe_Size)
            xText_Auto_Size = value
            Resize_Object()

        End Set
    End Property
    Public Property Caption() As String
        Get
            Return lbl.Text
        End Get
        Set(ByVal value As String)
            lbl.Text = value
            Resize_Object()

        End Set
    End Property
    Public Property Caption_Color() As Color
        Get
            Return lbl.ForeColor
        End Get
        Set(ByVal value As Color)
            lbl.ForeColor = value

        End Set
    End Property
    ''' <summary>
    ''' The getter joins the digits as a string, and the string is converted to Double on return.
    ''' For example, Child_Type_ID 12 and code 5 give "125", so Value is 125. An empty or zero code
    ''' gives 0.
    ''' </summary>
    Public Property Value() As Double
        Get
            If Val(txt_Code.Text) = 0 Then
                Return 0
            Else
                Return CStr(Child_Type_ID) & CStr(Val(txt_Code.Text))
            End If
        End Get
        Set(ByVal codeValue As Double)
            ' The setter drops the first three characters and passes the rest to Code, so 123045
            ' gives "045" and Code 45. Values shorter than four characters are ignored. A round
            ' trip through the getter matches only when Child_Type_ID has three digits.
            If codeValue <> 0 Then
                If Len(CStr(codeValue)) >= 4 Then
                    Me.Code = Mid(CStr(codeValue), 4)
                Else
                    Return
                End If
            End If
        End Set
    End Property
    Public Property Code() As Double
        Get
            Return Val(txt_Code.Text)
        End Get
        Set(ByVal codeValue As Double)
            ' Zero is shown as an empty box. Only a positive code triggers the name lookup, so a
            ' negative code is displayed but never resolved.
            If codeValue = 0 Then
                txt_Code.Text = ""
            Else
                txt_Code.Text = codeValue
            End If
            If codeValue > 0 Then
                L_Data()
            End If
        End Set
    End Property
    Public Property Caption_Visible() As Boolean
        Get
            Return xCaption_Visible
        End Get
        Set(ByVal value As Boolean)
            lbl.Visible = value
            xCaption_Visible = value
            Resize_Object()
        End Set
    End Property
    Dim xValidate_Visible As Boolean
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

    Private Sub txt_KeyPress(Sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Code.KeyPress
        Dim key As String = e.KeyChar.ToString()
        Dim IS_Numeric As Boolean = IsNumeric(key)
        ' A key that is not a digit, Enter, Backspace or ChrW(19) moves typing to the name box and
        ' replaces its text with that character. The suggestion query is then sent with no key, so
        ' it uses only txt.Text. SelectionStart 50 puts the caret at the end, because it is
        ' clamped to the text length.
        If Not IS_Numeric And key <> vbCr And key <> vbBack And e.KeyChar <> ChrW(19) Then
            e.Handled = True
            txt.Focus()
            txt.Text = e.KeyChar.ToString()
            txt.SelectionStart = 50
            txtName_KeyPress(txt, Nothing)
        Else
            ' Only Enter goes past this block. Line feed passes the Select but is stopped by the
            ' next check.
            Select Case e.KeyChar
                Case Chr(13)
                Case Chr(10)
                Case Else
                    Exit Sub
            End Select
            If e.KeyChar <> Chr(13) Then
                Exit Sub
            End If
            ' An empty code box opens the pick dialog instead of committing.
            If txt_Code.Text = "" Then
                Cmd_Select_Click(Cmd_Select, Nothing)
            Else
                ' Leaving the box loads the name of the typed code, which the check needs.
                If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
                ' The check runs after focus has moved, and a failure leaves Z_Keylost unraised,
                ' so the host never sees the entry.
                If IS_Validate = True Then If Check_Validate() = False Then Exit Sub
                RaiseEvent Z_Keylost(Me, e)
            End If
        End If

    End Sub

    Private Sub TextBox_GotFocus(sender As System.Object, e As System.EventArgs) Handles txt_Code.GotFocus
        ' Selecting all lets the next digit replace the old code.
        On Error Resume Next
        sender.SelectAll()
        sender.BackColor = Color.PapayaWhip

    End Sub

    Private Sub TXTName_GotFocus(sender As Object, e As EventArgs) Handles txt.GotFocus
        ' The list is added to the parent form so it can extend below the control's bounds, and it
        ' is placed under the name box using the two offset helpers.
        Me.ParentForm.Controls.Add(ListBox1)
        ListBox1.BringToFront()
        ListBox1.Height = 150
        ListBox1.Left = txt.Left + GetLeftOffset(txt)
        ListBox1.Top = txt.Bottom + GetTopOffset(txt)
        ListBox1.Visible = True
        sender.BackColor = Color.PapayaWhip
    End Sub


    Private Sub TextBox_LostFocus(sender As System.Object, e As System.EventArgs) Handles txt_Code.LostFocus, txt.LostFocus
        On Error Resume Next
        sender.BackColor = Color.White
        ' Leaving either box reloads the name from the code, so the two stay paired. Moving into
        ' the suggestion list keeps the typed name.
        If ListBox1.ContainsFocus Then Exit Sub
        L_Data()
    End Sub
    ''' <summary>
    ''' Leaving the pick button also reloads the name, so a code written into the box while the
    ''' dialog was open gets resolved.
    ''' </summary>
    Private Sub Cmd_Select_LostFocus(sender As System.Object, e As System.EventArgs) Handles Cmd_Select.LostFocus
        L_Data()
    End Sub
    Private Sub UC_TextBox_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Resize_Object()
    End Sub
    Private Sub Resize_Object()

        ' In Auto mode the name box takes the width left after the button, the label (W) with a
        ' 10-pixel gap (X), and the code box. For example, Width 400, button 25, label 60 and code
        ' box 50 give 255. A hidden caption zeroes W and X.
        Dim W As Integer = lbl.Width
        Dim X As Integer = 10
        If Not xCaption_Visible Then
            W = 0
            X = 0
        End If
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2
        Select Case Text_Auto_Size
            Case Noe_Size.Auto
                txt.Width = Me.Width - Cmd_Select.Width - W - X - txt_Code.Width
            Case Noe_Size.Fixed
                ' The Big, Medium and Small widths of 500, 200 and 100 include the code box, and
                ' Fixed falls back to 100 when no size is set.
                If Text_Size = 0 Then Text_Size = 100
                txt.Width = Text_Size - txt_Code.Width
            Case Noe_Size.Big
                txt.Width = 500 - txt_Code.Width
            Case Noe_Size.Medium
                txt.Width = 200 - txt_Code.Width
            Case Noe_Size.Small
                txt.Width = 100 - txt_Code.Width
        End Select

        ' The order is button, then name box, then code box, each overlapping the previous one by
        ' one pixel so their borders merge.
        txt.Left = Cmd_Select.Right - 1
        txt_Code.Left = txt.Right - 1
        If Me.BorderStyle = System.Windows.Forms.BorderStyle.None Then
            txt.Top = (Me.Height - txt.Height) / 2
            Cmd_Select.Left = 0
        Else
            txt.Top = (Me.Height - txt.Height - 2) / 2
            Cmd_Select.Left = -1
        End If
        txt_Code.Top = txt.Top
        Cmd_Select.Top = txt.Top
        lbl_Valid.Left = txt_Code.Right - 4
        lbl_Valid.Top = txt_Code.Top - 6
    End Sub
    Public Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean
        If Me.Enabled = False Then Return True
        ' A disabled control always passes. The warning names the caption unless another text is
        ' given.
        If Optinal_Caption = Nothing Then Optinal_Caption = Me.Caption
        ' Both parts must be present, a nonzero code and a non-empty name.
        If Val(txt_Code.Text) = 0 Or txt.Text = Nothing Then
            PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub Clear()
        txt.Text = Nothing
        txt_Code.Text = Nothing
        zChange()
    End Sub
    Private Sub Cmd_Select_Click(sender As Object, e As EventArgs) Handles Cmd_Select.Click
        ' The dialog gets this control. After Yes, whatever positive code is then in the code box
        ' is reloaded and committed as if Enter had been typed. The form is disposed because
        ' ShowDialog does not dispose it.
        Dim frm As Form_ChildList = New Form_ChildList(Me)
        If frm.ShowDialog = Windows.Forms.DialogResult.Yes Then
            Dim c_code As Long = Val(txt_Code.Text)
            If c_code > 0 Then
                txt_Code.Text = c_code
                L_Data()
                RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(Chr(13)))
            End If
        End If
        frm.Dispose()
    End Sub

    Private Sub L_Data()
        ' A zero code clears the name. Otherwise the host supplies the name, and an empty answer
        ' also clears the code.
        If Val(txt_Code.Text) = 0 Then
            txt.Text = Nothing
            zChange()
        Else
            Dim Name_Data As String = Nothing
            RaiseEvent Z_Get_Data_Name(Me, Name_Data)
            txt.Text = Name_Data
            If txt.Text = "" Then txt_Code.Text = Nothing
            ' The button tooltip holds the last loaded name, so Z_Change fires only when the name
            ' differs from it.
            If ToltHelp.GetToolTip(Cmd_Select) <> txt.Text Then
                zChange()
            End If
            ToltHelp.SetToolTip(Cmd_Select, txt.Text)
            ToltHelp.SetToolTip(txt, txt.Text)
        End If

    End Sub
    Public Sub SMA(ByRef MSH As UC_Grid)
        ' The host fills the passed grid in single-selection mode.
        RaiseEvent Z_SMA(Me, MSH, False)

    End Sub
    ''' <summary>
    ''' With no handler, IS_OK stays False, so the call reports failure.
    ''' </summary>
    Public Function Delete_Data_By_Code(Code_Data As Long, Name_Data As String) As Boolean
        Dim IS_OK As Boolean
        RaiseEvent Z_Delete_Data_By_Code(Me, Code_Data, Name_Data, IS_OK)

        Return IS_OK
    End Function
    Public Function Save_Data(STID As Long, Code_Data As Long, Name_Data As String) As Boolean
        Dim IS_OK As Boolean
        RaiseEvent Z_Save_Data(Me, STID, Code_Data, Name_Data, IS_OK)

        Return IS_OK

    End Function
    ''' <summary>
    ''' With no handler, the result stays 0.
    ''' </summary>
    Public Function Max_Code() As Long
        Dim Result As Long
        RaiseEvent Z_Max_Code(Me, Result)
        Return Result

    End Function
    Private Sub txtName_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyDown
        ' Up or Down moves into the suggestion list and selects its first item, if it has one.
        If e.KeyData = Keys.Down Or e.KeyData = Keys.Up Then
            ListBox1.Focus()
            If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
        End If

        If e.KeyData = Keys.Return Then
            If txt.Text = "" Then
                Cmd_Select_Click(Cmd_Select, Nothing)
            Else
                ' The code is looked up from the typed name. If the host returns zero, the code is
                ' cleared.
                Dim Code_Data As Long = Find_Code(txt.Text)
                ' A zero lookup result empties the code box, and Z_Change is raised in either
                ' case.
                If Code_Data = 0 Then
                    txt_Code.Clear()
                Else
                    txt_Code.Text = Code_Data
                End If
                zChange()
                If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
                RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(Chr(13)))
            End If
        End If
    End Sub

    Private Sub txtName_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        Dim key As String = Nothing
        ' KeyPress fires before the character reaches the box, so the pending key is appended to
        ' query the text as it will be. Enter and Backspace are left out, and e is Nothing when
        ' this is called from the code box handler.
        If e IsNot Nothing Then
            key = e.KeyChar.ToString()
            If key <> Chr(13) And key <> Chr(8) Then
                key = e.KeyChar.ToString()
            Else
                key = Nothing
            End If
        End If
        Dim My_TableData As New DataTable

        Dim Result As Boolean
        RaiseEvent Z_Get_List_Name(Me, My_TableData, txt.Text & key, Result)
        If Result = False Then Exit Sub
        ' An empty table leaves the old suggestions in place.
        If My_TableData.Rows.Count > 0 Then
            ListBox1.Items.Clear()
            For I_Row As Integer = 0 To My_TableData.Rows.Count - 1


                ListBox1.Items.Add(My_TableData.Rows(I_Row).Item(0).ToString())


            Next
        End If

    End Sub

    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            L_Name(e)
        Else
            Dim key As String = e.KeyChar.ToString()
            ' Typing in the list sends each character back to the name box, appending it to the
            ' existing text.
            If key <> Chr(13) And key <> Chr(8) Then
                e.Handled = True
                txt.Focus()
                txt.Text &= e.KeyChar.ToString()
                txt.SelectionStart = 50
            End If
        End If
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        L_Name(Nothing)
    End Sub
    Private Sub L_Name(e As KeyPressEventArgs)
        ' An empty selection just hides the list.
        If ListBox1.Text = Nothing Then
            ListBox1.Visible = False
            Exit Sub
        Else
            txt.Text = ListBox1.Text
            ListBox1.Visible = False

            ' The code is resolved from the chosen name, and Z_Keylost is raised before Z_Change.
            txt_Code.Text = Find_Code(ListBox1.Text)

            ListBox1.Items.Clear()

            RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(Chr(13)))

            zChange()

            If IS_NextFocus Then Me.FindForm.SelectNextControl(Me, True, True, True, True)
        End If


    End Sub

    Private Sub Me_Leave(sender As Object, e As EventArgs) Handles Me.Leave, ListBox1.LostFocus
        ' The list hides when the control is left or the list loses focus, unless the list still
        ' has focus.
        If ListBox1.Focused = False Then
            ListBox1.Visible = False
        End If

    End Sub

    Private Function Find_Code(ByRef Name_Str As String) As Long
        Dim Code_Data As Long

        ' The host may rewrite the name passed by reference. Code_Data stays 0 when nothing
        ' handles the event.
        RaiseEvent Z_Get_Data_Code_By_Name(Me, Code_Data, Name_Str)

        Return Code_Data
    End Function

    Private Sub zChange()
        RaiseEvent Z_Change(Me)
    End Sub
End Class

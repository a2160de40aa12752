' A WinForms lookup control that pairs a numeric code box with a name box, a select button and a
' floating suggestion list, and leaves every data access to the host form through events. Entering
' or loading a code raises Z_Get_Barcode in L_Data, which fills the name, the final code,
' Last_Price and Code_Product; an empty name means not found. A non-digit typed in the code box
' moves input to the name box, where each key asks Z_Get_List_Name for matching names shown in
' ListBox1, and a chosen name is turned back into a code through Z_Get_Data_By_Name. Z_Keylost
' marks a completed entry and Z_Change a changed value, while the Cmd_Select tooltip records the
' last loaded name. Resize_Object recomputes the layout whenever the size, caption or sizing mode
' changes.
Imports ERP.Public
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Drawing.Imaging

Public Class UC_Barcode
    Inherits UC_Object
    Private xCaption_Visible As Boolean = True
    Private xText_Auto_Size As UC_Object.Noe_Size = UC_Object.Noe_Size.Auto
    ''' <summary>
    ''' Read back only by the Label_Size getter; Resize_Object measures lbl.Width instead.
    ''' </summary>
    Private xLabel_Size As Int32
    ''' <summary>
    ''' When True, L_Data stops right after filling the name and code, so Z_Full_Scan, Z_Change and
    ''' the tooltip update are skipped.
    ''' </summary>
    Public IS_Wait As Boolean = False
    ''' <summary>
    ''' Checked only when Enter is pressed in the code box; a failed Check_Validate then suppresses
    ''' Z_Keylost.
    ''' </summary>
    Public Property IS_Validate As Boolean = False
    Public Property IS_NextFocus As Boolean = True
    Public Event GotFocus(sender As Object, e As EventArgs)
    Public Event LostFocus(sender As Object, e As EventArgs)
    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As KeyPressEventArgs)
    Public Event Z_Click(ByVal Sender As Object, ByRef xCode As String)
    Public Event Z_Change(ByVal sender As Object)
    Public Event Z_Full_Scan(ByVal sender As Object)
    Public Event Z_Not_Fount(ByVal sender As Object, ByRef Barcode As String)
    Public Event Z_Get_Data_Code_By_NG(ByVal sender As Object, ByVal NG_Data As String, ByRef Code_Data As Long, ByRef Code_Data_NG As Long)
    Public Event Z_Get_Max_Code(ByVal sender As Object, ByRef Code_Max As Long)
    Public Event Z_Save_Data(ByVal sender As Object, ByVal Code_Data As Long, ByVal Name_Data As String, ByVal Code_GH As Long, ByRef IS_OK As Boolean)
    Public Event Z_Delete_Data_By_Code(ByVal sender As Object, ByVal Code_Data As Long, ByRef IS_OK As Boolean)
    Public Event Z_Get_Data_Set(ByVal sender As Object, ByRef Data_Table As DataTable)
    Public Event Z_Get_Barcode(ByVal sender As Object, ByVal IS_Code As Boolean, ByRef Serial As String, ByRef Name_Data As String, ByRef Last_Price As Double, ByRef Code_Product As Double)
    Public Event Z_Get_Data_By_Name(ByVal sender As Object, ByRef Code_Data As Long, ByRef Name_Data As String)
    Public Event Z_Get_List_Name(ByVal sender As Object, ByRef Data_Table As DataTable, ByVal Name_Data As String, ByRef IS_OK As Boolean)
    ''' <summary>
    ''' Last_Price and Code_Product are overwritten by the Z_Get_Barcode handler on every L_Data
    ''' lookup of a nonzero code.
    ''' </summary>
    Public Last_Price As Double
    Public Code_Product As Double
    ''' <summary>
    ''' Total width of the name and code boxes together; setting 300 with a 70-pixel code box gives
    ''' the name box 230.
    ''' </summary>
    Public Property Text_Size As Int32
        Get
            Return txt.Width + txt_Code.Width
        End Get
        Set(ByVal value As Int32)
            txt.Width = value - txt_Code.Width
            ListBox1.Width = txt.Width
            ListBox1.Left = txt.Left
            If Text_Auto_Size = Noe_Size.Fixed Then Resize_Object()
        End Set
    End Property
    Public Property Label_Size As Int32
        Get
            Return xLabel_Size
        End Get
        Set(ByVal value As Int32)
            xLabel_Size = value
            ' In Fixed mode the boxes take what the label and button leave: width 400, label 100
            ' and button 25 give Text_Size 400 - 100 - 25 + 2 = 277.
            If Text_Auto_Size = Noe_Size.Fixed Then Text_Size = Me.Width - xLabel_Size - Cmd_Select.Width + 2
        End Set
    End Property
    Public Property Text_Auto_Size As UC_Object.Noe_Size
        Get
            Return xText_Auto_Size
        End Get
        Set(ByVal value As UC_Object.Noe_Size)
            xText_Auto_Size = value
            Resize_Object()
        End Set
    End Property
    Public Property Caption As String
        Get
            Return lbl.Text
        End Get
        Set(ByVal value As String)
            lbl.Text = value
            Resize_Object()
        End Set
    End Property
    Public Property Caption_Color As Color
        Get
            Return lbl.ForeColor
        End Get
        Set(ByVal value As Color)
            lbl.ForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' Value and Barcode both write the code and look it up, but Value passes IS_Code True, so
    ''' Z_Full_Scan is not raised. Anything Val reads as 0, including non-numeric text, clears the
    ''' control instead.
    ''' </summary>
    Public Property Value As String
        Get
            Return txt_Code.Text
        End Get
        Set(ByVal value As String)
            If Val(value) = 0 Then
                Clear()
            Else
                txt_Code.Text = value
                L_Data(True)
            End If
        End Set
    End Property
    Public Property Barcode As String
        Get
            Return txt_Code.Text
        End Get
        Set(ByVal value As String)
            If Val(value) = 0 Then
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
        Set(ByVal value As Boolean)
            ' Hiding the caption also makes Resize_Object drop the label width and the 10-pixel
            ' gap from the Auto layout.
            lbl.Visible = value
            xCaption_Visible = value
            Resize_Object()
        End Set
    End Property
    <DefaultValue(True)>
    Public Property Validate_Visible As Boolean
        Get
            Return lbl_Valid.Visible
        End Get
        Set(ByVal value As Boolean)
            lbl_Valid.Visible = value
        End Set
    End Property
    Public MVC_Classes As EMVC
    Private Sub txt_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Code.KeyPress
        Dim xChar As String = e.KeyChar.ToString
        Dim xNME As Boolean = IsNumeric(xChar)
        ' Only digits, Enter, Backspace and character 19 stay in the code box; any other key
        ' starts a name search instead.
        If Not xNME And xChar <> vbCr And xChar <> vbBack And AscW(e.KeyChar) <> 19 Then
            e.Handled = True
            txt.Focus()
            txt.Text = e.KeyChar.ToString
            ' The name box holds just this character, and a SelectionStart past the text length is
            ' clamped, so the caret lands at the end.
            txt.SelectionStart = 50
            ' Passing Nothing makes the search use txt.Text as it is, since the character is
            ' already in the box.
            txtName_KeyPress(txt, Nothing)
            Exit Sub
        End If
        Select Case e.KeyChar
            Case Chr(13), Chr(10)
            Case Else
                Exit Sub
        End Select
        ' A line feed passes the Select Case but stops here, so only Enter completes an entry.
        If e.KeyChar <> Chr(13) Then Exit Sub
        If Sender.NAME <> txt_Code.Name Then Exit Sub
        ' Enter on an empty code box behaves like pressing the select button.
        If txt_Code.Text = "" Then
            Cmd_Select_Click(Cmd_Select, Nothing)
            Exit Sub
        End If
        ' Focus moves on first: leaving the box loads the product, which the check needs.
        If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
        If IS_Validate Then
            If Not Check_Validate() Then Exit Sub
        End If
        RaiseEvent Z_Keylost(Me, e)
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Code.GotFocus
        On Error Resume Next
        sender.SelectAll()
        sender.BackColor = Color.PapayaWhip
    End Sub
    Private Sub TXTName_GotFocus(sender As Object, e As EventArgs) Handles txt.GotFocus
        ' The list is moved onto the parent form so it can extend beyond this control's bounds,
        ' then placed under the name box from txt's bounds plus GetLeftOffset and GetTopOffset.
        Me.ParentForm.Controls.Add(ListBox1)
        ListBox1.BringToFront()
        ListBox1.Height = 150
        ListBox1.Left = txt.Left + GetLeftOffset(txt)
        ListBox1.Top = txt.Bottom + GetTopOffset(txt)
        ListBox1.Visible = True
        sender.BackColor = Color.PapayaWhip
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt.LostFocus, txt_Code.LostFocus
        On Error Resume Next
        sender.BackColor = Color.White
        ' Leaving either box reloads the data for the current code; moving into the suggestion
        ' list keeps the typed name.
        If ListBox1.ContainsFocus Then Exit Sub
        ' IS_Code is False here, so a reload that keeps a nonzero code also raises Z_Full_Scan
        ' unless IS_Wait is set.
        L_Data()
    End Sub
    Private Sub Cmd_Select_LostFocus(sender As Object, e As EventArgs) Handles Cmd_Select.LostFocus
    End Sub
    Private Sub UC_TextBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Resize_Object()
    End Sub
    ''' <summary>
    ''' Lays out the parts with the label at the right edge, the select button at the left, then the
    ''' name box and the code box, all vertically centred.
    ''' </summary>
    Private Sub Resize_Object()
        Dim xLeft_Lable As Int32 = lbl.Width
        Dim xSet_Right As Int32 = 10
        If Not xCaption_Visible Then
            xLeft_Lable = 0
            xSet_Right = 0
        End If
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2
        Select Case Text_Auto_Size
            Case Noe_Size.Auto
                ' Auto fills the leftover space: width 400, button 25, label 80, gap 10 and code
                ' box 70 give the name box 215.
                txt.Width = Me.Width - Cmd_Select.Width - xLeft_Lable - xSet_Right - txt_Code.Width
            Case Noe_Size.Fixed
                ' A zero size falls back to 100 through the Text_Size setter, which runs this
                ' method again; that pass sees a nonzero size.
                If Text_Size = 0 Then Text_Size = 100
                txt.Width = Text_Size - txt_Code.Width
            Case Noe_Size.Big
                ' Big, Medium and Small are fixed totals of 500, 200 and 100 pixels shared with
                ' the code box.
                txt.Width = 500 - txt_Code.Width
            Case Noe_Size.Medium
                txt.Width = 200 - txt_Code.Width
            Case Noe_Size.Small
                txt.Width = 100 - txt_Code.Width
        End Select
        txt.Left = Cmd_Select.Right
        ' The code box overlaps the name box by one pixel.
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
        ' The validity marker sits over the top-right corner of the code box.
        lbl_Valid.Left = txt_Code.Right - 4
        lbl_Valid.Top = txt_Code.Top - 6
    End Sub

    ''' <summary>
    ''' A disabled control always passes; otherwise both a nonzero code and a non-empty name are
    ''' required, and a failure shows PM_EmptyError for 2500 ms naming the caption.
    ''' </summary>
    Public Function Check_Validate(Optional ByVal Optinal_Caption As String = Nothing) As Boolean
        If Not Enabled Then Return True
        ' Comparing a String to Nothing with = is also true for an empty string, so an empty
        ' argument falls back to Caption as well.
        If Optinal_Caption = Nothing Then Optinal_Caption = Caption
        If Val(txt_Code.Text) = 0 Or txt.Text = vbNullString Then
            Public_MDLS.PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        End If
        Return True
    End Function
    Public Sub Clear()
        txt.Text = vbNullString
        txt_Code.Text = vbNullString
        ' Clearing the tooltip resets the last-name record, so the next load that finds a name
        ' raises Z_Change.
        ToltHelp.SetToolTip(Cmd_Select, Nothing)
        zChange()
    End Sub
    ''' <summary>
    ''' The Z_Click handler may replace the code through its ByRef argument; only a positive result
    ''' is loaded, with IS_Code True, and then reported as an Enter through Z_Keylost.
    ''' </summary>
    Private Sub Cmd_Select_Click(sender As Object, e As EventArgs) Handles Cmd_Select.Click
        Dim xCode As String = txt_Code.Text
        RaiseEvent Z_Click(Me, xCode)
        If Val(xCode) > 0 Then
            txt_Code.Text = xCode
            L_Data(True)
            RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(Chr(13)))
        End If
    End Sub
    ''' <summary>
    ''' IS_Code is True from Value, the select button and the name list, and False from Barcode and
    ''' on leaving a box; only False raises Z_Full_Scan.
    ''' </summary>
    Private Sub L_Data(Optional ByVal IS_Code As Boolean = False)
        If Val(txt_Code.Text) = 0 Then
            txt.Text = vbNullString
            zChange()
            Exit Sub
        End If
        Dim xOld_Code As String = txt_Code.Text
        Dim X_NG As String = Nothing
        Dim xCode As String = txt_Code.Text
        RaiseEvent Z_Get_Barcode(Me, IS_Code, xCode, X_NG, Last_Price, Code_Product)

        txt.Text = X_NG
        txt_Code.Text = xCode
        ' An empty name means not found: Z_Not_Fount gets the code as typed, and whatever the
        ' handler leaves in that argument goes back into the code box.
        If txt.Text = "" Then
            RaiseEvent Z_Not_Fount(Me, xOld_Code)
            txt_Code.Text = xOld_Code
        End If
        If IS_Wait Then Exit Sub
        If Val(txt_Code.Text) <> 0 Then
            If IS_Code = False Then RaiseEvent Z_Full_Scan(Me)
        End If
        ' Z_Change fires only when the loaded name differs from the one in the tooltip, so
        ' reloading the same code twice raises it once.
        If ToltHelp.GetToolTip(Cmd_Select) <> txt.Text Then zChange()
        ToltHelp.SetToolTip(Cmd_Select, txt.Text)
        ToltHelp.SetToolTip(txt, txt.Text)
    End Sub
    ''' <summary>
    ''' These wrappers return what their handlers put into the ByRef arguments, or the default (an
    ''' empty table, 0 or False) when no handler is attached.
    ''' </summary>
    Public Function Get_Data_Table() As DataTable
        Dim xData_Table As New DataTable
        RaiseEvent Z_Get_Data_Set(Me, xData_Table)
        Return xData_Table
    End Function
    Public Function Get_Data_Code_By_NG(ByVal NG_Data As String, Optional ByRef Code_Data_NG As Long = Nothing) As Long
        Dim Code_Data As Long
        RaiseEvent Z_Get_Data_Code_By_NG(Me, NG_Data, Code_Data, Code_Data_NG)
        Return Code_Data
    End Function
    Public Function Delete_Data_By_Code(ByVal Code_Data As Long) As Boolean
        Dim IS_OK As Boolean
        RaiseEvent Z_Delete_Data_By_Code(Me, Code_Data, IS_OK)
        Return IS_OK
    End Function
    Public Function Save_Data(ByVal Code_Data As Long, ByVal Name_Data As String, ByVal Code_GH As Long) As Boolean
        Dim IS_OK As Long
        RaiseEvent Z_Save_Data(Me, Code_Data, Name_Data, Code_GH, IS_OK)
        Return IS_OK
    End Function
    Public Function Get_Max_Code() As Long
        Dim Code_Max As Long
        RaiseEvent Z_Get_Max_Code(Me, Code_Max)
        Return Code_Max
    End Function
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txt.KeyDown
        ' Up or Down hands focus to the suggestion list with its first item selected.
        If e.KeyData = Keys.Down Or e.KeyData = Keys.Up Then
            ListBox1.Focus()
            If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
            ListBox1.Visible = True
        End If
        If e.KeyData <> Keys.Return Then Exit Sub
        If txt.Text = "" Then
            Cmd_Select_Click(Cmd_Select, Nothing)
            Exit Sub
        End If
        ' A name with no match comes back as "0" and clears the code box; moving focus afterwards
        ' makes the LostFocus handler reload the data for the code.
        Dim xCode As Long = Find_Code(txt.Text)
        If xCode = 0 Then
            txt_Code.Clear()
        Else
            txt_Code.Text = xCode
        End If
        zChange()
        If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
        RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(Chr(13)))
    End Sub
    ''' <summary>
    ''' KeyPress fires before the character reaches the box, so the query is the current text plus
    ''' the pressed key; Enter and Backspace add nothing, so Backspace searches the text before the
    ''' deletion.
    ''' </summary>
    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt.KeyPress
        Dim xString As String = Nothing
        If Not e Is Nothing Then
            xString = e.KeyChar.ToString
            If xString <> vbCr And xString <> vbBack Then
                xString = e.KeyChar.ToString
            Else
                xString = Nothing
            End If
        End If
        Dim xDT As New DataTable
        Dim xIS_OK As Boolean
        RaiseEvent Z_Get_List_Name(Me, xDT, txt.Text & xString, xIS_OK)
        ' A refused or empty result leaves the previous suggestions in place; only a non-empty
        ' table replaces them, taking each row's first column.
        If Not xIS_OK Then Exit Sub
        If xDT.Rows.Count > 0 Then
            ListBox1.Items.Clear()
            For I As Integer = 0 To xDT.Rows.Count - 1
                ListBox1.Items.Add(xDT.Rows(I)(0).ToString)
            Next
            ListBox1.Visible = True
        End If
    End Sub
    Private Sub ListBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ListBox1.KeyPress
        ' Enter picks the highlighted name; any other key except Backspace is sent back to the
        ' name box and appended at the end.
        If e.KeyChar = Chr(13) Then
            L_Name(e)
        Else
            Dim xChar As String = e.KeyChar.ToString
            If xChar <> vbCr And xChar <> vbBack Then
                e.Handled = True
                txt.Focus()
                txt.Text &= e.KeyChar.ToString
                txt.SelectionStart = 50
            End If
        End If
    End Sub
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        L_Name(Nothing)
    End Sub
    Private Sub L_Name(e As KeyPressEventArgs)
        ' With nothing selected the list just closes. Otherwise the name becomes a code, is loaded
        ' with IS_Code True and reported through Z_Keylost and Z_Change, and focus moves past this
        ' whole control, since the list sits on the parent form.
        If ListBox1.Text = vbNullString Then
            ListBox1.Visible = False
            Exit Sub
        End If
        txt.Text = ListBox1.Text
        ListBox1.Visible = False
        txt_Code.Text = Find_Code(ListBox1.Text)
        L_Data(True)
        ListBox1.Items.Clear()
        RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(Chr(13)))
        zChange()
        If IS_NextFocus Then Me.FindForm.SelectNextControl(Me, True, True, True, True)
    End Sub
    Private Sub Me_Leave(sender As Object, e As EventArgs) Handles Me.Leave, ListBox1.LostFocus
        ' The list stays open while it holds focus, because focusing it on the parent form makes
        ' this control raise Leave.
        If ListBox1.Focused = True Then Exit Sub
        ListBox1.Visible = False
    End Sub
    ''' <summary>
    ''' Code_Data is a Long, so the string is converted on the way in and comes back as the
    ''' handler's number in digits, "0" when it sets none. Name_Str is ByRef too, so a name the
    ''' handler rewrites is copied back into the caller's argument, a control's Text for both
    ''' callers.
    ''' </summary>
    Private Function Find_Code(ByRef Name_Str As String) As String
        Dim xCode As String = Nothing
        RaiseEvent Z_Get_Data_By_Name(Me, xCode, Name_Str)
        Return xCode
    End Function
    Private Sub zChange()
        RaiseEvent Z_Change(Me)
    End Sub
End Class

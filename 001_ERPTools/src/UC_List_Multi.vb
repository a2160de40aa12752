' Provides a labelled multi-select field: focusing the text box or clicking the button pops a
' checked list onto the parent form beneath the text box, and ticking items builds the selection.
' Items are fetched lazily by raising Z_Get_List_Data while the list is empty, which supplies
' List_Code and the displayed names at matching indexes. Each tick updates List_Selected and
' List_Name by index, rewrites the text box with the comma-joined names and raises Z_Change when
' that text differs from what was shown before. Value reads and writes the selection as
' comma-separated codes.
Imports DevExpress.XtraEditors.Popup
Imports ERP.Public

Public Class UC_List_Multi
    Inherits UC_Object
#Region "Event"
    Public Shadows Event GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Shadows Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Z_Click(ByVal Sender As Object, ByRef xCode As String)
    Public Event Z_Change(ByVal sender As Object)

    ''' <summary>
    ''' Handlers set IS_OK and fill Data_Code and Data_Name at matching indexes; Load_From_DB passes
    ''' List_Code itself, so whatever the handler leaves in Data_Code becomes the code table for the
    ''' list items.
    ''' </summary>
    Public Event Z_Get_List_Data(ByVal sender As Object, ByRef IS_OK As Boolean, ByRef Data_Code As List(Of Long), ByRef Data_Name As List(Of String), ByVal Col_2 As Integer)
#End Region

#Region "Object"
    Public Last_Price As Double, Code_Product As Double
    ' حالت تعریف خالی نباشد - ویژگی ولیدیت فعال یا غیر فعال
    Public Property IS_Validate As Boolean = False
    ' ال ای دی تغییر کنترل در پایان فرم با کلید اینتر
    Public Property IS_NextFocus As Boolean = True


    Private xIS_Validate As Boolean = False
    Private xIS_NextFocus As Boolean = True
    Private xCaption_Visible As Boolean = True
    Private xText_Auto_Size As Noe_Size = Noe_Size.Auto
    Private xLabel_Size As Integer

    Public MVC_Classes As EMVC
    Public IS_Wait As Boolean = False
    Public Col_2 As Integer = 1
    ''' <summary>
    ''' List_Name and List_Selected hold the ticked names and codes in the order they were ticked,
    ''' not list order, while List_Code holds one code per list item by index.
    ''' </summary>
    Public List_Name As New List(Of String)
    Public List_Code As New List(Of Long)
    Public List_Selected As New List(Of Long)


#End Region

#Region "Properties"
    ''' <summary>
    ''' Setting the width also lines the list up under the text box; in Fixed mode it lays the
    ''' control out again, and Resize_Object reads this value back as the text box width.
    ''' </summary>
    Public Property Text_Size As Integer
        Get
            Return txt.Width
        End Get
        Set(value As Integer)
            txt.Width = value
            ListBox1.Width = txt.Width
            ListBox1.Left = txt.Left
            If Text_Auto_Size = Noe_Size.Fixed Then Resize_Object()
        End Set
    End Property

    Public Property Label_Size As Integer
        Get
            Return xLabel_Size
        End Get
        Set(value As Integer)
            xLabel_Size = value
            ' In Fixed mode the text box takes the room left after the label and button, plus 2:
            ' with Width 300, label 80 and button 20 it becomes 202.
            If Text_Auto_Size = Noe_Size.Fixed Then Text_Size = CInt((Me.Width - xLabel_Size) - Cmd_Select.Width) + 2
        End Set
    End Property

    Public Property Text_Auto_Size As Noe_Size
        Get
            Return xText_Auto_Size
        End Get
        Set(ByVal value As Noe_Size)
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
    ''' <summary>
    ''' وضعیت قابل رویت لیبل را مشخص میکند
    ''' </summary>
    ''' <value>True/False</value>
    ''' <returns>True/False</returns>
    Public Property Caption_Visible As Boolean
        Get
            Return xCaption_Visible
        End Get
        Set(value As Boolean)
            lbl.Visible = value
            xCaption_Visible = value
            Resize_Object()
        End Set
    End Property


    ''' <summary>
    ''' The getter joins the selected codes in tick order, so ticking 7 then 3 gives "7,3"; no
    ''' selection gives Nothing.
    ''' </summary>
    Public Property Value As String
        Get
            If List_Selected Is Nothing Then Return Nothing
            If List_Selected.Count = 0 Then Return Nothing
            Return String.Join(",", List_Selected)
        End Get
        Set(value As String)
            ' Nothing or an empty string clears the whole control, including the loaded list
            ' items, rather than only removing ticks.
            If value = Nothing Then
                Clear()
                Exit Property
            End If
            Dim xzlist = value.Split(","c)
            If value <> Nothing Then
                If Load_From_DB() Then
                    ' The value replaces the ticks there were.
                    For I = 0 To ListBox1.Items.Count - 1 : ListBox1.SetItemChecked(I, False) : Next
                    For Each str As String In xzlist
                        ' Codes are compared numerically through Val, so " 5" ticks the item whose
                        ' code is 5, and codes not in List_Code are ignored; the bound stops at
                        ' the shorter of List_Code and the items. Ticking goes through ItemCheck,
                        ' which rebuilds List_Selected and the text.
                        For I = 0 To Math.Min(List_Code.Count, ListBox1.Items.Count) - 1
                            If List_Code(I) = Val(str) Then
                                ListBox1.SetItemChecked(I, True)
                            End If
                        Next
                    Next
                End If
            End If
        End Set
    End Property

#End Region
#Region "Sub"
    Private Sub txt_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress, ListBox1.KeyPress
        ' Enter in either the text box or the list closes the popup and passes the key on through
        ' Z_Keylost.
        If e.KeyChar = Chr(Keys.Return) Then
            ListBox1.Visible = False
            RaiseEvent Z_Keylost(Me, e)
        End If
    End Sub
    Private Sub TXTName_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt.GotFocus
        POPUP_CHB()
    End Sub

    ''' <summary>
    ''' Asks for data only while the list has no items, so it is fetched again only after Clear
    ''' empties the list; returns False, adding nothing, when the handler leaves IS_OK False. Names
    ''' go only into the list items, as List_Name is kept for ticked names.
    ''' </summary>
    Private Function Load_From_DB() As Boolean
        Dim xOK As Boolean
        If ListBox1.Items.Count = 0 Then
            Dim xList_Name As New List(Of String)
            RaiseEvent Z_Get_List_Data(Me, xOK, List_Code, xList_Name, Col_2)
            If xOK = False Then Return False
            If xList_Name IsNot Nothing Then
                ListBox1.Items.Clear()
                For I = 0 To xList_Name.Count - 1
                    ListBox1.Items.Add(xList_Name(I))
                Next
            End If
            Return xOK
        End If
        Return True
    End Function

    ''' <summary>
    ''' The list is moved onto the parent form so it can hang below this control outside its bounds,
    ''' placed at txt's own position plus GetLeftOffset and GetTopOffset of txt; the control must
    ''' sit on a form for ParentForm to be usable.
    ''' </summary>
    Private Sub POPUP_CHB()
        Load_From_DB()
        Me.ParentForm.Controls.Add(ListBox1)
        ListBox1.BringToFront()
        ListBox1.Height = 150
        ListBox1.Width = txt.Width
        ListBox1.Left = txt.Left + GetLeftOffset(txt)
        ListBox1.Top = txt.Bottom + GetTopOffset(txt)
        ListBox1.Visible = True
    End Sub

    Private Sub UC_TextBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Resize_Object()
    End Sub
    ''' <summary>
    ''' Right-aligns the label with a 5 pixel margin, sizes the text box by Text_Auto_Size and
    ''' places the button at the left with the text box after it.
    ''' </summary>
    Private Sub Resize_Object()
        Dim xLbl_Width As Integer = lbl.Width
        Dim xAdd_Number As Integer = 10
        If xCaption_Visible = False Then
            xLbl_Width = 0
            xAdd_Number = 0
        End If
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2
        Select Case Text_Auto_Size
            Case Noe_Size.Auto
                ' Auto fills the rest: Width 300, button 20 and label 60 leave 300-20-60-10 = 210;
                ' with the caption hidden the label and the 10 pixel gap drop out, giving 280.
                txt.Width = Width - Cmd_Select.Width - xLbl_Width - xAdd_Number
            Case Noe_Size.Fixed
                ' A zero Fixed width defaults to 100; the setter calls back here once, now finding
                ' 100, so it goes no deeper.
                If Text_Size = Nothing Then Text_Size = 100
                txt.Width = Text_Size
            Case Noe_Size.Big
                txt.Width = 500
            Case Noe_Size.Medium
                txt.Width = 200
            Case Noe_Size.Small
                txt.Width = 100
        End Select
        txt.Left = Cmd_Select.Right
        ' Without a border the text box is centred and the button sits at 0; with one, the text
        ' box is raised by one more pixel and the button starts at -1.
        If BorderStyle = Windows.Forms.BorderStyle.None Then
            txt.Top = (Me.Height - txt.Height) / 2

            Cmd_Select.Left = 0
        Else
            txt.Top = (Me.Height - txt.Height - 2) / 2
            Cmd_Select.Left = -1
        End If
        Cmd_Select.Top = txt.Top
    End Sub

    ''' <summary>
    ''' A disabled control always passes; otherwise both a ticked code and non-empty text are
    ''' needed, and on failure PM_EmptyError shows a warning naming the given caption or, if none,
    ''' this control's caption.
    ''' </summary>
    Public Function Check_Validate(Optional ByVal Optinal_Caption As String = Nothing) As Boolean
        If Me.Enabled = False Then Return True
        If Optinal_Caption = Nothing Then Optinal_Caption = Me.Caption
        If List_Selected.Count = 0 Or Me.txt.Text = vbNullString Then
            Public_MDLS.PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Emptying the list items makes the next popup reload them through Load_From_DB, while
    ''' List_Code is left as it is; Z_Change is raised even if nothing was selected.
    ''' </summary>
    Public Sub Clear()
        txt.Text = Nothing
        ListBox1.Items.Clear()
        List_Name.Clear()
        List_Selected.Clear()
        ToltHelp.SetToolTip(Cmd_Select, Nothing)
        zChange()
    End Sub

    Private Sub Cmd_Select_Click(sender As Object, e As EventArgs) Handles Cmd_Select.Click
        If ListBox1.Visible = False Then
            POPUP_CHB()
        Else
            ListBox1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The button's tooltip holds the text shown last time, so comparing it with the new text
    ''' decides whether Z_Change fires; both tooltips are then refreshed to show the full selection.
    ''' </summary>
    Private Sub L_Data()
        If List_Name IsNot Nothing Then txt.Text = String.Join(",", List_Name)
        If ToltHelp.GetToolTip(Cmd_Select) <> txt.Text Then zChange()
        ToltHelp.SetToolTip(Cmd_Select, txt.Text) : ToltHelp.SetToolTip(txt, txt.Text)
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyDown
        ' Up or Down moves focus into the list and highlights its first item without ticking it.
        If e.KeyData = Keys.Down Or e.KeyData = Keys.Up Then
            ListBox1.Focus()
            If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
            ListBox1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs both when this control is left and when the list loses focus; as the list lives on the
    ''' parent form, moving into it leaves this control, so List_Leave keeps it open while the list
    ''' itself has focus.
    ''' </summary>
    Private Sub Me_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave, ListBox1.LostFocus
        List_Leave()
    End Sub
    Private Sub Lbl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl.Click
        ListBox1.Visible = False
    End Sub

    Private Sub List_Leave()
        If ListBox1.Focused = False Then
            ListBox1.Visible = False
        End If
    End Sub

    Private Sub zChange()
        RaiseEvent Z_Change(Me)
    End Sub

    ''' <summary>
    ''' ItemCheck runs before the tick changes, with e.NewValue giving the coming state; the item
    ''' index is used directly in List_Code, so codes must line up with the items, and unticking
    ''' removes the first equal name and code.
    ''' </summary>
    Private Sub ListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListBox1.ItemCheck
        If e.NewValue = CheckState.Checked Then
            List_Name.Add(ListBox1.Items(e.Index).ToString)
            List_Selected.Add(List_Code(e.Index))
        Else
            List_Name.Remove(ListBox1.Items(e.Index).ToString)
            List_Selected.Remove(List_Code(e.Index))
        End If
        L_Data()
    End Sub

#End Region
End Class

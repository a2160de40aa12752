' A user control for picking several child records: it keeps their numeric codes in List_Selected
' and their names in List_Name, and shows the names joined by commas in a text box next to a
' select button. Setting Value parses a comma-separated code string and raises Z_Get_Name_List so
' a handler can supply the names. L_Data then refreshes the text and tooltips. The button opens
' Form_ChildList_Multi with this control, and a Yes result is treated like pressing Enter. Save,
' delete, max-code and grid requests go to handlers through ByRef event arguments, so unhandled
' calls return False or zero.
Imports ERP.Public

Public Class UC_SubChild_Multi
    Inherits UC_Object

    ''' <summary>
    ''' Resize_Object reads this flag, not lbl.Visible, to decide whether the label width and gap
    ''' count in the Auto layout.
    ''' </summary>
    Private xCaption_Visible As Boolean = True
    Private xText_Auto_Size As Noe_Size = Noe_Size.Auto
    Private xLabel_Size As Integer

    Public IS_Wait As Boolean = False
    Public Event GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Z_Keylost(ByVal Sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Z_Click(Sender As Object, ByRef xCode As String)
    Public Event Z_Change(sender As Object)

    Public Property IS_Validate As Boolean = False
    Public Property IS_NextFocus As Boolean = True


    Public Property Text_Size As Integer
        Get
            Return Me.txt.Width
        End Get
        Set(value As Integer)
            txt.Width = value

            ' In any mode other than Fixed, the next Resize_Object overwrites this width.
            If Text_Auto_Size = Noe_Size.Fixed Then Resize_Object()
        End Set
    End Property

    Public Property Label_Size As Integer
        Get
            Return xLabel_Size
        End Get
        Set(value As Integer)
            xLabel_Size = value
            ' For example, Width 300, label 80 and button 20 give a text width of 300-80-20+2=202.
            If Text_Auto_Size = Noe_Size.Fixed Then Me.Text_Size = Me.Width - xLabel_Size - Cmd_Select.Width + 2
        End Set
    End Property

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
    Public MVC_Classes As EMVC
    Public List_Name As List(Of String) = New List(Of String)
    Public List_Selected As List(Of Long) = New List(Of Long)

    Public Property Value As String
        Get
            If List_Selected Is Nothing Then Return Nothing
            If List_Selected.Count = 0 Then Return Nothing

            ' For example, codes 3 and 7 give "3,7".
            Dim Res_Value = String.Join(",", List_Selected)
            Return Res_Value
        End Get
        Set(value As String)
            ' In VB an empty string also equals Nothing, so "" clears the control too and raises
            ' Z_Change.
            If value = Nothing Then
                Clear()
                Exit Property
            End If

            List_Selected.Clear()
            Dim Old_Value = value.Split(","c)
            If Not value = Nothing Then
                For I = 0 To Old_Value.Count - 1
                    ' Val reads only the leading number, so an entry that is not numeric becomes
                    ' 0; for example "5,x" stores 5 and 0.
                    List_Selected.Add(Val(Old_Value(I)))
                Next
                ' The handler receives the codes and may fill or replace List_Name through ByRef.
                ' L_Data shows whatever the list holds afterwards.
                RaiseEvent Z_Get_Name_List(Me, List_Selected, List_Name)
                L_Data()
            End If
        End Set
    End Property

    Private Sub Txt_KeyPress(Sender As Object, e As KeyPressEventArgs) Handles txt.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then RaiseEvent Z_Keylost(Me, e)
    End Sub

    Private Sub UC_TextBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Resize_Object()
    End Sub

    Private Sub Resize_Object()
        Dim xLabel_Width = lbl.Width
        Dim xFarez As Integer = 10
        If (xCaption_Visible = False) Then
            xLabel_Width = 0
            xFarez = 0
        End If

        ' The label is pinned to the right edge with a 5-pixel margin.
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2

        Select Case Text_Auto_Size
            Case Noe_Size.Auto
                ' For example, Width 300, button 20, label 80 and gap 10 give 190. With the
                ' caption hidden the width is 280.
                txt.Width = Me.Width - Cmd_Select.Width - xLabel_Width - xFarez
            Case Noe_Size.Fixed
                ' The Text_Size setter calls this method again once. That second pass sees 100 and
                ' does not recurse further.
                If Me.Text_Size = 0 Then Me.Text_Size = 100
                txt.Width = Me.Text_Size
            Case Noe_Size.Big
                txt.Width = 500
            Case Noe_Size.Medium
                txt.Width = 200
            Case Noe_Size.Small
                txt.Width = 100
        End Select

        txt.Left = Cmd_Select.Right
        ' With a border, the text box sits 1 pixel higher and the button moves to -1 to line up
        ' inside the frame.
        If Me.BorderStyle = BorderStyle.None Then
            txt.Top = (Me.Height - txt.Height) / 2
            Cmd_Select.Left = 0
        Else
            txt.Top = (Me.Height - txt.Height - 2) / 2
            Cmd_Select.Left = -1
        End If
        Cmd_Select.Top = txt.Top
    End Sub

    Public Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean

        ' A disabled control always passes validation.
        If Me.Enabled = False Then Return True
        If Optinal_Caption = Nothing Then Optinal_Caption = Caption
        ' The check fails when there are no codes or no shown text, and a warning tooltip is shown
        ' for 2500 ms.
        If List_Selected.Count = 0 Or txt.Text = Nothing Then
            Public_MDLS.PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        End If
        Return True
    End Function

    Public Sub Clear()
        Me.txt.Text = Nothing
        ' New list instances replace the old ones, so anyone still holding the old lists keeps
        ' their old contents.
        List_Selected = New List(Of Long)
        List_Name = New List(Of String)
        ToltHelp.SetToolTip(Cmd_Select, Nothing)
        ' Z_Change is raised even when the control was already empty.
        ZChange()
    End Sub

    Private Sub L_Data()
        If Not List_Name Is Nothing Then txt.Text = String.Join(",", List_Name)
        ' The button's tooltip holds the previously shown text, so it is compared before being
        ' overwritten. This way Z_Change fires only on a real change.
        If ToltHelp.GetToolTip(Cmd_Select) <> Me.txt.Text Then ZChange()
        ToltHelp.SetToolTip(Cmd_Select, Me.txt.Text)
        ToltHelp.SetToolTip(txt, Me.txt.Text)
    End Sub


    Private Sub ZChange()
        RaiseEvent Z_Change(Me)
    End Sub

    Private Sub Cmd_Select_Click(sender As Object, e As EventArgs) Handles Cmd_Select.Click
        Dim xForm = New Form_ChildList_Multi(Me)
        If xForm.ShowDialog() = DialogResult.Yes Then
            L_Data()
            RaiseEvent Z_Keylost(Me, New KeyPressEventArgs(Chr(Keys.Enter)))
        End If
        ' The form is disposed whatever the result, because a form shown with ShowDialog is not
        ' disposed when it closes.
        xForm.Dispose()
    End Sub

    Public Sub SMA(ByRef MSH As UC_Grid)
        ' IS_Multi is always True from this control.
        RaiseEvent Z_SMA(Me, MSH, True)
    End Sub

    Public Event Z_SMA(sender As Object, ByRef MSH As UC_Grid, IS_Multi As Boolean)
    Public Event Z_Max_Code(sender As Object, ByRef Result As Long)
    Public Event Z_Save_Data(sender As Object, STID As Long, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean)
    Public Event Z_Delete_Data_By_Code(sender As Object, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean)
    Public Event Z_Get_Name_List(sender As Object, Code_Data As List(Of Long), ByRef Name_Data As List(Of String))

    Public Function Delete_Data_By_Code(Code_Data As Long, Name_Data As String) As Boolean
        ' IS_OK stays False unless a handler sets it.
        Dim IS_OK As Boolean
        RaiseEvent Z_Delete_Data_By_Code(Me, Code_Data, Name_Data, IS_OK)
        Return IS_OK
    End Function

    Public Function Save_Data(STID As Long, Code_Data As Long, Name_Data As String) As Boolean
        Dim IS_OK As Boolean
        RaiseEvent Z_Save_Data(Me, STID, Code_Data, Name_Data, IS_OK)
        Return IS_OK
    End Function

    Public Function Max_Code() As Long
        ' The result stays 0 when no handler assigns it.
        Dim xResult As Long
        RaiseEvent Z_Max_Code(Me, xResult)
        Return xResult
    End Function
    Public Child_Type_ID As Integer

End Class

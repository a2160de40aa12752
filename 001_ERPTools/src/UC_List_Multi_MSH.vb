''' <summary>
''' A captioned multi-select field: a text box shows the comma-joined names of the chosen codes, a
''' button beside it lets the host edit the selection, and Value converts between that selection and
''' a comma-separated code string. The selection lives in two parallel public lists, List_Code and
''' List_Name, kept in matching order. L_Data redraws the text from List_Name and raises Z_Change
''' only when the text differs from the button's tooltip. Setting Value needs a Z_Get_List_Data
''' handler that sets IS_OK; otherwise the selection is left unchanged.
''' </summary>
Public Class UC_List_Multi_MSH
    Inherits UC_Object
    Private xIS_Validate As Boolean = False
    Private xIS_NextFocus As Boolean = True
    Private xCaption_Visible As Boolean = True
    Private xText_Auto_Size As Noe_Size = Noe_Size.Auto
    Private xLabel_Size As Integer
    Public IS_Wait As Boolean = False
    Public Event GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Z_Click(ByVal Sender As Object, ByRef xCode As Long, ByRef Data_Code As List(Of Long), ByRef Data_Name As List(Of String))
    Public Event Z_Change(ByVal sender As Object)
    Public Event Z_Get_List_Data(ByVal sender As Object, ByRef IS_OK As Boolean, ByRef Data_Code As List(Of Long), ByRef Data_Name As List(Of String), ByVal Col_2 As Integer)


    Public Property IS_Validate() As Boolean = False
    Public Property IS_NextFocus() As Boolean = True

    Public Property Text_Size As Integer
        Get
            Return txt.Width
        End Get
        Set(ByVal Value As Integer)
            txt.Width = Value
            If Text_Auto_Size = Noe_Size.Fixed Then Resize_Object()
        End Set
    End Property
    Public Property Label_Size As Integer
        Get
            Return xLabel_Size
        End Get
        Set(ByVal value As Integer)
            xLabel_Size = value
            ' In Fixed mode the text width follows from the label width, e.g. Width 300, label 80
            ' and button 25 give 300-80-25+2 = 197.
            If Text_Auto_Size = Noe_Size.Fixed Then Text_Size = Width - xLabel_Size - Cmd_Select.Width + 2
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
        Set(ByVal Value As String)
            lbl.Text = Value
            Resize_Object()
        End Set
    End Property
    Public Property Caption_Color As System.Drawing.Color
        Get
            Return lbl.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            lbl.ForeColor = value
        End Set
    End Property
    Public Property Caption_Visible As Boolean
        Get
            Return xCaption_Visible
        End Get
        Set(ByVal value As Boolean)
            lbl.Visible = value
            xCaption_Visible = value
            Resize_Object()
        End Set
    End Property
    Public MVC_Classes As ERP.[Public].EMVC

    Public Property Value As String
        Get

            ' An empty or missing list reads as Nothing; codes {3,7} read as "3,7".
            If List_Code Is Nothing Then Return Nothing
            If List_Code.Count = 0 Then Return Nothing
            Return String.Join(",", List_Code)
        End Get
        Set(value As String)
            If value = Nothing Then
                Clear()
            Else

                Dim T As String() = value.Split(","c)
                If value <> Nothing Then
                    ' The host's list gives the names of the codes in the value.
                    Dim IS_OK As Boolean, All_Code As New List(Of Long), All_Name As New List(Of String)
                    RaiseEvent Z_Get_List_Data(Me, IS_OK, All_Code, All_Name, Col_2)
                    If Not IS_OK Then Exit Property
                    ' The lists are emptied only after the host reports success, so a failed
                    ' lookup keeps the old selection.
                    List_Code.Clear() : List_Name.Clear()
                    For Each S As String In T
                        ' Val turns a non-numeric piece into 0. A piece whose code is not in the
                        ' host's list is skipped silently, and a repeated piece is added twice.
                        Dim I As Integer = All_Code.IndexOf(CLng(Val(S)))
                        If I >= 0 Then List_Code.Add(All_Code(I)) : List_Name.Add(All_Name(I))
                    Next
                    L_Data()
                End If
            End If
        End Set
    End Property
    Private Sub txt_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        ' Only the Enter key raises Z_Keylost; all other keys are ignored here.
        If vbCr <> e.KeyChar Then Exit Sub
        RaiseEvent Z_Keylost(Me, e)
    End Sub
    Private Sub UC_TextBox_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Resize_Object()
    End Sub
    Private Sub Resize_Object()
        Dim xSize As Integer = lbl.Width
        Dim xSize2 As Integer = 10
        If xCaption_Visible = False Then
            xSize = 0
            xSize2 = 0
        End If
        ' The label sits 5 px from the right edge, and the text box starts where the button ends
        ' on the left.
        lbl.Left = Width - lbl.Width - 5
        lbl.Top = (Height - lbl.Height) / 2
        Select Case Text_Auto_Size
            Case ERP.Tools.UC_Object.Noe_Size.Auto
                ' When the caption is hidden, both the label width and the 10 px gap drop to zero,
                ' so the text box fills the space left by the button.
                txt.Width = Width - Cmd_Select.Width - xSize - xSize2
            Case ERP.Tools.UC_Object.Noe_Size.Fixed
                ' A zero width falls back to 100. Because the Text_Size setter calls Resize_Object
                ' in Fixed mode, this re-enters the method once.
                If Text_Size = Nothing Then Text_Size = 100
                txt.Width = Text_Size
            Case ERP.Tools.UC_Object.Noe_Size.Big
                txt.Width = 500
            Case ERP.Tools.UC_Object.Noe_Size.Medium
                txt.Width = 200
            Case ERP.Tools.UC_Object.Noe_Size.Small
                txt.Width = 100
        End Select
        txt.Left = Cmd_Select.Right()
        If BorderStyle = BorderStyle.None Then
            txt.Top = (Height - txt.Height) / 2
            Cmd_Select.Left = 0
        Else
            ' With a border, 2 px are taken from the height and the button moves 1 px left to
            ' overlap it.
            txt.Top = (Height - txt.Height - 2) / 2
            Cmd_Select.Left = -1
        End If

        Cmd_Select.Top = txt.Top
    End Sub
    Public Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean
        ' A disabled control always passes validation.
        If Enabled = False Then Return True
        If Optinal_Caption = Nothing Then Optinal_Caption = Caption
        ' Validation fails when no code is chosen or the text box is empty. Count compared with
        ' Nothing means a count of zero.
        If List_Code.Count = Nothing Or txt.Text = Nothing Then
            PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        End If
        Return True
    End Function

    Public Sub Clear()
        txt.Text = Nothing
        List_Code.Clear() : List_Name.Clear()
        ' Z_Change is raised even when the control was already empty.
        zChange()
    End Sub

    Private Sub Cmd_Select_Click(sender As Object, e As System.EventArgs) Handles Cmd_Select.Click
        Dim xCode As Long
        ' The lists are passed by reference, so the handler edits the selection in place. A
        ' positive xCode signals that the text should be redrawn.
        RaiseEvent Z_Click(Me, xCode, List_Code, List_Name)
        If xCode > 0 Then
            L_Data()
        End If
    End Sub
    ''' <summary>
    ''' Col_2 is passed to Z_Get_List_Data unchanged when Value is set.
    ''' </summary>
    Public Col_2 As Integer = 1
    Public List_Name As New List(Of String)
    Public List_Code As New List(Of Long)
    Private Sub L_Data()
        If List_Name IsNot Nothing Then
            txt.Text = String.Join(",", List_Name)
        End If
        ' The button's tooltip holds the previously shown text, so Z_Change fires only on a real
        ' change.
        If ToltHelp.GetToolTip(Cmd_Select) <> txt.Text Then zChange()
        ToltHelp.SetToolTip(Cmd_Select, txt.Text)
        ToltHelp.SetToolTip(txt, txt.Text)
    End Sub
    Private Sub zChange()
        RaiseEvent Z_Change(Me)
    End Sub

End Class

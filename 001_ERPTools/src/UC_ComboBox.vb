''' <summary>
''' Combines a caption label (lbl), a combo box (CBX) and a validation marker (lbl_Valid) into one
''' control, laid out by Resize_Object whenever the control resizes or the caption, caption
''' visibility or sizing mode changes. The selection is exposed as a position through Value and
''' SelectedIndex, and as a numeric code through Items_Code, which is indexed by item position and
''' so must be filled in the same order as Items. Pressing Enter in the combo box validates the
''' selection when IS_Validate is set, can move focus onward, then raises Z_Keylost.
''' SelectedIndexChanged and TextChanged from CBX are re-raised with this control as sender.
''' </summary>
Public Class UC_ComboBox : Inherits UC_Object
#Region "Object"
    Dim xCaption_Visible As Boolean = True
    ''' <summary>
    ''' Sizing mode read by Resize_Object; Auto lets the combo box fill the width left of the
    ''' caption.
    ''' </summary>
    Dim xText_Auto_Size As Noe_Size = Noe_Size.Auto
    ''' <summary>
    ''' Resize_Object overwrites this on every layout with Width minus Text_Size.
    ''' </summary>
    Dim xLabel_Size As Integer
    ''' <summary>
    ''' Kept so _LostFocus can restore the colour after _GotFocus paints the box PapayaWhip.
    ''' </summary>
    Dim xBackColor As Color
    ''' <summary>
    ''' This class only reads the array, so a caller must assign it with one code per item before
    ''' the code functions are used.
    ''' </summary>
    Public Items_Code() As Double
#End Region

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region " Public Property Introduction "
    Public Property Text_Size() As Integer
        Get
            Return CBX.Width
        End Get
        Set(ByVal vNewValue As Integer)
            CBX.Width = vNewValue
            ' Only Fixed mode relayouts here, because Resize_Object assigns Text_Size in the other
            ' modes and would otherwise call itself again; in Fixed mode it assigns Text_Size only
            ' when it is 0, so the nesting stops after one level.
            If Text_Auto_Size = Noe_Size.Fixed Then
                Resize_Object()
            End If
        End Set
    End Property
    Public Property Label_Size() As Integer
        Get
            Return xLabel_Size
        End Get
        Set(ByVal vNewValue As Integer)
            xLabel_Size = vNewValue
            If Text_Auto_Size = Noe_Size.Fixed Then
                ' Gives the combo box the rest of the width, e.g. Width 300 and Label_Size 80
                ' leave 220.
                Text_Size = Width - xLabel_Size
                Resize_Object()
            End If
        End Set
    End Property
    Public Property Text_Auto_Size() As Noe_Size
        Get
            Return xText_Auto_Size
        End Get

        Set(ByVal vNewValue As Noe_Size)
            xText_Auto_Size = vNewValue
            Resize_Object()
        End Set
    End Property
    Public Property Caption() As String
        Get
            Caption = lbl.Text
        End Get
        Set(ByVal vNewValue As String)
            lbl.Text = vNewValue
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
    Public Property Value() As Integer
        Get
            Return CBX.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            ' An index at or past the item count clears the selection instead of failing; values
            ' below 0 go straight to CBX.
            If value < CBX.Items.Count Then
                CBX.SelectedIndex = value
            Else
                CBX.SelectedIndex = -1
            End If
        End Set
    End Property
    Readonly Property Text As String
        Get
            Return CBX.Text
        End Get
    End Property

    Public Property Caption_Visible() As Boolean
        Get
            Caption_Visible = xCaption_Visible
        End Get
        Set(ByVal vNewValue As Boolean)
            lbl.Visible = vNewValue
            xCaption_Visible = vNewValue
            Resize_Object()
        End Set
    End Property
    <Global.System.ComponentModel.DefaultValueAttribute(GetType(Global.System.Drawing.Color), "White")>
    Public Overloads Property BackColor() As Color
        Get
            Return xBackColor
        End Get
        Set(ByVal value As Color)
            xBackColor = value
            CBX.BackColor = xBackColor
        End Set
    End Property

    <Global.System.ComponentModel.DefaultValueAttribute(False)>
    Public Property Validate_Visible() As Boolean
        Get
            Validate_Visible = lbl_Valid.Visible
        End Get
        Set(ByVal vNewValue As Boolean)
            lbl_Valid.Visible = vNewValue
        End Set
    End Property

    <Global.System.ComponentModel.DefaultValueAttribute(GetType(ComboBoxStyle), "DropDownList")>
    Public Property DropDownStyle As ComboBoxStyle
        Get
            Return CBX.DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            CBX.DropDownStyle = value
        End Set
    End Property
    Public Property SelectedIndex As Integer
        Get
            Return CBX.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            CBX.SelectedIndex = value
        End Set
    End Property
    <ComponentModel.EditorAttribute("System.Windows.Forms.Design.ListControlStringCollectionEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))> _
    <ComponentModel.Localizable(True)> _
    <ComponentModel.MergableProperty(False)> _
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Items As ComboBox.ObjectCollection
        Get
            Return Me.CBX.Items
        End Get
        Set(value As ComboBox.ObjectCollection)
            Dim i As Integer
            For i = 0 To value.Count - 1
                Me.CBX.Items.Add(value.Item(i))
            Next
        End Set
    End Property
#End Region

#Region " Public Function "
    Public Function Curent_Item_Code() As Double
        ' Needs a current selection and an Items_Code array at least as long as Items; with
        ' SelectedIndex -1 the array access fails.
        Return Items_Code(CBX.SelectedIndex)
    End Function
    Public Function SetFrom_Item_Code(Code_Item As Double) As Boolean
        Dim i As Integer
        ' Scans every code, so with duplicate codes the last match is selected; when nothing
        ' matches the selection is left as it was and True is still returned.
        For i = 0 To Items_Code.Count - 1
            If Items_Code(i) = Code_Item Then
                SelectedIndex = i
            End If
        Next
        Return True
    End Function
    Public Sub Valid_AND_Visible(NewVlaue As Boolean)
        ' Hiding resets the selection to the first item, or to none when the list is empty (0 is
        ' not below a count of 0); showing keeps the selection.
        If NewVlaue = True Then
        Else
            Value = 0
        End If
        Me.Visible = NewVlaue
        IS_Validate = NewVlaue
        Validate_Visible = NewVlaue
    End Sub
#End Region

#Region " Public Event "
    Public Shadows Event TextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
    Public Event Z_Keylost(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Shadows Event GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Shadows Event LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Shadows Event SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
#End Region

#Region "Private Event handles "
    Private Sub CBX_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBX.SelectedIndexChanged
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub

    Private Sub txt_TextChanged(Sender As Object, e As EventArgs) Handles CBX.TextChanged
        RaiseEvent TextChanged(Me, e)
    End Sub
    Private Sub txt_ForeColorChanged(sender As Object, e As EventArgs) Handles Me.ForeColorChanged
        CBX.ForeColor = ForeColor
    End Sub

    Private Sub _GotFocus(sender As Object, e As EventArgs) Handles CBX.GotFocus
        ' Focus opens the drop-down list and highlights the box until focus leaves.
        CBX.DroppedDown = True
        CBX.BackColor = Color.PapayaWhip
    End Sub
    Private Sub _LostFocus(sender As Object, e As EventArgs) Handles CBX.LostFocus
        CBX.BackColor = xBackColor
    End Sub
    Private Sub txt_KeyPress(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBX.KeyPress
        ' Only the Enter key (character 13) continues.
        If e.KeyChar <> Chr(13) Then Exit Sub
        If IS_Validate Then
            ' A failed check returns early, so focus stays put and Z_Keylost is not raised.
            If Check_Validate() = False Then
                Exit Sub
            End If
        End If
        If IS_NextFocus Then
            ' Moves forward from the form's active control among tab stops, including nested
            ' controls, wrapping at the end.
            FindForm.SelectNextControl(FindForm.ActiveControl, True, True, True, True)
        End If
        RaiseEvent Z_Keylost(Me, e)
    End Sub

    Private Sub UC_TextBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Resize_Object()
    End Sub
#End Region

#Region " Private Function "
    Private Sub Resize_Object()
        Dim CaptionSize As Integer = lbl.Width
        ' The caption takes its label width plus a 10 pixel gap; both are zero when it is hidden.
        Dim CaptionDraw As Integer = 10
        If xCaption_Visible = False Then
            CaptionSize = 0
            CaptionDraw = 0
        End If
        ' The caption sits at the right edge, 5 pixels in, and the combo box starts at the left.
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2
        Select Case Text_Auto_Size
            Case Noe_Size.Auto
                ' E.g. Width 300 with a 60 pixel caption gives a combo box 230 wide.
                CBX.Width = Me.Width - CaptionSize - CaptionDraw
                Text_Size = CBX.Width
                Label_Size = Width - Text_Size
            Case Noe_Size.Fixed
                ' A Fixed box with no width yet gets 100 pixels.
                If Text_Size = 0 Then Text_Size = 100
                CBX.Width = Text_Size
            Case Noe_Size.Big
                CBX.Width = 500
                Text_Size = CBX.Width
            Case Noe_Size.Medium
                CBX.Width = 200
                Text_Size = CBX.Width
            Case Noe_Size.Small
                CBX.Width = 100
                Text_Size = CBX.Width
        End Select
        ' Label_Size always ends up as the space left of the combo box, whatever the mode.
        xLabel_Size = Width - Text_Size
        ' With a border, the box shifts 1 pixel left and centres within 2 fewer pixels of height.
        If BorderStyle = BorderStyle.None Then
            CBX.Left = 0
        Else
            CBX.Left = -1
        End If
        If BorderStyle = BorderStyle.None Then
            CBX.Top = (Me.Height - CBX.Height) / 2
        Else
            CBX.Top = (Me.Height - CBX.Height - 2) / 2
        End If
        ' Places the marker over the combo box's top-right corner.
        lbl_Valid.Left = CBX.Right - 4
        lbl_Valid.Top = CBX.Top - 6
    End Sub

    Public Sub Clear()
        ' Selects the first item, or no item when the list is empty.
        Value = 0
    End Sub
    Public Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean
        ' A disabled control always passes.
        If Me.Enabled = False Then Return True
        ' Without a caption argument the label text names the field in the message.
        If Optinal_Caption = Nothing Then Optinal_Caption = Caption
        If CBX.SelectedIndex < 0 Then
            PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        End If
        Return True
    End Function
#End Region

End Class

' Wraps an inner text box (txt) with a caption label (lbl) and a validation marker (lbl_Valid)
' into one input control whose typing rules, length limit, stored value and validation depend on
' the data type set in Noe_Text. Key presses are filtered by type, and Enter runs Check_Validate,
' moves focus to the next control and raises Z_Keylost. Money amounts are shown grouped with
' separators while unfocused and as a plain number while editing, with a words tooltip shown as
' the text changes. Resize_Object keeps label and text widths in step; Text_Size, Label_Size,
' Caption, Caption_Visible, Text_Auto_Size and every resize call it, sharing the xLabel_Size and
' xText_Auto_Size fields.
Imports System.ComponentModel
Imports System.Text
''' <exclude />
''' <excude />
Public Class UC_TextBox
    ''' <summary>
    ''' Raised only when Enter is pressed, and only after Check_Validate has passed if IS_Validate
    ''' is set, so handlers can treat it as confirmed input.
    ''' </summary>
    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As KeyPressEventArgs)

#Region "Default"
    Public Event GotFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Event LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Re-raised from the inner text box with this control, not txt, as the sender.
    ''' </summary>
    Public Event TextChanged(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Passing False clears the text before hiding and disabling the control and turning validation
    ''' and its marker off, so a hidden field never keeps a stale value; passing True does not
    ''' restore any text.
    ''' </summary>
    Public Sub Valid_AND_Visible(ByVal NewVlaue As Boolean)
        If NewVlaue = False Then Call Clear()
        Me.Visible = NewVlaue
        Me.Enabled = NewVlaue
        Me.IS_Validate = NewVlaue
        Me.Validate_Visible = NewVlaue
    End Sub

    ''' <summary>
    ''' Setting this in Fixed mode re-runs the layout; in other modes the next Resize_Object call
    ''' overwrites it with a computed width.
    ''' </summary>
    Public Property Text_Size() As Integer
        Get
            Return txt.Width
        End Get
        Set(ByVal value As Integer)
            txt.Width = value
            If Me.Text_Auto_Size = Noe_Size.Fixed Then Call Resize_Object()
        End Set
    End Property

    Private xLabel_Size As Integer
    Public Property Label_Size() As Integer
        Get
            Return xLabel_Size
        End Get
        Set(ByVal value As Integer)
            ' In Fixed mode the text width becomes whatever is left after the label, e.g. control
            ' width 300 and label 90 give a text width of 210.
            xLabel_Size = value
            If Me.Text_Auto_Size = Noe_Size.Fixed Then
                Me.Text_Size = Me.Width - xLabel_Size
                Call Resize_Object()
            End If
        End Set
    End Property

    Private xNoe_Text As ERP.Public.EMVC.V_Object.DataType = 0
    <DefaultValue(0)> Public Property Noe_Text() As ERP.Public.EMVC.V_Object.DataType
        Get
            Return xNoe_Text
        End Get
        Set(ByVal value As ERP.Public.EMVC.V_Object.DataType)
            ' Only the types listed below change Max_Len; any other type keeps the current limit.
            ' Because Max_Len does not relayout, a limit over 100 only switches to multiline at
            ' the next Resize_Object.
            xNoe_Text = value
            Select Case Noe_Text
                Case ERP.Public.EMVC.V_Object.DataType.Z_Barcode, ERP.Public.EMVC.V_Object.DataType.Z_Tel
                    Max_Len = 11
                Case ERP.Public.EMVC.V_Object.DataType.Z_Code
                    Max_Len = 9
                Case ERP.Public.EMVC.V_Object.DataType.Z_Money
                    Max_Len = 15
                Case ERP.Public.EMVC.V_Object.DataType.Z_Volume
                    Max_Len = 15
                Case ERP.Public.EMVC.V_Object.DataType.Z_Zarib
                    Max_Len = 5
                Case ERP.Public.EMVC.V_Object.DataType.Z_Wan_Mamad
                    Max_Len = 2
            End Select
        End Set
    End Property

    Public Property PasswordChar As String
        Get
            Return txt.PasswordChar
        End Get
        Set(ByVal value As String)
            txt.PasswordChar = value
        End Set
    End Property

    Private xText_Auto_Size As Noe_Size = Noe_Size.Auto
    Public Property Text_Auto_Size() As Noe_Size
        Get
            Return xText_Auto_Size
        End Get
        Set(ByVal value As Noe_Size)
            xText_Auto_Size = value
            Call Resize_Object()
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return lbl.Text
        End Get
        Set(ByVal value As String)
            lbl.Text = value
            Call Resize_Object()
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

    Public Property Max_Len() As Integer
        Get
            Return txt.MaxLength
        End Get
        Set(ByVal value As Integer)
            txt.MaxLength = value
        End Set
    End Property

    Public Function getNumeric(ByVal value As String) As String
        Dim str As New StringBuilder
        For i As Integer = 0 To value.Length - 1
            If IsNumeric(value(i)) Then
                str.Append(value(i))
            End If
        Next
        Return str.ToString()
    End Function

    ''' <summary>
    ''' The getter strips formatting by type. For money "1,234,567" becomes 1234567, for mobile
    ''' "0912-345 67" keeps only digits as "091234567", and numeric types go through Val, so "12abc"
    ''' gives 12 and "abc" gives 0.
    ''' </summary>
    Public Property Value() As String
        Get
            Select Case Noe_Text
                Case ERP.Public.EMVC.V_Object.DataType.Z_Money
                    Return Val(Replace(txt.Text, ",", ""))
                Case ERP.Public.EMVC.V_Object.DataType.Z_Mobile
                    Return getNumeric(txt.Text)
                Case ERP.Public.EMVC.V_Object.DataType.Z_Code, ERP.Public.EMVC.V_Object.DataType.Z_Zarib, ERP.Public.EMVC.V_Object.DataType.Z_ErtebathTahzilerOpen, ERP.Public.EMVC.V_Object.DataType.Z_Wan_Mamad, ERP.Public.EMVC.V_Object.DataType.Z_ErtebathTahzilerClose, ERP.Public.EMVC.V_Object.DataType.Z_Volume
                    Return Val(txt.Text)
                Case Else
                    Return txt.Text
            End Select
        End Get
        Set(ByVal value As String)
            Select Case xNoe_Text
                Case ERP.Public.EMVC.V_Object.DataType.Z_Money
                    ' While focused the money amount is written unformatted so it can be edited;
                    ' otherwise it is grouped with N0, e.g. "1234567" shows as "1,234,567" in a
                    ' culture whose group separator is a comma, and fractions are rounded away.
                    If txt.Focused = True Then
                        txt.Text = Val(Replace(value, ",", ""))
                    Else
                        txt.Text = String.Format("{0:N0}", Val(Replace(value, ",", "")))
                    End If
                Case Else
                    txt.Text = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Val is applied to the already stripped Value, so for money this is the plain amount without
    ''' separators.
    ''' </summary>
    Public ReadOnly Property Val_Value() As Double
        Get
            Return Val(Value)
        End Get
    End Property

    Private xCaption_Visible As Boolean = True
    Public Property Caption_Visible() As Boolean
        Get
            Return xCaption_Visible
        End Get
        Set(ByVal value As Boolean)
            ' Hiding the caption also removes its width and spacing from the layout through
            ' Resize_Object.
            lbl.Visible = value
            xCaption_Visible = value
            Call Resize_Object()
        End Set
    End Property

    <DefaultValue(False)> Public Property Z_ReadOnly() As Boolean
        Get
            Return txt.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            txt.ReadOnly = value
        End Set
    End Property

    Private xBackColor As Color
    <DefaultValue(GetType(Color), "White")> Public Property BackColor() As Color
        Get
            Return xBackColor
        End Get
        Set(ByVal value As Color)
            ' Kept in a field because focus paints txt PapayaWhip and _LostFocus restores this
            ' stored colour.
            xBackColor = value
            txt.BackColor = xBackColor
        End Set
    End Property

    Private xValidate_Visible As Boolean
    <DefaultValue(False)> Public Property Validate_Visible() As Boolean
        Get
            Return xValidate_Visible
        End Get
        Set(ByVal value As Boolean)
            xValidate_Visible = value
            lbl_Valid.Visible = value
        End Set
    End Property

#Region "Language"
    <DefaultValue(False)> Public Property IS_EN() As Boolean
#End Region

    Private Sub txt_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.DoubleClick
        RaiseEvent DoubleClick(Me, e)
    End Sub
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt.GotFocus
        ' Errors are ignored, so an empty or unparsable money text is left as it is rather than
        ' failing the focus change.
        On Error Resume Next
        If Me.Noe_Text = ERP.Public.EMVC.V_Object.DataType.Z_Money Then
            ' NumberStyles.Any accepts group separators, turning a displayed "1,500" back into
            ' "1500" for editing; a value of zero is then cleared so typing starts on an empty
            ' box.
            sender.Text = CType(Double.Parse(txt.Text, Globalization.NumberStyles.Any), Double)

            If Val(txt.Text) = 0 Then txt.Clear()
        End If
        _GotFocus(sender)
        ' Runs after _GotFocus has selected all the text.
        txt.SelectionStart = 555
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt.LostFocus
        On Error Resume Next
        If Me.Noe_Text = ERP.Public.EMVC.V_Object.DataType.Z_Money Then
            ' Money text is cut to 15 characters, matching the Max_Len set for money, before being
            ' regrouped, e.g. "1500" becomes "1,500".
            If txt.Text.Length > 15 Then txt.Text = Mid(txt.Text, 1, 15)
            sender.Text = String.Format("{0:N0}", Val(sender.Text))
        End If
        _LostFocus(sender)
    End Sub
    Private Sub _GotFocus(ByVal sender As Object)
        txt.SelectAll()
        txt.BackColor = Color.PapayaWhip
        If Me.IS_EN = True Then Call Mdl_Chang_Lang(Zen_Noe_Lang.z_English)
    End Sub
    Private Sub _LostFocus(ByVal sender As Object)
        ' Undoes the highlight set in _GotFocus and hides the amount-in-words tooltip shown while
        ' typing.
        txt.BackColor = Me.xBackColor

        Call ToltHelp.Hide(txt)
        If Me.IS_EN = True Then Call Mdl_Chang_Lang(Zen_Noe_Lang.z_Farsi)
    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        ' The words tooltip appears only for editable money fields, placed just below the text box
        ' for 2500 ms; TextChanged is raised for every type.
        If Noe_Text = ERP.Public.EMVC.V_Object.DataType.Z_Money And Z_ReadOnly = False Then
            ToltHelp.ToolTipTitle = "مبلغ به حروف"
            Call ToltHelp.Show(Z_Horof(ERP.Public.Public_Horof.Exchange.Rial), txt, 0, txt.Height, 2500)
        End If
        RaiseEvent TextChanged(Me, e)
    End Sub

    Private Sub txt_ForeColorChanged(sender As Object, e As EventArgs) Handles MyBase.ForeColorChanged
        txt.ForeColor = Me.ForeColor
    End Sub

    Private Sub txt_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        ' Money, code, factor, barcode, mobile and telephone types all pass an empty
        ' extra-character string to MDL_Num_Adad, and only Z_ErtebathTahzilerClose passes "."; the
        ' remaining listed types are not filtered.
        Select Case Noe_Text
            Case ERP.Public.EMVC.V_Object.DataType.Z_Code, ERP.Public.EMVC.V_Object.DataType.Z_Zarib, ERP.Public.EMVC.V_Object.DataType.Z_Wan_Mamad, ERP.Public.EMVC.V_Object.DataType.Z_Money
                MDL_Num_Adad(e, "")
            Case ERP.Public.EMVC.V_Object.DataType.Z_Barcode, ERP.Public.EMVC.V_Object.DataType.Z_Mobile, ERP.Public.EMVC.V_Object.DataType.Z_Tel
                MDL_Num_Adad(e, "")
            Case ERP.Public.EMVC.V_Object.DataType.Z_ErtebathTahzilerClose
                MDL_Num_Adad(e, ".")
            Case ERP.Public.EMVC.V_Object.DataType.Z_ErtebathTahzilerOpen, ERP.Public.EMVC.V_Object.DataType.Z_Code_Eghtesadi, ERP.Public.EMVC.V_Object.DataType.Z_Password, ERP.Public.EMVC.V_Object.DataType.Z_Mail, ERP.Public.EMVC.V_Object.DataType.Z_Other
        End Select

        If e.KeyChar = ChrW(Keys.Return) Then
            ' A failed check leaves focus where it is and suppresses Z_Keylost.
            If IS_Validate = True Then If Check_Validate() = False Then Exit Sub
            ' Moves forward from the form's active control, taking tab-stop controls only,
            ' searching into nested containers and wrapping past the last one.
            If IS_NextFocus = True Then Call Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
            RaiseEvent Z_Keylost(Me, e)
        End If
    End Sub

    Private Sub UC_TextBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Call Resize_Object()
    End Sub

    ''' <summary>
    ''' Lays out the label on the right and the text box to its left. Example in Auto mode: control
    ''' width 300, label width 80, caption visible gives text width 300-80-10 = 210, label size 90
    ''' and label left 300-80-5 = 215; with the caption hidden the text width is 300.
    ''' </summary>
    Private Sub Resize_Object()
        Dim Cap As Integer = lbl.Width
        Dim Add_Cap As Integer = 10
        If xCaption_Visible = False Then
            Cap = 0
            Add_Cap = 0
        End If
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2

        Select Case Text_Auto_Size
            Case UC_Object.Noe_Size.Auto
                txt.Width = Me.Width - Cap - Add_Cap
                Text_Size = txt.Width
                Label_Size = Me.Width - Text_Size
            Case UC_Object.Noe_Size.Fixed
                ' A Fixed control with no width yet gets 100; assigning Text_Size here re-enters
                ' Resize_Object once, which then finds 100 and does not assign again.
                If Text_Size = 0 Then Text_Size = 100
                txt.Width = Text_Size
            Case UC_Object.Noe_Size.Big
                txt.Width = 500
                Text_Size = txt.Width
            Case UC_Object.Noe_Size.Medium
                txt.Width = 200
                Text_Size = txt.Width
            Case UC_Object.Noe_Size.Small
                txt.Width = 100
                Text_Size = txt.Width
        End Select

        ' Written to the field directly so the Label_Size setter, which in Fixed mode would lay
        ' out again, is not triggered.
        xLabel_Size = Me.Width - Text_Size

        ' With a border the text box is shifted one pixel left.
        If BorderStyle = BorderStyle.None Then
            txt.Left = 0
        Else
            txt.Left = -1
        End If

        ' Long limits, e.g. Max_Len 200, turn the box multiline and stretch it to nearly the full
        ' control height; otherwise it is centred vertically.
        If Max_Len > 100 Then
            txt.Multiline = True
            If BorderStyle = BorderStyle.None Then
                txt.Height = Me.Height
            Else
                txt.Height = Height - 2
                txt.Top = (Height - txt.Height - 2) / 2
            End If
        Else
            txt.Multiline = False
            If BorderStyle = BorderStyle.None Then
                txt.Top = (Me.Height - txt.Height) / 2
            Else
                txt.Top = (Height - txt.Height - 2) / 2
            End If
        End If
        ' The validation marker sits at the text box's top-right corner, overlapping it slightly.
        lbl_Valid.Left = txt.Right - 4
        lbl_Valid.Top = txt.Top - 6
    End Sub

    Public Sub Clear()
        txt.Text = Nothing
    End Sub
    Public Function Clear_Text() As String
        Dim txtt As String
        ' Null or whitespace-only text returns "".
        Dim Str_Text As String = txt.Text
        If Str_Text = Nothing Then
            Return ""
        ElseIf Str_Text.Trim = "" Then
            Return ""
        Else
            txtt = Replace(Str_Text, "'", "")
            txtt = Replace(txtt, ";", ":")
            txtt = Replace(txtt, "/*", "//")
            txtt = Replace(txtt, "ASCII", "ASCCII")

            Return txtt
        End If
    End Function
    Public Function Check_Validate(Optional ByVal Optinal_Caption As String = Nothing) As Boolean
        ' میفهمد که آیا خالی است یا خیر
        If Me.Enabled = False Then Return True
        ' In VB an empty string also compares equal to Nothing, so passing "" falls back to the
        ' caption too.
        If Optinal_Caption = Nothing Then Optinal_Caption = Caption

        Select Case Noe_Text
            Case ERP.Public.EMVC.V_Object.DataType.Z_Code, ERP.Public.EMVC.V_Object.DataType.Z_Zarib, ERP.Public.EMVC.V_Object.DataType.Z_Wan_Mamad, ERP.Public.EMVC.V_Object.DataType.Z_ErtebathTahzilerClose, ERP.Public.EMVC.V_Object.DataType.Z_Money
                ' Numeric types must be greater than zero, so "0", "-5" or "abc" fail with a 2500
                ' ms warning; other types only need some non-blank text.
                If Val(txt.Text) <= 0 Then
                    Call PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
                    Return False
                End If
            Case Else
                If Trim(txt.Text) = "" Then
                    Call PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
                    Return False
                End If
        End Select
        Return True
    End Function

    Public Function Z_Horof(Optional ByVal Rial As ERP.Public.Public_Horof.Exchange = ERP.Public.Public_Horof.Exchange.Rial) As String
        ' Returns Nothing when the amount is 0 or the text is not a number, so the tooltip
        ' then shows no words.
        If Val(txt.Text) = 0 Then Return Nothing
        Dim Amount As Double
        ' The current culture and NumberStyles.Any let grouped text such as "1,500" parse as 1500,
        ' which Val alone would read as 1.
        If Not Double.TryParse(txt.Text, System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.CurrentCulture, Amount) Then Return Nothing
        ' CLng rounds any fraction to the nearest whole number before conversion to words, e.g.
        ' 1500.6 becomes 1501.
        Return New ERP.Public.Public_Horof().ConvertNumber(CLng(Amount), Rial)
    End Function

#End Region


End Class

#Region "Date Of Text"

#End Region

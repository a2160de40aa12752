' A Windows Forms user control for editing a Persian (Shamsi) date and time. It uses five text
' boxes for year, month, day, hour and minute, a caption label and a calendar button. A date
' enters and leaves either as a "year/month/day-hour:minute" string through Value or as a DateTime
' through Miladi_Value, which converts through a shared PersianCalendar. Handlers on the five
' boxes clamp each part to its range, pad it to two digits, move focus between boxes and re-raise
' the changes as the control's own events. Resize_Object lays out every child from the control
' width and the Text_Auto_Size mode, and it runs on each resize and each caption or size setting
' change.
Imports System.ComponentModel
Imports ERP.Public
''' <summary>
''' The flag GotBool is true only while one of the five boxes has focus, and it gates automatic
''' focus moves and the tooltip text.
''' </summary>
Public Class UC_Date_Time
    ''' <summary>
    ''' Raised when Enter is pressed in the minute box, after the optional next-control move and
    ''' only if the optional validation passes.
    ''' </summary>
    Public Event Z_Keylost(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    ''' <summary>
    ''' GotFocus passes the focused child box as sender, while TextChanged and Z_Change pass the
    ''' control itself.
    ''' </summary>
    Public Shadows Event GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Shadows Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Shadows Event TextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Carries the current Value string, so a handler can open a calendar at the shown date.
    ''' </summary>
    Public Event Z_Calend_Click(ByVal sender As System.Object, ByVal Curent_Date As String)
    Public Event Z_Change(ByVal Sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Days are added before months. For example, Reset_Date(-1) shows yesterday's Persian date
    ''' with the current hour and minute.
    ''' </summary>
    Sub Reset_Date(Optional ByVal Day_ADD As Double = 0, Optional ByVal Month_ADD As Double = 0)
        Me.Miladi_Value = Now().AddDays(Day_ADD).AddMonths(Month_ADD)
    End Sub

    ''' <summary>
    ''' When false, Resize_Object treats the caption as zero width in Auto mode.
    ''' </summary>
    Private xCaption_Visible As Boolean = True
    Private xText_Auto_Size As UC_Object.Noe_Size = Noe_Size.Auto
    ''' <summary>
    ''' اندازه متن را تعیین می کند
    ''' اگر برابر با اختیاری باشد اندازه متن نسبت به عرض و اندازه لیبل تعیین می شود
    ''' </summary>
    ''' <value>Text_Auto_Size()</value>
    ''' <returns>Noe_Size</returns>
    ''' <remarks></remarks>
    Property Text_Auto_Size() As UC_Object.Noe_Size
        Get
            Return xText_Auto_Size
        End Get
        Set(ByVal value As UC_Object.Noe_Size)
            xText_Auto_Size = value
            ' Re-lays out at once, since the mode decides the text area width.
            Resize_Object()
        End Set
    End Property

    ''' <summary>
    ''' کپشن توضیحات باکس متنی
    ''' </summary>
    ''' <value>String value</value>
    ''' <returns>String value</returns>
    ''' <remarks></remarks>
    Property Caption() As String
        Get
            Caption = lbl.Text
        End Get
        Set(ByVal value As String)
            lbl.Text = value
            Resize_Object()
        End Set
    End Property

    ''' <summary>
    ''' رنگ کپشن توضیحات باکس متنی را تعیین می کند.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Caption_Color() As Color
        Get
            Caption_Color = lbl.ForeColor
        End Get
        Set(ByVal value As Color)
            ' The separator and time labels take the caption colour too, but the getter reads only
            ' the caption label.
            lbl.ForeColor = value
            lbl_Time.ForeColor = value
            Label1.ForeColor = value
            Label2.ForeColor = value
            Label3.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' مقدار باکس را بر - صفحه مقدار دهی می نماید
    ''' <remarks>برگرداندن تاریخ فارسی بر-صفحه</remarks>
    ''' </summary>
    Property Value() As String
        Get
            ' Joins the box texts exactly as they stand, in the form year/month/day-hour:minute; with
            ' no year it is "".
            If txt_Sal.Text = "" Then Return ""
            Value = txt_Sal.Text & "/" & txt_Mah.Text & "/" & txt_Roz.Text & "-" & txt_H.Text & ":" & txt_M.Text
        End Get

        Set(ByVal value As String)
            ' Cleared so that the text assignments below do not trigger the automatic focus moves
            ' in TxT_Change while the date is set from code.
            GotBool = False
            If value = "" Then Exit Property
            Dim Mystring() As String
            Mystring = Split(value, "-")
            ' A string without a "-" time part is ignored and leaves the boxes unchanged. The date
            ' part must have three slash-separated parts.
            If Mystring.Length < 2 Then Exit Property
            txt_Sal.Text = Mystring(0).Split("/")(0)
            ' Month and day are left-padded to two characters: "1402/3/5-8:7" gives 1402, 03, 05,
            ' 08 and 07.
            txt_Mah.Text = Strings.Right("00" & Mystring(0).Split("/")(1), 2)
            txt_Roz.Text = Strings.Right("00" & Mystring(0).Split("/")(2), 2)
            If Mystring.Count > 1 Then
                ' Hour and minute go through Val first, so non-numeric text becomes "00".
                txt_H.Text = Strings.Right("00" & Val(Mystring(1).Split(":")(0)), 2)
                txt_M.Text = Strings.Right("00" & Val(Mystring(1).Split(":")(1)), 2)

            End If

        End Set
    End Property
    ''' <summary>
    '''  باکس متنی را بر حسب تاریخ شمسی مقدار دهی و یا مقدار آنرا برمیگرداند
    ''' <remarks></remarks>
    ''' </summary>
    Function Date_Value() As String
        ' Unlike Value there is no empty check, so with empty boxes this returns "//".
        Date_Value = txt_Sal.Text & "/" & txt_Mah.Text & "/" & txt_Roz.Text
    End Function

    ''' <summary>
    ''' باکس متنی را بر - صفحه مقدار دهی می نماید
    ''' </summary>
    Property Miladi_Value() As DateTime
        Get
            Miladi_Value = Mdl_Date_To_Miladi()
        End Get
        Set(ByVal value As DateTime)
            ' Nothing for a DateTime equals DateTime.MinValue, so that value is ignored and the
            ' boxes keep their content.
            If value = Nothing Then Exit Property
            ' The year is written as the calendar returns it, unpadded. The other parts are padded
            ' to two digits.
            txt_Sal.Text = PDate.GetYear(value)
            txt_Mah.Text = Strings.Right("00" & PDate.GetMonth(value), 2)

            txt_Roz.Text = Strings.Right("00" & PDate.GetDayOfMonth(value), 2)
            txt_H.Text = Strings.Right("00" & PDate.GetHour(value), 2)
            txt_M.Text = Strings.Right("00" & PDate.GetMinute(value), 2)
        End Set
    End Property
    ''' <summary>
    ''' تاریخ شمسی را به حالت میلادی تبدیل می نماید
    ''' </summary>
    ''' <returns>Function</returns>
    ''' <remarks></remarks>
    Private Function Mdl_Date_To_Miladi() As Date
        ' With no year, month or day, Miladi_Value returns DateTime.MinValue. Empty hour or minute
        ' count as 0 through Val.
        If txt_Sal.Text = Nothing Or txt_Mah.Text = Nothing Or txt_Roz.Text = Nothing Then Return Nothing
        ' The texts are converted to integers for PersianCalendar.ToDateTime, which throws
        ' ArgumentOutOfRangeException for a date that does not exist.
        Dim Time_Shamsi As Date = PDate.ToDateTime(txt_Sal.Text, txt_Mah.Text, txt_Roz.Text, Val(txt_H.Text), Val(txt_M.Text), 0, 0)
        Return Time_Shamsi
    End Function
    ''' <summary>
    ''' نمایش -عدم نمایش کپشن  
    ''' <remarks></remarks>
    ''' </summary>
    Property Caption_Visible() As Boolean
        Get
            Caption_Visible = xCaption_Visible
        End Get
        Set(ByVal value As Boolean)
            ' Resize_Object then drops the label's width from the Auto text width.
            lbl.Visible = value
            xCaption_Visible = value
            Resize_Object()

        End Set
    End Property

    ''' <summary>
    ''' باکس نوشتاری فقط خواندنی را معلوم و یا از این حالت خارج می نماید
    ''' </summary>
    ''' <value> True-False </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
     Property Z_ReadOnly() As Boolean
        Get
            ' The getter reads only the day box, while the setter applies to all five.
            Z_ReadOnly = txt_Roz.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            txt_Roz.ReadOnly = value
            txt_Mah.ReadOnly = value
            txt_Sal.ReadOnly = value
            txt_H.ReadOnly = value
            txt_M.ReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' رنگ یا اندازه زمینه ، لیبل کنترل نوشتاری را تعیین می کند
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(System.Drawing.Color), "White")> _
    Public Overloads Property BackColor() As Color
        Get
            ' Returns the stored colour, which LostFocus also restores to a box, not the boxes'
            ' current colour.
            BackColor = xBackColor
        End Get
        Set(ByVal value As Color)
            xBackColor = value
            ' Disabled boxes keep their own back colour.
            If txt_Sal.Enabled Then txt_Sal.BackColor = value
            If txt_Mah.Enabled Then txt_Mah.BackColor = value
            If txt_Roz.Enabled Then txt_Roz.BackColor = value
            If txt_H.Enabled Then txt_H.BackColor = value
            If txt_M.Enabled Then txt_M.BackColor = value
        End Set
    End Property
    Dim xBackColor As System.Drawing.Color
    Dim xNoe_Text As ERP.Public.EMVC.V_Object.DataType = 0
    ''' <summary>
    ''' Width in pixels of the text area, recomputed by Resize_Object in every mode except Fixed
    ''' with a nonzero value.
    ''' </summary>
    Dim xText_Size As Long
    ''' <summary>
    ''' True between a box's GotFocus and LostFocus. The Value setter and Load reset it.
    ''' </summary>
    Dim GotBool As Boolean = False
    ''' <summary>
    ''' Shared by the Miladi conversions and by the leap-year check on the day box.
    ''' </summary>
    Dim PDate As New Globalization.PersianCalendar
#Region "txt 0n  Focus"
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt_Mah.GotFocus, txt_Roz.GotFocus, txt_Sal.GotFocus, txt_H.GotFocus, txt_M.GotFocus
        ' Swallows errors from the late-bound calls on sender.
        On Error Resume Next
        Select Case sender.name
            Case txt_Sal.Name
                ' In the year box, selects the two characters from index 2. For a four-digit year
                ' such as "1402", typing replaces its last two digits.
                sender.select(2, 2)

            Case txt_Mah.Name, txt_Roz.Name, txt_H.Name, txt_M.Name
                sender.SelectAll()

        End Select

        ' Highlight colour while focused. LostFocus restores xBackColor.
        sender.BackColor = Color.PapayaWhip
        RaiseEvent GotFocus(sender, e)
        GotBool = True
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt_Mah.LostFocus, txt_Roz.LostFocus, txt_Sal.LostFocus, txt_H.LostFocus, txt_M.LostFocus
        GotBool = False
        sender.BackColor = Me.xBackColor
        ' An empty box stays empty and gets no padding.
        If sender.Text = "" Then Exit Sub
        Select Case sender.Name
            Case txt_H.Name
                ' Hour and minute are padded after Val, so "7" becomes "07". Day and month are
                ' padded as typed, so "5" becomes "05".
                txt_H.Text = Strings.Right("00" & Val(txt_H.Text), 2)
            Case txt_M.Name
                txt_M.Text = Strings.Right("00" & Val(txt_M.Text), 2)
            Case txt_Roz.Name
                txt_Roz.Text = Strings.Right("00" & txt_Roz.Text, 2)
            Case txt_Mah.Name
                txt_Mah.Text = Strings.Right("00" & txt_Mah.Text, 2)
            Case txt_Sal.Name
        End Select
        ToltHelp.Hide(txt_Roz)
    End Sub
#End Region
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Roz.TextChanged, txt_Mah.TextChanged, txt_Sal.TextChanged, txt_H.TextChanged, txt_M.TextChanged
        ToltHelp.ToolTipTitle = "تاریخ"
        ' Each text change shows a 2.5-second tooltip under the year box with Z_Horof's text. That
        ' text is Nothing unless a box has focus and a year is set.
        ToltHelp.Show(Z_Horof(1), txt_Sal, 0, txt_Sal.Height, 2500)
        RaiseEvent TextChanged(Me, e)
    End Sub
    Private Sub txt_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ForeColorChanged
        ' Keeps all five boxes in the control's foreground colour.
        txt_Roz.ForeColor = Me.ForeColor
        txt_Mah.ForeColor = Me.ForeColor
        txt_Sal.ForeColor = Me.ForeColor
        txt_M.ForeColor = Me.ForeColor
        txt_H.ForeColor = Me.ForeColor
    End Sub
    Private Sub txt_KeyPress(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Sal.KeyPress, txt_Mah.KeyPress, txt_Roz.KeyPress, txt_M.KeyPress, txt_H.KeyPress
        MDL_Num_Adad(e, "")
        ' Enter moves focus in the order year, month, day, hour, minute.
        If e.KeyChar = ChrW(13) Then
            Select Case Sender.name
                Case txt_Sal.Name
                    txt_Mah.Focus()
                Case txt_Mah.Name
                    txt_Roz.Focus()

                Case txt_Roz.Name
                    txt_H.Focus()

                Case txt_H.Name
                    txt_M.Focus()
                Case txt_M.Name

                    ' From the minute box, Enter optionally moves focus to the form's next
                    ' control, then optionally validates. A failed check stops Z_Keylost from
                    ' being raised.
                    If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
                    If IS_Validate Then
                        If Not Check_Validate() Then Exit Sub
                    End If

                    RaiseEvent Z_Keylost(Me, e)

            End Select
        End If
    End Sub
    Private Sub TXT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Sal.KeyUp, txt_Mah.KeyUp, txt_Roz.KeyUp, txt_M.KeyUp, txt_H.KeyUp
        ' Left arrow goes to the previous box only when the caret sits at MaxLength, the end of a
        ' full box. Right arrow goes to the next box only when the caret is at position 0.
        If e.KeyCode = Windows.Forms.Keys.Left Then
            Select Case sender.name
                Case txt_Mah.Name
                    If sender.SelectionStart = sender.MaxLength Then txt_Sal.Focus()
                Case txt_Roz.Name
                    If sender.SelectionStart = sender.MaxLength Then txt_Mah.Focus()
                Case txt_H.Name
                    If sender.SelectionStart = sender.MaxLength Then txt_Roz.Focus()
                Case txt_M.Name
                    If sender.SelectionStart = sender.MaxLength Then txt_H.Focus()
            End Select
        End If
        If e.KeyCode = Windows.Forms.Keys.Right Then
            Select Case sender.name
                Case txt_Sal.Name
                    If txt_Sal.SelectionStart = 0 Then txt_Mah.Focus()
                Case txt_Mah.Name
                    If txt_Mah.SelectionStart = 0 Then txt_Roz.Focus()
                Case txt_Roz.Name
                    If txt_Roz.SelectionStart = 0 Then txt_H.Focus()
                Case txt_H.Name
                    If txt_H.SelectionStart = 0 Then txt_M.Focus()
            End Select
        End If
    End Sub
    Private Sub TxT_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Roz.TextChanged, txt_Mah.TextChanged, txt_Sal.TextChanged, txt_H.TextChanged, txt_M.TextChanged


        Select Case sender.name
            Case txt_Sal.Name
            Case txt_Mah.Name
                ' A month above 12 is replaced by 12 and selected so that the next key overwrites
                ' it.
                If Val(sender.Text) > 12 Then

                    sender.Text = 12
                    sender.Selectall()
                End If

            Case txt_Roz.Name
                ' Days 1 to 31 are allowed for months below 7 and 1 to 30 from month 7 on, but 29 in
                ' month 12 of a common year. An empty month counts as 0, so 31 applies. A day over
                ' the limit resets to "01".
                Select Case Val(txt_Mah.Text)
                    Case Is < 7
                        If Val(sender.Text) > 31 Then

                            sender.Text = "01"
                            sender.Selectall()
                        End If

                    Case Is >= 7
                        If Val(sender.Text) > If(Val(txt_Mah.Text) = 12 AndAlso Val(txt_Sal.Text) > 0 AndAlso Not PDate.IsLeapYear(Val(txt_Sal.Text)), 29, 30) Then
                            sender.Text = "01"
                            sender.Selectall()

                        End If
                End Select
            Case txt_H.Name
                ' Hours above 23 reset to "00".
                If Val(sender.Text) > 23 Then

                    sender.Text = "00"
                    sender.Selectall()
                End If


            Case txt_M.Name
                ' Minutes above 59 reset to "00".
                If Val(sender.Text) > 59 Then

                    sender.Text = "00"
                    sender.Selectall()
                End If
        End Select

        ' Automatic advance happens only while a box has focus, and only from the year and month
        ' boxes once the text reaches that box's MaxLength. The day box is excluded.
        If GotBool Then
            If Len(sender.text) = sender.MaxLength And sender.name <> txt_Roz.Name Then
                Select Case sender.name
                    Case txt_Sal.Name
                        If txt_Mah.CanFocus Then txt_Mah.Focus()
                    Case txt_Mah.Name
                        If txt_Roz.CanFocus Then txt_Roz.Focus()

                End Select
            End If
        End If
        ' Raised after clamping. Assigning a clamped text above re-enters this handler, so a
        ' clamped keystroke raises Z_Change twice.
        RaiseEvent Z_Change(Me, e)
    End Sub
    Private Sub UC_TextBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Resize_Object()

    End Sub

    ''' <summary>
    ''' اندازه باکس متنی را تعیین می کند
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Text_Size() As Integer
        Get
            Text_Size = xText_Size
        End Get
        Set(ByVal value As Integer)
            ' The stored width lasts only in Fixed mode. The other modes overwrite it in
            ' Resize_Object.
            xText_Size = value
            Resize_Object()
        End Set
    End Property

    ''' <summary>
    ''' اندازه لیبل را در صورتی که اندازه متن آن اختیاراری باشد تعیین می کند
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Label_Size() As Integer
        Get
            Label_Size = xLabel_Size
        End Get
        Set(ByVal value As Integer)
            ' Applies only in Fixed mode, where the text width becomes the control width minus
            ' this value. For example, width 300 and value 100 give a text width of 200. In other
            ' modes the value is ignored.
            If Text_Auto_Size = Noe_Size.Fixed Then
                xLabel_Size = value
                Text_Size = Me.Width - value
                Resize_Object()
            End If
        End Set
    End Property
    Private xLabel_Size As Integer

    Private Sub Resize_Object()
        Dim xLabelWidth As Integer = lbl.Width
        ' This zero width is used only by the Auto branch below.
        If Not xCaption_Visible Then xLabelWidth = 0
        ' Pins the caption to the right edge with a 5-pixel margin.
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2
        ' The time label is centred using the caption label's height.
        lbl_Time.Top = (Me.Height - lbl.Height) / 2

        ' Picks the text width by mode: Auto uses the control width minus the label and 5 pixels,
        ' Fixed keeps the set width or 100 if it is zero, Big uses 500, Medium 200 and Small 100.
        Select Case Text_Auto_Size
            Case Noe_Size.Auto
                'Auto SET
                xText_Size = Me.Width - (xLabelWidth + 5)
            Case Noe_Size.Fixed
                If xText_Size = 0 Then
                    xText_Size = 100
                End If
            Case Noe_Size.Big
                'BIG SET
                xText_Size = 500
            Case Noe_Size.Medium
                'MEDIUM SET
                xText_Size = 200
            Case Noe_Size.Small
                'SMALL SET
                xText_Size = 100
        End Select

        xLabel_Size = Me.Width - xText_Size
        ' The text width is split into six units: two for the year and one each for month, day,
        ' hour and minute. With text 200, calendar 20, Label1 10 and lbl_Time 15, the result is
        ' (200-20-30+13-15)/6 = 24.67, which is stored as 25.
        Dim xText_WSize As Long = (xText_Size - Calend.Width - Label1.Width * 3 + 13 - lbl_Time.Width) / 6

        ' Without a border the button sits flush. With a border it shifts 1 pixel left and grows 1
        ' pixel taller.
        If Me.BorderStyle = Windows.Forms.BorderStyle.None Then
            Calend.Top = (Me.Height - txt_Sal.Height) / 2
            Calend.Left = 0
            Calend.Height = txt_Sal.Height

        Else

            Calend.Top = (Me.Height - txt_Sal.Height - 2) / 2
            Calend.Left = -1
            Calend.Height = txt_Sal.Height + 1

        End If
        Calend.Width = Calend.Height
        Dim xTop As Long = Calend.Top
        Me.BackColor = txt_Sal.BackColor
        ' A disabled control shows through with a transparent background.
        If Not Me.Enabled Then Me.BackColor = System.Drawing.Color.Transparent
#Region "Text_Size"
        txt_Sal.Top = xTop
        txt_Mah.Top = xTop
        txt_Roz.Top = xTop
        Label1.Top = xTop
        Label2.Top = xTop
        Label3.Top = xTop
        txt_H.Top = xTop
        txt_M.Top = xTop
        ' Lays out from the calendar button rightwards: hour, Label3, minute, time label,
        ' double-width year, Label1, month, Label2, day. Each box that follows a label is pulled 5
        ' pixels left over it.
        txt_H.Width = xText_WSize
        txt_H.Left = Calend.Right - 1
        Label3.Left = txt_H.Right
        txt_M.Width = xText_WSize
        txt_M.Left = Label3.Right - 5
        lbl_Time.Left = txt_M.Right - 5
        txt_Sal.Width = xText_WSize * 2
        txt_Sal.Left = lbl_Time.Right

        Label1.Left = txt_Sal.Right
        txt_Mah.Left = Label1.Right - 5
        txt_Mah.Width = xText_WSize
        Label2.Left = txt_Mah.Right
        txt_Roz.Left = Label2.Right - 5
        txt_Roz.Width = xText_WSize
#End Region
    End Sub

    ''' <summary>
    ''' After this, Value returns "" and Miladi_Value returns DateTime.MinValue. Each assignment
    ''' also runs the text-change handlers.
    ''' </summary>
    Sub Clear()
        txt_Roz.Text = Nothing
        txt_Mah.Text = Nothing
        txt_Sal.Text = Nothing
        txt_H.Text = Nothing
        txt_M.Text = Nothing


    End Sub
    ''' <summary>
    ''' A disabled control always passes. Only the day box is checked, and an empty day shows the
    ''' empty-field warning for 2500 ms and returns False.
    ''' </summary>
    Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean
        If Not Me.Enabled Then Return True
        If Optinal_Caption = Nothing Then Optinal_Caption = Me.Caption
        If txt_Roz.Text = "" Then
            PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        Else
            Return True
        End If
    End Function
    Function Z_Horof(Optional ByVal Rial As Public_Horof.Exchange = 1) As String
        ' Returns Nothing unless a year is set and a box has focus. Otherwise it passes the full
        ' Value string to Public_Date.Mdl_Date_sale.
        If Value = "" Or GotBool = False Then Return Nothing
        Return New ERP.Public.Public_Date().Mdl_Date_sale(Nothing, Value)
    End Function

    Sub Calend_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles Calend.Click
        RaiseEvent Z_Calend_Click(Me, Value)
    End Sub

    Private Sub Z_Date_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' GotBool is cleared before the year box takes focus. If that focus takes effect,
        ' TextBox_GotFocus sets it again.
        GotBool = False
        txt_Sal.Focus()
        Resize_Object()

    End Sub
End Class

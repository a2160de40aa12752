' A composite date entry control. Three text boxes hold the Persian-calendar year (txt_Sal), month
' (txt_Mah) and day (txt_Roz), placed between a calendar button (Calend) and a caption label
' (lbl). Value joins and splits the boxes as a slash-separated string, and Miladi_Value converts
' to and from a Gregorian Date through one shared PersianCalendar. Text, key and focus handlers
' clamp the month and day, pad them to two digits and move focus between the boxes. GotBool is set
' by a box's GotFocus and cleared by LostFocus, the Value setter and Load, and it gates the
' automatic focus moves and the tooltip text; Resize_Object redoes the layout whenever a
' size-related property changes.
Imports System
Imports System.Globalization
Imports System.Windows.Forms

Imports ERP.Public
Imports ERP.Public.Public_MDLS

Public Class UC_Date

#Region "Properties"

    ''' <summary>
    ''' Despite the name, this reads and writes txt_Sal.Enabled and leaves the box shown; Load and
    ''' the BackColor setter both check that flag.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)>
    Public Property Z_Sale_Visible() As Boolean
        Get
            Return txt_Sal.Enabled
        End Get
        Set(ByVal Value As Boolean)
            txt_Sal.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' In Auto mode, Resize_Object sizes the text area to whatever width the caption leaves free.
    ''' Fixed keeps Text_Size, and Big, Medium and Small force 500, 200 and 100.
    ''' </summary>
    Public Property Text_Auto_Size As ERP.Tools.UC_Object.Noe_Size
        Get
            Return xText_Auto_Size
        End Get
        Set(value As ERP.Tools.UC_Object.Noe_Size)
            xText_Auto_Size = value
            Me.Resize_Object()
        End Set
    End Property
    Public Property Caption As String
        Get
            Caption = lbl.Text
        End Get
        Set(ByVal Value As String)
            ' The layout is redone because Resize_Object places lbl against the right edge using
            ' its width.
            lbl.Text = Value
            Me.Resize_Object()
        End Set
    End Property

    Public Property Caption_Color As Color
        Get
            Caption_Color = lbl.ForeColor
        End Get
        Set(value As Color)
            lbl.ForeColor = value
            Label1.ForeColor = value
            Label2.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "" when the year box is empty; otherwise the month and day are padded to two digits,
    ''' e.g. year "1402", month "5", day "3" gives "1402/05/03". An empty month pads to "00".
    ''' </summary>
    Public Property Value As String
        Get
            If Me.txt_Sal.Text = vbNullString Then
                Value = ""
            Else
                If Z_Roz_Visible = False Then
                    Value = (txt_Sal.Text) & "/" & Strings.Right("00" & txt_Mah.Text, 2)
                Else
                    Value = (txt_Sal.Text) & "/" & Strings.Right("00" & Val(txt_Mah.Text), 2) & "/" & Strings.Right("00" & Val(txt_Roz.Text), 2)
                End If

            End If
        End Get
        Set(ByVal Value As String)
            Dim Parts() As String
            ' GotBool is cleared first so that the TextChanged handler does not jump focus between
            ' boxes while the texts are assigned.
            GotBool = False
            If Trim(Value) = "" Then
                Clear()
            Else
                ' Missing parts leave the old month or day text in place: "1402/5" sets the year
                ' and month "05" and keeps the current day.
                Parts = Split(Value, "/")
                txt_Sal.Text = Parts(0)
                If Parts.Length > 1 Then
                    txt_Mah.Text = Strings.Right("00" & Parts(1), 2)
                End If
                If Parts.Length > 2 Then
                    txt_Roz.Text = Strings.Right("00" & Parts(2), 2)
                End If
            End If
        End Set
    End Property


    Public Property Miladi_Value As Date
        Get
            Return Mdl_Date_To_Miladi()
        End Get
        Set(Value As Date)
            ' An unset Date (Date.MinValue) leaves the boxes unchanged. Each assignment below
            ' fires the boxes' TextChanged handlers.
            If Value = Nothing Then Exit Property

            txt_Sal.Text = PDate.GetYear(Value)
            txt_Mah.Text = Strings.Right("00" & PDate.GetMonth(Value), 2)
            txt_Roz.Text = Strings.Right("00" & PDate.GetDayOfMonth(Value), 2)

        End Set
    End Property

    ''' <summary>
    ''' One PersianCalendar shared by both conversion directions and by the leap-year test in
    ''' TxT_Change.
    ''' </summary>
    Dim PDate As New System.Globalization.PersianCalendar
    ''' <summary>
    ''' When the day box is hidden, the first of the month is used, so year "1402" and month "07"
    ''' become ToDateTime(1402, 7, 1, ...). Parts out of the calendar's range make PersianCalendar
    ''' throw ArgumentOutOfRangeException.
    ''' </summary>
    Private Function Mdl_Date_To_Miladi() As Date
        ' An empty year, month or shown day returns Nothing, which is Date.MinValue.
        If txt_Sal.Text = vbNullString Or txt_Mah.Text = vbNullString Or (Z_Roz_Visible And txt_Roz.Text = vbNullString) Then Return Nothing

        ' The box texts are converted to Integer implicitly.
        Dim M_Date As Date = PDate.ToDateTime(txt_Sal.Text, txt_Mah.Text, If(Z_Roz_Visible, txt_Roz.Text, "1"), 0, 0, 0, 0)
        Return M_Date
    End Function

    ''' <summary>
    ''' When this is False, Resize_Object counts the caption width as 0, so in Auto mode the boxes
    ''' take the full width.
    ''' </summary>
    Public Property Caption_Visible() As Boolean
        Get
            Return xCaption_Visible
        End Get
        Set(ByVal val As Boolean)
            lbl.Visible = val
            xCaption_Visible = val
            Resize_Object()
        End Set
    End Property

    ''' <summary>
    ''' The getter reports only txt_Roz's state; the setter applies the value to all three boxes.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)>
    Public Property Z_ReadOnly() As Boolean
        Get
            Return txt_Roz.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            txt_Roz.ReadOnly = Value
            txt_Mah.ReadOnly = Value
            txt_Sal.ReadOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base BackColor. The colour is applied only to enabled boxes and is stored so
    ''' that LostFocus can restore it after the focus highlight.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "White")>
    Public Overloads Property BackColor() As Color
        Get
            Return xBackColor
        End Get
        Set(ByVal Value As Color)
            xBackColor = Value
            If txt_Sal.Enabled Then txt_Sal.BackColor = Value
            If txt_Mah.Enabled Then txt_Mah.BackColor = Value
            If txt_Roz.Enabled Then txt_Roz.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Besides showing or hiding the day box and its separator, this switches the Value format, the
    ''' Gregorian conversion, the Enter-key path and which box Check_Validate tests.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)>
    Public Property Z_Roz_Visible() As Boolean
        Get
            Return xRoz_Visible
        End Get
        Set(ByVal Value As Boolean)
            xRoz_Visible = Value
            txt_Roz.Visible = Value
            Label2.Visible = Value
            Resize_Object()
        End Set
    End Property

    ''' <summary>
    ''' Raised after Enter in the last shown box, once any required validation has passed.
    ''' </summary>
    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As KeyPressEventArgs)

    ' Occurs when the control receives focus.
    Public Shadows Event GotFocus(ByVal sender As Object, ByVal e As EventArgs)

    ' Occurs when the control loses focus.
    Public Shadows Event LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event TextChanged(ByVal Sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Carries the current Value string, which is "" when no year is entered.
    ''' </summary>
    Public Event Z_Calend_Click(ByVal sender As Object, ByVal Curent_Date As String)

    Public Shadows Event Z_Change(ByVal Sender As Object, ByVal e As EventArgs)

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Sal.GotFocus, txt_Mah.GotFocus, txt_Roz.GotFocus
        On Error Resume Next
        ' The boxes are late-bound through sender, and On Error Resume Next covers any member call
        ' that fails.
        Select Case sender.name

            Case txt_Sal.Name
                ' In the year box this selects two characters from index 2, e.g. "02" of "1402",
                ' so typing replaces the last two digits.
                sender.select(2, 2)

            Case txt_Mah.Name, txt_Roz.Name
                sender.SelectAll()

        End Select

        sender.BackColor = Color.PapayaWhip
        GotBool = True
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Sal.LostFocus, txt_Mah.LostFocus, txt_Roz.LostFocus

        GotBool = False
        ' A colour with alpha 0, such as an unset Color or the Transparent set by Resize_Object,
        ' falls back to White.
        If xBackColor.A = 0 Then
            sender.BackColor = Color.White
        Else
            sender.BackColor = xBackColor
        End If
        ' An empty box leaves before the tooltip is hidden. The year is never padded, only the
        ' month and day ("5" becomes "05").
        If sender.Text = "" Then Exit Sub
        Select Case sender.Name

            Case txt_Roz.Name
                txt_Roz.Text = Strings.Right("00" & txt_Roz.Text, 2)
            Case txt_Mah.Name
                txt_Mah.Text = Strings.Right("00" & txt_Mah.Text, 2)
            Case txt_Sal.Name
        End Select

        ToltHelp.Hide(txt_Sal)

    End Sub
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Sal.TextChanged, txt_Mah.TextChanged, txt_Roz.TextChanged
        ToltHelp.ToolTipTitle = "تاریخ"
        ' Runs on every change of any box. It shows Z_Horof's text below the year box for 2500 ms,
        ' and that text is Nothing unless a box has focus and a year is present.
        ToltHelp.Show(Z_Horof, txt_Sal, 0, txt_Sal.Height, 2500)
        RaiseEvent TextChanged(Me, e)

    End Sub
    Private Sub txt_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ForeColorChanged
        txt_Roz.ForeColor = Me.ForeColor
        txt_Mah.ForeColor = Me.ForeColor
        txt_Sal.ForeColor = Me.ForeColor

    End Sub
    Private Sub txt_KeyPress(ByVal Sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Sal.KeyPress, txt_Mah.KeyPress, txt_Roz.KeyPress

        MDL_Num_Adad(e, "")

        ' Only Enter is acted on here. It moves year to month and month to day, and it finishes
        ' the entry at the last shown box.
        If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Enter) Then
        Else
            Select Case Sender.name
                Case txt_Sal.Name
                    txt_Mah.Focus()
                Case txt_Mah.Name
                    If Z_Roz_Visible Then
                        txt_Roz.Focus()
                    Else
                        ' Focus moves on before validation runs, so a failed check shows its
                        ' warning after the control has been left, and Z_Keylost is then not
                        ' raised.
                        If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
                        If IS_Validate Then
                            If Check_Validate() = False Then Exit Sub
                        End If
                        RaiseEvent Z_Keylost(Me, e)
                    End If

                Case txt_Roz.Name
                    If IS_NextFocus Then Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
                    If IS_Validate Then
                        If Check_Validate() = False Then Exit Sub
                    End If
                    RaiseEvent Z_Keylost(Me, e)
            End Select


        End If
    End Sub

    Private Sub TXT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Sal.KeyUp, txt_Mah.KeyUp, txt_Roz.KeyUp
        If e.KeyCode = Keys.Left Then
            Select Case sender.name
                Case txt_Mah.Name
                    ' Left jumps back only when the caret is at position MaxLength, i.e. at the
                    ' end of a full entry.
                    If sender.SelectionStart = sender.MaxLength Then
                        txt_Sal.Focus()
                    End If
                Case txt_Roz.Name
                    If sender.SelectionStart = sender.MaxLength Then
                        txt_Mah.Focus()
                    End If
            End Select
        End If
        If e.KeyCode = Keys.Right Then

            Select Case sender.name
                Case txt_Sal.Name
                    ' Right jumps forward only when the caret is at position 0. From the month,
                    ' focus moves to txt_Roz even when it is hidden, and Focus then does nothing.
                    If txt_Sal.SelectionStart = 0 Then
                        txt_Mah.Focus()
                    End If

                Case txt_Mah.Name
                    If txt_Mah.SelectionStart = 0 Then
                        txt_Roz.Focus()
                    End If
            End Select

        End If
    End Sub
    Private Sub TxT_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Sal.TextChanged, txt_Mah.TextChanged, txt_Roz.TextChanged
        Select Case sender.name
            Case txt_Sal.Name
            Case txt_Mah.Name
                ' Val reads the leading number, so "13" is replaced by "12". That assignment
                ' re-enters this handler, which then passes.
                If Microsoft.VisualBasic.Val(sender.Text) > 12 Then
                    sender.Text = 12
                    sender.Selectall()
                End If

            Case txt_Roz.Name
                Dim xx As Double = Microsoft.VisualBasic.Val(txt_Mah.Text)
                ' Val("") is 0, so an empty month allows up to 31. Months 7 and above allow only
                ' 30, and month 12 of a common year 29. An over-limit day is reset to "01", not
                ' clamped.
                If xx < 7 Then
                    If Microsoft.VisualBasic.Val(sender.Text) > 31 Then
                        sender.Text = "01"
                        sender.Selectall()
                    End If
                ElseIf xx >= 7 Then
                    ' Month 12 is limited to 29 only when a year above 0 is entered and
                    ' PersianCalendar reports it as not leap.
                    If Microsoft.VisualBasic.Val(sender.Text) > If(xx = 12 AndAlso Microsoft.VisualBasic.Val(txt_Sal.Text) > 0 AndAlso Not PDate.IsLeapYear(Microsoft.VisualBasic.Val(txt_Sal.Text)), 29, 30) Then
                        sender.Text = "01"
                        sender.Selectall()
                    End If
                End If
        End Select

        If GotBool Then

            ' Auto-advance happens only during user input (GotBool) once the box holds MaxLength
            ' characters. The day box never advances, and CanFocus prevents moving into a disabled
            ' or hidden box.
            If Len(sender.text) = sender.MaxLength And sender.name <> txt_Roz.Name Then
                Select Case sender.name
                    Case txt_Sal.Name
                        If txt_Mah.CanFocus Then txt_Mah.Focus()
                    Case txt_Mah.Name
                        If txt_Roz.CanFocus Then txt_Roz.Focus()
                End Select
            End If
        End If

        ' Raised on every change of any box, after the clamps above, including changes made by
        ' Value, Miladi_Value and Clear.
        RaiseEvent Z_Change(Me, e)
    End Sub
    Private Sub UC_TextBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Resize_Object()
    End Sub
#End Region

#Region "Length & sige"
    Dim xText_Size As Long

    ''' <summary>
    ''' In every mode except Fixed, Resize_Object overwrites the stored size, so this value lasts
    ''' only in Fixed mode.
    ''' </summary>
    Public Property Text_Size() As Integer
        Get
            Return xText_Size
        End Get
        Set(ByVal val As Integer)
            xText_Size = val
            Resize_Object()
        End Set
    End Property

    Dim xLabel_Size As Integer
    Public Property Label_Size() As Integer
        Get
            Return xLabel_Size
        End Get
        Set(ByVal val As Integer)
            ' Only Fixed mode takes a label size. The text area gets the rest of the width, e.g.
            ' width 300 and val 120 give Text_Size 180.
            If Me.Text_Auto_Size = Noe_Size.Fixed Then
                xLabel_Size = val
                Me.Text_Size = Me.Width - val
                Resize_Object()
            End If
        End Set
    End Property
#End Region

#Region " Sub "
    Private xText_Auto_Size As UC_Object.Noe_Size = Noe_Size.Auto

    Private Sub Resize_Object()

        Dim Width_Object As Integer
        Width_Object = lbl.Width
        If xCaption_Visible = False Then
            Width_Object = 0
        End If
        lbl.Left = Me.Width - lbl.Width - 5
        lbl.Top = (Me.Height - lbl.Height) / 2
        Select Case Me.Text_Auto_Size
            Case ERP.Tools.UC_Object.Noe_Size.Auto
                xText_Size = Me.Width - (Width_Object + 5)

            Case ERP.Tools.UC_Object.Noe_Size.Fixed
                ' A zero size in Fixed mode (Nothing compares as 0) defaults to 100.
                If xText_Size = Nothing Then
                    xText_Size = 100
                End If
            Case ERP.Tools.UC_Object.Noe_Size.Big
                xText_Size = 500
            Case ERP.Tools.UC_Object.Noe_Size.Medium
                xText_Size = 200
            Case ERP.Tools.UC_Object.Noe_Size.Small
                xText_Size = 100
        End Select
        xLabel_Size = Me.Width - xText_Size

        ' Splits the text area into four units after the calendar button and two separators. For
        ' example, 200, 20 and 10 give (200-20-20+13)/4 = 43.25, stored as 43 in the Long.
        Dim Wide_Each_txt As Long = (xText_Size - Calend.Width - (Label1.Width * 2) + 13) / 4

        If Me.BorderStyle = BorderStyle.None Then
            Calend.Top = (Me.Height - txt_Sal.Height) / 2
            Calend.Left = 0
            Calend.Height = txt_Sal.Height
        Else
            Calend.Top = (Me.Height - txt_Sal.Height - 2) / 2
            Calend.Left = -1
            Calend.Height = txt_Sal.Height + 1
        End If

        Calend.Width = Calend.Height
        Dim Top_Item As Long = Calend.Top

        ' Assigns through the BackColor property, so the stored colour also updates and is pushed
        ' to the enabled boxes.
        If Not Me.ContainsFocus Then BackColor = Me.txt_Sal.BackColor
        If Me.Enabled = False Then
            BackColor = Color.Transparent
        End If

        txt_Sal.Top = Top_Item
        txt_Mah.Top = Top_Item
        txt_Roz.Top = Top_Item
        Label1.Top = Top_Item
        Label2.Top = Top_Item

        ' The year box gets two units, or three when the day is hidden, so the boxes still fill
        ' the text area.
        txt_Sal.Width = Wide_Each_txt * 2
        If Z_Roz_Visible = False Then
            txt_Sal.Width = Wide_Each_txt * 3
        End If
        txt_Sal.Left = Calend.Right - 1

        Label1.Left = txt_Sal.Right

        ' Each box overlaps the preceding separator label by 5 pixels.
        txt_Mah.Left = Label1.Right - 5
        txt_Mah.Width = Wide_Each_txt
        If Z_Roz_Visible = False Then
            ' With the day hidden, txt_Roz and Label2 keep their last positions.
            Exit Sub
        End If

        Label2.Left = txt_Mah.Right
        txt_Roz.Left = Label2.Right - 5
        txt_Roz.Width = Wide_Each_txt

    End Sub

    Private xCaption_Visible As Boolean = True

    ''' <summary>
    ''' Each assignment fires the TextChanged handlers, and so raises Z_Change three times.
    ''' </summary>
    Public Sub Clear()
        txt_Roz.Text = vbNullString
        txt_Mah.Text = vbNullString
        txt_Sal.Text = vbNullString
    End Sub

    Public Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean
        If Me.Enabled = False Then Return True
        If Optinal_Caption = vbNullString Then Optinal_Caption = Me.Caption
        ' Only the last visible box is tested (the month when the day is hidden); the other boxes
        ' may be empty. A disabled control always passes.
        If If(Z_Roz_Visible, txt_Roz.Text, txt_Mah.Text) = "" Then
            PM_EmptyError(Me, Optinal_Caption, "", 2500, ToolTipIcon.Warning)
            Return False
        End If
        Return True
    End Function

    Public Function Z_Horof(Optional Rial As Public_Horof.Exchange = Public_Horof.Exchange.Real) As String

        ' Returns Nothing unless a box currently has focus and a year is entered; otherwise the
        ' Value string goes to Public_Date.Mdl_Date_sale. The Rial argument is not read here.
        If Me.Value = "" Or GotBool = False Then Return Nothing

        Dim tp As New Public_Date
        Z_Horof = tp.Mdl_Date_sale(Nothing, Value)
    End Function

    Public Sub Calend_Click(sender As Object, e As EventArgs) Handles Calend.Click
        RaiseEvent Z_Calend_Click(Me, Value)
    End Sub

    ''' <summary>
    ''' When the year box is disabled, focus starts in the month box. Otherwise the day box's
    ''' Enabled state follows Z_Roz_Visible and focus starts in the year box.
    ''' </summary>
    Private Sub Z_Date_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GotBool = False
        If txt_Sal.Enabled = False Then
            txt_Mah.Focus()
        Else
            txt_Roz.Enabled = xRoz_Visible
            Label2.Visible = xRoz_Visible
            txt_Sal.Focus()
        End If
        Resize_Object()

    End Sub
#End Region

#Region " Defult_Value "

    Private xBackColor As Color
    Private xNoe_Text As ERP.Public.EMVC.V_Object.DataType = 0
    Private xRoz_Visible As Boolean = True
    ''' <summary>
    ''' Marks that a box has received focus and not yet lost it or been overwritten by Value or
    ''' Load.
    ''' </summary>
    Private GotBool As Boolean = False

#End Region
    ''' <summary>
    ''' Days are added before months, then the result is shown in Persian form through Miladi_Value,
    ''' so (0, -1) shows the same day one month back. AddMonths takes an Integer, so a fractional
    ''' Month_ADD is rounded, while AddDays keeps fractions.
    ''' </summary>
    Public Sub Reset_Date(Optional ByVal Day_ADD As Double = 0, Optional Month_ADD As Double = 0)
        Dim dt As Date = Now()
        dt = dt.AddDays(Day_ADD)
        Miladi_Value = dt.AddMonths(Month_ADD)


    End Sub
End Class

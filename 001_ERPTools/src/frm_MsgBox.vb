' Shows a caption, a message and an icon in a box whose size follows the message, and returns the
' user's choice as a DialogResult. A message type picks the icon and whether only OK or OK, No and
' Exit are offered. The constructor only stores the texts and the type. Frm_Load applies them once
' the label has its text, so the layout uses the label's final size.
Imports System.Drawing
Imports System.Windows.Forms
Imports ERP.Public

Public Class frm_MsgBox
    ''' <summary>
    ''' Chooses both the icon and which buttons stay visible in Frm_Load.
    ''' </summary>
    Private xNoe_Msgbox As ERP.Public.Public_Error.Msg_Type
    Private Msgbox_Caption As String
    Private Msgbox_TXT As String

    Public Sub New(ByVal zNoe_Msgbox As ERP.Public.Public_Error.Msg_Type, ByVal Msgbox_Caption As String, ByVal Msgbox_TXT As String, ByVal Noe_Button As Public_Error.MSG_Button_Type, Optional ByVal Form_Back_Color As Color = Nothing, Optional ByVal CMD_Back_Color As Color = Nothing)
        xNoe_Msgbox = zNoe_Msgbox
        Me.Msgbox_TXT = Msgbox_TXT
        Me.Msgbox_Caption = Msgbox_Caption
        InitializeComponent()

        ' Both colors are applied only when a button color is given; the form color is then used
        ' exactly as passed.
        If CMD_Back_Color <> Nothing Then
            Me.BackColor = Form_Back_Color
            cmdNo.BackColor = CMD_Back_Color
            CmdExit.BackColor = CMD_Back_Color
            CmdOk.BackColor = CMD_Back_Color
        End If

        ' YES_NO relabels OK with fixed text; TAID_Enseraf keeps the designer's labels.
        Select Case Noe_Button
            Case Public_Error.MSG_Button_Type.TAID_Enseraf
            Case Public_Error.MSG_Button_Type.YES_NO
                CmdOk.Text = "بلی"
        End Select

    End Sub

    Private Sub frm_ST_MsgBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+Enter acts like pressing OK, including setting IS_Save.
        If e.Control And e.KeyCode = Keys.Enter Then CmdOk_Click(CmdOk, Nothing)
    End Sub

    Private Sub Frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MyBase.Text = Msgbox_Caption
        lblTXT.Text = Msgbox_TXT
        ' AutoSize is turned on after the text is set, so the Width and Height read below reflect
        ' the message.
        lblTXT.AutoSize = True
        ' Example: a label 500 wide gives a form 620 wide; a label 200 wide gives 320, which is
        ' raised to the 450 minimum.
        Me.Width = lblTXT.Width + 120
        If Me.Width < 450 Then Me.Width = 450
        Me.Height = lblTXT.Top + lblTXT.Height + cmdNo.Height + 130
        MyBase.Text = Msgbox_Caption


        ' ImageList1 images 0, 1 and 2 serve the Info, Excl and Crit variants, for both button
        ' layouts.
        Select Case xNoe_Msgbox
            Case ERP.Public.Public_Error.Msg_Type.OkOnlyInfo, ERP.Public.Public_Error.Msg_Type.YesNoInfo
                PictureBox1.Image = ImageList1.Images(0)
            Case ERP.Public.Public_Error.Msg_Type.OkOnlyExcl, ERP.Public.Public_Error.Msg_Type.YesNoExcl
                PictureBox1.Image = ImageList1.Images(1)
            Case ERP.Public.Public_Error.Msg_Type.OkOnlyCrit, ERP.Public.Public_Error.Msg_Type.YesNoCrit
                PictureBox1.Image = ImageList1.Images(2)
        End Select


        Select Case xNoe_Msgbox
            Case ERP.Public.Public_Error.Msg_Type.OkOnlyInfo, ERP.Public.Public_Error.Msg_Type.OkOnlyExcl, ERP.Public.Public_Error.Msg_Type.OkOnlyCrit
                cmdNo.Visible = False
                CmdExit.Visible = False
                ' With only OK visible, Esc also triggers OK, so closing by keyboard returns Yes.
                CancelButton = CmdOk
                ' Centers the button: a form 450 wide and a button 90 wide give Left 180.
                CmdOk.Left = (Me.Width - CmdOk.Width) / 2
            Case ERP.Public.Public_Error.Msg_Type.YesNoInfo, ERP.Public.Public_Error.Msg_Type.YesNoExcl, ERP.Public.Public_Error.Msg_Type.YesNoCrit
        End Select

        ' Any error from Focus is ignored, so loading still completes.
        On Error Resume Next
        Focus()
    End Sub

    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Public Sub CmdExit_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles CmdExit.Click
        ' Setting DialogResult on a form shown modally closes it and returns that value: Cancel
        ' here, Yes for OK and No for No.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Public Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        ' IS_Save is declared outside this class, and OK sets it to True before returning Yes.
        IS_Save = True
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Public Sub cmdNo_Click(ByVal sender As System.Object,
ByVal e As System.EventArgs) Handles cmdNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub


End Class

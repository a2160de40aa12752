''' <summary>
''' Base of the part's dialogs: a bottom group box (GroupBox1) holding the exit button (CmdExit),
''' and IS_Save, which a dialog sets when the user confirms and its caller reads after it closes.
''' </summary>
Public Class Form
    Inherits System.Windows.Forms.Form

    Protected Friend WithEvents GroupBox1 As GroupBox
    Protected Friend WithEvents CmdExit As Button
    Public IS_Save As Boolean

    Public Sub New()
        GroupBox1 = New GroupBox()
        CmdExit = New Button()
        GroupBox1.SuspendLayout()
        SuspendLayout()
        CmdExit.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        CmdExit.BackColor = Color.SteelBlue
        CmdExit.FlatStyle = FlatStyle.Flat
        CmdExit.Location = New Point(8, 24)
        CmdExit.Name = "CmdExit"
        CmdExit.Size = New Size(100, 35)
        CmdExit.Text = "خروج"
        CmdExit.UseVisualStyleBackColor = False
        GroupBox1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox1.Controls.Add(CmdExit)
        GroupBox1.Location = New Point(3, 232)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(464, 68)
        GroupBox1.TabStop = False
        ClientSize = New Size(470, 303)
        Controls.Add(GroupBox1)
        CancelButton = CmdExit
        KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen
        GroupBox1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' A modal dialog returns Cancel; a form shown without ShowDialog closes.
    ''' </summary>
    Public Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
        If Modal Then
            DialogResult = DialogResult.Cancel
        Else
            Close()
        End If
    End Sub
End Class

''' <summary>
''' Base of the data-entry forms: raises Z_Load when the form loads, for the host to fill it.
''' </summary>
Public Class ERP_Form
    Inherits Form
    Public Event Z_Load(sender As Object, e As EventArgs)

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        RaiseEvent Z_Load(Me, e)
    End Sub
End Class

Namespace Global.ERP.Public_Form
    ''' <summary>
    ''' Base of the database dialogs.
    ''' </summary>
    Public Class Frm_Report_Syn
        Inherits Global.ERP.Tools.Form
    End Class
End Namespace

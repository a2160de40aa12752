<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_TextBox
    Inherits ERP.Tools.UC_Object

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl_Valid = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(0, 0)
        Me.txt.MaxLength = 50
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(224, 36)
        Me.txt.TabIndex = 0
        '
        'lbl
        '
        Me.lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(287, 3)
        Me.lbl.Name = "lbl"
        Me.lbl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl.Size = New System.Drawing.Size(35, 29)
        Me.lbl.TabIndex = 1
        Me.lbl.Text = "کد:"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToltHelp
        '
        Me.ToltHelp.AutomaticDelay = 1000
        '
        'lbl_Valid
        '
        Me.lbl_Valid.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Valid.ForeColor = System.Drawing.Color.Red
        Me.lbl_Valid.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lbl_Valid.Location = New System.Drawing.Point(221, -7)
        Me.lbl_Valid.Name = "lbl_Valid"
        Me.lbl_Valid.Size = New System.Drawing.Size(21, 20)
        Me.lbl_Valid.TabIndex = 2
        Me.lbl_Valid.Text = "*"
        Me.lbl_Valid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lbl_Valid.Visible = False
        '
        'UC_TextBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.lbl_Valid)
        Me.Controls.Add(Me.lbl)
        Me.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Name = "UC_TextBox"
        Me.Size = New System.Drawing.Size(359, 36)
        Me.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Auto
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents lbl_Valid As System.Windows.Forms.Label

End Class

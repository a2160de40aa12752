<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Barcode
    Inherits ERP.Tools.UC_Object

    'Form overrides dispose to clean up the component list.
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
        Me.txt = New System.Windows.Forms.TextBox()
        Me.Cmd_Select = New System.Windows.Forms.Button()
        Me.txt_Code = New System.Windows.Forms.TextBox()
        Me.components = New System.ComponentModel.Container()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lbl_Valid = New Label()
        Me.lbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(230, 0)
        Me.txt.MaxLength = 50
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(182, 36)
        Me.txt.TabIndex = 2
        '
        'Cmd_Select
        '
        Me.Cmd_Select.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Select.Location = New System.Drawing.Point(0, 0)
        Me.Cmd_Select.Name = "Cmd_Select"
        Me.Cmd_Select.Size = New System.Drawing.Size(36, 36)
        Me.Cmd_Select.TabIndex = 5
        Me.Cmd_Select.Text = "..."
        Me.Cmd_Select.UseVisualStyleBackColor = True
        '
        'txt_Code
        '
        Me.txt_Code.Location = New System.Drawing.Point(418, 0)
        Me.txt_Code.MaxLength = 50
        Me.txt_Code.Name = "txt_Code"
        Me.txt_Code.Size = New System.Drawing.Size(112, 36)
        Me.txt_Code.TabIndex = 1
        '
        'ToltHelp
        '
        Me.ToltHelp.AutoPopDelay = 5000
        Me.ToltHelp.InitialDelay = 1000
        Me.ToltHelp.ReshowDelay = 100
        Me.ToltHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 29
        Me.ListBox1.Location = New System.Drawing.Point(230, 26)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(278, 62)
        Me.ListBox1.TabIndex = 6
        Me.ListBox1.Visible = False
        '
        'lbl_Valid
        '
        Me.lbl_Valid.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Valid.ForeColor = System.Drawing.Color.Red
        Me.lbl_Valid.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lbl_Valid.Location = New System.Drawing.Point(526, 0)
        Me.lbl_Valid.Name = "lbl_Valid"
        Me.lbl_Valid.Size = New System.Drawing.Size(21, 20)
        Me.lbl_Valid.TabIndex = 7
        Me.lbl_Valid.Text = "*"
        Me.lbl_Valid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl
        '
        Me.lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(553, 0)
        Me.lbl.Name = "lbl"
        Me.lbl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl.Size = New System.Drawing.Size(35, 29)
        Me.lbl.TabIndex = 0
        Me.lbl.Text = "کد:"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UC_Barcode
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.txt_Code)
        Me.Controls.Add(Me.Cmd_Select)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.lbl_Valid)
        Me.Controls.Add(Me.lbl)
        Me.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Name = "UC_Barcode"
        Me.Size = New System.Drawing.Size(591, 36)
        Me.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Auto
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_Select As System.Windows.Forms.Button
    Friend WithEvents txt_Code As System.Windows.Forms.TextBox
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lbl_Valid As Label
    Friend WithEvents lbl As System.Windows.Forms.Label
End Class

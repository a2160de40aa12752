<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_Update
    Inherits Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TextBox1 = New ERP.Tools.UC_TextBox()
        Me.cmd_Install = New System.Windows.Forms.Button()
        Me.Cmd_Check = New System.Windows.Forms.Button()
        Me.TXTVersion = New ERP.Tools.UC_TextBox()
        Me.GroupBox2 = New GroupBox()
        Me.GroupBox3 = New GroupBox()
        Me.TXT_Server = New ERP.Tools.UC_TextBox()
        Me.GroupBox4 = New GroupBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.CmdUpdate = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CmdUpdate)
        Me.GroupBox1.Controls.Add(Me.cmd_Install)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 293)
        Me.GroupBox1.Size = New System.Drawing.Size(464, 68)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdExit, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.cmd_Install, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdUpdate, 0)
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Empty
        Me.TextBox1.Caption = "تاریخ پشتیبانی:"
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TextBox1.Label_Size = 120
        Me.TextBox1.Location = New System.Drawing.Point(36, 29)
        Me.TextBox1.Max_Len = 100
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TextBox1.Size = New System.Drawing.Size(354, 38)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.TextBox1.Text_Size = 234
        Me.TextBox1.Value = ""
        '
        'cmd_Install
        '
        Me.cmd_Install.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Install.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Install.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Install.Location = New System.Drawing.Point(277, 23)
        Me.cmd_Install.Name = "cmd_Install"
        Me.cmd_Install.Size = New System.Drawing.Size(178, 36)
        Me.cmd_Install.TabIndex = 52
        Me.cmd_Install.Text = "نصب بروزرسانی جدید"
        Me.cmd_Install.UseVisualStyleBackColor = False
        Me.cmd_Install.Visible = False
        '
        'Cmd_Check
        '
        Me.Cmd_Check.BackColor = System.Drawing.Color.SteelBlue
        Me.Cmd_Check.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Check.Location = New System.Drawing.Point(7, 27)
        Me.Cmd_Check.Name = "Cmd_Check"
        Me.Cmd_Check.Size = New System.Drawing.Size(118, 36)
        Me.Cmd_Check.TabIndex = 53
        Me.Cmd_Check.Text = "بررسی نسخه"
        Me.Cmd_Check.UseVisualStyleBackColor = False
        '
        'TXTVersion
        '
        Me.TXTVersion.BackColor = System.Drawing.Color.Empty
        Me.TXTVersion.Caption = "نسخه نرم افزار:"
        Me.TXTVersion.Enabled = False
        Me.TXTVersion.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TXTVersion.Label_Size = 120
        Me.TXTVersion.Location = New System.Drawing.Point(36, 82)
        Me.TXTVersion.Max_Len = 100
        Me.TXTVersion.Name = "TXTVersion"
        Me.TXTVersion.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TXTVersion.Size = New System.Drawing.Size(354, 38)
        Me.TXTVersion.TabIndex = 54
        Me.TXTVersion.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.TXTVersion.Text_Size = 234
        Me.TXTVersion.Value = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TXTVersion)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(464, 132)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TXT_Server)
        Me.GroupBox3.Controls.Add(Me.Cmd_Check)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 158)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(464, 74)
        Me.GroupBox3.TabIndex = 55
        Me.GroupBox3.TabStop = False
        '
        'TXT_Server
        '
        Me.TXT_Server.BackColor = System.Drawing.Color.Empty
        Me.TXT_Server.Caption = "نسخه سرور:"
        Me.TXT_Server.Enabled = False
        Me.TXT_Server.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TXT_Server.Label_Size = 101
        Me.TXT_Server.Location = New System.Drawing.Point(131, 26)
        Me.TXT_Server.Max_Len = 100
        Me.TXT_Server.Name = "TXT_Server"
        Me.TXT_Server.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TXT_Server.Size = New System.Drawing.Size(324, 38)
        Me.TXT_Server.TabIndex = 55
        Me.TXT_Server.Text_Size = 223
        Me.TXT_Server.Value = ""
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.lblFile)
        Me.GroupBox4.Controls.Add(Me.lblSize)
        Me.GroupBox4.Controls.Add(Me.lblProgress)
        Me.GroupBox4.Controls.Add(Me.ProgressBar1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 238)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(458, 59)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        '
        'lblFile
        '
        Me.lblFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFile.BackColor = System.Drawing.Color.Transparent
        Me.lblFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblFile.Location = New System.Drawing.Point(326, 42)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFile.Size = New System.Drawing.Size(129, 14)
        Me.lblFile.TabIndex = 10
        Me.lblFile.Text = "File Name"
        Me.lblFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSize
        '
        Me.lblSize.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSize.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblSize.Location = New System.Drawing.Point(159, 42)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(121, 14)
        Me.lblSize.TabIndex = 9
        Me.lblSize.Text = "Size: 0KB"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(6, 43)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgress.Size = New System.Drawing.Size(114, 14)
        Me.lblProgress.TabIndex = 8
        Me.lblProgress.Text = "0 KB"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 18)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(452, 22)
        Me.ProgressBar1.TabIndex = 6
        '
        'CmdUpdate
        '
        Me.CmdUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdUpdate.BackColor = System.Drawing.Color.SteelBlue
        Me.CmdUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdUpdate.Location = New System.Drawing.Point(277, 23)
        Me.CmdUpdate.Name = "CmdUpdate"
        Me.CmdUpdate.Size = New System.Drawing.Size(178, 36)
        Me.CmdUpdate.TabIndex = 53
        Me.CmdUpdate.Text = "دانلود بروزرسانی جدید"
        Me.CmdUpdate.UseVisualStyleBackColor = False
        Me.CmdUpdate.Visible = False
        '
        'Form_Update
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.ClientSize = New System.Drawing.Size(470, 364)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Update"
        Me.Text = "بروزرسانی نرم افزار"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox1 As UC_TextBox
    Friend WithEvents cmd_Install As Button
    Friend WithEvents Cmd_Check As Button
    Friend WithEvents TXTVersion As UC_TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents TXT_Server As UC_TextBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents lblFile As Label
    Friend WithEvents lblSize As Label
    Friend WithEvents lblProgress As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents CmdUpdate As Button
End Class

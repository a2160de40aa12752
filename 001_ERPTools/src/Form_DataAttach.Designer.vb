<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_DataAttach
    Inherits ERP.Public_Form.Frm_Report_Syn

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
        Me.txt_Server = New ERP.Tools.UC_TextBox()
        Me.GroupBox2 = New GroupBox()
        Me.cmd_Log = New System.Windows.Forms.Button()
        Me.cmd_Data = New System.Windows.Forms.Button()
        Me.txt_Log = New ERP.Tools.UC_TextBox()
        Me.txt_Data = New ERP.Tools.UC_TextBox()
        Me.txt_Database = New ERP.Tools.UC_TextBox()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CHB_IS_Windows = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CHB_IS_Windows)
        Me.GroupBox1.Controls.Add(Me.CmdSave)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 267)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdExit, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdSave, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.CHB_IS_Windows, 0)
        '
        'txt_Server
        '
        Me.txt_Server.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Server.BackColor = System.Drawing.Color.Empty
        Me.txt_Server.Caption = "نام سرور:"
        Me.txt_Server.Enabled = False
        Me.txt_Server.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_Server.Label_Size = 120
        Me.txt_Server.Location = New System.Drawing.Point(9, 29)
        Me.txt_Server.Max_Len = 100
        Me.txt_Server.Name = "txt_Server"
        Me.txt_Server.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_Server.Size = New System.Drawing.Size(760, 38)
        Me.txt_Server.TabIndex = 0
        Me.txt_Server.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_Server.Text_Size = 640
        Me.txt_Server.Value = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cmd_Log)
        Me.GroupBox2.Controls.Add(Me.cmd_Data)
        Me.GroupBox2.Controls.Add(Me.txt_Log)
        Me.GroupBox2.Controls.Add(Me.txt_Data)
        Me.GroupBox2.Controls.Add(Me.txt_Database)
        Me.GroupBox2.Controls.Add(Me.txt_Server)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(778, 249)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'cmd_Log
        '
        Me.cmd_Log.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Log.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Log.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Log.Location = New System.Drawing.Point(9, 196)
        Me.cmd_Log.Name = "cmd_Log"
        Me.cmd_Log.Size = New System.Drawing.Size(36, 36)
        Me.cmd_Log.TabIndex = 6
        Me.cmd_Log.Text = "..."
        Me.cmd_Log.UseVisualStyleBackColor = False
        '
        'cmd_Data
        '
        Me.cmd_Data.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Data.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Data.Location = New System.Drawing.Point(9, 152)
        Me.cmd_Data.Name = "cmd_Data"
        Me.cmd_Data.Size = New System.Drawing.Size(36, 36)
        Me.cmd_Data.TabIndex = 2
        Me.cmd_Data.Text = "..."
        Me.cmd_Data.UseVisualStyleBackColor = False
        '
        'txt_Log
        '
        Me.txt_Log.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Log.BackColor = System.Drawing.Color.Empty
        Me.txt_Log.Caption = "مسیر فایل لاگ:"
        Me.txt_Log.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_Log.Label_Size = 120
        Me.txt_Log.Location = New System.Drawing.Point(43, 195)
        Me.txt_Log.Max_Len = 100
        Me.txt_Log.Name = "txt_Log"
        Me.txt_Log.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_Log.Size = New System.Drawing.Size(726, 38)
        Me.txt_Log.TabIndex = 5
        Me.txt_Log.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_Log.Text_Size = 606
        Me.txt_Log.Value = ""
        '
        'txt_Data
        '
        Me.txt_Data.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Data.BackColor = System.Drawing.Color.Empty
        Me.txt_Data.Caption = "مسیر فایل دیتا:"
        Me.txt_Data.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_Data.Label_Size = 120
        Me.txt_Data.Location = New System.Drawing.Point(43, 151)
        Me.txt_Data.Max_Len = 100
        Me.txt_Data.Name = "txt_Data"
        Me.txt_Data.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_Data.Size = New System.Drawing.Size(726, 38)
        Me.txt_Data.TabIndex = 4
        Me.txt_Data.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_Data.Text_Size = 606
        Me.txt_Data.Value = ""
        '
        'txt_Database
        '
        Me.txt_Database.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Database.BackColor = System.Drawing.Color.Empty
        Me.txt_Database.Caption = "نام دیتابیس:"
        Me.txt_Database.Enabled = False
        Me.txt_Database.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_Database.Label_Size = 120
        Me.txt_Database.Location = New System.Drawing.Point(9, 73)
        Me.txt_Database.Max_Len = 100
        Me.txt_Database.Name = "txt_Database"
        Me.txt_Database.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_Database.Size = New System.Drawing.Size(760, 38)
        Me.txt_Database.TabIndex = 3
        Me.txt_Database.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_Database.Text_Size = 640
        Me.txt_Database.Value = ""
        '
        'CmdSave
        '
        Me.CmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.CmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSave.Location = New System.Drawing.Point(648, 23)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(121, 36)
        Me.CmdSave.TabIndex = 0
        Me.CmdSave.Text = "اتصال فایلها"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'CHB_IS_Windows
        '
        Me.CHB_IS_Windows.AutoSize = True
        Me.CHB_IS_Windows.Checked = True
        Me.CHB_IS_Windows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHB_IS_Windows.ForeColor = System.Drawing.Color.Red
        Me.CHB_IS_Windows.Location = New System.Drawing.Point(303, 26)
        Me.CHB_IS_Windows.Name = "CHB_IS_Windows"
        Me.CHB_IS_Windows.Size = New System.Drawing.Size(199, 33)
        Me.CHB_IS_Windows.TabIndex = 49
        Me.CHB_IS_Windows.Text = "استفاده از دسترسی ویندوز"
        Me.CHB_IS_Windows.UseVisualStyleBackColor = True
        '
        'Form_DataAttach
        '
        Me.AcceptButton = Me.CmdSave
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.ClientSize = New System.Drawing.Size(784, 338)
        Me.Controls.Add(Me.GroupBox2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_DataAttach"
        Me.Text = "اتصال به بانک اطلاعاتی"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txt_Server As UC_TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CmdSave As Button
    Friend WithEvents txt_Database As UC_TextBox
    Friend WithEvents txt_Data As UC_TextBox
    Friend WithEvents txt_Log As UC_TextBox
    Friend WithEvents cmd_Log As Button
    Friend WithEvents cmd_Data As Button
    Friend WithEvents CHB_IS_Windows As CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_DataOpen
    Inherits Form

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
        Me.txt_Server = New ERP.Tools.UC_TextBox
        Me.txt_User = New ERP.Tools.UC_TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txt_Database = New ERP.Tools.UC_TextBox
        Me.txt_Pass = New ERP.Tools.UC_TextBox
        Me.CmdSave = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CmdSave)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 267)
        Me.GroupBox1.Size = New System.Drawing.Size(464, 68)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdExit, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdSave, 0)
        '
        'txt_Server
        '
        Me.txt_Server.BackColor = System.Drawing.Color.Empty
        Me.txt_Server.Caption = "نام سرور:"
        Me.txt_Server.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_Server.Label_Size = 150
        Me.txt_Server.Location = New System.Drawing.Point(9, 29)
        Me.txt_Server.Max_Len = 100
        Me.txt_Server.Name = "txt_Server"
        Me.txt_Server.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_Server.Size = New System.Drawing.Size(446, 38)
        Me.txt_Server.TabIndex = 0
        Me.txt_Server.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_Server.Text_Size = 296
        Me.txt_Server.Value = ""
        '
        'txt_User
        '
        Me.txt_User.BackColor = System.Drawing.Color.Empty
        Me.txt_User.Caption = "نام کاربری سرور:"
        Me.txt_User.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_User.Label_Size = 150
        Me.txt_User.Location = New System.Drawing.Point(9, 82)
        Me.txt_User.Max_Len = 100
        Me.txt_User.Name = "txt_User"
        Me.txt_User.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_User.Size = New System.Drawing.Size(446, 38)
        Me.txt_User.TabIndex = 1
        Me.txt_User.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_User.Text_Size = 296
        Me.txt_User.Value = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt_Database)
        Me.GroupBox2.Controls.Add(Me.txt_Pass)
        Me.GroupBox2.Controls.Add(Me.txt_User)
        Me.GroupBox2.Controls.Add(Me.txt_Server)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(464, 249)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'txt_Database
        '
        Me.txt_Database.BackColor = System.Drawing.Color.Empty
        Me.txt_Database.Caption = "نام دیتابیس:"
        Me.txt_Database.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_Database.Label_Size = 150
        Me.txt_Database.Location = New System.Drawing.Point(9, 188)
        Me.txt_Database.Max_Len = 100
        Me.txt_Database.Name = "txt_Database"
        Me.txt_Database.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_Database.Size = New System.Drawing.Size(446, 38)
        Me.txt_Database.TabIndex = 3
        Me.txt_Database.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_Database.Text_Size = 296
        Me.txt_Database.Value = ""
        '
        'txt_Pass
        '
        Me.txt_Pass.BackColor = System.Drawing.Color.Empty
        Me.txt_Pass.Caption = "کلمه عبور:"
        Me.txt_Pass.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txt_Pass.Label_Size = 150
        Me.txt_Pass.Location = New System.Drawing.Point(9, 137)
        Me.txt_Pass.Max_Len = 100
        Me.txt_Pass.Name = "txt_Pass"
        Me.txt_Pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Pass.Size = New System.Drawing.Size(446, 38)
        Me.txt_Pass.TabIndex = 2
        Me.txt_Pass.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Fixed
        Me.txt_Pass.Text_Size = 296
        Me.txt_Pass.Value = ""
        '
        'CmdSave
        '
        Me.CmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.CmdSave.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.CmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSave.Location = New System.Drawing.Point(355, 23)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(100, 36)
        Me.CmdSave.TabIndex = 0
        Me.CmdSave.Text = "ذخیره"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'Form_Data_Open
        '
        Me.AcceptButton = Me.CmdSave
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.ClientSize = New System.Drawing.Size(470, 338)
        Me.Controls.Add(Me.GroupBox2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Data_Open"
        Me.Text = "اتصال به بانک اطلاعاتی"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt_Server As Tools.UC_TextBox
    Friend WithEvents txt_User As Tools.UC_TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents txt_Pass As Tools.UC_TextBox
    Friend WithEvents txt_Database As Tools.UC_TextBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Date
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
        Me.txt_Roz = New System.Windows.Forms.TextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.txt_Mah = New System.Windows.Forms.TextBox()
        Me.txt_Sal = New System.Windows.Forms.TextBox()
        Me.Calend = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txt_Roz
        '
        Me.txt_Roz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Roz.Location = New System.Drawing.Point(200, 0)
        Me.txt_Roz.MaxLength = 2
        Me.txt_Roz.Name = "txt_Roz"
        Me.txt_Roz.Size = New System.Drawing.Size(59, 36)
        Me.txt_Roz.TabIndex = 2
        Me.txt_Roz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl
        '
        Me.lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(287, 3)
        Me.lbl.Name = "lbl"
        Me.lbl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl.Size = New System.Drawing.Size(47, 29)
        Me.lbl.TabIndex = 1
        Me.lbl.Text = "تاریخ:"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToltHelp
        '
        Me.ToltHelp.AutomaticDelay = 1000
        Me.ToltHelp.BackColor = System.Drawing.Color.Gray
        Me.ToltHelp.ShowAlways = True
        '
        'txt_Mah
        '
        Me.txt_Mah.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Mah.Location = New System.Drawing.Point(123, 0)
        Me.txt_Mah.MaxLength = 2
        Me.txt_Mah.Name = "txt_Mah"
        Me.txt_Mah.Size = New System.Drawing.Size(51, 36)
        Me.txt_Mah.TabIndex = 1
        Me.txt_Mah.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Sal
        '
        Me.txt_Sal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Sal.Location = New System.Drawing.Point(43, 0)
        Me.txt_Sal.MaxLength = 4
        Me.txt_Sal.Name = "txt_Sal"
        Me.txt_Sal.Size = New System.Drawing.Size(59, 36)
        Me.txt_Sal.TabIndex = 0
        Me.txt_Sal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Calend
        '
        Me.Calend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Calend.BackgroundImage = My.Resources.Resources.cal
        Me.Calend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Calend.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Calend.Location = New System.Drawing.Point(0, 0)
        Me.Calend.Name = "Calend"
        Me.Calend.Size = New System.Drawing.Size(37, 37)
        Me.Calend.TabIndex = 3
        Me.Calend.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(103, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 29)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "/"
        '
        'Label2
        '
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(180, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 29)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "/"
        '
        'UC_Date
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Calend)
        Me.Controls.Add(Me.txt_Sal)
        Me.Controls.Add(Me.txt_Mah)
        Me.Controls.Add(Me.txt_Roz)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl)
        Me.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Name = "UC_Date"
        Me.Size = New System.Drawing.Size(359, 36)
        Me.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Auto
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_Roz As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents ToltHelp As System.Windows.Forms.ToolTip
    Friend WithEvents txt_Mah As System.Windows.Forms.TextBox
    Friend WithEvents txt_Sal As System.Windows.Forms.TextBox
    Friend WithEvents Calend As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class

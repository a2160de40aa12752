<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UC_SubChild_Multi
    Inherits UC_Object

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.Cmd_Select = New System.Windows.Forms.Button()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(38, 0)
        Me.txt.MaxLength = 50
        Me.txt.Name = "txt"
        Me.txt.ReadOnly = True
        Me.txt.Size = New System.Drawing.Size(509, 36)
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
        'ToltHelp
        '
        Me.ToltHelp.AutoPopDelay = 5000
        Me.ToltHelp.InitialDelay = 1000
        Me.ToltHelp.ReshowDelay = 100
        Me.ToltHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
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
        'UC_SubChild_Multi
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Cmd_Select)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.lbl)
        Me.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Name = "UC_SubChild_Multi"
        Me.Size = New System.Drawing.Size(591, 36)
        Me.Text_Auto_Size = UC_Object.Noe_Size.Auto
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt As TextBox
    Friend WithEvents Cmd_Select As Button
    Friend WithEvents ToltHelp As ToolTip
    Friend WithEvents lbl As Label
End Class

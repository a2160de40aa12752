<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ERP_Tree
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("گروهبندی")
        Me.TRV = New System.Windows.Forms.TreeView()
        Me.CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TMI_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMI_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMI_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmd_Find = New System.Windows.Forms.Button()
        Me.Button2_M = New System.Windows.Forms.Button()
        Me.Button1_p = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cmd_Select = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.CMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmd_Select)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 587)
        Me.GroupBox1.Size = New System.Drawing.Size(524, 68)
        Me.GroupBox1.Controls.SetChildIndex(Me.cmd_Select, 0)
        '
        'TRV
        '
        Me.TRV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TRV.ContextMenuStrip = Me.CMS
        Me.TRV.Location = New System.Drawing.Point(3, 59)
        Me.TRV.Name = "TRV"
        TreeNode1.Name = "Node0"
        TreeNode1.Tag = "0-0"
        TreeNode1.Text = "گروهبندی"
        Me.TRV.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.TRV.RightToLeftLayout = True
        Me.TRV.ShowNodeToolTips = True
        Me.TRV.Size = New System.Drawing.Size(524, 533)
        Me.TRV.TabIndex = 11
        '
        'CMS
        '
        Me.CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMI_New, Me.TMI_Edit, Me.TMI_Delete})
        Me.CMS.Name = "CMS"
        Me.CMS.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CMS.Size = New System.Drawing.Size(169, 70)
        '
        'TMI_New
        '
        Me.TMI_New.Name = "TMI_New"
        Me.TMI_New.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.TMI_New.Size = New System.Drawing.Size(168, 22)
        Me.TMI_New.Text = "گروه جديد"
        '
        'TMI_Edit
        '
        Me.TMI_Edit.Name = "TMI_Edit"
        Me.TMI_Edit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.TMI_Edit.Size = New System.Drawing.Size(168, 22)
        Me.TMI_Edit.Text = "اصلاح گروه"
        '
        'TMI_Delete
        '
        Me.TMI_Delete.Name = "TMI_Delete"
        Me.TMI_Delete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.TMI_Delete.Size = New System.Drawing.Size(168, 22)
        Me.TMI_Delete.Text = "حذف گروه"
        '
        'cmd_Find
        '
        Me.cmd_Find.BackgroundImage = Global.ERP.Tools.My.Resources.Resources.search
        Me.cmd_Find.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd_Find.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Find.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmd_Find.Location = New System.Drawing.Point(83, 17)
        Me.cmd_Find.Name = "cmd_Find"
        Me.cmd_Find.Size = New System.Drawing.Size(36, 36)
        Me.cmd_Find.TabIndex = 21
        Me.cmd_Find.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.cmd_Find.UseVisualStyleBackColor = True
        '
        'Button2_M
        '
        Me.Button2_M.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2_M.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Button2_M.Location = New System.Drawing.Point(3, 17)
        Me.Button2_M.Name = "Button2_M"
        Me.Button2_M.Size = New System.Drawing.Size(36, 36)
        Me.Button2_M.TabIndex = 20
        Me.Button2_M.Text = "-"
        Me.Button2_M.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Button2_M.UseVisualStyleBackColor = True
        '
        'Button1_p
        '
        Me.Button1_p.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1_p.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Button1_p.Location = New System.Drawing.Point(41, 17)
        Me.Button1_p.Name = "Button1_p"
        Me.Button1_p.Size = New System.Drawing.Size(36, 36)
        Me.Button1_p.TabIndex = 19
        Me.Button1_p.Text = "+"
        Me.Button1_p.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Button1_p.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(464, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(60, 29)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "جستجو:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(117, 17)
        Me.TextBox1.MaxLength = 50
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(341, 36)
        Me.TextBox1.TabIndex = 17
        '
        'cmd_Select
        '
        Me.cmd_Select.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Select.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Select.Location = New System.Drawing.Point(417, 24)
        Me.cmd_Select.Name = "cmd_Select"
        Me.cmd_Select.Size = New System.Drawing.Size(100, 35)
        Me.cmd_Select.TabIndex = 2
        Me.cmd_Select.Text = "انتخاب"
        Me.cmd_Select.UseVisualStyleBackColor = False
        '
        'frm_ERP_Tree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 29.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 658)
        Me.Controls.Add(Me.cmd_Find)
        Me.Controls.Add(Me.Button2_M)
        Me.Controls.Add(Me.Button1_p)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TRV)
        Me.Name = "frm_ERP_Tree"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.TRV, 0)
        Me.Controls.SetChildIndex(Me.TextBox1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Button1_p, 0)
        Me.Controls.SetChildIndex(Me.Button2_M, 0)
        Me.Controls.SetChildIndex(Me.cmd_Find, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.CMS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TRV As System.Windows.Forms.TreeView
    Friend WithEvents cmd_Select As Button
    Friend WithEvents CMS As ContextMenuStrip
    Friend WithEvents TMI_New As ToolStripMenuItem
    Friend WithEvents TMI_Edit As ToolStripMenuItem
    Friend WithEvents TMI_Delete As ToolStripMenuItem
    Friend WithEvents cmd_Find As Button
    Friend WithEvents Button2_M As Button
    Friend WithEvents Button1_p As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
End Class

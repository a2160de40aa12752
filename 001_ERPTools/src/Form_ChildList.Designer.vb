<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_ChildList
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
        Me.components = New System.ComponentModel.Container()
        Me.MSH = New UC_Grid()
        Me.CMS_MSH = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TMI_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMI_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMI_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.CMS_MSH.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdExit
        '
        Me.CmdExit.Size = New System.Drawing.Size(70, 35)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdSelect)
        Me.GroupBox1.Controls.Add(Me.cmdDelete)
        Me.GroupBox1.Controls.Add(Me.cmdEdit)
        Me.GroupBox1.Controls.Add(Me.cmdNew)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 553)
        Me.GroupBox1.Size = New System.Drawing.Size(472, 68)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdExit, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.cmdNew, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.cmdEdit, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.cmdSelect, 0)
        '
        'MSH
        '
        Me.MSH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MSH.Caption = Nothing
        Me.MSH.Caption_Color = System.Drawing.Color.Black
        Me.MSH.Caption_Visible = False
        Me.MSH.ContextMenuStrip = Me.CMS_MSH
        Me.MSH.CurrentRowIndex = -1
        Me.MSH.DataSource = Nothing
        Me.MSH.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.MSH.Location = New System.Drawing.Point(3, 12)
        Me.MSH.Name = "MSH"
        Me.MSH.Size = New System.Drawing.Size(472, 544)
        Me.MSH.TabIndex = 11
        Me.MSH.Toolbar_Expand = False
        Me.MSH.Value = Nothing
        Me.MSH.Visible_Top_Tools = False
        Me.MSH.Z_Find_Text = ""
        Me.MSH.Z_Find_Visible = False
        Me.MSH.Z_Sort_ASC = True
        '
        'CMS_MSH
        '
        Me.CMS_MSH.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMI_New, Me.TMI_Edit, Me.TMI_Delete})
        Me.CMS_MSH.Name = "ContextMenuStrip1"
        Me.CMS_MSH.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CMS_MSH.Size = New System.Drawing.Size(144, 70)
        '
        'TMI_New
        '
        Me.TMI_New.Name = "TMI_New"
        Me.TMI_New.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.TMI_New.Size = New System.Drawing.Size(143, 22)
        Me.TMI_New.Text = "جدید"
        '
        'TMI_Edit
        '
        Me.TMI_Edit.Name = "TMI_Edit"
        Me.TMI_Edit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.TMI_Edit.Size = New System.Drawing.Size(143, 22)
        Me.TMI_Edit.Text = "اصلاح"
        '
        'TMI_Delete
        '
        Me.TMI_Delete.Name = "TMI_Delete"
        Me.TMI_Delete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.TMI_Delete.Size = New System.Drawing.Size(143, 22)
        Me.TMI_Delete.Text = "حذف"
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Location = New System.Drawing.Point(393, 24)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 35)
        Me.cmdNew.TabIndex = 2
        Me.cmdNew.Text = "جدید"
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Location = New System.Drawing.Point(317, 24)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(70, 35)
        Me.cmdEdit.TabIndex = 3
        Me.cmdEdit.Text = "اصلاح"
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Location = New System.Drawing.Point(241, 24)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 35)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "حذف"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdSelect
        '
        Me.cmdSelect.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelect.Location = New System.Drawing.Point(83, 24)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(70, 35)
        Me.cmdSelect.TabIndex = 5
        Me.cmdSelect.Text = "انتخاب"
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'Form_ChildList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 29.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(478, 624)
        Me.Controls.Add(Me.MSH)
        Me.Name = "Form_ChildList"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.MSH, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.CMS_MSH.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MSH As UC_Grid
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdEdit As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents CMS_MSH As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TMI_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMI_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMI_Delete As System.Windows.Forms.ToolStripMenuItem
End Class

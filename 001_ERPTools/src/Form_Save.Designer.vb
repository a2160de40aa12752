<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Save
    Inherits ERP_Form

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
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.ToltHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdSave2 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TM_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.TM_Save2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TM_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CmdSave2)
        Me.GroupBox1.Controls.Add(Me.CmdSave)
        Me.GroupBox1.Size = New System.Drawing.Size(821, 68)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdExit, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdSave, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdSave2, 0)
        '
        'CmdSave
        '
        Me.CmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSave.BackColor = System.Drawing.Color.SteelBlue
        Me.CmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSave.Location = New System.Drawing.Point(677, 24)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(137, 35)
        Me.CmdSave.TabIndex = 0
        Me.CmdSave.Text = "ذخیره و خروج"
        Me.ToltHelp.SetToolTip(Me.CmdSave, "ذخیره اطلاعات و بستن فرم" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ctrl " &
        "+ S)")
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'ToltHelp
        '
        Me.ToltHelp.AutoPopDelay = 5000
        Me.ToltHelp.InitialDelay = 1000
        Me.ToltHelp.ReshowDelay = 100
        Me.ToltHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'CmdSave2
        '
        Me.CmdSave2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSave2.BackColor = System.Drawing.Color.SteelBlue
        Me.CmdSave2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSave2.Location = New System.Drawing.Point(535, 24)
        Me.CmdSave2.Name = "CmdSave2"
        Me.CmdSave2.Size = New System.Drawing.Size(137, 35)
        Me.CmdSave2.TabIndex = 2
        Me.CmdSave2.Text = "ذخیره و ادامه"
        Me.ToltHelp.SetToolTip(Me.CmdSave2, "ذخیره اطلاعات" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ctrl +Shift " &
        "+ S)")
        Me.CmdSave2.UseVisualStyleBackColor = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TM_Save, Me.TM_Save2, Me.TM_Exit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(211, 70)
        '
        'TM_Save
        '
        Me.TM_Save.Name = "TM_Save"
        Me.TM_Save.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.TM_Save.Size = New System.Drawing.Size(210, 22)
        Me.TM_Save.Text = "ذخیره"
        '
        'TM_Save2
        '
        Me.TM_Save2.Name = "TM_Save2"
        Me.TM_Save2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.TM_Save2.Size = New System.Drawing.Size(210, 22)
        Me.TM_Save2.Text = "ذخیره و ادامه"
        '
        'TM_Exit
        '
        Me.TM_Exit.Name = "TM_Exit"
        Me.TM_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.TM_Exit.Size = New System.Drawing.Size(210, 22)
        Me.TM_Exit.Text = "خروج"
        '
        'Form_Save
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(827, 561)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Name = "Form_Save"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CmdSave As Button
    Friend WithEvents ToltHelp As ToolTip
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents TM_Save As ToolStripMenuItem
    Friend WithEvents TM_Exit As ToolStripMenuItem
    Public WithEvents CmdSave2 As Button
    Friend WithEvents TM_Save2 As ToolStripMenuItem
End Class

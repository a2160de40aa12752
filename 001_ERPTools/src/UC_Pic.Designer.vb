<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Pic
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UC_Pic))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSB_Open = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Delete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Scan = New System.Windows.Forms.ToolStripButton()
        Me.lblAlarm = New System.Windows.Forms.Label()
        Me.lblSize = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(264, 265)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_Open, Me.TSB_Delete, Me.ToolStripSeparator1, Me.TSB_Save, Me.ToolStripSeparator2, Me.TSB_Scan})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(264, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSB_Open
        '
        Me.TSB_Open.Image = CType(resources.GetObject("TSB_Open.Image"), System.Drawing.Image)
        Me.TSB_Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Open.Name = "TSB_Open"
        Me.TSB_Open.Size = New System.Drawing.Size(62, 22)
        Me.TSB_Open.Text = "بازکردن"
        '
        'TSB_Delete
        '
        Me.TSB_Delete.Image = CType(resources.GetObject("TSB_Delete.Image"), System.Drawing.Image)
        Me.TSB_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Delete.Name = "TSB_Delete"
        Me.TSB_Delete.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Delete.Text = "حذف"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Save
        '
        Me.TSB_Save.Image = CType(resources.GetObject("TSB_Save.Image"), System.Drawing.Image)
        Me.TSB_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Save.Name = "TSB_Save"
        Me.TSB_Save.Size = New System.Drawing.Size(54, 22)
        Me.TSB_Save.Text = "ذخیره"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Scan
        '
        Me.TSB_Scan.Image = CType(My.Resources.Resources.camera, System.Drawing.Image)
        Me.TSB_Scan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Scan.Name = "TSB_Scan"
        Me.TSB_Scan.Size = New System.Drawing.Size(54, 22)
        Me.TSB_Scan.Text = "اسکن"
        '
        'lblAlarm
        '
        Me.lblAlarm.AutoSize = True
        Me.lblAlarm.BackColor = System.Drawing.Color.White
        Me.lblAlarm.Font = New System.Drawing.Font("B Titr", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblAlarm.ForeColor = System.Drawing.Color.Maroon
        Me.lblAlarm.Location = New System.Drawing.Point(5, 33)
        Me.lblAlarm.Name = "lblAlarm"
        Me.lblAlarm.Size = New System.Drawing.Size(144, 20)
        Me.lblAlarm.TabIndex = 2
        Me.lblAlarm.Text = "تصویر بزرگتر از حد استاندارد است"
        Me.lblAlarm.Visible = False
        '
        'lblSize
        '
        Me.lblSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSize.AutoSize = True
        Me.lblSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblSize.ForeColor = System.Drawing.Color.Maroon
        Me.lblSize.Location = New System.Drawing.Point(5, 272)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSize.Size = New System.Drawing.Size(63, 15)
        Me.lblSize.TabIndex = 3
        Me.lblSize.Text = "Size: 5 KB"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UC_Pic
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.lblAlarm)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "UC_Pic"
        Me.Size = New System.Drawing.Size(264, 293)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSB_Open As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_Scan As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblAlarm As System.Windows.Forms.Label
    Friend WithEvents lblSize As System.Windows.Forms.Label

End Class

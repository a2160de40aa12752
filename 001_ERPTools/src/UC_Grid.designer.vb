<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Grid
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
        Me._ToolBar = New System.Windows.Forms.ToolStrip()
        Me.toolStripItemPrint = New System.Windows.Forms.ToolStripButton()
        Me.toolStripItemExcel = New System.Windows.Forms.ToolStripButton()
        Me.toolStripItemSepar1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripItemExpand = New System.Windows.Forms.ToolStripButton()
        Me.toolStripItemCollaps = New System.Windows.Forms.ToolStripButton()
        Me.Sort_ASC = New System.Windows.Forms.ToolStripButton()
        Me.Sort_Desc = New System.Windows.Forms.ToolStripButton()
        Me.ResizeT = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Resize1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Resize2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripItemRecourdCount = New System.Windows.Forms.ToolStripTextBox()
        Me._JanusGrid = New Janus.Windows.GridEX.GridEX()
        Me.BGNT = New System.Windows.Forms.ToolStripComboBox()
        Me.TOPCOUNT = New System.Windows.Forms.ToolStripComboBox()
        Me._GRP_Find = New GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmd_Find = New System.Windows.Forms.Button()
        Me.txt_Find = New System.Windows.Forms.TextBox()
        Me.CMB_Find = New System.Windows.Forms.ComboBox()
        Me.txt_Find2 = New System.Windows.Forms.TextBox()
        Me.CMB_Find2 = New System.Windows.Forms.ComboBox()
        Me.CMB_Type1 = New System.Windows.Forms.ComboBox()
        Me.CMB_Type2 = New System.Windows.Forms.ComboBox()
        Me.CMB_And = New System.Windows.Forms.ComboBox()
        Me._ToolBar.SuspendLayout()
        CType(Me._JanusGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._GRP_Find.SuspendLayout()
        Me.SuspendLayout()
        '
        '_ToolBar
        '
        Me._ToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me._ToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripItemPrint, Me.toolStripItemExcel, Me.toolStripItemSepar1, Me.toolStripItemExpand, Me.toolStripItemCollaps, Me.Sort_ASC, Me.Sort_Desc, Me.ResizeT, Me.toolStripItemRecourdCount, Me.BGNT, Me.TOPCOUNT})
        Me._ToolBar.Location = New System.Drawing.Point(0, 0)
        Me._ToolBar.Name = "_ToolBar"
        Me._ToolBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me._ToolBar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me._ToolBar.Size = New System.Drawing.Size(1099, 25)
        Me._ToolBar.TabIndex = 1
        '
        'toolStripItemPrint
        '
        Me.toolStripItemPrint.Name = "toolStripItemPrint"
        Me.toolStripItemPrint.Size = New System.Drawing.Size(32, 22)
        Me.toolStripItemPrint.Text = "چاپ"
        '
        'toolStripItemExcel
        '
        Me.toolStripItemExcel.Name = "toolStripItemExcel"
        Me.toolStripItemExcel.Size = New System.Drawing.Size(38, 22)
        Me.toolStripItemExcel.Text = "اكسل"
        '
        'toolStripItemSepar1
        '
        Me.toolStripItemSepar1.Name = "toolStripItemSepar1"
        Me.toolStripItemSepar1.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripItemExpand
        '
        Me.toolStripItemExpand.Enabled = False
        Me.toolStripItemExpand.Name = "toolStripItemExpand"
        Me.toolStripItemExpand.Size = New System.Drawing.Size(66, 22)
        Me.toolStripItemExpand.Text = "Expand All"
        '
        'toolStripItemCollaps
        '
        Me.toolStripItemCollaps.Enabled = False
        Me.toolStripItemCollaps.Name = "toolStripItemCollaps"
        Me.toolStripItemCollaps.Size = New System.Drawing.Size(80, 22)
        Me.toolStripItemCollaps.Text = "Collapsed All"
        '
        'Sort_ASC
        '
        Me.Sort_ASC.CheckOnClick = True
        Me.Sort_ASC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Sort_ASC.Image = My.Resources.Resources.Sort_Desc
        Me.Sort_ASC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Sort_ASC.Name = "Sort_ASC"
        Me.Sort_ASC.Size = New System.Drawing.Size(23, 22)
        Me.Sort_ASC.Text = "ترتیب صعودی"
        Me.Sort_ASC.ToolTipText = "ترتیب صعودی"
        '
        'Sort_Desc
        '
        Me.Sort_Desc.Checked = True
        Me.Sort_Desc.CheckOnClick = True
        Me.Sort_Desc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Sort_Desc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Sort_Desc.Image = My.Resources.Resources.Sort_ASC
        Me.Sort_Desc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Sort_Desc.Name = "Sort_Desc"
        Me.Sort_Desc.Size = New System.Drawing.Size(23, 22)
        Me.Sort_Desc.Text = "ترتیب نزولی"
        Me.Sort_Desc.ToolTipText = "ترتیب نزولی"
        '
        'ResizeT
        '
        Me.ResizeT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Resize1, Me.Resize2})
        Me.ResizeT.Name = "ResizeT"
        Me.ResizeT.Size = New System.Drawing.Size(111, 22)
        Me.ResizeT.Text = "مرتب سازي ستونها"
        '
        'Resize1
        '
        Me.Resize1.Name = "Resize1"
        Me.Resize1.Size = New System.Drawing.Size(138, 22)
        Me.Resize1.Text = "مرتب سازي 1"
        '
        'Resize2
        '
        Me.Resize2.Name = "Resize2"
        Me.Resize2.Size = New System.Drawing.Size(138, 22)
        Me.Resize2.Text = "مرتب سازي 2"
        '
        'toolStripItemRecourdCount
        '
        Me.toolStripItemRecourdCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.toolStripItemRecourdCount.Enabled = False
        Me.toolStripItemRecourdCount.ForeColor = System.Drawing.Color.Black
        Me.toolStripItemRecourdCount.Name = "toolStripItemRecourdCount"
        Me.toolStripItemRecourdCount.Size = New System.Drawing.Size(100, 25)
        Me.toolStripItemRecourdCount.Text = Me._JanusGrid.RecordCount
        '
        '_JanusGrid
        '
        Me._JanusGrid.ColumnAutoResize = True
        Me._JanusGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me._JanusGrid.EnterKeyBehavior = Janus.Windows.GridEX.EnterKeyBehavior.MoveToNextCell
        Me._JanusGrid.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me._JanusGrid.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.EqualsOperator
        Me._JanusGrid.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhenValueChanges
        Me._JanusGrid.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me._JanusGrid.GroupTotals = Janus.Windows.GridEX.GroupTotals.ExpandedGroup
        Me._JanusGrid.Location = New System.Drawing.Point(0, 85)
        Me._JanusGrid.Name = "_JanusGrid"
        Me._JanusGrid.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me._JanusGrid.RowHeaderFormatStyle.Appearance = Janus.Windows.GridEX.Appearance.Normal
        Me._JanusGrid.RowHeaderFormatStyle.FontName = "Titr"
        Me._JanusGrid.RowHeaderFormatStyle.FontSize = 8.0!
        Me._JanusGrid.RowHeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        Me._JanusGrid.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me._JanusGrid.Size = New System.Drawing.Size(1099, 550)
        Me._JanusGrid.TabIndex = 0
        Me._JanusGrid.TotalRowFormatStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me._JanusGrid.TotalRowFormatStyle.FontName = "Titr"
        Me._JanusGrid.TotalRowPosition = Janus.Windows.GridEX.TotalRowPosition.TopFixed
        Me._JanusGrid.VisualStyle = Janus.Windows.GridEX.VisualStyle.VS2010
        '
        'BGNT
        '
        Me.BGNT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BGNT.Items.AddRange(New Object() {"نمایش همه", "نمایش فعالها", "نمایش بایگانی ها"})
        Me.BGNT.Name = "BGNT"
        Me.BGNT.Size = New System.Drawing.Size(121, 25)
        '
        'TOPCOUNT
        '
        Me.TOPCOUNT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TOPCOUNT.Items.AddRange(New Object() {"نمایش 100 ردیف", "نمایش 500 ردیف", "نمایش 1000 ردیف", "نمایش 5000 ردیف", "نمایش 10000 ردیف", "نمایش 50000 ردیف", "نمایش 100000 ردیف", "نمایش همه"})
        Me.TOPCOUNT.Name = "TOPCOUNT"
        Me.TOPCOUNT.Size = New System.Drawing.Size(121, 25)
        Me.TOPCOUNT.Visible = False
        '
        '_GRP_Find
        '
        Me._GRP_Find.Controls.Add(Me.Label1)
        Me._GRP_Find.Controls.Add(Me.cmd_Find)
        Me._GRP_Find.Controls.Add(Me.txt_Find)
        Me._GRP_Find.Controls.Add(Me.CMB_Find)
        Me._GRP_Find.Controls.Add(Me.CMB_Find2)
        Me._GRP_Find.Controls.Add(Me.txt_Find2)
        Me._GRP_Find.Controls.Add(Me.CMB_And)
        Me._GRP_Find.Controls.Add(Me.CMB_Type1)
        Me._GRP_Find.Controls.Add(Me.CMB_Type2)
        Me._GRP_Find.Dock = System.Windows.Forms.DockStyle.Top
        Me._GRP_Find.Location = New System.Drawing.Point(0, 25)
        Me._GRP_Find.Name = "_GRP_Find"
        Me._GRP_Find.Size = New System.Drawing.Size(1099, 60)
        Me._GRP_Find.TabIndex = 0
        Me._GRP_Find.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(1013, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(79, 29)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "جستجو در:"
        '
        'cmd_Find
        '
        Me.cmd_Find.BackColor = System.Drawing.Color.SteelBlue
        Me.cmd_Find.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Find.Location = New System.Drawing.Point(5, 20)
        Me.cmd_Find.Name = "cmd_Find"
        Me.cmd_Find.Size = New System.Drawing.Size(90, 35)
        Me.cmd_Find.TabIndex = 2
        Me.cmd_Find.Text = "جستجو"
        Me.cmd_Find.UseVisualStyleBackColor = False
        '
        'txt_Find
        '
        Me.txt_Find.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Find.Location = New System.Drawing.Point(600, 20)
        Me.txt_Find.MaxLength = 150
        Me.txt_Find.Name = "txt_Find"
        Me.txt_Find.Size = New System.Drawing.Size(250, 36)
        Me.txt_Find.TabIndex = 1
        '
        'CMB_Find
        '
        Me.CMB_Find.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMB_Find.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Find.Location = New System.Drawing.Point(843, 20)
        Me.CMB_Find.Name = "CMB_Find"
        Me.CMB_Find.Size = New System.Drawing.Size(164, 37)
        Me.CMB_Find.TabIndex = 0
        '
        'CMB_Type1
        '
        Me.CMB_Type1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMB_Type1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Type1.Location = New System.Drawing.Point(700, 20)
        Me.CMB_Type1.Name = "CMB_Type1"
        Me.CMB_Type1.Size = New System.Drawing.Size(164, 37)
        Me.CMB_Type1.TabIndex = 0
        '
        'txt_Find2
        '
        Me.txt_Find2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Find2.Location = New System.Drawing.Point(208, 20)
        Me.txt_Find2.MaxLength = 150
        Me.txt_Find2.Name = "txt_Find2"
        Me.txt_Find2.Size = New System.Drawing.Size(250, 36)
        Me.txt_Find2.TabIndex = 1
        '
        'CMB_Find2
        '
        Me.CMB_Find2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMB_Find2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Find2.Location = New System.Drawing.Point(380, 20)
        Me.CMB_Find2.Name = "CMB_Find2"
        Me.CMB_Find2.Size = New System.Drawing.Size(164, 37)
        Me.CMB_Find2.TabIndex = 0
        '
        'CMB_Type2
        '
        Me.CMB_Type2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMB_Type2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Type2.Location = New System.Drawing.Point(300, 20)
        Me.CMB_Type2.Name = "CMB_Type2"
        Me.CMB_Type2.Size = New System.Drawing.Size(164, 37)
        Me.CMB_Type2.TabIndex = 0
        '
        'CMB_And
        '
        Me.CMB_And.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMB_And.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_And.Location = New System.Drawing.Point(400, 20)
        Me.CMB_And.Name = "CMB_And"
        Me.CMB_And.Size = New System.Drawing.Size(100, 37)
        Me.CMB_And.TabIndex = 0
        '
        'UC_Grid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me._JanusGrid)
        Me.Controls.Add(Me._GRP_Find)
        Me.Controls.Add(Me._ToolBar)
        Me.Font = New System.Drawing.Font("B Traffic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Name = "UC_Grid"
        Me.Size = New System.Drawing.Size(1099, 635)
        Me.Text_Auto_Size = ERP.Tools.UC_Object.Noe_Size.Auto
        Me._ToolBar.ResumeLayout(False)
        Me._ToolBar.PerformLayout()
        CType(Me._JanusGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me._GRP_Find.ResumeLayout(False)
        Me._GRP_Find.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _JanusGrid As Janus.Windows.GridEX.GridEX
    Friend WithEvents toolStripItemPrint As ToolStripButton
    Friend WithEvents toolStripItemExcel As ToolStripButton
    Friend WithEvents toolStripItemSepar1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripItemExpand As ToolStripButton
    Friend WithEvents toolStripItemCollaps As ToolStripButton
    Friend WithEvents ResizeT As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Resize1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Resize2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripItemRecourdCount As ToolStripTextBox
    Public WithEvents BGNT As ToolStripComboBox
    Public WithEvents TOPCOUNT As ToolStripComboBox
    Friend WithEvents _GRP_Find As GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmd_Find As Button
    Public WithEvents CMB_Find As ComboBox
    Public WithEvents CMB_Type1 As ComboBox
    Public WithEvents CMB_And As ComboBox
    Public WithEvents CMB_Find2 As ComboBox
    Public WithEvents CMB_Type2 As ComboBox
    Public WithEvents txt_Find As TextBox
    Public WithEvents txt_Find2 As TextBox
    Public WithEvents _ToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents Sort_ASC As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sort_Desc As System.Windows.Forms.ToolStripButton

End Class

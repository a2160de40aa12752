Imports System.ComponentModel
Imports ERP.Public

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_MsgBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_MsgBox))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CmdOk = New Button()
        Me.cmdNo = New Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTXT = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdExit
        '
        Me.CmdExit.Text = "&انصراف"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdNo)
        Me.GroupBox1.Controls.Add(Me.CmdOk)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 137)
        Me.GroupBox1.Size = New System.Drawing.Size(451, 68)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdExit, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.CmdOk, 0)
        Me.GroupBox1.Controls.SetChildIndex(Me.cmdNo, 0)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'CmdOk
        '
        Me.CmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdOk.BackColor = System.Drawing.Color.SteelBlue
        Me.CmdOk.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.CmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdOk.Location = New System.Drawing.Point(342, 24)
        Me.CmdOk.Name = "CmdOk"
        Me.CmdOk.Size = New System.Drawing.Size(100, 35)
        Me.CmdOk.TabIndex = 2
        Me.CmdOk.Text = "&تائيد"
        Me.CmdOk.UseVisualStyleBackColor = False
        '
        'cmdNo
        '
        Me.cmdNo.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNo.Location = New System.Drawing.Point(175, 24)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(100, 35)
        Me.cmdNo.TabIndex = 3
        Me.cmdNo.Text = "&خير"
        Me.cmdNo.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(12, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 80)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.WaitOnLoad = True
        '
        'lblTXT
        '
        Me.lblTXT.Location = New System.Drawing.Point(109, 30)
        Me.lblTXT.Name = "lblTXT"
        Me.lblTXT.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblTXT.Size = New System.Drawing.Size(338, 80)
        Me.lblTXT.TabIndex = 31
        Me.lblTXT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_MsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 29.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 208)
        Me.Controls.Add(Me.lblTXT)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "frm_MsgBox"
        Me.Text = "frm_MsgBox"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.lblTXT, 0)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CmdOk As Button
    Friend WithEvents cmdNo As Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTXT As System.Windows.Forms.Label
End Class

' Wraps PictureBox1 with a toolstrip that opens, saves, deletes and scans images, and turns images
' into JPEG byte arrays or streams for storage and back again. Every change made through Image or
' the Open button re-measures the JPEG size through Size_Pic, which fills lblSize and shows
' lblAlarm above 100 KB. IS_Changed tracks edits: Image assignments and Open set it True, while
' Load_Image and a non-empty Z_Load_Byte clear it after loading.
Partial Public Class UC_Pic
Inherits UserControl
Public Sub New()
    Me.InitializeComponent()
End Sub
''' <summary>
''' This field changes TSB_Scan only when the property is assigned.
''' </summary>
Private _Scan_Visible As Boolean = False
Public Property Scan_Visible As Boolean
    Get
        Return _Scan_Visible
    End Get
    Set(value As Boolean)
        _Scan_Visible = value
        TSB_Scan.Visible = _Scan_Visible
    End Set
End Property
Private _DisplayStyle As ToolStripItemDisplayStyle = ToolStripItemDisplayStyle.ImageAndText

Public Property DisplayStyle As ToolStripItemDisplayStyle
    Get
        Return _DisplayStyle
    End Get
    Set(value As ToolStripItemDisplayStyle)
        _DisplayStyle = value
        TSB_Delete.DisplayStyle = _DisplayStyle

        TSB_Open.DisplayStyle = _DisplayStyle
        TSB_Save.DisplayStyle = _DisplayStyle
        TSB_Scan.DisplayStyle = _DisplayStyle
        ' None hides the whole toolstrip; any other style shows it again.
        If _DisplayStyle = ToolStripItemDisplayStyle.None Then
            ToolStrip1.Visible = False
        Else
            ToolStrip1.Visible = True
        End If
    End Set
End Property
''' <summary>
''' برای نمایش تصویری که از دیتابیس گرفته شده است
''' </summary>
Public Sub Load_Image(_Image As Image)
    ' The order matters: the Image setter sets IS_Changed True, so clearing it afterwards marks an
    ' image loaded from the database as unchanged.
    Image = _Image
    IS_Changed = False
End Sub
''' <summary>
''' توسط این پرپرتی به صورت دستی نمایش داده شود
''' </summary>

Public Property Image As Image
    Get
        Return PictureBox1.Image
    End Get
    Set(value As Image)
        ' Every assignment, even Nothing, recomputes the size and counts as a change.
        lblSize.Text = ""
        PictureBox1.Image = value
        Size_Pic(0)
        IS_Changed = True
    End Set
End Property
''' <summary>
''' Set True by Image assignments, Open and Delete; set False by Load_Image and by Z_Load_Byte with
''' non-empty bytes.
''' </summary>
Public IS_Changed As Boolean
''' <summary>
''' A zero length means the size is measured by encoding the current image as JPEG. With no image,
''' lblAlarm is hidden and lblSize keeps whatever it already shows.
''' </summary>
Private Sub Size_Pic(_Length As Long)
    If _Length = 0 Then
        If Image Is Nothing Then
            lblAlarm.Visible = False
            Exit Sub
        End If
        Using ms = New System.IO.MemoryStream
            Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            _Length = ms.ToArray().Length

        End Using
    End If

    lblSize.Text = ""
    ' Example: 153,600 bytes / 1024 = 150, so the label reads "Size:150 KB" and, being over
    ' 102,400, shows the alarm; exactly 102,400 bytes (100 KB) does not.
    lblSize.Text = "Size:" & Format((_Length / 1024), "#,##0") & " KB"
    If _Length > 102400 Then
        lblAlarm.Visible = True
    Else
        lblAlarm.Visible = False
    End If
End Sub
''' <summary>
''' Re-encodes on each call, so the bytes are JPEG whatever format was loaded.
''' </summary>
Public Function Value() As Object
    If Image Is Nothing Then Return Nothing 'خواندن
    Using ms = New System.IO.MemoryStream
        Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        Return ms.ToArray()
    End Using
End Function
''' <summary>
''' Same encoding as Value, but for any given image, without touching the control.
''' </summary>
Public Function Z_Save_Byte(xImage As Image) As Object
    If xImage Is Nothing Then Return Nothing 'خواندن
    Using ms = New System.IO.MemoryStream
        xImage.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        Return ms.ToArray()
    End Using
End Function
''' <summary>
''' The position is reset so the caller reads from the start; the stream is not disposed here, so
''' the caller owns it.
''' </summary>
Public Function Z_Save_Stream() As System.IO.MemoryStream
    If Image Is Nothing Then Return Nothing 'خواندن
    Dim ms = New System.IO.MemoryStream
    Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
    ms.Position = 0
    Return ms
End Function
Public Sub Z_Load_Byte(cData As Object)
    ' Clearing first means DBNull or an empty array leaves no image and IS_Changed True.
    Image = Nothing
    If IsDBNull(cData) Then Exit Sub
    Dim byt() As Byte = CType(cData, Byte())
    If cData Is Nothing Then Exit Sub
    If byt.Length > 0 Then
        Dim ms1 As New System.IO.MemoryStream(byt, True)
        ms1.Write(byt, 0, byt.Length)
        Using Src As New System.Drawing.Bitmap(ms1)
            ' Copying into a new Bitmap lets Src be disposed without leaving the shown image tied
            ' to it.
            Image = New System.Drawing.Bitmap(Src)
        End Using
        IS_Changed = False
        ms1.Close()
    End If
End Sub
''' <summary>
''' Sets PictureBox1.Image directly, bypassing the Image setter, so it marks the change and calls
''' Size_Pic itself.
''' </summary>
Private Sub TSB_Open_Click(sender As Object, e As EventArgs) Handles TSB_Open.Click
    Dim openFileDialog1 As New OpenFileDialog()
    openFileDialog1.CheckFileExists = True
    openFileDialog1.CheckPathExists = True
    openFileDialog1.Filter = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
    openFileDialog1.Title = "تصاویر"
    Dim nDialogResult As DialogResult = openFileDialog1.ShowDialog()
    If nDialogResult = System.Windows.Forms.DialogResult.OK Then
        Using Src As New System.Drawing.Bitmap(openFileDialog1.FileName)
            ' The copy lets Src release the file once the Using block ends.
            PictureBox1.Image = New System.Drawing.Bitmap(Src)
        End Using
        IS_Changed = True
        Size_Pic(0)
    End If


End Sub
Private Sub TSB_Delete_Click(sender As Object, e As EventArgs) Handles TSB_Delete.Click
    Image = Nothing
End Sub
Private Sub TSB_Save_Click(sender As Object, e As EventArgs) Handles TSB_Save.Click
    Dim saveFileDialog1 As New SaveFileDialog()
    saveFileDialog1.CreatePrompt = False
    saveFileDialog1.CheckFileExists = False
    saveFileDialog1.CheckPathExists = True
    saveFileDialog1.OverwritePrompt = True
    ' Always writes BMP, whatever format was loaded; when no image is shown, nothing is written
    ' even after OK.
    saveFileDialog1.Filter = "Picture File|*.BMP"
    saveFileDialog1.Title = "ذخیره تصویر"
    Dim nDialogResult As DialogResult = saveFileDialog1.ShowDialog()
    If nDialogResult = System.Windows.Forms.DialogResult.OK AndAlso Image IsNot Nothing Then
        Image.Save(saveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)


    End If
End Sub

Private Sub PictureBox1_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox1.DoubleClick
    TSB_Open_Click(TSB_Open, e)
End Sub

Private Sub TSB_Scan_Click(sender As Object, e As EventArgs) Handles TSB_Scan.Click
    Dim cImage As Image = Nothing
    If cImage Is Nothing Then Exit Sub
    Image = cImage
End Sub

Public Function Save_Thumb(Optional widthT As Integer = 200) As Image
    Dim imgPhoto = PictureBox1.Image
    Try
        Dim imgThumb As Image
        Dim intWidth As Int16 = CShort(widthT)
        ' Keeps the aspect ratio. Example: 800x600 at width 200 gives 600 / (800 / 200) = 150. An
        ' error, such as having no image, returns Nothing.
        Dim intHeight As Int16 = CShort(imgPhoto.Height / (imgPhoto.Width / intWidth))

        imgThumb = imgPhoto.GetThumbnailImage(intWidth, intHeight, Nothing, IntPtr.Zero)

        Using ms As New System.IO.MemoryStream
            imgPhoto.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim byt() As Byte = ms.ToArray
            ms.Write(byt, 0, byt.Length)
            imgPhoto = New System.Drawing.Bitmap(New System.Drawing.Bitmap(ms))

        End Using
        Return imgThumb
    Catch ex As Exception
        Return Nothing
    End Try
End Function
''' <summary>
''' Returns True for any argument.
''' </summary>
Public Function Check_Validate(Optional Optinal_Caption As String = Nothing) As Boolean
    Return True
End Function



End Class

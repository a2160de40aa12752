' A user control that shows a live webcam picture and turns the picture into bytes and back. On
' load it lists the DirectShow video input devices in ComboBox1. Choosing a device, or pressing
' cmdStart, starts an AForge capture device. Each captured frame is posted to the UI thread and
' shown in PictureBox1. Value saves the current picture as JPEG bytes, and Z_Load_Byte shows
' stored bytes again, so a frame can be kept and later reloaded.
Imports System.IO
Imports AForge.Video
Imports AForge.Video.DirectShow
Public Class UC_WebCame
    Private MyVideoDevices As FilterInfoCollection
    Private WithEvents FinalVideo As VideoCaptureDevice

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Setting SelectedIndex to 0 raises SelectedIndexChanged, which calls Z_Start, so capture
    ''' begins with the first device as soon as the control loads. With no devices, both buttons are
    ''' disabled instead.
    ''' </summary>
    Private Sub UC_WebCame_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        MyVideoDevices = New FilterInfoCollection(FilterCategory.VideoInputDevice)
        If MyVideoDevices.Count > 0 Then
            For D As Integer = 0 To MyVideoDevices.Count - 1
                ComboBox1.Items.Add(MyVideoDevices.Item(D).Name)
            Next
            ComboBox1.SelectedIndex = 0

        Else
            Me.cmdStart.Enabled = False
            Me.cmdSacn.Enabled = False

        End If
    End Sub

    <Obsolete>
    Public Function Z_Start() As Boolean
        Try
            If MyVideoDevices.Count > 0 Then
                ' Both statements sit on the single-line If. WaitForStop blocks until the old
                ' device has stopped, so two devices never feed NewFrame at the same time.
                If FinalVideo IsNot Nothing Then FinalVideo.SignalToStop() : FinalVideo.WaitForStop()
                FinalVideo = New VideoCaptureDevice(MyVideoDevices.Item(ComboBox1.SelectedIndex).MonikerString)
                ' These are requested values; the device may deliver another size or rate.
                FinalVideo.DesiredFrameSize = New Size(320, 240)
                FinalVideo.DesiredFrameRate = 15
                FinalVideo.Start()
                Return True
            Else : Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Sub Z_Stop()
        ' Z_Stop only signals the device and does not wait, so the last frame stays in PictureBox1
        ' and can still be read by Value.
        If FinalVideo IsNot Nothing Then FinalVideo.SignalToStop()
    End Sub
    Public Function Value()
        ' With nothing shown, Value returns Nothing; otherwise it returns the JPEG-encoded bytes
        ' of the current picture.
        If PictureBox1.Image Is Nothing Then Return Nothing
        Using ms As MemoryStream = New MemoryStream()
            PictureBox1.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            Return ms.ToArray
        End Using
    End Function
    Public Sub Z_Load_Byte(cData As Object)
        PictureBox1.Image = Nothing
        ' A DBNull value leaves the picture cleared.
        If IsDBNull(cData) Then Exit Sub

        Dim Img() As Byte = cData
        If Img Is Nothing Then Exit Sub
        If Img.Length > 0 Then
            Using ms As MemoryStream = New MemoryStream(Img, True)
                ms.Write(Img, 0, Img.Length)

                ' The copy gives the displayed image its own pixel data, so it stays valid after
                ' the stream is disposed at the end of the Using blocks.
                Using Src As New Bitmap(ms)
                    Me.PictureBox1.Image = New Bitmap(Src)
                End Using
            End Using
        End If
    End Sub
    Public Function Z_Pic() As Bitmap
        Return CType(PictureBox1.Image, Bitmap)
    End Function
    Public Property Image As Object
        Get
            Return PictureBox1.Image
        End Get
        Set(value As Object)
            PictureBox1.Image = value
        End Set
    End Property


    Private Sub FinalVideo_VideoSourceError(sender As Object, eventArgs As VideoSourceErrorEventArgs) Handles FinalVideo.VideoSourceError
        MsgBox(eventArgs.Description)
    End Sub

    Private Sub FinalVideo_NewFrame(sender As Object, eventArgs As NewFrameEventArgs) Handles FinalVideo.NewFrame
        ' This handler runs on the capture thread. The clone is the image handed to the UI. It is
        ' disposed here if the control can no longer receive it.
        Dim Img As Bitmap = CType(eventArgs.Frame.Clone(), Bitmap)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Img.Dispose()
            Return
        End If
        ' BeginInvoke queues the swap without blocking the capture thread. The old image is
        ' disposed only after PictureBox1 holds the new one, so the box never shows a disposed
        ' bitmap.
        Me.BeginInvoke(New Action(Sub()
                                      Dim Old As Image = Me.PictureBox1.Image
                                      Me.PictureBox1.Image = Img
                                      If Old IsNot Nothing Then Old.Dispose()
                                  End Sub))
    End Sub

    Private Sub CmdSacn_Click(sender As Object, e As EventArgs) Handles cmdSacn.Click
        Z_Stop()
    End Sub

    <Obsolete>
    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        Z_Start()
    End Sub

    <Obsolete>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Each new selection restarts capture with the chosen device.
        Z_Start()
    End Sub
End Class

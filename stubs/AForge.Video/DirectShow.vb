' Stand-in for AForge.Video.DirectShow: the device list with one stand-in camera, and a capture device whose frames are generated images.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports System.Threading

Namespace DirectShow

    Public NotInheritable Class FilterCategory
        ' The DirectShow category of video input devices.
        Public Shared ReadOnly VideoInputDevice As New Guid("860BB310-5D01-11d0-BD3B-00A0C911CE86")
    End Class

    Public Class FilterInfo
        Public Sub New(name As String, monikerString As String)
            Me.Name = name
            Me.MonikerString = monikerString
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property MonikerString As String
    End Class

    ''' <summary>The devices of a category: the video input category holds the one stand-in camera.</summary>
    Public Class FilterInfoCollection
        Inherits ReadOnlyCollection(Of FilterInfo)
        Friend Const CameraMoniker As String = "@device:stand-in:camera0"
        Public Sub New(category As Guid)
            MyBase.New(If(category = FilterCategory.VideoInputDevice,
                          New List(Of FilterInfo) From {New FilterInfo("Stand-in Camera", CameraMoniker)},
                          New List(Of FilterInfo)))
        End Sub
    End Class

    ''' <summary>
    ''' Delivers generated frames (a moving bar, the frame number and time) through NewFrame on its
    ''' own thread from Start until SignalToStop; an unknown device, or one another capture holds, raises VideoSourceError.
    ''' </summary>
    Public Class VideoCaptureDevice
        Public Event NewFrame(sender As Object, eventArgs As NewFrameEventArgs)
        Public Event VideoSourceError(sender As Object, eventArgs As VideoSourceErrorEventArgs)
        Public Property DesiredFrameSize As Size = New Size(640, 480)
        Public Property DesiredFrameRate As Integer = 30
        Private ReadOnly deviceMoniker As String
        Private stopping As Boolean
        Private worker As Thread
        Private Shared ReadOnly devicesInUse As New HashSet(Of String)

        Public Sub New(deviceMoniker As String)
            Me.deviceMoniker = deviceMoniker
        End Sub

        Public Sub Start()
            If worker IsNot Nothing AndAlso worker.IsAlive Then Exit Sub
            stopping = False
            worker = New Thread(AddressOf Capture) With {.IsBackground = True, .Name = deviceMoniker}
            worker.Start()
        End Sub

        Public Sub SignalToStop()
            stopping = True
        End Sub

        Public Sub WaitForStop()
            If worker IsNot Nothing Then worker.Join()
        End Sub

        Private Sub Capture()
            If deviceMoniker <> FilterInfoCollection.CameraMoniker Then
                RaiseEvent VideoSourceError(Me, New VideoSourceErrorEventArgs("No video device: " & deviceMoniker))
                Exit Sub
            End If
            Dim claimed As Boolean
            SyncLock devicesInUse
                claimed = devicesInUse.Add(deviceMoniker)
            End SyncLock
            If Not claimed Then
                RaiseEvent VideoSourceError(Me, New VideoSourceErrorEventArgs("The device is in use: " & deviceMoniker))
                Exit Sub
            End If
            Dim interval As Integer = 1000 \ Math.Max(1, DesiredFrameRate)
            Dim number As Long = 0
            Do Until stopping
                number += 1
                Using frame As Bitmap = DrawFrame(number)
                    RaiseEvent NewFrame(Me, New NewFrameEventArgs(frame))
                End Using
                Thread.Sleep(interval)
            Loop
            SyncLock devicesInUse
                devicesInUse.Remove(deviceMoniker)
            End SyncLock
        End Sub

        Private Function DrawFrame(number As Long) As Bitmap
            Dim w As Integer = Math.Max(1, DesiredFrameSize.Width), h As Integer = Math.Max(1, DesiredFrameSize.Height)
            Dim bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                Using back As New LinearGradientBrush(New Rectangle(0, 0, w, h), Color.DarkSlateBlue, Color.SteelBlue, LinearGradientMode.Vertical)
                    g.FillRectangle(back, 0, 0, w, h)
                End Using
                g.FillRectangle(Brushes.Orange, CInt(number * 4 Mod w), 0, Math.Max(1, w \ 16), h)
                g.DrawString(number & "  " & Now.ToString("HH:mm:ss.fff"), SystemFonts.DefaultFont, Brushes.White, 4, 4)
            End Using
            Return bmp
        End Function
    End Class

End Namespace

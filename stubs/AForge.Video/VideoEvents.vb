' Stand-in for AForge.Video's event arguments: a new frame of a video source, and a video source error.
Public Class NewFrameEventArgs
    Inherits EventArgs
    Public Sub New(frame As Bitmap)
        Me.Frame = frame
    End Sub
    Public ReadOnly Property Frame As Bitmap
End Class

Public Class VideoSourceErrorEventArgs
    Inherits EventArgs
    Public Sub New(description As String)
        Me.Description = description
    End Sub
    Public ReadOnly Property Description As String
End Class

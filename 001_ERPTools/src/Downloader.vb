''' <summary>
''' Downloads a file over HTTP on the calling thread, raising its size, the progress after each
''' block, and completion or failure. Setting Download_Cancel (e.g. from a progress handler that
''' calls DoEvents) stops it and removes the part already written.
''' </summary>
Public Class Downloader
    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)
    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Event FileDownloadComplete()
    Public Event FileDownloadFailed(ByVal Error_Description As String)

    Public Property Download_Cancel As Boolean

    ''' <summary>
    ''' 512 gives "512 B", 1536 "1.50 KB", 3145728 "3.00 MB".
    ''' </summary>
    Public Shared Function FormatFileSize(ByVal Size As Long) As String
        Dim Units() As String = {"B", "KB", "MB", "GB"}
        Dim Value As Double = Size, Unit As Integer = 0
        Do While Value >= 1024 AndAlso Unit < Units.Length - 1
            Value /= 1024
            Unit += 1
        Loop
        If Unit = 0 Then Return Size & " B"
        Return Value.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & Units(Unit)
    End Function

    ''' <summary>
    ''' The last part of the URL's path: "http://host/files/setup.exe?x=1" gives "setup.exe".
    ''' </summary>
    Public Function GetFileNameFromURL(ByVal URL As String) As String
        Return Path.GetFileName(New Uri(URL).AbsolutePath)
    End Function

    Public Sub DownloadFileWithProgress(ByVal URL As String, ByVal LocalFile As String)
        Download_Cancel = False
        Try
            Dim Request As HttpWebRequest = CType(WebRequest.Create(URL), HttpWebRequest)
            Using Response As HttpWebResponse = CType(Request.GetResponse(), HttpWebResponse)
                RaiseEvent FileDownloadSizeObtained(Response.ContentLength)
                Dim Total As Long = 0
                Using Input As Stream = Response.GetResponseStream(), Output As New FileStream(LocalFile, FileMode.Create)
                    Dim Buffer(8191) As Byte
                    Dim Count As Integer = Input.Read(Buffer, 0, Buffer.Length)
                    Do While Count > 0 AndAlso Not Download_Cancel
                        Output.Write(Buffer, 0, Count)
                        Total += Count
                        RaiseEvent AmountDownloadedChanged(Total)
                        Count = Input.Read(Buffer, 0, Buffer.Length)
                    Loop
                End Using
            End Using
            If Download_Cancel Then
                File.Delete(LocalFile)
            Else
                RaiseEvent FileDownloadComplete()
            End If
        Catch ex As Exception
            RaiseEvent FileDownloadFailed(ex.Message)
        End Try
    End Sub
End Class

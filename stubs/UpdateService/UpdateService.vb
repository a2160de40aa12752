' Stands in for the update SOAP web service (Check_Update: Get_Version) and the download of its release files.

''' <summary>
''' UpdateService.exe port folder: answers SOAP on http://127.0.0.1:port/ and serves the folder's files under /files/.
''' A release file is named Product_1.2.3.4 with any extension; Get_Version answers the newest one of the product.
''' </summary>
Module UpdateService
    ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly Tempuri As XNamespace = "http://tempuri.org/"
    Dim Folder As String

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: UpdateService.exe port release-folder")
            Return 1
        End If
        Folder = Path.GetFullPath(args(1))
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        Listener.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & args(0) & "/ with the releases in " & Folder)
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Answer(Context))
        Loop
    End Function

    Private Sub Answer(Context As HttpListenerContext)
        Try
            If Context.Request.HttpMethod = "POST" Then
                Dim Request As XElement = XDocument.Load(Context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
                Dim Response As XElement
                Select Case Request.Name.LocalName
                    Case "Get_Version" : Response = Get_Version(Request.Element(Tempuri + "Soft_Name")?.Value, Context.Request.Url)
                    Case Else : Throw New NotSupportedException("Unknown operation " & Request.Name.LocalName)
                End Select
                Send(Context, 200, Envelope(Response))
            Else
                Send_File(Context, Path.Combine(Folder, Path.GetFileName(Uri.UnescapeDataString(Context.Request.Url.AbsolutePath))))
            End If
        Catch ex As Exception
            Try
                Send(Context, 500, Envelope(New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))))
            Catch
            End Try
        End Try
    End Sub

    ' The newest release of the product and its link on the address the client asked; no elements when it has none.
    Private Function Get_Version(Soft_Name As String, Url As Uri) As XElement
        Dim Response As New XElement(Tempuri + "Get_VersionResponse")
        Dim Newest As Version = Nothing, Newest_File As String = Nothing
        For Each File As String In Directory.GetFiles(Folder)
            Dim Name As String = Path.GetFileName(File)
            Dim m As Match = Regex.Match(Name, "^(.+)_(\d+\.\d+\.\d+\.\d+)(\.[^.]*)?$")
            If m.Success AndAlso String.Equals(m.Groups(1).Value, Soft_Name, StringComparison.OrdinalIgnoreCase) Then
                Dim V As Version = Version.Parse(m.Groups(2).Value)
                If Newest Is Nothing OrElse V > Newest Then
                    Newest = V
                    Newest_File = Name
                End If
            End If
        Next
        If Newest IsNot Nothing Then
            Response.Add(New XElement(Tempuri + "Get_VersionResult", Newest.ToString()),
                         New XElement(Tempuri + "Down_Link", New Uri(Url, "/files/" & Uri.EscapeDataString(Newest_File)).ToString()))
        End If
        Return Response
    End Function

    Private Function Envelope(Content As XElement) As String
        Return New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", Content)).ToString()
    End Function

    Private Sub Send(Context As HttpListenerContext, Status As Integer, Xml As String)
        Dim Bytes As Byte() = Text.Encoding.UTF8.GetBytes(Xml)
        Context.Response.StatusCode = Status
        Context.Response.ContentType = "text/xml; charset=utf-8"
        Context.Response.ContentLength64 = Bytes.Length
        Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
        Context.Response.Close()
    End Sub

    Private Sub Send_File(Context As HttpListenerContext, File_Path As String)
        If Not File.Exists(File_Path) Then
            Context.Response.StatusCode = 404
            Context.Response.Close()
            Return
        End If
        Using Stream As FileStream = File.OpenRead(File_Path)
            Context.Response.ContentType = "application/octet-stream"
            Context.Response.ContentLength64 = Stream.Length
            Stream.CopyTo(Context.Response.OutputStream)
        End Using
        Context.Response.Close()
    End Sub
End Module

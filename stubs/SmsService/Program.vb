' Stands in for the SMS provider's SOAP web service (AlmasSms) that 004_ERPSMS Cls_Negin calls through WS_Negin.AlmasSms.
''' <summary>
''' SmsService.exe port user password credit [inbox-file]: answers the AlmasSms operations on http://127.0.0.1:port/
''' for the one account it was started with. Each message spends one credit per 70 characters; the inbox file holds
''' one received message a line: mobile, line number, date (yyyy-MM-dd HH:mm:ss) and text, separated by tabs.
''' </summary>
Module Program
    ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly NS As XNamespace = "http://tempuri.org/"
    ReadOnly Statuses As New Dictionary(Of Long, Integer)
    Dim User, Pass, Inbox As String
    Dim Credit As Long
    Dim Last_ID As Long = 1000

    Function Main(args As String()) As Integer
        If args.Length < 4 Then
            Console.WriteLine("usage: SmsService.exe port user password credit [inbox-file]")
            Return 1
        End If
        User = args(1) : Pass = args(2) : Credit = CLng(args(3))
        If args.Length > 4 Then Inbox = args(4)
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & CInt(args(0)) & "/")
        Listener.Start()
        Console.WriteLine("SmsService listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim Ctx As HttpListenerContext = Listener.GetContext()
            Dim Reply As XElement
            Try
                Dim Request As XDocument = XDocument.Load(Ctx.Request.InputStream)
                Reply = Answer(Request.Descendants(Soap + "Body").Elements().First())
            Catch ex As Exception
                Ctx.Response.StatusCode = 500
                Reply = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            Dim Bytes As Byte() = New Text.UTF8Encoding(False).GetBytes(
                New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", Reply)).ToString(SaveOptions.DisableFormatting))
            Ctx.Response.ContentType = "text/xml; charset=utf-8"
            Ctx.Response.ContentLength64 = Bytes.Length
            Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Ctx.Response.Close()
        Loop
    End Function

    ''' <summary>Runs one operation; the result is 0 or the provider's error number (18 wrong user or password).</summary>
    Function Answer(Op As XElement) As XElement
        Dim Arg = Function(Name As String) Op.Elements(NS + Name).FirstOrDefault()
        Dim Items = Function(Name As String) If(Arg(Name) Is Nothing, New List(Of String), Arg(Name).Elements().Select(Function(e) e.Value).ToList())
        Dim Valid As Boolean = Arg("user")?.Value = User AndAlso Arg("pass")?.Value = Pass
        Dim Result As Object = If(Valid, 0, 18)
        Dim Outs As New List(Of XElement)
        Select Case Op.Name.LocalName
            Case "GetAuthorizationTicket"
                Result = If(Valid, Guid.NewGuid().ToString(), "")
            Case "Send1Sms", "SendSms"
                Dim Ids As New List(Of Long)
                If Valid And Op.Name.LocalName = "Send1Sms" Then
                    Result = Send({Arg("message")?.Value}.ToList(), {Arg("mobile")?.Value}.ToList(), Ids)
                ElseIf Valid Then
                    Result = Send(Items("messages"), Items("mobiles"), Ids)
                End If
                If Op.Name.LocalName = "Send1Sms" Then
                    Outs.Add(New XElement(NS + "id", Ids.DefaultIfEmpty(0).First()))
                Else
                    Outs.Add(List("ids", "long", Ids))
                End If
            Case "GetMessageStatus", "GetRealMessageStatuses"
                Dim Codes As New List(Of Integer)
                If Valid Then
                    For Each Id As String In Items("ids")
                        Codes.Add(If(Statuses.ContainsKey(CLng(Id)), Statuses(CLng(Id)), 0))
                    Next
                End If
                Outs.Add(List("statuses", "int", Codes))
            Case "GetReceivedSms2"
                Dim Lines As New List(Of String())
                If Valid AndAlso Inbox <> "" AndAlso File.Exists(Inbox) Then
                    Lines = File.ReadAllLines(Inbox).Where(Function(l) l.Trim() <> "").Select(Function(l) l.Split(ControlChars.Tab)).ToList()
                End If
                Outs.Add(List("messages", "string", Lines.Select(Function(l) l(3))))
                Outs.Add(List("mobiles", "string", Lines.Select(Function(l) l(0))))
                Outs.Add(List("messageTrims", "string", Lines.Select(Function(l) l(3).Trim())))
                Outs.Add(List("lineIds", "string", Lines.Select(Function(l) l(1))))
                Outs.Add(List("receiveDates", "dateTime", Lines.Select(Function(l) Date.ParseExact(l(2), "yyyy-MM-dd HH:mm:ss", Nothing))))
            Case "GetCredit"
                Outs.Add(New XElement(NS + "credit", If(Valid, Credit, 0)))
            Case Else
                Throw New NotSupportedException("Unknown operation " & Op.Name.LocalName)
        End Select
        Return New XElement(NS + (Op.Name.LocalName & "Response"), New XElement(NS + (Op.Name.LocalName & "Result"), Result), Outs)
    End Function

    ''' <summary>
    ''' Sends the messages when the credit covers them all: each gets a new id and its delivery status
    ''' (SMS_Int.SMS_Status_Delivery: 3 delivered to a mobile number 09xxxxxxxxx, 2 failed for any other number).
    ''' Else the provider's error number: 2 data format, 1 empty mobile, 14 credit not enough.
    ''' </summary>
    Function Send(Messages As List(Of String), Mobiles As List(Of String), Ids As List(Of Long)) As Integer
        If Messages.Count <> Mobiles.Count Then Return 2
        If Mobiles.Any(Function(m) Trim(m) = "") Then Return 1
        Dim Cost As Long = Messages.Sum(Function(m) Math.Max(1, CLng(Math.Ceiling(Len(m) / 70))))
        If Cost > Credit Then Return 14
        Credit -= Cost
        For Each Mobile As String In Mobiles
            Last_ID += 1
            Ids.Add(Last_ID)
            Statuses(Last_ID) = If(Mobile Like "09#########", 3, 2)
        Next
        Return 0
    End Function

    Function List(Name As String, Item As String, Values As IEnumerable) As XElement
        Return New XElement(NS + Name, Values.Cast(Of Object)().Select(Function(v) New XElement(NS + Item, v)))
    End Function
End Module

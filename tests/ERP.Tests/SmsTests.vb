Imports ERP.Public
Imports ERP.SMS
Imports Xunit

''' <summary>Starts stubs/SmsService on a free port of 127.0.0.1 (credit 50, one message in its inbox) and points the URL setting at it.</summary>
Public Class SmsServiceFixture
    Implements IDisposable
    ''' <summary>
    ''' These are the credentials the stub is started with, which tests use to connect.
    ''' </summary>
    Public Const User As String = "shop", Pass As String = "secret"
    Private ReadOnly Inbox As String = IO.Path.GetTempFileName()
    Public ReadOnly Url As String
    Private ReadOnly Service As Process

    Public Sub New()
        ' Free_Port picks an unused port so runs do not clash.
        Dim Port As Integer = Free_Port()
        ' The inbox line is tab-separated: sender, 3000 (the number used to connect), time and
        ' text. The spaces around the text are kept.
        IO.File.WriteAllLines(Inbox, {"09121234567" & vbTab & "3000" & vbTab & "2024-03-01 10:30:00" & vbTab & " Hello shop "})
        ' The arguments are the port, user, password, a credit of 50 and the quoted inbox path.
        Service = Start("SmsService.exe", $"{Port} {User} {Pass} 50 ""{Inbox}""")
        Url = $"http://127.0.0.1:{Port}/almassms.asmx"
        ' This is set before any test creates a Cls_Negin.
        Point_Setting(Url)
    End Sub

    ''' <summary>Each Cls_Negin created afterwards calls that address.</summary>
    Public Sub Point_Setting(Url As String)
        Set_Setting(GetType(Cls_Negin), "ERP_SMS_WS_Negin_AlmasSms", Url)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill, then wait, so the stub has exited before its inbox is deleted.
        Service.Kill()
        Service.WaitForExit()
        IO.File.Delete(Inbox)
    End Sub
End Class

Public Class SmsTests
    Implements IClassFixture(Of SmsServiceFixture)
    Const User As String = SmsServiceFixture.User, Pass As String = SmsServiceFixture.Pass
    Private ReadOnly Fx As SmsServiceFixture

    Public Sub New(Fx As SmsServiceFixture)
        Me.Fx = Fx
    End Sub

    ''' <summary>Connects an SMS object and sends one message: {Identity, Mobile, Message} from SMS_Send_OK or {error text} from SMS_Send_Error.</summary>
    Private Function Send(Provider As Integer, Password As String, Mobile As String, Text As String) As Object()
        ' Handlers are attached before Connect and Send so that an early event is not missed.
        Dim Sms As New ERP.SMS.SMS, Result As Object() = Nothing, Done As New Threading.ManualResetEventSlim
        AddHandler Sms.SMS_Send_OK, Sub(Identity, M, T)
                                        Result = {Identity, M, T}
                                        Done.Set()
                                    End Sub
        AddHandler Sms.SMS_Send_Error, Sub(Message_Error)
                                           Result = {Message_Error}
                                           Done.Set()
                                       End Sub
        ' Connect fails for an unknown provider; Nothing is then returned without sending.
        If Not Sms.Connect(Provider, User, Password, "3000") Then Return Nothing
        Sms.Send(Mobile, Text)
        ' Sending ends on another thread, and up to 30 s is allowed for either event.
        Assert.True(Done.Wait(30000))
        Return Result
    End Function

    Private Function Connected() As Cls_Negin
        Dim Negin As New Cls_Negin
        Assert.True(Negin.SMS_Connect(User, Pass, "3000", False))
        Return Negin
    End Function

    <Fact>
    Public Sub Send_One_Message_Gives_Id_Normalised_Mobile_And_Text()
        Dim Result As Object() = Send(0, Pass, "+989121234567", "Your order is ready")
        Assert.Equal(3, Result.Length)
        ' The stub's message IDs are above 20.
        Assert.True(Result(0) > 20)
        ' The +98 prefix is normalised to 0.
        Assert.Equal("09121234567", Result(1))
        Assert.Equal("Your order is ready", Result(2))
    End Sub

    <Fact>
    Public Sub Sends_In_A_Row_Go_Out_Once_Each()
        ' The countdown reaches zero only after 12 OK events.
        Dim Sms As New ERP.SMS.SMS, Sent As New ConcurrentBag(Of String), Done As New Threading.CountdownEvent(12)
        Dim Texts As String() = Enumerable.Range(1, 12).Select(Function(i) "Order " & i).ToArray()
        AddHandler Sms.SMS_Send_OK, Sub(Identity, M, T)
                                        Sent.Add(T)
                                        Done.Signal()
                                    End Sub
        Assert.True(Sms.Connect(0, User, Pass, "3000"))
        For Each Text As String In Texts
            Sms.Send("09121234567", Text)
        Next
        Assert.True(Done.Wait(20000))
        ' Sorting both sides ignores order but still catches a dropped or repeated message.
        Assert.Equal(Texts.OrderBy(Function(T) T), Sent.OrderBy(Function(T) T))
    End Sub

    <Fact>
    Public Sub Send_Errors_Wrong_Password_Unknown_Provider()
        Dim Negin As New Cls_Negin
        ' A wrong password comes back through SMS_Send_Error as Cls_Negin's text for code 18.
        Assert.Equal({Negin.SMS_Error(18)}, Send(0, "wrong", "09121234567", "Hi"))
        ' Provider 1 is unknown, so Connect fails and no event fires.
        Assert.Null(Send(1, Pass, "09121234567", "Hi"))
    End Sub

    <Fact>
    Public Sub Send_Array_In_Chunks_Of_Len_Send()
        Dim Ids() As Double = Nothing
        ' With a chunk size of 2, the three messages go in two calls. Ids still gets one entry per
        ' message, and the call returns 0.
        Assert.Equal(0, Connected().SMS_Send_Array({"09120000001", "09120000002", "09120000003"}, {"a", "b", "c"}, Ids, 2))
        Assert.Equal(3, Ids.Length)
    End Sub

    <Fact>
    Public Sub Status_Of_Sent_Messages_Both_Overloads()
        Dim Negin As Cls_Negin = Connected()
        Dim Delivered, Failed As Double, Err_Send As Long, Err_sms As Integer = -1
        ' The stub delivers to the valid mobile and fails "12345", giving one ID of each status.
        Assert.Equal(-1, Negin.SMS_Send("09121234567", "a", Delivered, Err_Send))
        Assert.Equal(-1, Negin.SMS_Send("12345", "b", Failed, Err_Send))
        Dim Expected As Integer() = {SMS_Int.SMS_Status_Delivery.Recive, SMS_Int.SMS_Status_Delivery.Fail}
        ' The overload taking 1 sets Err_sms from -1 to 0; the overload without it must give the
        ' same statuses.
        Assert.Equal(Expected, Negin.SMS_Status({Delivered, Failed}, Err_sms, 1))
        Assert.Equal(0, Err_sms)
        Assert.Equal(Expected, Negin.SMS_Status({Delivered, Failed}, Err_sms))
    End Sub

    <Fact>
    Public Sub Credit_Of_The_Account()
        ' The stub starts with a credit of 50.
        Assert.True(Connected().GET_Cradit() > 0)
    End Sub

    <Fact>
    Public Sub Received_Messages_From_The_Inbox()
        Dim Ids() As Double = Nothing, Mobiles() As String = Nothing, Messages() As String = Nothing, Dates() As Date = Nothing
        ' SMS_Recive fills the arrays from the stub inbox, keeping the text as it is.
        Assert.Equal(0, Connected().SMS_Recive(Ids, Mobiles, Messages, Dates))
        Assert.Equal({"09121234567"}, Mobiles)
        Assert.Equal({" Hello shop "}, Messages)
        Assert.Equal({New Date(2024, 3, 1, 10, 30, 0)}, Dates)
    End Sub

    <Fact>
    Public Sub Proxy_Set_Sends_Calls_Through_The_Proxy()
        ' Calls to 127.0.0.1 never go through a proxy, so this client names a host (.invalid) that only a proxy
        ' could reach; the proxy is a closed port of 127.0.0.1, and the call fails on connecting to it.
        Fx.Point_Setting("http://sms.invalid/almassms.asmx")
        ' Created while the setting names the .invalid host; restoring the setting right after
        ' shows that the address is taken at construction.
        Dim Negin As New Cls_Negin
        Fx.Point_Setting(Fx.Url)
        ' Free_Port gives a port that nothing listens on.
        Assert.True(Negin.Proxy_Set("127.0.0.1", Free_Port(), "u", "p"))
        Assert.Equal(Net.WebExceptionStatus.ConnectFailure, Assert.Throws(Of Net.WebException)(Function() Negin.GET_Cradit()).Status)
    End Sub

    <Fact>
    Public Sub SMS_Number_And_Size()
        Dim Item As New ERP.SMS.SMS.SMS_Object
        Assert.Equal("09121234567", Item.SMS_Number("+989121234567"))
        ' Without the +, a leading 98 still becomes 0.
        Assert.Equal("09121234567", Item.SMS_Number("989121234567"))
        ' Non-digits are dropped, and no 0 is added when there is no 98 prefix.
        Assert.Equal("912", Item.SMS_Number("912abc"))
        Item.Mobile = "+989351112233"
        ' The Mobile setter normalises too.
        Assert.Equal("09351112233", Item.Mobile)
    End Sub

    Private Class Customer
        Inherits EMVC
        Public Property Name As New EMVC.V_Object("Name", "Customer Name", EMVC.V_Object.DataType.Varchar_, 50, False, EMVC.V_Object.List_View_Type.SMA_Report)
        ''' <summary>
        ''' This column is rendered through dbo.Get_Child, with no table prefix.
        ''' </summary>
        Public Property Code_Group As New EMVC.V_Object("Code_Group", "Group", EMVC.V_Object.DataType.SL_Code, 0, False, EMVC.V_Object.List_View_Type.SMA_Report)
        Public Property Mobile As New EMVC.V_Object("Mobile", "Mobile", EMVC.V_Object.DataType.Mobile_, 11, False, EMVC.V_Object.List_View_Type.Not_SMA)
    End Class

    <Fact>
    Public Sub Magic_SMS_Builds_The_SQL_Text_From_Set_SMS_List()
        Dim Magic As New ERP.SMS.SMS.Magic_SMS(1, "Customers", "T_Customer", "Code_Customer", Drawing.Color.Blue)
        Assert.True(New Customer().Set_SMS_List(Magic))
        ' Each known tag becomes ltrim(isnull(column,'')), and the parts are joined with +.
        ' Literal parts are quoted, with ' doubled.
        Assert.Equal("'Dear ' + ltrim(isnull(T_Customer.Name,'')) + ' of ' + ltrim(isnull( dbo.Get_Child(Code_Group),'')) + ', it''s ready @Mobile@'",
                     Magic.SMS_Magic_Replcae("Dear @Customer_Name@ of @Group@, it's ready @Mobile@"))
    End Sub
End Class

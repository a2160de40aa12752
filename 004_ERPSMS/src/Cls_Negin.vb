Imports System.Net

''' <summary>
''' Wraps an AlmasSms web service client to send, track and receive SMS messages and read account
''' credit. SMS_Connect stores the user, password and line number in inherited fields and sets the
''' timeout and credentials on the shared client. Every later call passes those stored credentials
''' to the service, so SMS_Connect should run first. The bulk send and batched status methods split
''' their input into batches of Len_Send and call the service once per batch, pausing after each.
''' They place each batch's results at the same offset as its input. SMS_Error turns service result
''' codes into Persian text for display.
''' </summary>
Public Class Cls_Negin
    Inherits SMS_Int


    Private SMS_W As New ERP.SMS.WS_Negin.AlmasSms
    ''' <summary>
    ''' Codes 14 and 91 share one message; any code not listed yields a generic prefix followed by
    ''' the number itself.
    ''' </summary>
    Public Function SMS_Error(ByVal Error_Number As Long) As String
        Dim Function_Ret As String = Nothing

        Select Case Error_Number
            Case 0
                Function_Ret = "اتصال به سرور برقرار نيست"
            Case 1
                Function_Ret = "شماره گيرنده خالي است"
            Case 2
                Function_Ret = "فرمت اطلاعات اشتباه است"
            Case 5
                Function_Ret = "اتصال به سرور قطع مي باشد"

            Case 14
                Function_Ret = "اعتبار حساب شما كافي نمي باشد"
            Case 15
                Function_Ret = "سرور در حالت توقف قرار دارد لطفا دوباره ارسال نماييد"
            Case 16
                Function_Ret = "حساب غير فعال مي باشد"
            Case 17
                Function_Ret = "حساب منقضي شده است"
            Case 18
                Function_Ret = "نام كاربر و يا كلمه عبور اشتباه است"
            Case 19
                Function_Ret = "درخواست داراي اعتبار نمي باشد"
            Case 23
                Function_Ret = "به دليل ترافيك بالا سرور آمادگي دريافت پيام جديد را ندارد، دوبار سعي كنيد"
            Case 91
                Function_Ret = "اعتبار حساب شما كافي نمي باشد"
            Case Else
                Function_Ret = "خطای " & Error_Number
        End Select
        Return Function_Ret
    End Function

    ''' <summary>
    ''' An empty argument keeps the value stored by an earlier call, so reconnecting with only a new
    ''' password reuses the old user and line. The result is always True: the ticket request's
    ''' outcome is not checked, and in async mode it is not awaited.
    ''' </summary>
    Public Overloads Function SMS_Connect(ByVal User As String, ByVal Pass As String, ByVal LineNumber As String, Optional ByVal IS_Async As Boolean = True) As Boolean

        If User <> "" Then SMS_User = User
        If Pass <> "" Then SMS_Pass = Pass
        If LineNumber <> "" Then Line_Number = LineNumber


        SMS_W.Timeout = 60000
        SMS_W.Credentials = New NetworkCredential(SMS_User, SMS_Pass)

        If IS_Async = True Then
            SMS_W.GetAuthorizationTicketAsync(SMS_User, SMS_Pass)
        Else
            SMS_W.GetAuthorizationTicket(SMS_User, SMS_Pass)
        End If

        Return True
    End Function


    ''' <summary>
    ''' The service's return value goes to Error_Number and the message id comes back through
    ''' Identity; an id above 20 makes this return -1, otherwise 0.
    ''' </summary>
    Public Function SMS_Send(ByVal Mobile As String, ByVal Message As String, ByRef Identity As Double, ByRef Error_Number As Long) As Double
        Error_Number = SMS_W.Send1Sms(SMS_User, SMS_Pass, Message, (Mobile), Identity)
        If Identity > 20 Then
            Return -1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' With 25 mobiles and Len_Send 10, batches start at 0, 10 and 20 with sizes 10, 10 and 5. The
    ''' loop step is fixed when the loop starts, so only the last batch shrinks. Messages must be at
    ''' least as long as Mobiles.
    ''' </summary>
    Public Function SMS_Send_Array(ByRef Mobiles() As String, ByRef Messages() As String, ByRef SMS_IDs() As Double, ByVal Len_Send As Long) As Integer
        On Error GoTo Err_Catch
        Dim Max_Send As Integer = Len_Send, i
        Dim S_Mobile() As String
        Dim S_Message() As String
        Dim S_IDs() As Long

        ' Clears any ids the caller passed in, so the result holds only this call's ids, in input
        ' order.
        ReDim Preserve SMS_IDs(-1)
        For i = 0 To Mobiles.Length - 1 Step Max_Send
            Select Case Mobiles.Length - i
                Case 0
                Case Is >= Max_Send
                    Max_Send = Len_Send
                Case Is < Max_Send
                    Max_Send = Mobiles.Length - i
            End Select

            ReDim S_Mobile(Max_Send - 1)
            ReDim S_Message(Max_Send - 1)
            ReDim S_IDs(Max_Send - 1)
            Array.Copy(Mobiles, i, S_Mobile, 0, Max_Send)
            Array.Copy(Messages, i, S_Message, 0, Max_Send)


            SMS_W.SendSms(SMS_User, SMS_Pass, S_Message, S_Mobile, S_IDs)
            Threading.Thread.Sleep(1000)


            ' Grows the result by one batch, then copies that batch's ids in at offset i.
            ReDim Preserve SMS_IDs(SMS_IDs.Length + Max_Send - 1)
            Array.Copy(S_IDs, 0, SMS_IDs, i, Max_Send)

        Next
        Return 0
' Any runtime error ends the loop and returns its error number; ids already appended stay in
' SMS_IDs.
Err_Catch:
        Return Err.Number
    End Function

    ''' <summary>
    ''' Returns status codes aligned with SMS_IDs, built up in the function's own return variable;
    ''' Err_sms holds only the last batch's service result.
    ''' </summary>
    Public Function SMS_Status(ByRef SMS_IDs() As Double, ByRef Err_sms As Integer, ByVal Len_Send As Long) As Integer()
        Dim i

        Dim SMS_ID() As Long
        ReDim SMS_ID(UBound(SMS_IDs))
        For i = 0 To UBound(SMS_IDs)
            SMS_ID(i) = Val(SMS_IDs(i))
        Next

        Dim Max_Send As Integer = Len_Send
        Dim S_Mobile() As Long
        ReDim Preserve SMS_Status(-1)
        For i = 0 To SMS_ID.Length - 1 Step Max_Send
            Select Case SMS_ID.Length - i
                Case 0
                Case Is >= Max_Send
                    Max_Send = Len_Send
                Case Is < Max_Send
                    Max_Send = SMS_ID.Length - i
            End Select

            ReDim S_Mobile(Max_Send - 1)
            Array.Copy(SMS_ID, i, S_Mobile, 0, Max_Send)

            Dim T_Pro() As Integer = Nothing
            Err_sms = SMS_W.GetMessageStatus(SMS_User, SMS_Pass, S_Mobile, T_Pro)
            Threading.Thread.Sleep(500)
            ReDim Preserve SMS_Status(SMS_Status.Length + Max_Send - 1)
            ' An empty reply from any batch makes the whole call return Nothing, dropping the
            ' statuses of earlier batches.
            If T_Pro.Length = 0 Then Return Nothing
            Array.Copy(T_Pro, 0, SMS_Status, i, Max_Send)
        Next
        Return SMS_Status
    End Function

    ''' <summary>
    ''' Queries all ids in one service call, without batching.
    ''' </summary>
    Public Function SMS_Status(ByRef SMS_IDs() As Double, ByRef Err_sms As Integer) As Integer()
        Dim i As Integer

        Dim S_Status() As Integer = Nothing
        Dim SMS_ID(UBound(SMS_IDs)) As Long
        For i = 0 To UBound(SMS_IDs)
            SMS_ID(i) = Val(SMS_IDs(i))
        Next

        Err_sms = SMS_W.GetRealMessageStatuses(SMS_User, SMS_Pass, SMS_ID, S_Status)

        Return S_Status
    End Function
    ''' <summary>
    ''' The return value is the service's result; the trimmed messages and line ids it returns are
    ''' discarded.
    ''' </summary>
    Public Function SMS_Recive(ByRef SMS_IDs() As Double, ByRef Mobiles() As String, ByRef Messages() As String, ByRef Reciv_Date() As Date) As Integer

        Dim Message_Trim(), Line_ID() As String

        SMS_Recive = SMS_W.GetReceivedSms2(SMS_User, SMS_Pass, Messages, Mobiles, Message_Trim, Line_ID, Reciv_Date)

    End Function
    Public Function GET_Cradit() As Long
        Dim Cradit As Long
        SMS_W.GetCredit(SMS_User, SMS_Pass, Cradit)

        GET_Cradit = Cradit
    End Function
    ''' <summary>
    ''' An empty user name and password still attach a credential object, built from empty strings.
    ''' </summary>
    Public Function Proxy_Set(ByVal Proxy_Addres As String, ByVal Proxy_Port As Integer, Optional ByVal Proxy_UserName As String = "", Optional ByVal Proxy_Pass As String = "") As Boolean
        SMS_W.Proxy = New System.Net.WebProxy(Proxy_Addres, Proxy_Port)
        CType(SMS_W.Proxy, System.Net.WebProxy).Credentials = New NetworkCredential(Proxy_UserName, Proxy_Pass)
        Return True
    End Function


End Class

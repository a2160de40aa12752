''' <summary>
''' The array methods return their results through ByRef array arguments alongside the return value.
''' </summary>
Public Class SMS_Int
    ''' <summary>
    ''' Send Status Delivery
    ''' </summary>
    ''' <remarks>
    '''  1   ذخيره ارسال
    '''  2   نرسيده به اپراتور در طول زمان انقضا پيامک
    '''  3   رسيده به گوشي
    '''  5   در حال ارسال به اپراتور
    '''  8   ارسال شده به اپراتور همراه اول
    '''  16  رسيده به سرور پيام کوتاه همراه اول ولي تحويل داده نشده است
    '''  27  در ليست سياهه مشترکين اپراتور
    ''' </remarks>
    Enum SMS_Status_Delivery
        ''' <summary>
        ''' These values are the provider's delivery codes and are declared out of numeric order, so
        ''' convert incoming codes by value, not by position.
        ''' </summary>
        Saving = 1
        Sending = 5
        Fail = 2
        Recive = 3
        Recive_MCI = 8
        Not_Recive_MCI = 16 'Send to MCI Not Delivery
        Black_List = 27 'Please Delete And Send Again 
    End Enum
    Const SMS_Len_Send = 90
    Public Property SMS_User As String
    Public Property SMS_Pass As String
    Public Property Line_Number As String
    Public Function SMS_Error(ByVal Error_Number As Long) As String
    End Function
    ''' <summary>
    ''' Only this member is Overridable. If a derived class redeclares any other member, it shadows
    ''' that member, so calls made through an SMS_Int reference still reach this class's version.
    ''' </summary>
    Public Overridable Function SMS_Connect(ByVal User As String, ByVal Pass As String, ByVal LineNumber As String) As Boolean
    End Function
    ''' <summary>
    ''' Funcion SMS_Send
    ''' </summary>
    ''' <param name="Mobile">String , Mobile Number And One Number</param>
    ''' <param name="Message">String , Send Message Text</param>
    ''' <param name="Identity">Varable Double By Ref , Recive Identity ID</param>
    ''' <param name="Error_Number">Varible Long By Ref,Set To Error Number If Send Return Value</param>
    Public Function SMS_Send(ByVal Mobile As String, ByVal Message As String, ByRef Identity As Double, ByRef Error_Number As Long) As Boolean

    End Function
    Public Function SMS_Send_Array(ByRef Mobiles() As String, ByRef Messages() As String, ByRef SMS_IDs() As Double, ByVal Len_Send As Long) As Integer
    End Function
    Public Function SMS_Recive(ByRef SMS_IDs() As Double, ByRef Mobiles() As String, ByRef Messages() As String, ByRef Reciv_Date() As Date, ByVal Last_Date As Date) As Integer

    End Function
    Public Function SMS_Status(ByRef SMS_IDs() As Double, ByRef Err_sms As Integer, ByVal Len_Send As Long) As Integer()

    End Function

    Public Function GET_Cradit() As Long

    End Function
    Public Function Proxy_Set(ByVal Proxy_Addres As String, ByVal Proxy_Port As Integer, Optional ByVal Proxy_UserName As String = "", Optional Proxy_Pass As String = "") As Boolean

    End Function
End Class

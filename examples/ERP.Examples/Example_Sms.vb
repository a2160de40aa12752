''' <summary>004_ERPSMS: connects to the SMS service that app.config names and sends one message (account shop/secret).</summary>
Module Example_Sms
    Sub Run()
        ' Done is set by whichever handler runs, so the wait below ends on success or on failure.
        Dim Sms As New ERP.SMS.SMS, Done As New Threading.ManualResetEvent(False)
        AddHandler Sms.SMS_Send_OK, Sub(Identity, Mobile, Message)
                                        Console.WriteLine("Sent to " & Mobile & ", id " & Identity & ": " & Message)
                                        Done.Set()
                                    End Sub
        AddHandler Sms.SMS_Send_Error, Sub(Message_Error)
                                           Console.WriteLine("Not sent: " & Message_Error)
                                           Done.Set()
                                       End Sub
        Sms.Connect(0, "shop", "secret", "3000")
        Sms.Send("+989121234567", "Your order is ready")
        ' The wait returns after 60 seconds even if neither event came, and its result is not
        ' checked, so the credit is read anyway.
        Done.WaitOne(60000)
        Console.WriteLine("Credit left: " & Sms.Z_SMS.GET_Cradit())
    End Sub
End Module

''' <summary>
''' Runs the short example of the part named by the first argument.
''' </summary>
Module Program
    Function Main(args As String()) As Integer
        ' The argument is lowercased, so matching ignores case. With no argument, the empty string
        ' falls through to Case Else.
        Select Case If(args.Length > 0, args(0).ToLower(), "")
            Case "public" : Example_Public.Run()
            Case "models" : Example_Models.Run()
            Case "pos" : Example_Pos.Run()
            ' Only the data example gets the remaining arguments, with the part name dropped.
            Case "data" : Example_Data.Run(args.Skip(1).ToArray())
            Case "sms" : Example_Sms.Run()
            Case "tools" : Example_Tools.Run()
            Case "update" : Example_Update.Run()
            Case Else
                Console.WriteLine("usage: ERP.Examples.exe public|models|pos|data|sms|tools|update")
                Return 1
        End Select
        Return 0
    End Function
End Module

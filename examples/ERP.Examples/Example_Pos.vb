Imports RALVELIN.POS

''' <summary>006_RALVELINPOS: one card purchase on the terminal (the SSP1126.PcPos stand-in), printing its result.</summary>
Module Example_Pos
    Sub Run()
        Dim Pos As New RALVELIN_Pos With {.Port_COM = "COM1", .ValidTerminalID = "12345678"}
        ' Set by the result handler, so this thread can block until the terminal answers or the
        ' wait runs out.
        Dim Done As New Threading.ManualResetEventSlim
        AddHandler Pos.CardSwiped, Sub(r) Console.WriteLine("Card swiped on terminal " & r.TerminalId)
        AddHandler Pos.PosResultReceived, Sub(r) Done.Set()
        Pos.Purchase(150000)
        ' Wait takes milliseconds, so Time_Out is read as seconds: a value of 30 waits 30000 ms
        ' before the early return.
        If Not Done.Wait(Pos.Time_Out * 1000) Then Console.WriteLine("No answer from the terminal") : Return
        ' The result is read from Last_PosResult after the signal, not from the event argument.
        Dim Result As PosResult = Pos.Last_PosResult
        Console.WriteLine("Code " & Result.ResponseCode & ": " & Result.ResponseDescription)
        Console.WriteLine("Amount " & Result.AffectiveAmount & ", terminal " & Result.TerminalId & ", RRN " & Result.RRN & ", trace " & Result.TraceNumber)
    End Sub
End Module

''' <summary>001_ERPTools: asks the update service that app.config names whether product Shop has a newer version than 1.0.0.0.</summary>
Module Example_Update
    Sub Run()
        Dim Update As New ERP.Tools.Update_Sytetia("Shop", "1.0.0.0"), Done As New Threading.ManualResetEventSlim
        AddHandler Update.Load_Version_Completed, Sub(Result_Version)
                                                      Console.WriteLine(If(Result_Version, "No newer version"))
                                                      Done.Set()
                                                  End Sub
        Update.Load_Version()
        If Not Done.Wait(30000) Then Console.WriteLine("No answer from the update service")
    End Sub
End Module

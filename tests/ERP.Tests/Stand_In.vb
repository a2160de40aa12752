''' <summary>
''' Starts the stand-in servers of stubs/ (built beside the tests) on 127.0.0.1, and points a library's URL setting at them.
''' </summary>
Public Module Stand_In
    Public Function Free_Port() As Integer
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Free_Port = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
    End Function

    ''' <summary>Runs the stand-in Exe under Mono with Args and waits for the line it prints once it listens.</summary>
    Public Function Start(Exe As String, Args As String) As Process
        Dim Path As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Exe)
        Start = Process.Start(New ProcessStartInfo("mono", $"""{Path}"" {Args}") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Start.StandardOutput.ReadLine()
    End Function

    ''' <summary>
    ''' Mono reads no applicationSettings from a config file for a library loaded in xunit's AppDomain, so the
    ''' library's setting (My.Settings of the assembly holding Library) gets its value at run time.
    ''' </summary>
    Public Sub Set_Setting(Library As Type, Name As String, Value As String)
        Dim Settings As Configuration.ApplicationSettingsBase = Library.Assembly.GetTypes().First(Function(T) T.Name = "MySettings").GetProperty("Default").GetValue(Nothing)
        Settings(Name) = Value
    End Sub
End Module

Imports ERP.Tools
Imports Xunit

''' <summary>Starts stubs/UpdateService on a free port of 127.0.0.1 with an empty release folder and points the update URL setting at it.</summary>
Public Class UpdateServiceFixture
    Implements IDisposable
    Public ReadOnly Releases As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Public ReadOnly Port As Integer
    Private ReadOnly Service As Process

    Public Sub New()
        IO.Directory.CreateDirectory(Releases)
        Port = Free_Port()
        Service = Start("UpdateService.exe", $"{Port} ""{Releases}""")
        Point_Setting("127.0.0.1")
    End Sub

    ''' <summary>Each Update_Sytetia and Form_Update created afterwards calls that host on the stand-in's port.</summary>
    Public Sub Point_Setting(Host As String)
        Set_Setting(GetType(Update_Sytetia), "ERP_Tools_WSDL_Update_Check_Update", $"http://{Host}:{Port}/check_update.asmx")
    End Sub

    ''' <summary>Writes a release file of the given size into the stand-in's folder and returns its path.</summary>
    Public Function Release(Name As String, Size As Integer) As String
        Dim Bytes(Size - 1) As Byte
        Call New Random(Size).NextBytes(Bytes)
        Dim File As String = IO.Path.Combine(Releases, Name)
        IO.File.WriteAllBytes(File, Bytes)
        Return File
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Service.Kill()
        Service.WaitForExit()
        IO.Directory.Delete(Releases, True)
    End Sub
End Class

Public Class ToolsUpdateTests
    Implements IClassFixture(Of UpdateServiceFixture)
    Private ReadOnly Fx As UpdateServiceFixture

    Public Sub New(Fx As UpdateServiceFixture)
        Me.Fx = Fx
    End Sub

    ''' <summary>Runs Load_Version and returns the texts Load_Version_Completed raised within the wait.</summary>
    Private Function Load_Version(Update As Update_Sytetia, Optional Wait_ms As Integer = 20000) As List(Of String)
        Dim Texts As New List(Of String), Done As New Threading.ManualResetEventSlim
        AddHandler Update.Load_Version_Completed, Sub(Text)
                                                      Texts.Add(Text)
                                                      Done.Set()
                                                  End Sub
        Update.Load_Version()
        Done.Wait(Wait_ms)
        Return Texts
    End Function

    <Fact>
    Public Sub Load_Version_Gives_The_Newer_Version_Else_Nothing()
        Fx.Release("Shop_1.0.9.0.zip", 10)
        Fx.Release("Shop_1.2.3.4.zip", 10)
        Assert.Equal({"نسخه جدید 1.2.3.4"}, Load_Version(New Update_Sytetia("Shop", "1.2.0.15")))
        Assert.Equal({CStr(Nothing)}, Load_Version(New Update_Sytetia("Shop", "1.2.3.4")))
    End Sub

    <Fact>
    Public Sub Load_Version_Sends_No_Request_When_The_Host_Does_Not_Answer()
        ' 0.0.0.0 is no host a ping reaches (Ping refuses it, so the check finds no answer); whether a request
        ' goes out anyway is seen on the class's own proxy, whose completed event a sent request raises.
        Fx.Release("Shop_1.2.3.4.zip", 10)
        Fx.Point_Setting("0.0.0.0")
        Dim Update As New Update_Sytetia("Shop", "1.0.0.0")
        Fx.Point_Setting("127.0.0.1")
        Dim Proxy As WSDL_Update.Check_Update = GetType(Update_Sytetia).GetField("WSDL_Update", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Update)
        Dim Sent As Boolean
        AddHandler Proxy.Get_VersionCompleted, Sub(s, e) Sent = True
        Assert.Empty(Load_Version(Update, 3000))
        Assert.False(Sent)
    End Sub

    ''' <summary>Runs the action while closing each message box it shows, and returns the boxes' texts.</summary>
    Private Function Answer_Boxes(Action As Action) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Closer As New Timer With {.Interval = 50}
        AddHandler Closer.Tick, Sub()
                                    For Each Box In Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        Texts.Add(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box))
                                        Box.Close()
                                    Next
                                End Sub
        Closer.Start()
        Try
            Action()
        Finally
            Closer.Dispose()
        End Try
        Return Texts
    End Function

    ''' <summary>Form_Update's download folder: Update beside ERP.Tools.dll (xunit runs a shadow copy of it).</summary>
    Private ReadOnly Update_Folder As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Form_Update).Assembly.Location), "Update")

    ''' <summary>A Form_Update for the product, shown, that has asked the service for its version.</summary>
    Private Function Checked_Form(Product As String) As Form_Update
        Dim Form As New Form_Update(Product, "1.9.0.0", "1403/01/01")
        Form.Show()
        Ctl(Of Button)(Form, "Cmd_Check").PerformClick()
        Return Form
    End Function

    <Fact>
    Public Sub Form_Update_Shows_The_Newer_Version_And_Downloads_It_With_Progress()
        Dim Release As String = Fx.Release("Till_2.0.0.1.bin", 100000)
        Dim Form As Form_Update = Checked_Form("Till")
        Dim Server As UC_TextBox = Ctl(Of UC_TextBox)(Form, "TXT_Server")
        Assert.Equal("2.0.0.1", Server.Value)
        Assert.Equal(Drawing.Color.Red, Server.BackColor)
        Dim Progress As New List(Of Integer), Bar As ProgressBar = Ctl(Of ProgressBar)(Form, "ProgressBar1")
        AddHandler Ctl(Of Label)(Form, "lblProgress").TextChanged, Sub() Progress.Add(Bar.Value)
        Dim Local As String = IO.Path.Combine(Update_Folder, "2_0_0_1__Till_2.0.0.1.bin")
        IO.File.Delete(Local)
        Assert.Equal({"دانلود فایل کامل شد"}, Answer_Boxes(Sub() Ctl(Of Button)(Form, "CmdUpdate").PerformClick()))
        Assert.Equal(100000, Bar.Maximum)
        Assert.True(Progress.Count > 2)
        Assert.Equal(100000, Progress.Last())
        Assert.Equal(IO.File.ReadAllBytes(Release), IO.File.ReadAllBytes(Local))
        Assert.True(Ctl(Of Button)(Form, "cmd_Install").Visible)
        Form.Dispose()
    End Sub

    <Fact>
    Public Sub Form_Update_Exit_During_The_Download_Cancels_It()
        Fx.Release("Kiosk_2.0.0.1.bin", 4000000)
        Dim Local As String = IO.Path.Combine(Update_Folder, "2_0_0_1__Kiosk_2.0.0.1.bin")
        IO.File.Delete(Local)
        Dim Form As Form_Update = Checked_Form("Kiosk")
        Dim Exit_Button As Button = Ctl(Of Button)(Form, "CmdExit")
        AddHandler Ctl(Of Label)(Form, "lblProgress").TextChanged, Sub() Exit_Button.PerformClick()
        Assert.Empty(Answer_Boxes(Sub() Ctl(Of Button)(Form, "CmdUpdate").PerformClick()))
        Assert.True(Form.IsDisposed)
        Assert.False(IO.File.Exists(Local))
    End Sub

    <Fact>
    Public Sub Form_Update_Failed_Download_Shows_Why()
        Dim Release As String = Fx.Release("Desk_2.0.0.1.bin", 10)
        Dim Form As Form_Update = Checked_Form("Desk")
        IO.File.Delete(Release)
        Assert.Contains("(404) Not Found", Assert.Single(Answer_Boxes(Sub() Ctl(Of Button)(Form, "CmdUpdate").PerformClick())))
        Assert.False(Ctl(Of Button)(Form, "cmd_Install").Visible)
        Form.Dispose()
    End Sub
End Class

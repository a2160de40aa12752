' Checks a web service for a newer release of a named program and reports the result through the
' Load_Version_Completed event. Load_Version pings the service host, then starts an asynchronous
' request, and the completion handler compares the two versions before raising the event.
Imports System.Web.Services.Protocols
Public Class Update_Sytetia
    Dim Soft_Name As String
    Dim MyVersion As String
    Dim Result_Version As String
    Public Event Load_Version_Completed(ByVal Result_Version As String)
    Dim Down_Link As String = ""

    Dim handlerAttached As Boolean = False

    Dim WSDL_Update As New WSDL_Update.Check_Update
    Public Sub New(ByVal Soft_Name As String, ByVal MyVersion As String)
        Me.Soft_Name = Soft_Name
        Me.MyVersion = MyVersion
    End Sub
    Public Sub Load_Version()
        Try
            Dim URL As New Uri(WSDL_Update.Url)
            ' When the host cannot be reached, the method returns and no event is raised.
            If ERP.Public.Public_Main.CheckForInternetConnection_Ping(URL.Host) = False Then Exit Sub
            Load_VersionAsync(Soft_Name, Down_Link)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Load_VersionAsync(ByVal Soft_Name As String,
                     ByVal Down_Link As String)
        Try
            ' The flag keeps the handler attached only once, so repeated checks raise one event
            ' per reply.
            If Not handlerAttached Then
                AddHandler WSDL_Update.Get_VersionCompleted, AddressOf _Load_Version_Completed
                handlerAttached = True
            End If
            WSDL_Update.Get_VersionAsync(Soft_Name, Down_Link)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub _Load_Version_Completed(ByVal sender As Object,
                    ByVal e As WSDL_Update.Get_VersionCompletedEventArgs)
        Try
            Result_Version = e.Result
            Down_Link = e.Down_Link
            ' The event carries a fixed text prefix plus the version only when the remote version
            ' is greater; an equal or older version gives Nothing.
            If ERP.Public.Public_Main.Version_Format(Result_Version) > ERP.Public.Public_Main.Version_Format(MyVersion) Then
                RaiseEvent Load_Version_Completed("نسخه جدید " + Result_Version)
            Else
                Down_Link = Nothing
                RaiseEvent Load_Version_Completed(Nothing)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class

' Stands in for Microsoft SQL Server: a TDS server on 127.0.0.1 that keeps each database as a SQLite file in a data folder.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

Public Class Program
    Public Data_Folder As String
    Public User As String
    Public Password As String

    ''' <summary>SqlServer.exe PORT DATA_FOLDER USER PASSWORD [SCHEMA.sql DATABASE...]: each named database missing from the folder is made from the schema.</summary>
    Public Shared Function Main(ByVal Args As String()) As Integer
        If Args.Length < 4 Then
            Console.Error.WriteLine("usage: SqlServer.exe PORT DATA_FOLDER USER PASSWORD [SCHEMA.sql DATABASE...]")
            Return 2
        End If
        Dim Server As New Program With {.Data_Folder = Path.GetFullPath(Args(1)), .User = Args(2), .Password = Args(3)}
        Directory.CreateDirectory(Server.Data_Folder)
        For i As Integer = 5 To Args.Length - 1
            If Server.File_Of(Args(i)) Is Nothing Then Server.Create(Args(i), File.ReadAllText(Args(4)))
        Next
        Dim Listener As New TcpListener(IPAddress.Loopback, CInt(Args(0)))
        Listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & Args(0))
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient
            Dim Session As New Tds_Session(Client, Server)
            Dim T As New Threading.Thread(AddressOf Session.Run) With {.IsBackground = True}
            T.Start()
        Loop
    End Function

    ''' <summary>The SQLite file of a database (names compare without case), Nothing when it doesn't exist.</summary>
    Public Function File_Of(ByVal Name As String) As String
        For Each F In Directory.GetFiles(Data_Folder, "*.mdf")
            If String.Equals(Path.GetFileNameWithoutExtension(F), Name, StringComparison.OrdinalIgnoreCase) Then Return F
        Next
        Return Nothing
    End Function

    Public Function Open(ByVal Name As String) As Database
        If Name.ToLower = "master" Then Return New Database("master", ":memory:")
        Dim F As String = File_Of(Name)
        If F Is Nothing Then Throw New SqlError(4060, "Cannot open database """ & Name & """ requested by the login. The login failed.")
        Return New Database(Name, F)
    End Function

    ''' <summary>A new database: its file, then each batch of the schema script (batches end at GO lines).</summary>
    Public Sub Create(ByVal Name As String, ByVal Schema As String)
        Dim F As String = Path.Combine(Data_Folder, Name & ".mdf")
        Dim Db As New Database(Name, F)
        Try
            For Each Batch In Regex.Split(Schema, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                Db.Execute(Batch, Nothing, New List(Of Statement_Result))
            Next
            Db.Close()
        Catch
            Db.Close()
            File.Delete(F)
            Throw
        End Try
    End Sub
End Class

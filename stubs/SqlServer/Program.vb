' Stands in for Microsoft SQL Server: a TDS server on 127.0.0.1 that keeps each database as a SQLite file in a data folder.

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

    ''' <summary>The SQLite file of a database (names compare without case; an attached one's .attach file names it), Nothing when it doesn't exist.</summary>
    Public Function File_Of(ByVal Name As String) As String
        For Each F In Directory.GetFiles(Data_Folder)
            If Not String.Equals(Path.GetFileNameWithoutExtension(F), Name, StringComparison.OrdinalIgnoreCase) Then Continue For
            If F.EndsWith(".mdf") Then Return F
            If F.EndsWith(".attach") Then Return File.ReadAllText(F)
        Next
        Return Nothing
    End Function

    Public Function Open(ByVal Name As String) As Database
        If Name.ToLower = "master" Then Return New Database("master", ":memory:", Me)
        Dim F As String = File_Of(Name)
        If F Is Nothing Then Throw New SqlError(4060, "Cannot open database """ & Name & """ requested by the login. The login failed.")
        Return New Database(Name, F, Me)
    End Function

    ''' <summary>BACKUP DATABASE ... TO DISK = file WITH INIT: the database written to that file (replacing it).</summary>
    Public Sub Backup(ByVal Name As String, ByVal Target As String)
        Dim F As String = File_Of(Name)
        If F Is Nothing Then Throw New SqlError(911, "Database '" & Name & "' does not exist. Make sure that the name is entered correctly.")
        If File.Exists(Target) Then File.Delete(Target)
        Dim Db As New Database(Name, F, Me)
        Try
            Db.Run_Plain("VACUUM INTO '" & Target.Replace("'", "''") & "'")
        Finally
            Db.Close()
        End Try
    End Sub

    ''' <summary>sp_attach_db: the data file becomes the named database, where it lies.</summary>
    Public Sub Attach(ByVal Name As String, ByVal Data_File As String)
        If File_Of(Name) IsNot Nothing Then Throw New SqlError(1801, "Database '" & Name & "' already exists. Choose a different database name.")
        If Not File.Exists(Data_File) Then Throw New SqlError(5120, "Unable to open the physical file """ & Data_File & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        File.WriteAllText(Path.Combine(Data_Folder, Name & ".attach"), Path.GetFullPath(Data_File))
    End Sub

    ''' <summary>A new database: its file, then each batch of the schema script (batches end at GO lines).</summary>
    Public Sub Create(ByVal Name As String, ByVal Schema As String)
        Dim F As String = Path.Combine(Data_Folder, Name & ".mdf")
        Dim Db As New Database(Name, F, Me)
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

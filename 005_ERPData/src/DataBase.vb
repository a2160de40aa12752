Imports ERP.[Public]
Imports System.Threading
Imports System.Text
Imports System.Xml

''' <summary>
''' Holds the connection settings and the one shared connection, Con, that every query method uses.
''' Each query method first calls Check_Open_Data, then runs its command on Con. On failure it calls
''' Error_Data, and a True result sends it back to run the same work again.
''' </summary>
Public Class DataBase
    ''' <summary>
    ''' Seconds, appended as Timeout= to the connection string in Database_Open. The query methods
    ''' copy Con.ConnectionTimeout into CommandTimeout, so with the default of 300 each of those
    ''' commands may also run up to 300 seconds.
    ''' </summary>
    Property ConectionTimeOut As Integer = 300
    ''' <summary>
    ''' Load_Server_Dir fills the db_ fields from the settings line. Dir_Sys is the base folder for
    ''' the settings file and the error log; when it is defaulted it ends with a backslash.
    ''' </summary>
    Public db_ServerName, db_UserName, db_Password, db_Name, Dir_Sys As String
    ''' <summary>
    ''' Key handed to PM_DecryptStr to turn the third settings field into db_Password.
    ''' </summary>
    Property Encript_DB_Pass As String = "DB_PASSWORD_KEY_PLACEHOLDER"
    ''' <summary>
    ''' Database_Open assigns a new connection here on every call, before trying to open it. After a
    ''' failed open, Con therefore holds an unopened connection, and the next Check_Open_Data sees
    ''' it as not open.
    ''' </summary>
    Public Con As SqlClient.SqlConnection
    ''' <summary>
    ''' When set, Load_Server_Dir parses this text instead of the settings file. It uses the same
    ''' comma layout, but double quotes are not stripped from it.
    ''' </summary>
    Public SaveSettingData As String
    ''' <summary>
    ''' نام فایل لاگ خطای برنامه
    ''' </summary>
    Public E_Error As Public_Error = New Public_Error(Nothing)


    ''' <summary>
    ''' Scans the whole file and matches each line against "Identifier:" without regard to case. The
    ''' loop never exits early, so when several lines match, the last one wins. The value starts
    ''' Identifier.Length + 2 characters in, skipping the colon and one more character. For example,
    ''' "Server" and the line "server: db1" give Substring(8) = "db1".
    ''' </summary>
    Function GetSettingItem(ByVal File As String, ByVal Identifier As String) As String
        ' Reads an identifer from the setting file. Returns an empty string if not
        ' found.

        Dim SR As New IO.StreamReader(File)

        GetSettingItem = ""
        Do While SR.Peek <> -1
            Dim sLine As String = SR.ReadLine
            If sLine.ToLower.StartsWith(Identifier.ToLower & ":") Then
                GetSettingItem = sLine.Substring(Identifier.Length + 2)
            End If
        Loop

    End Function
    ''' <summary>
    ''' Gets one settings line, from SaveSettingData or else from the last line of
    ''' Web_Server_Setting.ini. It splits that line as server,user,encrypted password,database and
    ''' stores the parts in the db_ fields, decrypting the password. Any runtime error returns False
    ''' through L0.
    ''' </summary>
    Public Function Load_Server_Dir() As Boolean
        Dim Inf As String = Nothing
        ' From here on, every runtime error jumps to L0 and returns False. That includes a missing
        ' file and a line with fewer than four comma-separated fields, where ss(3) is out of
        ' range.
        On Error GoTo L0
        Dim S As String
        Dim ss() As String
        If SaveSettingData Is Nothing Then
            If Dir_Sys = Nothing Then Dir_Sys = My.Application.Info.DirectoryPath & "\"
            E_Error.Dir_Error = Dir_Sys & "\Error\Error.Log"
            ' File number 100 is opened for shared read access.
            FileOpen(100, Dir_Sys & "Web_Server_Setting.ini", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            Do While EOF(100) = False
                ' Each line overwrites S, so only the last line of the file is kept, with its
                ' double quotes removed.
                S = LineInput(100)
                S = Replace((S), Chr(34), "")
            Loop
            FileClose(100)
        Else
            S = SaveSettingData
        End If

        ' Example: "srv:1433,user1,XYZ,ERPDB" gives server "srv:1433", user "user1", the decrypted
        ' form of "XYZ" as the password, and database "ERPDB". Later, every ":" in the server
        ' becomes "," to match SqlClient's host,port form.
        ss = Split(S, ",")
        Inf = ss(0)
        db_UserName = ss(1)
        db_Password = ss(2)
        db_Name = ss(3)
        db_Password = Public_Main.PM_DecryptStr(db_Password, Encript_DB_Pass)
        db_ServerName = Trim(Inf)
        Dim S2() As String = Split(Trim(Inf), "\")
        Return True
L0:
        Return False
    End Function

    ''' <summary>
    ''' Maps the start-up checks to codes. It returns -1 when the settings file is missing, -2 when
    ''' the settings can't be parsed, -4 when SQL Server reports "Cannot open database", -3 for any
    ''' other open failure and 0 on success. Database_Open uses db_Name from the settings in place
    ''' of DataBaseName.
    ''' </summary>
    Public Function Check_First(ByVal DataBaseName As String) As Integer
        Dim res As Boolean
        If Dir_Sys = Nothing Then Dir_Sys = My.Application.Info.DirectoryPath & "\"
        E_Error.Dir_Error = Dir_Sys & "\Error\Error.Log"
        If Not IO.File.Exists(Dir_Sys & "Web_Server_Setting.ini") Then Return -1
        If Load_Server_Dir() = False Then Return -2
        ' Database_Open sets res through its ByRef parameter; True means the server answered with
        ' error 4060.
        If Database_Open(DataBaseName, Nothing, res) = False Then
            If res Then
                Return -4
            Else
                Return -3
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Connects to master with the SQL login and runs sp_attach_db. The database name and both file
    ''' paths go in as parameters. If the first attempt fails with an "Unable to open the physical
    ''' file" message, it repeats the same command once using Windows integrated security. Every
    ''' other failure is logged and returns False.
    ''' </summary>
    Public Function AttachDatabase(ByVal Data_File As String, ByVal Log_File As String) As Boolean
        Dim SS As String = Nothing
        Dim SQL_Connection As SqlClient.SqlConnection
        Try

            SS &= "IF not EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = '" & db_Name & "') " & vbCrLf
            SS = " exec sp_attach_db @dbname = @DB_Name," & _
                "@filename1 = @Data_File, " & _
                "@filename2 = @Log_File"


            ' the Connection String
            Dim strUserPass As String = ";User ID='" & db_UserName & "';Password='" & db_Password & "';Persist Security Info=True" & "" & _
            ";Integrated Security=False"


            ' Attaching runs in master, because the target database isn't available yet.
            SQL_Connection = New SqlClient.SqlConnection("Data Source=" & Replace(db_ServerName, ":", ",") & ";Initial Catalog=master " & strUserPass)
            SQL_Connection.Open()

            Dim Sql_Command As New SqlClient.SqlCommand(SS, SQL_Connection)
            Sql_Command.Parameters.AddWithValue("@DB_Name", db_Name)
            Sql_Command.Parameters.AddWithValue("@Data_File", Data_File)
            Sql_Command.Parameters.AddWithValue("@Log_File", Log_File)
            Sql_Command.ExecuteNonQuery()
            Return True
        Catch SqlError As SqlClient.SqlException

            ' The message test compares only the first 30 characters, "Unable to open the physical
            ' fi". Any other SqlException goes straight to logging.
            If SqlError.ErrorCode = &H80131904 And _
                   Left(SqlError.Message, 30) = Left("Unable to open the physical file ", 30) Then
                ' The fallback differs only in authentication. It connects as the Windows identity
                ' of the running process instead of db_UserName/db_Password.
                SQL_Connection = New SqlClient.SqlConnection("Data Source=" & Replace(db_ServerName, ":", ",") & "; Initial Catalog=master; Persist Security Info=True;Integrated Security=true ")
                Try
                    SQL_Connection.Open()
                    Dim Sql_Command As New SqlClient.SqlCommand(SS, SQL_Connection)
                    Sql_Command.Parameters.AddWithValue("@DB_Name", db_Name)
                    Sql_Command.Parameters.AddWithValue("@Data_File", Data_File)
                    Sql_Command.Parameters.AddWithValue("@Log_File", Log_File)
                    Sql_Command.ExecuteNonQuery()
                    Return True
                Catch SqlError2 As SqlClient.SqlException
                    E_Error.Error_Log(SqlError, "AttachDatabase", "AttachDatabase: " & db_ServerName & ":" & db_Name)
                    Return False
                End Try
            End If
            E_Error.Error_Log(SqlError, "AttachDatabase", "AttachDatabase: " & db_ServerName & ":" & db_Name)
            Return False


        End Try

    End Function

    ''' <summary>
    ''' Loads the settings first if no server is known yet. The dbDataBase argument is replaced by
    ''' db_Name, so the database opened is always the configured one. The connection uses the SQL
    ''' login and enables MultipleActiveResultSets, which lets several commands share Con at once.
    ''' Returns True once Con is open.
    ''' </summary>
    Public Function Database_Open(Optional ByVal dbDataBase As String = Nothing, Optional ByVal Form_Name As String = Nothing, Optional ByRef IS_Attach_Error As Boolean = False) As Boolean
        E_Error.Dir_Error = Dir_Sys & "\Error\Error.Log"
        If db_ServerName = Nothing Then
            If Load_Server_Dir() = False Then Return False
        End If
        Dim Connection_String As String

        ' Writes an OPEN_DB entry to the error log on every call, including successful ones.
        E_Error.Error_Log("OPEN_DB", "Open_DB", "DB_Name:" & db_Name)
        dbDataBase = db_Name
        ' An empty database name in the settings ends the call before any connection is attempted.
        If dbDataBase = Nothing Then Return False
        Try

            Connection_String = "Data Source=" & Replace(db_ServerName, ":", ",") & ";" & _
            "Initial Catalog=" & dbDataBase & ";" & _
             "User ID='" & db_UserName & "';Password='" & db_Password & "';Persist Security Info=True;Integrated Security=False" & ";MultipleActiveResultSets=true" & " ; " & _
        "Timeout=" & ConectionTimeOut

            Con = New SqlClient.SqlConnection(Connection_String)
            Con.Open()
            db_Name = dbDataBase
            Return True
        Catch SqlError As SqlClient.SqlException

            If Left(SqlError.Message, 50) = Left("A network-related or instance-specific error occurred while establishing a connection to SQL Server. The server ", 50) Then
            End If
            E_Error.Error_Log(SqlError, Form_Name, "Mdl_D_Open_First: " & db_ServerName & ":" & dbDataBase)
            ' 4060 is SQL Server's "Cannot open database requested by the login" error. When both
            ' the number and the message prefix match, IS_Attach_Error is set for Check_First,
            ' which reports it as -4.
            If SqlError.Number = 4060 And _
                  Left(SqlError.Message, 20) = "Cannot open database" Then
                IS_Attach_Error = True
                Return False
            End If

            Return False
        End Try
    End Function
    ''' <summary>
    ''' Decides whether a failing caller should retry. It returns True only for the
    ''' closed-connection message when Database_Open then succeeds. SqlException and every other
    ''' exception are logged and give False.
    ''' </summary>
    Private Function Error_Data(ByVal Form_Name As String, ByVal ErrorObj As Exception, Optional ByVal isMSGError As Boolean = True) As Boolean
        Console.WriteLine(ErrorObj.Message)
        If ErrorObj Is Nothing Then
            E_Error.Error_Log(Form_Name, "Error_Data", "UnKnown Error")
            ' Nothing converts to False for a Boolean function, so callers do not retry.
            Return Nothing
        End If
        If TypeOf (ErrorObj) Is SqlClient.SqlException Then
            E_Error.Error_Log(ErrorObj, Form_Name, "Error_Data")
            Return False
        End If

        ' Only an exact match of this English text triggers a reconnect; any other wording falls
        ' through to plain logging.
        If ErrorObj.Message = "ExecuteNonQuery requires an open and available Connection. The connection's current state is closed." Then
            E_Error.Error_Log(ErrorObj, Form_Name, "Error_Data")
            ' A successful reopen makes the caller jump back to its Retry point and rerun the
            ' whole command.
            Return Database_Open(db_Name)
        End If
        E_Error.Error_Log(ErrorObj, Form_Name, "Error_Data")
        Return False


    End Function

    ''' <summary>
    ''' Opens a connection when Con has never been set, or when its state is neither Open nor
    ''' Connecting, for example Closed or Broken. For Connecting it waits 50 ms and returns True
    ''' without checking the state again.
    ''' </summary>
    Public Function Check_Open_Data() As Boolean
        If Con Is Nothing Then
            Return Database_Open()
        End If
        Select Case Con.State
            Case ConnectionState.Open
                Return True
            Case ConnectionState.Connecting
                Thread.Sleep(50)
                Return True

        End Select
        Return Database_Open()
    End Function

    ''' <summary>
    ''' Runs a SELECT and returns its rows in a new DataTable assigned to the caller's variable. The
    ''' query text is passed through PM_ConvertCharArabicToPersian; parameter values are not. On an
    ''' exception it writes the debug logs and asks Error_Data whether to retry. Otherwise it stores
    ''' the exception in ErrorObject and returns False.
    ''' </summary>
    Public Function Open_Data_Table(ByVal Form_Name As String, ByRef Data_Table As DataTable, ByVal QueryString As String, ByVal Params As Data_ParametrCollection, Optional ByRef ErrorObject As Exception = Nothing) As Boolean

Retry:
        Try
            If Check_Open_Data() = False Then GoTo Close_Err
            Dim SQL_Command As New SqlClient.SqlCommand()
            SQL_Command.CommandType = CommandType.Text
            SQL_Command.CommandText = Public_Main.PM_ConvertCharArabicToPersian(QueryString)
            If Not (Params Is Nothing) Then
                If Not (Params.Params Is Nothing) Then
                    For Each Item In Params.Params
                        SQL_Command.Parameters.Add(Item.To_SQL_Paramter)
                    Next
                Else
                End If
            End If
            SQL_Command.Connection = Con
            ' Per-command timeout equals the connection's Timeout= value, i.e. ConectionTimeOut.
            SQL_Command.CommandTimeout = Con.ConnectionTimeout
            Dim Adabter As New SqlClient.SqlDataAdapter(SQL_Command)
            ' The caller's table is replaced only once execution reaches this point. An earlier
            ' failure leaves the caller's variable as it was.
            Data_Table = New DataTable()
            Dim OP As Boolean = True
            ' Logs the statement and its parameters before running it, so Error_Last_SQL.Log also
            ' collects queries that succeed, as long as Params isn't Nothing.
            Call Debug_Log_SQL(QueryString, Params)
            Adabter.Fill(Data_Table)
            Adabter.Dispose()

            Return True

        Catch ex As Exception
            Call Debug_SQL(QueryString, Params)
            ' Retry re-enters the Try block, which calls Check_Open_Data again and rebuilds the
            ' command from scratch.
            If Error_Data(Form_Name, ex) Then GoTo Retry

            ErrorObject = ex

            GoTo Close_Err
        End Try
Close_Err:
        Return False
    End Function
    ''' <summary>
    ''' Works like the DataTable overload, but fills the caller's existing DataSet instead of
    ''' creating a new container, and skips Debug_Log_SQL. With no table name given, Fill puts the
    ''' rows in the adapter's default "Table" table.
    ''' </summary>
    Public Function Open_Data_Table(ByVal Form_Name As String, ByVal QueryString As String, ByRef Data_Set As DataSet, ByVal Params As Data_ParametrCollection, Optional ByRef ErrorObject As Exception = Nothing) As Boolean

Retry:
        Try
            If Check_Open_Data() = False Then GoTo Close_Err
            Dim SQL_Command As New SqlClient.SqlCommand()
            SQL_Command.CommandType = CommandType.Text
            SQL_Command.CommandText = Public_Main.PM_ConvertCharArabicToPersian(QueryString)
            If Not (Params Is Nothing) Then
                If Not (Params.Params Is Nothing) Then
                    For Each Item In Params.Params
                        SQL_Command.Parameters.Add(Item.To_SQL_Paramter)
                    Next
                Else
                End If
            End If
            SQL_Command.Connection = Con
            SQL_Command.CommandTimeout = Con.ConnectionTimeout
            Dim Adabter As New SqlClient.SqlDataAdapter(SQL_Command)
            Adabter.Fill(Data_Set)
            Adabter.Dispose()
            Return True

        Catch ex As Exception
            Call Debug_SQL(QueryString, Params)
            If Error_Data(Form_Name, ex) Then GoTo Retry

            ErrorObject = ex

            GoTo Close_Err
        End Try
Close_Err:
        Return False
    End Function

    ''' <summary>
    ''' Runs a statement with ExecuteScalar and reports success as the return value. A statement
    ''' whose trimmed text starts with INSERT, in any case, gets "; SELECT SCOPE_IDENTITY()"
    ''' appended, so ID_IDENTITY receives the new identity. For other statements, ID_IDENTITY gets
    ''' the first column of the first row returned, if any.
    ''' </summary>
    Public Function SQL_ExecuteNonquery(ByVal Form_Name As String, ByVal QueryString As String, ByVal Params As Data_ParametrCollection, Optional ByRef ID_IDENTITY As Double = Nothing, Optional ByRef ErrorObject As Exception = Nothing) As Boolean
Retry:
        Try
            If Check_Open_Data() = False Then GoTo Close_Err

            Dim Str_SQL_Tmp As String
            If LTrim(QueryString).ToUpper.StartsWith("INSERT") Then
                ' Example: "insert into T(A) values(@A)" becomes that text, a line break, and " ;
                ' SELECT SCOPE_IDENTITY() ". If the new row's identity is 57, ID_IDENTITY becomes
                ' 57.
                Str_SQL_Tmp = Public_Main.PM_ConvertCharArabicToPersian(QueryString) & vbCrLf & " ; SELECT SCOPE_IDENTITY() "
            Else

                Str_SQL_Tmp = Public_Main.PM_ConvertCharArabicToPersian(QueryString)
            End If

            Dim SQL_Command As New SqlClient.SqlCommand()
            SQL_Command.CommandType = CommandType.Text
            SQL_Command.CommandText = Str_SQL_Tmp
            If Not (Params Is Nothing) Then

                If Not (Params.Params Is Nothing) Then
                    For Each Item In Params.Params
                        SQL_Command.Parameters.Add(Item.To_SQL_Paramter)
                    Next
                Else
                End If
            End If
            SQL_Command.Connection = Con
            SQL_Command.CommandTimeout = Con.ConnectionTimeout


            ' The scalar passes through PM_Null_Load and then CDbl before it reaches ID_IDENTITY.
            ID_IDENTITY = CDbl(Public_Main.PM_Null_Load(SQL_Command.ExecuteScalar))
            SQL_Command.Dispose()
            SQL_Command = Nothing

            Return True
        Catch ex As Exception

            Call Debug_SQL(QueryString, Params)
            If Error_Data(Form_Name, ex) Then GoTo Retry
            ErrorObject = ex

            GoTo Close_Err
        End Try
Close_Err:
        ' Nothing converts to False for this Boolean result.
        Return Nothing
    End Function
    ''' <summary>
    ''' Appends the failing statement to two files in the error log's folder. Error_Last_Obj.Log
    ''' gets a timestamp, the text and a "type : name : value" line per parameter.
    ''' Error_Last_SQL.Log gets the text plus a Declare line per parameter, so the batch can be
    ''' re-run by hand. Every error inside is swallowed, and files 98 and 99 are always closed.
    ''' </summary>
    Public Sub Debug_SQL(ByVal CommandText As String, ByVal Params As Data_ParametrCollection)
        Try
            ' With an empty collection the loop below simply writes no parameter lines.
            If Params Is Nothing Then Params = New Data_ParametrCollection

            Dim Path_File As String = New IO.FileInfo(E_Error.Dir_Error).Directory.FullName & "\Error_Last_Obj.Log"
            Dim Path_SQL As String = New IO.FileInfo(E_Error.Dir_Error).Directory.FullName & "\Error_Last_SQL.Log"
            FileOpen(98, Path_SQL, OpenMode.Append)
            FileOpen(99, Path_File, OpenMode.Append)
            ' VB's WriteLine writes strings inside double quotes, so each logged line appears
            ' quoted in the files.
            WriteLine(99, Now)
            WriteLine(98, CommandText)
            WriteLine(99, CommandText)
            If Not (Params Is Nothing) Then
                If Not (Params.Params Is Nothing) Then
                    For Each Item In Params.Params
                        Dim Obj = Public_Main.PM_Null_Load(Item.Value)
                        If Obj Is Nothing Then Obj = ""
                        WriteLine(99, Item.DataType & "  : " & Item.ParametrName & "   :" & Obj.ToString)
                        ' The value is always written inside single quotes, whatever its type. A
                        ' parameter @Id with value 5 becomes "Declare @Id AS <type> = '5'".
                        WriteLine(98, "Declare " & Item.ParametrName & " AS " & Item.DataType.ToString & " = '" & Obj.ToString & "'")
                    Next
                Else
                End If
            End If
        Catch ex As Exception
            FileClose(98)
            FileClose(99)
        Finally

            FileClose(98)
            FileClose(99)

        End Try
    End Sub
    ''' <summary>
    ''' Appends the statement and one Declare line per parameter to Error_Last_SQL.Log. It writes
    ''' nothing when Params is Nothing. Errors are swallowed and file 98 is closed in every case.
    ''' </summary>
    Public Sub Debug_Log_SQL(ByVal CommandText As String, ByVal Params As Data_ParametrCollection)
        Try

            If Params Is Nothing Then Exit Sub

            Dim Path_SQL As String = New IO.FileInfo(E_Error.Dir_Error).Directory.FullName & "\Error_Last_SQL.Log"
            FileOpen(98, Path_SQL, OpenMode.Append)
            WriteLine(98, CommandText)
            If Not (Params Is Nothing) Then
                If Not (Params.Params Is Nothing) Then
                    For Each Item In Params.Params
                        Dim Obj = Public_Main.PM_Null_Load(Item.Value)
                        If Obj Is Nothing Then Obj = ""
                        WriteLine(98, "Declare " & Item.ParametrName & " AS " & Item.DataType.ToString & " = '" & Obj.ToString & "'")
                    Next
                Else
                End If
            End If
        Catch ex As Exception
            FileClose(98)
        Finally
            FileClose(98)

        End Try
    End Sub


    ''' <summary>
    ''' Runs the query through Open_Data_Table and returns column 0 of the first row. The remaining
    ''' columns of that row are appended to Results, which is created if Nothing and never cleared.
    ''' No rows or a failed query return Nothing. Failures inside Open_Data_Table are handled there
    ''' and do not reach ErrorObject here.
    ''' </summary>
    Public Function Find_Data(ByVal Form_Name As String, ByVal SqlString As String, ByVal Params As Data_ParametrCollection, Optional ByRef Results As List(Of Object) = Nothing, Optional ByRef ErrorObject As Exception = Nothing) As Object
        Do
            Try
                Dim Data As New DataTable()
                If Open_Data_Table(Form_Name, Data, SqlString, Params) Then

                    If Data Is Nothing Then Return Nothing
                    If Data.Rows.Count > 0 Then
                        If Results Is Nothing Then Results = New List(Of Object)

                        ' Starts at 1 because column 0 is the return value. For a row (12, 'A',
                        ' 3.5), the call returns 12 and adds 'A' and 3.5 to Results.
                        For i As Integer = 1 To Data.Columns.Count - 1
                            Results.Add(Public_Main.PM_Null_Load(Data.Rows(0)(i)))
                        Next
                        Return Public_Main.PM_Null_Load(Data.Rows(0)(0))
                    End If
                    Return Nothing
                End If
                Return Nothing
            Catch ex As Exception
                ' Continue Do reruns the query after Error_Data reports a successful reconnect.
                If Error_Data(Form_Name, ex) Then Continue Do
                ErrorObject = ex

                Return Nothing
            End Try
            Exit Do
        Loop


        Return Nothing

    End Function

    ''' <summary>
    ''' Fills Rpt_Dataset into the table named Z_Caption, appending to it if it already exists. The
    ''' query text is used as given: no parameters and no character conversion. Because
    ''' CommandTimeout is not set, the SqlCommand default of 30 seconds applies.
    ''' </summary>
    Public Function SQL_Fill_Adaptor(ByVal Form_Name As String, ByRef Rpt_Dataset As DataSet, ByVal QueryString As String, ByVal Z_Caption As String) As Boolean
Retry:
        Try
            If Check_Open_Data() = False Then GoTo Close_Err
            Dim MyData = New SqlClient.SqlDataAdapter With {.SelectCommand = New SqlClient.SqlCommand(QueryString, Con)}

            MyData.Fill(Rpt_Dataset, Z_Caption)
            MyData.Dispose()
            Return True
        Catch ex As Exception
            Call Debug_SQL(QueryString, Nothing)
            If Error_Data(Form_Name, ex) Then GoTo Retry
            GoTo Close_Err
        End Try
Close_Err:
        Return False

    End Function


    ''' <summary>
    ''' Runs BACKUP DATABASE with the database name and target file passed as parameters. WITH INIT
    ''' overwrites any backup sets already in that file. It runs through SQL_ExecuteNonquery, so
    ''' failures are logged under the name "BackUP".
    ''' </summary>
    Public Function BackUp_Data(ByVal sDBFile As String, ByVal sBakDir As String) As Boolean
        Dim S As String
        Dim Params As New Data_ParametrCollection
        Params.Add("@DB_Name", SqlDbType.VarChar, sDBFile, False, 0)
        Params.Add("@Bak_Dir", SqlDbType.VarChar, sBakDir, False, 0)
        S = "BACKUP DATABASE @DB_Name to DISK = @Bak_Dir WITH INIT "
        Return SQL_ExecuteNonquery("BackUP", S, Params)

    End Function

    ''' <summary>
    ''' ذخیره یک تیبل به یک تیبل دلخاه
    ''' </summary>
    ''' <param name="List_Select"> ؟ . *تعیین فیلدهایی که باید ذخیره شوند / عدم تعیین به منزله ذخیره تمامی فیلدها 
    ''' </param>
    Public Function Table_To_SQL(ByVal Form_Name As String, ByVal TableName As String, ByVal MyTable As DataTable, ByVal List_Select As String, ByVal IS_Date_Check As Boolean, Optional ByVal DatabaseName As String = Nothing, Optional ByVal IS_Ident As Boolean = True, Optional ByVal IS_Delete As Boolean = True, Optional ByRef Error_Back As String = Nothing, Optional ByVal Column2 As String = Nothing, Optional ByVal Code_Shobe As Long = 0) As Boolean
        ' Reseeding from the timer makes the random suffix differ between calls. For example,
        ' TableName "Goods" and Rnd 0.42317 give "##Goods42317", a global temp table name.
        Randomize()
        Dim Data_TMP As String = "##" & TableName & CStr(Math.Round(Rnd() * 100000, 0))
        Dim Params As New Data_ParametrCollection
        Dim IErr As SqlClient.SqlException = Nothing
        Params.Add("@Table_Name", SqlDbType.VarChar, TableName, False, 0)
        Params.Add("@Table_TMP", SqlDbType.VarChar, Data_TMP, False, 0)
        Params.Add("@IS_Date", SqlDbType.Bit, IS_Date_Check, False, 0)
        Params.Add("@IS_Ident", SqlDbType.Bit, IS_Ident, False, 0)
        Params.Add("@IS_Delete", SqlDbType.Bit, IS_Delete, False, 0)
        Params.Add("@Column2", SqlDbType.VarChar, Column2, False, 0)
        Params.Add("@Code_Shobe", SqlDbType.Int, Code_Shobe, False, 0)
        Do
            Try
                If Check_Open_Data() = False Then GoTo Close_Err


                ' Joining the table to itself on 1 = 0 returns no rows, so SELECT INTO creates an
                ' empty table with only the List_Select columns. Each column appears twice in the
                ' join, so List_Select should name T2 columns, as "T2.*" does in the other
                ' overloads. DatabaseName is prefixed directly, for example "ERP.dbo." giving
                ' "ERP.dbo.Goods".
                If SQL_ExecuteNonquery(Form_Name, String.Format("Select {0} Into {1} From {3}{2} Inner JOIN {3}{2} as T2 ON 1 = 0 ", List_Select, Data_TMP, TableName, DatabaseName), Nothing, Nothing, IErr) Then

                    ' The bulk copy runs on the same connection that created the temp table. With
                    ' no column mappings, it matches columns by position, so MyTable's column
                    ' order must follow List_Select.
                    Using bulkCopy As New SqlClient.SqlBulkCopy(Con)
                        bulkCopy.DestinationTableName = Data_TMP
                        bulkCopy.WriteToServer(MyTable)
                    End Using
                    ' The server procedure PR_Merg_Sync, prefixed with DatabaseName, receives the
                    ' target and temp table names plus the flags. The method returns True only
                    ' when this call also succeeds.
                    If SQL_ExecuteNonquery(Form_Name, DatabaseName & "PR_Merg_Sync @Table_Name,@Table_TMP,@IS_Date,@IS_Ident,@IS_Delete,@Column2,@Code_Shobe ", Params, Nothing, IErr) Then
                        Return True
                    Else
                        Error_Back = IErr.Message
                        Return False
                    End If

                Else
                    Error_Back = IErr.Message
                    Return False
                End If
            Catch ex As Exception
                Error_Back = ex.Message
                ' Retry sits at the bottom of the Do loop, so the whole sequence runs again with
                ' the same temp table name.
                If Error_Data(Form_Name, ex) Then GoTo Retry

                GoTo Close_Err
            End Try
            Exit Do
Retry:
        Loop
Close_Err:
        Return False

    End Function

    Public Function Table_To_SQL(ByVal Form_Name As String, ByVal TableName As String, ByVal MyTable As DataTable, ByVal SQL_Merg As String, ByVal DatabaseName As String, Optional ByRef Error_Back As String = Nothing) As Boolean
        Randomize()
        Dim Data_TMP As String = "##" & TableName & CStr(Math.Round(Rnd() * 100000, 0))
        Dim Params As New Data_ParametrCollection
        Dim IErr As SqlClient.SqlException = Nothing
        Params.Add("@Table_Name", SqlDbType.VarChar, TableName, False, 0)
        Params.Add("@Table_TMP", SqlDbType.VarChar, Data_TMP, False, 0)
        Do
            Try
                If Check_Open_Data() = False Then GoTo Close_Err

                If SQL_ExecuteNonquery(Form_Name, String.Format("Select {0} Into {1} From {3}{2} Inner JOIN {3}{2} as T2 ON 1 = 0 ", "T2.*", Data_TMP, TableName, DatabaseName), Nothing, Nothing, IErr) Then

                    Using bulkCopy As New SqlClient.SqlBulkCopy(Con)
                        bulkCopy.DestinationTableName = Data_TMP
                        bulkCopy.WriteToServer(MyTable)
                    End Using
                    If SQL_ExecuteNonquery(Form_Name, SQL_Merg.Replace("@TMP@", Data_TMP), Params, Nothing, IErr) Then
                        Return True
                    Else
                        Error_Back = IErr.Message
                        Return False
                    End If

                Else
                    Error_Back = IErr.Message
                    Return False
                End If

            Catch ex As Exception
                Error_Back = ex.Message
                If Error_Data(Form_Name, ex) Then GoTo Retry

                GoTo Close_Err
            End Try
            Exit Do
Retry:
        Loop
Close_Err:
        Return False

    End Function
    ''' <summary>
    ''' The caller chooses TMP_TableName. The method only creates the empty copy of TableName's
    ''' columns and bulk loads MyTable into it; any merge is left to the caller. No database prefix
    ''' is applied.
    ''' </summary>
    Public Function Table_To_SQL(ByVal Form_Name As String, ByVal TableName As String, ByVal MyTable As DataTable, ByVal TMP_TableName As String, Optional ByRef Error_Back As String = Nothing) As Boolean
        Dim Params As New Data_ParametrCollection
        Dim IErr As SqlClient.SqlException = Nothing
        Params.Add("@Table_Name", SqlDbType.VarChar, TableName, False, 0)
        Params.Add("@Table_TMP", SqlDbType.VarChar, TMP_TableName, False, 0)
        Do
            Try
                If Check_Open_Data() = False Then GoTo Close_Err

                If SQL_ExecuteNonquery(Form_Name, String.Format("Select T2.* Into {0} From {1} Inner JOIN {1} as T2 ON 1 = 0 ", TMP_TableName, TableName), Nothing, Nothing, IErr) Then

                    Using bulkCopy As New SqlClient.SqlBulkCopy(Con)
                        bulkCopy.DestinationTableName = TMP_TableName
                        bulkCopy.WriteToServer(MyTable)
                    End Using
                    Return True
                Else
                    Error_Back = IErr.Message
                    Return False
                End If
            Catch ex As Exception
                Error_Back = ex.Message
                If Error_Data(Form_Name, ex) Then GoTo Retry

                GoTo Close_Err
            End Try
            Exit Do
Retry:
        Loop
Close_Err:
        Return False

    End Function
    ''' <summary>
    ''' Rebuilds TableName from scratch. It drops any table of that name found in sys.tables,
    ''' creates it from MyTable's schema and bulk copies all rows in. A failed drop returns False
    ''' without setting Error_Back.
    ''' </summary>
    Public Function Table_To_SQL(ByVal Form_Name As String, ByVal TableName As String, ByVal MyTable As DataTable, Optional ByRef Error_Back As String = Nothing) As Boolean
        Dim Params As New Data_ParametrCollection
        Dim IErr As Exception = Nothing
        Params.Add("@Table_Name", SqlDbType.VarChar, TableName, False, 0)
        Do
            Try
                If Check_Open_Data() = False Then GoTo Close_Err
                Dim QueryString As String = GetCreateTableSql(MyTable, TableName)
                ' The name is looked up through a parameter, and QUOTENAME brackets it before the
                ' dynamic DROP runs.
                If Not SQL_ExecuteNonquery(Form_Name, "Declare @Name Varchar(100) Select @Name = name from sys.tables where name = @Table_Name if isnull(@Name,'') <> '' begin Declare @Drop_SQL nvarchar(300) = 'drop table ' + QUOTENAME(@Name) exec(@Drop_SQL) end ", Params, Nothing, Nothing) Then Return False

                If SQL_ExecuteNonquery(Form_Name, QueryString, Params, Nothing, IErr) Then
                    Using bulkCopy As New SqlClient.SqlBulkCopy(Con)
                        bulkCopy.DestinationTableName = TableName
                        bulkCopy.WriteToServer(MyTable)
                    End Using
                    Return True
                Else
                    Error_Back = IErr.Message
                    Return False
                End If

            Catch ex As Exception
                Error_Back = ex.Message
                If Error_Data(Form_Name, ex) Then GoTo Retry

                GoTo Close_Err
            End Try
            Exit Do
Retry:
        Loop
Close_Err:
        Return False

    End Function
    ''' <summary>
    ''' Builds the CREATE TABLE text for GetCreateTableSql's caller from the DataTable schema. Each
    ''' column's .NET type is mapped to a SQL type, with IDENTITY for auto-increment columns and NOT
    ''' NULL where nulls aren't allowed. The primary key, if any, is added as a table constraint.
    ''' Default values are emitted as separate ALTER TABLE statements after the CREATE.
    ''' </summary>
    Public Function GetCreateTableSql(ByVal table As DataTable, ByVal TableName As String) As String

        Dim t As StringBuilder = New StringBuilder()

        Dim constraints As StringBuilder = New StringBuilder()
        t.AppendFormat("CREATE TABLE [{0}] (", TableName)


        For iCtr As Integer = 0 To table.Columns.Count - 1

            ' AllowInt marks numeric columns. IS_Date stays True for every type except DateTime,
            ' and the two flags select the default-value form below.
            Dim AllowInt As Boolean = False
            Dim IS_Date As Boolean = True
            t.AppendFormat(vbLf + vbTab + "[{0}]", table.Columns(iCtr).ColumnName)

            Select Case table.Columns(iCtr).DataType.ToString().ToUpper()

                Case "SYSTEM.INT16"

                    t.Append(" smallint")
                    AllowInt = True

                Case "SYSTEM.INT32"

                    t.Append(" int")
                    AllowInt = True

                Case "SYSTEM.INT64"

                    t.Append(" bigint")
                    AllowInt = True

                Case "SYSTEM.DATETIME"

                    t.Append(" datetime")
                    IS_Date = False

                Case "SYSTEM.STRING"

                    ' MaxLength -1 means unlimited in a DataColumn and is mapped to varchar(4000);
                    ' unmapped types use 5000 instead.
                    t.AppendFormat(" varchar({0}) ", IIf(table.Columns(iCtr).MaxLength() = -1, 4000, table.Columns(iCtr).MaxLength()))

                Case "SYSTEM.SINGLE"


                    t.Append(" real")
                    AllowInt = True
                Case "SYSTEM.DOUBLE"


                    t.Append(" float")
                    AllowInt = True
                Case "SYSTEM.DECIMAL"


                    t.AppendFormat(" Decimal(18, 6)")
                    AllowInt = True

                Case Else
                    t.AppendFormat(" varchar({0})", IIf(table.Columns(iCtr).MaxLength() = -1, 5000, table.Columns(iCtr).MaxLength()))
            End Select

            If table.Columns(iCtr).AutoIncrement Then
                ' The seed and step come from the DataColumn. Seed 1 and step 1 give "
                ' IDENTITY(1,1)".
                t.AppendFormat(" IDENTITY({0},{1})", table.Columns(iCtr).AutoIncrementSeed, table.Columns(iCtr).AutoIncrementStep)
            Else
                If table.Columns(iCtr).DefaultValue Is Nothing = False Then
                    If IS_Date Then
                        ' Numeric columns always get Default (0), whatever their DefaultValue
                        ' holds. Other non-date columns get their DefaultValue inside single
                        ' quotes.
                        If AllowInt Then
                            constraints.AppendFormat(vbLf + "ALTER TABLE {0} ADD CONSTRAINT [DF_{0}_{1}]  Default ({2}) For [{1}];", TableName, table.Columns(iCtr).ColumnName, 0)
                        Else
                            constraints.AppendFormat(vbLf + "ALTER TABLE {0} ADD CONSTRAINT [DF_{0}_{1}]  Default ('{2}') FOR [{1}];", TableName, table.Columns(iCtr).ColumnName, table.Columns(iCtr).DefaultValue)
                        End If
                    Else
                        Try
                            Dim DocValue As System.Xml.XmlDocument = New System.Xml.XmlDocument()
                            ' With no resolver, loading the caption does not fetch external DTDs
                            ' or entities.
                            DocValue.XmlResolver = Nothing
                            DocValue.LoadXml(table.Columns(iCtr).Caption)
                            ' A DateTime default is taken from the first defaultValue element of
                            ' the column's Caption parsed as XML. When the Caption isn't such XML,
                            ' the empty Catch leaves that column without a default.
                            constraints.AppendFormat(vbLf + "ALTER TABLE {0} ADD CONSTRAINT [DF_{0}_{1}]  DEFAULT ({2}) FOR [{1}];", TableName, table.Columns(iCtr).ColumnName, DocValue.GetElementsByTagName("defaultValue")(0).InnerText)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If

            If (Not table.Columns(iCtr).AllowDBNull) Then

                t.Append(" NOT NULL")
            End If

            t.Append(",")
        Next

        If (table.PrimaryKey.Length > 0) Then

            Dim pk As StringBuilder = New StringBuilder()

            pk.AppendFormat(vbLf + vbTab + "CONSTRAINT PK_{0} PRIMARY KEY (", TableName)

            For iCtr As Integer = 0 To table.PrimaryKey.Length - 1

                pk.AppendFormat("{0},", table.PrimaryKey(iCtr).ColumnName)
            Next

            ' Drops the trailing comma after the last key column. For key columns Id and Code,
            ' this gives "CONSTRAINT PK_Goods PRIMARY KEY (Id,Code)".
            pk.Remove(pk.Length - 1, 1)
            pk.Append(")")

            t.Append(pk)
        Else

            ' With no primary key, the comma after the last column definition is removed. With a
            ' key, it stays, because the key constraint follows it.
            t.Remove(t.Length - 1, 1)
        End If

        ' The ALTER TABLE default statements come after the closing ");" because they need the
        ' table to exist. The whole text runs as a single batch.
        t.AppendFormat(vbLf & ");" + vbLf + "{0}", constraints.ToString())

        Return t.ToString()
    End Function


End Class

' Stands in for Microsoft SQL Server's storage: the calls into Debian's libsqlite3 that keep each database as a SQLite file.

Friend Module Sqlite
    Public Const SQLITE_ROW As Integer = 100, SQLITE_DONE As Integer = 101
    Public ReadOnly TRANSIENT As New IntPtr(-1)

    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl, CharSet:=CharSet.Unicode)>
    Public Function sqlite3_open16(ByVal FileName As String, ByRef Db As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_close(ByVal Db As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_busy_timeout(ByVal Db As IntPtr, ByVal Ms As Integer) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_extended_result_codes(ByVal Db As IntPtr, ByVal OnOff As Integer) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl, CharSet:=CharSet.Unicode)>
    Public Function sqlite3_prepare16_v2(ByVal Db As IntPtr, ByVal Sql As String, ByVal NByte As Integer, ByRef Stmt As IntPtr, ByRef Tail As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_step(ByVal Stmt As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_finalize(ByVal Stmt As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_changes(ByVal Db As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_last_insert_rowid(ByVal Db As IntPtr) As Long
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_errmsg16(ByVal Db As IntPtr) As IntPtr
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_extended_errcode(ByVal Db As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_count(ByVal Stmt As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_name16(ByVal Stmt As IntPtr, ByVal I As Integer) As IntPtr
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_decltype16(ByVal Stmt As IntPtr, ByVal I As Integer) As IntPtr
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_type(ByVal Stmt As IntPtr, ByVal I As Integer) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_int64(ByVal Stmt As IntPtr, ByVal I As Integer) As Long
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_double(ByVal Stmt As IntPtr, ByVal I As Integer) As Double
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_text16(ByVal Stmt As IntPtr, ByVal I As Integer) As IntPtr
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_bytes16(ByVal Stmt As IntPtr, ByVal I As Integer) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_blob(ByVal Stmt As IntPtr, ByVal I As Integer) As IntPtr
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_column_bytes(ByVal Stmt As IntPtr, ByVal I As Integer) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_bind_parameter_count(ByVal Stmt As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_bind_parameter_name(ByVal Stmt As IntPtr, ByVal I As Integer) As IntPtr
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_bind_null(ByVal Stmt As IntPtr, ByVal I As Integer) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_bind_int64(ByVal Stmt As IntPtr, ByVal I As Integer, ByVal Value As Long) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_bind_double(ByVal Stmt As IntPtr, ByVal I As Integer, ByVal Value As Double) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl, CharSet:=CharSet.Unicode)>
    Public Function sqlite3_bind_text16(ByVal Stmt As IntPtr, ByVal I As Integer, ByVal Value As String, ByVal NByte As Integer, ByVal Destructor As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_bind_blob(ByVal Stmt As IntPtr, ByVal I As Integer, ByVal Value As Byte(), ByVal NByte As Integer, ByVal Destructor As IntPtr) As Integer
    End Function

    <UnmanagedFunctionPointer(CallingConvention.Cdecl)>
    Public Delegate Sub Sqlite_Function(ByVal Context As IntPtr, ByVal Count As Integer, ByVal Args As IntPtr)
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl, CharSet:=CharSet.Unicode)>
    Public Function sqlite3_create_function16(ByVal Db As IntPtr, ByVal Name As String, ByVal NArg As Integer, ByVal TextRep As Integer, ByVal App As IntPtr, ByVal Func As Sqlite_Function, ByVal [Step] As IntPtr, ByVal Final As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_value_type(ByVal Value As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_value_int64(ByVal Value As IntPtr) As Long
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_value_double(ByVal Value As IntPtr) As Double
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_value_text16(ByVal Value As IntPtr) As IntPtr
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Function sqlite3_value_bytes16(ByVal Value As IntPtr) As Integer
    End Function
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Sub sqlite3_result_null(ByVal Context As IntPtr)
    End Sub
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Sub sqlite3_result_int64(ByVal Context As IntPtr, ByVal Value As Long)
    End Sub
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl)>
    Public Sub sqlite3_result_double(ByVal Context As IntPtr, ByVal Value As Double)
    End Sub
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl, CharSet:=CharSet.Unicode)>
    Public Sub sqlite3_result_text16(ByVal Context As IntPtr, ByVal Value As String, ByVal NByte As Integer, ByVal Destructor As IntPtr)
    End Sub
    <DllImport("sqlite3", CallingConvention:=CallingConvention.Cdecl, CharSet:=CharSet.Unicode)>
    Public Sub sqlite3_result_error16(ByVal Context As IntPtr, ByVal Message As String, ByVal NByte As Integer)
    End Sub

    ''' <summary>A SQLite function argument as a .NET value.</summary>
    Public Function Value_Of(ByVal Value As IntPtr) As Object
        ' Blob arguments (type 4) fall to Case Else along with NULL and come back as Nothing, so a
        ' function here sees binary input as NULL, unlike SQL Server, which passes varbinary
        ' values as bytes.
        Select Case sqlite3_value_type(Value)
            Case 1 : Return sqlite3_value_int64(Value)
            Case 2 : Return sqlite3_value_double(Value)
            Case 3 : Return Marshal.PtrToStringUni(sqlite3_value_text16(Value), sqlite3_value_bytes16(Value) \ 2)
            Case Else : Return Nothing
        End Select
    End Function

    Public Sub Result_Of(ByVal Context As IntPtr, ByVal Value As Object)
        Select Case True
            Case Value Is Nothing : sqlite3_result_null(Context)
            Case TypeOf Value Is Long, TypeOf Value Is Integer, TypeOf Value Is Short, TypeOf Value Is Byte, TypeOf Value Is Boolean : sqlite3_result_int64(Context, CLng(Value))
            ' A Decimal goes back as a Double, so it keeps only about 15 to 17 significant digits,
            ' unlike SQL Server's decimal, which holds up to 38.
            Case TypeOf Value Is Double, TypeOf Value Is Single, TypeOf Value Is Decimal : sqlite3_result_double(Context, CDbl(Value))
            ' A Date goes back as text in the form yyyy-MM-dd HH:mm:ss.fff, where SQL Server would
            ' return a datetime value; compared as strings, such text still sorts in time order.
            Case TypeOf Value Is Date : sqlite3_result_text16(Context, CDate(Value).ToString("yyyy-MM-dd HH:mm:ss.fff"), -1, TRANSIENT)
            Case Else : sqlite3_result_text16(Context, Value.ToString, -1, TRANSIENT)
        End Select
    End Sub

    Public Function Utf16(ByVal P As IntPtr) As String
        If P = IntPtr.Zero Then Return Nothing
        Return Marshal.PtrToStringUni(P)
    End Function
    Public Function Utf8(ByVal P As IntPtr) As String
        If P = IntPtr.Zero Then Return Nothing
        Dim N As Integer = 0
        While Marshal.ReadByte(P, N) <> 0 : N += 1 : End While
        Dim B(N - 1) As Byte
        Marshal.Copy(P, B, 0, N)
        Return Encoding.UTF8.GetString(B)
    End Function
End Module

' Stands in for Microsoft SQL Server's storage: the calls into Debian's libsqlite3 that keep each database as a SQLite file.
Imports System.Runtime.InteropServices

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

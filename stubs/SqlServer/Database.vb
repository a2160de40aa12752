' Stands in for a Microsoft SQL Server database: runs translated T-SQL statements on its SQLite file.
Public Class SqlError
    Inherits Exception
    Public Number As Integer
    Public Sub New(ByVal Number As Integer, ByVal Message As String)
        MyBase.New(Message)
        Me.Number = Number
    End Sub
End Class

Public Class Column
    Public Name As String
    Public Type As String ' bigint, int, smallint, tinyint, bit, money, real, float, decimal, datetime, uniqueidentifier, nvarchar, varbinary
    Public Precision As Byte = 38
    Public Scale As Byte = 0
End Class

''' <summary>What one statement gives back: its columns and rows when it reads, the rows it touched, its kind for the DONE token.</summary>
Public Class Statement_Result
    Public Columns As List(Of Column)
    Public Rows As New List(Of Object())
    Public Count As Long = -1
    Public Command As Integer = &HC1
End Class

Partial Public Class Database
    Public ReadOnly Name As String
    Public ReadOnly Db As IntPtr
    Public ReadOnly Server As Program
    Public Scope_Identity As Object
    Public Fmt_Only As Boolean

    Public Sub New(ByVal Name As String, ByVal File As String, ByVal Server As Program)
        Me.Name = Name
        Me.Server = Server
        If sqlite3_open16(File, Db) <> 0 Then Throw New SqlError(4060, "Cannot open database """ & Name & """ requested by the login. The login failed.")
        sqlite3_busy_timeout(Db, 10000)
        sqlite3_extended_result_codes(Db, 1)
        Run_Plain("PRAGMA foreign_keys = ON")
        Open_Catalog()
    End Sub

    Public Sub Close()
        sqlite3_close(Db)
    End Sub

    Public Sub Run_Plain(ByVal Sql As String)
        Dim Stmt As IntPtr, Tail As IntPtr
        If sqlite3_prepare16_v2(Db, Sql, -1, Stmt, Tail) <> 0 Then Throw Last_Error()
        Dim Rc As Integer = sqlite3_step(Stmt)
        sqlite3_finalize(Stmt)
        If Rc <> SQLITE_ROW AndAlso Rc <> SQLITE_DONE Then Throw Last_Error()
    End Sub

    ''' <summary>SQLite's last error as SQL Server's error number and message; Verb is the failing statement's first word.</summary>
    Private Function Last_Error(Optional ByVal Verb As String = "") As SqlError
        Dim Message As String = Utf16(sqlite3_errmsg16(Db))
        Dim Table As String = Message.Substring(Message.IndexOf(":"c) + 1).Trim.Split("."c)(0)
        Select Case sqlite3_extended_errcode(Db)
            ' The constraint name here is always built as PK_ plus the table name, whereas SQL
            ' Server reports the name of the primary key constraint actually declared on the
            ' table.
            Case 1555 : Return New SqlError(2627, "Violation of PRIMARY KEY constraint 'PK_" & Table & "'. Cannot insert duplicate key in object 'dbo." & Table & "'. (" & Message & ")")
            Case 2067 : Return New SqlError(2601, "Cannot insert duplicate key row in object 'dbo." & Table & "' with unique index. (" & Message & ")")
            Case 787, 275
                If Verb = "delete" Then Return New SqlError(547, "The DELETE statement conflicted with the REFERENCE constraint. (" & Message & ")")
                Return New SqlError(547, "The " & Verb.ToUpper & " statement conflicted with the FOREIGN KEY constraint. (" & Message & ")")
            Case 1299 : Return New SqlError(515, "Cannot insert the value NULL into column '" & Message.Substring(Message.IndexOf(":"c) + 1).Trim & "'; column does not allow nulls.")
        End Select
        If Message.StartsWith("no such table") Then Return New SqlError(208, "Invalid object name '" & Table & "'.")
        If Message.StartsWith("no such column") Then Return New SqlError(207, "Invalid column name '" & Table & "'.")
        If Message.Contains("syntax error") Then Return New SqlError(102, "Incorrect syntax (" & Message & ").")
        ' Any SQLite error not mapped above comes back as number 50000 in this stub, a number SQL
        ' Server uses for user-raised errors rather than for its own engine errors.
        Return New SqlError(50000, Message)
    End Function

    Public Function Execute_Statement(ByVal Tokens As List(Of Tok), ByVal Params As Dictionary(Of String, Object)) As Statement_Result
        Dim Verb As String = First_Word(Tokens)
        Dim Sql As String = Translate(Tokens, Scope_Identity)
        Dim Stmt As IntPtr, Tail As IntPtr
        If sqlite3_prepare16_v2(Db, Sql, -1, Stmt, Tail) <> 0 Then Throw Last_Error(Verb)
        Try
            For i As Integer = 1 To sqlite3_bind_parameter_count(Stmt)
                Dim Param_Name As String = Utf8(sqlite3_bind_parameter_name(Stmt, i))
                Dim Value As Object = Nothing
                If Params Is Nothing OrElse Not Params.TryGetValue(Param_Name, Value) Then Throw New SqlError(137, "Must declare the scalar variable """ & Param_Name & """.")
                Bind(Stmt, i, Value)
            Next
            Dim Result As New Statement_Result
            Dim Count As Integer = sqlite3_column_count(Stmt)
            If Count = 0 Then
                If sqlite3_step(Stmt) <> SQLITE_DONE Then Throw Last_Error(Verb)
                Select Case Verb
                    Case "insert" : Result.Command = &HC3
                    Case "delete" : Result.Command = &HC4
                    Case "update" : Result.Command = &HC5
                    Case Else : Return New Statement_Result With {.Command = 0}
                End Select
                Result.Count = sqlite3_changes(Db)
                If Verb = "insert" AndAlso Result.Count > 0 AndAlso Has_Identity(Tokens) Then Scope_Identity = sqlite3_last_insert_rowid(Db)
                Return Result
            End If
            Dim Declared(Count - 1) As String
            For i As Integer = 0 To Count - 1
                Declared(i) = Utf16(sqlite3_column_decltype16(Stmt, i))
            Next
            Dim Rc As Integer = If(Fmt_Only, SQLITE_DONE, sqlite3_step(Stmt))
            While Rc = SQLITE_ROW
                Dim Row(Count - 1) As Object
                For i As Integer = 0 To Count - 1
                    Select Case sqlite3_column_type(Stmt, i)
                        Case 1 : Row(i) = sqlite3_column_int64(Stmt, i)
                        Case 2 : Row(i) = sqlite3_column_double(Stmt, i)
                        Case 3 : Row(i) = Runtime.InteropServices.Marshal.PtrToStringUni(sqlite3_column_text16(Stmt, i), sqlite3_column_bytes16(Stmt, i) \ 2)
                        Case 4
                            Dim B(sqlite3_column_bytes(Stmt, i) - 1) As Byte
                            If B.Length > 0 Then Runtime.InteropServices.Marshal.Copy(sqlite3_column_blob(Stmt, i), B, 0, B.Length)
                            Row(i) = B
                        Case Else : Row(i) = Nothing
                    End Select
                Next
                Result.Rows.Add(Row)
                Rc = sqlite3_step(Stmt)
            End While
            If Rc <> SQLITE_DONE Then Throw Last_Error(Verb)
            Dim Hints As List(Of String()) = Select_Hints(Tokens)
            Result.Columns = New List(Of Column)
            For i As Integer = 0 To Count - 1
                Dim Name As String = Utf16(sqlite3_column_name16(Stmt, i))
                Dim Hint As String() = If(Hints.Count = Count, Hints(i), Hints.Find(Function(H) String.Equals(H(0), Name, StringComparison.OrdinalIgnoreCase)))
                Dim Col As Column = Column_Of(If(Declared(i), If(Hint Is Nothing, Nothing, Hint(1))), Result.Rows, i)
                Col.Name = Name
                Result.Columns.Add(Col)
                For Each Row In Result.Rows
                    Row(i) = Convert_Value(Row(i), Col)
                Next
            Next
            Result.Count = Result.Rows.Count
            Return Result
        Finally
            sqlite3_finalize(Stmt)
        End Try
    End Function

    ''' <summary>True when the table an INSERT names has an identity column (SQLite keeps its counter in sqlite_sequence).</summary>
    Private Function Has_Identity(ByVal Tokens As List(Of Tok)) As Boolean
        Dim i As Integer = Tokens.FindIndex(Function(T) T.IsWord("into"))
        If i < 0 Then Return False
        i = Next_Index(Tokens, i)
        If Tokens(i).IsWord("dbo") Then i = Next_Index(Tokens, Next_Index(Tokens, i))
        Dim Stmt As IntPtr, Tail As IntPtr
        If sqlite3_prepare16_v2(Db, "SELECT 1 FROM sqlite_sequence WHERE name = @n COLLATE NOCASE", -1, Stmt, Tail) <> 0 Then Return False
        Try
            sqlite3_bind_text16(Stmt, 1, Tokens(i).Name, -1, TRANSIENT)
            Return sqlite3_step(Stmt) = SQLITE_ROW
        Finally
            sqlite3_finalize(Stmt)
        End Try
    End Function

    ''' <summary>Binds a parameter value as SQLite keeps it: whole numbers, reals, text (dates as yyyy-MM-dd HH:mm:ss.fff), blobs.</summary>
    Private Sub Bind(ByVal Stmt As IntPtr, ByVal i As Integer, ByVal Value As Object)
        Select Case True
            Case Value Is Nothing : sqlite3_bind_null(Stmt, i)
            Case TypeOf Value Is Boolean : sqlite3_bind_int64(Stmt, i, If(CBool(Value), 1, 0))
            Case TypeOf Value Is Byte, TypeOf Value Is Short, TypeOf Value Is Integer, TypeOf Value Is Long : sqlite3_bind_int64(Stmt, i, CLng(Value))
            Case TypeOf Value Is Single, TypeOf Value Is Double, TypeOf Value Is Decimal
                If CDec(Value) = Decimal.Truncate(CDec(Value)) AndAlso Math.Abs(CDec(Value)) < Long.MaxValue Then
                    sqlite3_bind_int64(Stmt, i, CLng(Value))
                Else
                    sqlite3_bind_double(Stmt, i, CDbl(Value))
                End If
            Case TypeOf Value Is Date : sqlite3_bind_text16(Stmt, i, CDate(Value).ToString("yyyy-MM-dd HH:mm:ss.fff"), -1, TRANSIENT)
            Case TypeOf Value Is Guid : sqlite3_bind_text16(Stmt, i, Value.ToString.ToUpper, -1, TRANSIENT)
            Case TypeOf Value Is Byte() : sqlite3_bind_blob(Stmt, i, Value, CType(Value, Byte()).Length, TRANSIENT)
            Case Else : sqlite3_bind_text16(Stmt, i, CStr(Value), -1, TRANSIENT)
        End Select
    End Sub

    ''' <summary>The SQL type of a result column: from the column's declared type or the statement's own CAST, else from the values.</summary>
    Private Function Column_Of(ByVal Declared As String, ByVal Rows As List(Of Object()), ByVal i As Integer) As Column
        Dim Col As New Column
        If Declared IsNot Nothing Then
            Dim D As String = Declared.ToLower.Trim
            Dim Base As String = D.Split("("c)(0).Trim
            Select Case Base
                Case "bigint", "integer" : Col.Type = "bigint"
                Case "int", "smallint", "tinyint", "bit", "real", "float", "uniqueidentifier" : Col.Type = Base
                Case "money", "smallmoney" : Col.Type = "money"
                ' In this stub, date, datetime2 and smalldatetime columns are all reported as
                ' datetime, whereas SQL Server reports each one under its own type.
                Case "datetime", "smalldatetime", "date", "datetime2" : Col.Type = "datetime"
                Case "decimal", "numeric"
                    Col.Type = "decimal"
                    Dim Args() As String = D.Replace(")", "").Split("("c, ","c)
                    If Args.Length > 1 Then Col.Precision = CByte(Args(1))
                    If Args.Length > 2 Then Col.Scale = CByte(Args(2))
                Case "varbinary", "binary", "image" : Col.Type = "varbinary"
                ' Here char, varchar, nchar, text and ntext columns all come back as nvarchar,
                ' whereas SQL Server keeps each column's declared type in the result metadata.
                Case "varchar", "char", "nvarchar", "nchar", "text", "ntext" : Col.Type = "nvarchar"
            End Select
            If Col.Type IsNot Nothing Then Return Col
        End If
        ' With no declared type or cast to go by, this stub guesses the type from the values it
        ' read, so a column that is all null or has no rows reports nvarchar, whereas SQL Server
        ' always reports the column's real type.
        Dim Kinds As New HashSet(Of Type)
        For Each Row In Rows
            If Row(i) IsNot Nothing Then Kinds.Add(Row(i).GetType)
        Next
        If Kinds.Contains(GetType(String)) Then
            Col.Type = "nvarchar"
        ElseIf Kinds.Contains(GetType(Byte())) Then
            Col.Type = "varbinary"
        ElseIf Kinds.Contains(GetType(Double)) Then
            Col.Type = "float"
        ElseIf Kinds.Contains(GetType(Long)) Then
            Col.Type = "bigint"
        Else
            Col.Type = "nvarchar"
        End If
        Return Col
    End Function

    Private Function Convert_Value(ByVal Value As Object, ByVal Col As Column) As Object
        If Value Is Nothing Then Return Nothing
        Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Select Case Col.Type
            Case "bigint" : Return Convert.ToInt64(Value, Inv)
            Case "int" : Return Convert.ToInt32(Value, Inv)
            Case "smallint" : Return Convert.ToInt16(Value, Inv)
            Case "tinyint" : Return Convert.ToByte(Value, Inv)
            Case "bit" : Return Convert.ToInt64(Value, Inv) <> 0
            Case "money", "decimal" : Return Convert.ToDecimal(Value, Inv)
            Case "real" : Return Convert.ToSingle(Value, Inv)
            Case "float" : Return Convert.ToDouble(Value, Inv)
            Case "datetime" : Return Date.Parse(CStr(Value), Inv)
            Case "uniqueidentifier" : Return New Guid(CStr(Value))
            Case "varbinary" : Return If(TypeOf Value Is Byte(), Value, Encoding.Unicode.GetBytes(CStr(Value)))
            Case Else : Return Convert.ToString(Value, Inv)
        End Select
    End Function
End Class

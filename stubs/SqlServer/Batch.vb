' Stands in for Microsoft SQL Server's batch language: DECLARE, SET, SELECT @x =, IF/ELSE, BEGIN..END, EXEC, procedures and functions, MERGE, SELECT INTO, BACKUP, sp_attach_db and sp_executesql, run on SQLite.

Partial Public Class Database
    Shared ReadOnly Starters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"select", "insert", "update", "delete", "set", "declare", "if", "else", "begin", "exec", "execute", "create", "alter", "drop", "merge", "backup", "return"}
    Const Text_Collation As String = "Persian_100_CI_AI"
    ReadOnly Functions As New List(Of Sqlite_Function)
    Public Bulk_Table As String

    ''' <summary>The catalog views the project's SQL reads (sys.tables, INFORMATION_SCHEMA), QUOTENAME, and the database's own functions.</summary>
    Private Sub Open_Catalog()
        ' The object_id column here holds the table's name, and the view has only these two
        ' columns, where SQL Server's sys.tables gives an int object_id among many more columns.
        Run_Plain("CREATE TEMP VIEW [sys.tables] AS SELECT name, name AS object_id FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' AND name NOT LIKE '\_\_%' ESCAPE '\'")
        ' Only tables are listed and only four columns exist, and DATA_TYPE holds the declared
        ' type as written, such as nvarchar(50). SQL Server also lists the columns of views, and
        ' gives the bare type name with the length in CHARACTER_MAXIMUM_LENGTH.
        Run_Plain("CREATE TEMP VIEW [INFORMATION_SCHEMA.COLUMNS] AS SELECT m.name AS TABLE_NAME, p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.type AS DATA_TYPE FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type = 'table'")
        ' Every table gets one PRIMARY KEY row named PK_ plus its name, whether or not it has a
        ' key. SQL Server lists only the constraints that exist, under their own names, and lists
        ' FOREIGN KEY, UNIQUE and CHECK ones too.
        Run_Plain("CREATE TEMP VIEW [INFORMATION_SCHEMA.TABLE_CONSTRAINTS] AS SELECT 'PK_' || name AS CONSTRAINT_NAME, name AS TABLE_NAME, 'PRIMARY KEY' AS CONSTRAINT_TYPE FROM sqlite_master WHERE type = 'table'")
        ' Only primary key columns appear, and there is no ORDINAL_POSITION. SQL Server also lists
        ' the columns of foreign key and unique constraints.
        Run_Plain("CREATE TEMP VIEW [INFORMATION_SCHEMA.KEY_COLUMN_USAGE] AS SELECT 'PK_' || m.name AS CONSTRAINT_NAME, m.name AS TABLE_NAME, p.name AS COLUMN_NAME FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type = 'table' AND p.pk > 0")
        Run_Plain("CREATE TABLE IF NOT EXISTS __routines (name TEXT PRIMARY KEY COLLATE NOCASE, sql TEXT)")
        ' Only the one-argument form with brackets is registered, so a call with a quote character
        ' fails. SQL Server's QUOTENAME also accepts a second argument for the quote character,
        ' and gives NULL for input longer than 128 characters.
        Register("quotename", 1, Function(Args) If(Args(0) Is Nothing, Nothing, "[" & CStr(Args(0)).Replace("]", "]]") & "]"))
        ' The numbers differ from those SQL Server's CHECKSUM gives for the same values. Letter
        ' case also changes the result here, where SQL Server under a case-insensitive collation
        ' gives 'abc' and 'ABC' the same checksum.
        Register("checksum", -1, Function(Args)
                                     ' a 32-bit FNV-1a hash of the arguments' text
                                     Dim Hash As UInteger = 2166136261UI
                                     For Each C As Char In String.Join("|", Args.Select(Function(A) If(A Is Nothing, "", Convert.ToString(A, Globalization.CultureInfo.InvariantCulture))))
                                         Hash = CUInt(((Hash Xor AscW(C)) * 16777619UL) And &HFFFFFFFFUL)
                                     Next
                                     Return CLng(Hash) - If(Hash > Integer.MaxValue, 4294967296L, 0L)
                                 End Function)
        Dim R As Statement_Result = Execute_Statement(Tokenize("SELECT sql FROM __routines"), Nothing)
        For Each Row In R.Rows
            Dim T As List(Of Tok) = Tokenize(CStr(Row(0)))
            If T.Exists(Function(X) X.IsWord("function")) Then Register_Routine(T)
        Next
    End Sub

    Private Sub Register(ByVal Name As String, ByVal Count As Integer, ByVal Body As Func(Of Object(), Object))
        Dim F As Sqlite_Function = Sub(Context As IntPtr, N As Integer, Args As IntPtr)
                                       Try
                                           Dim Values(N - 1) As Object
                                           For i As Integer = 0 To N - 1
                                               Values(i) = Value_Of(Marshal.ReadIntPtr(Args, i * IntPtr.Size))
                                           Next
                                           Result_Of(Context, Body(Values))
                                       Catch ex As Exception
                                           sqlite3_result_error16(Context, ex.Message, -1)
                                       End Try
                                   End Sub
        Functions.Add(F)
        sqlite3_create_function16(Db, Name, Count, 4, IntPtr.Zero, F, IntPtr.Zero, IntPtr.Zero)
    End Sub

    ''' <summary>Runs a T-SQL batch; each statement's result is added to Results. A failing statement ends the batch with its SqlError.</summary>
    Public Sub Execute(ByVal Sql As String, ByVal Params As Dictionary(Of String, Object), ByVal Results As List(Of Statement_Result))
        Dim Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        If Params IsNot Nothing Then
            For Each P In Params : Vars(P.Key) = P.Value : Next
        End If
        Run_Block(Tokenize(Sql), 0, Vars, Results, False)
    End Sub

    Private Shared Function Skip(ByVal T As List(Of Tok), ByVal i As Integer) As Integer
        While i < T.Count AndAlso (T(i).Kind = "_"c OrElse T(i).Text = ";") : i += 1 : End While
        Return i
    End Function

    Private Function Run_Block(ByVal T As List(Of Tok), ByVal i As Integer, ByVal Vars As Dictionary(Of String, Object), ByVal Results As List(Of Statement_Result), ByVal Stop_At_End As Boolean) As Integer
        Do
            i = Skip(T, i)
            If i >= T.Count Then Return i
            If Stop_At_End AndAlso T(i).IsWord("end") Then Return i + 1
            i = Run_One(T, i, Vars, Results)
        Loop
    End Function

    ''' <summary>Where the statement that starts at Start ends: at ; or the next statement's first word outside brackets (T-SQL needs no ;).</summary>
    Private Function Statement_End(ByVal T As List(Of Tok), ByVal Start As Integer, Optional ByVal Condition As Boolean = False) As Integer
        Dim Verb As String = If(Condition, "if", T(Start).Text.ToLower)
        If Verb = "create" Then
            Dim N As Integer = Next_Index(T, Start)
            If N < T.Count AndAlso (T(N).IsWord("procedure") OrElse T(N).IsWord("proc") OrElse T(N).IsWord("function")) Then Return T.Count
        End If
        Dim Depth As Integer = 0, Cases As Integer = 0
        Dim Seen_Select As Boolean = Verb = "select", Seen_Set As Boolean = False
        Dim Prev As Tok = T(Start)
        For K As Integer = If(Condition, Start, Start + 1) To T.Count - 1
            Dim X As Tok = T(K)
            If X.Kind = "_"c Then Continue For
            If X.Text = "(" Then Depth += 1
            If X.Text = ")" Then
                Depth -= 1
                If Depth < 0 Then Return K
            End If
            If X.IsWord("case") Then Cases += 1
            If X.IsWord("end") Then
                If Cases > 0 Then
                    Cases -= 1
                ElseIf Depth = 0 Then
                    Return K
                End If
            ElseIf Depth = 0 AndAlso Cases = 0 Then
                If X.Text = ";" Then Return K
                If X.Kind = "W"c AndAlso Starters.Contains(X.Text) Then
                    Dim Part As Boolean = False
                    Select Case X.Text.ToLower
                        Case "select"
                            Part = Prev.IsWord("union") OrElse Prev.IsWord("all") OrElse Prev.IsWord("except") OrElse Prev.IsWord("intersect") OrElse (Verb = "insert" AndAlso Not Seen_Select)
                            Seen_Select = True
                        Case "set"
                            Part = (Verb = "update" AndAlso Not Seen_Set) OrElse Verb = "merge"
                            Seen_Set = True
                        Case "insert", "update", "delete"
                            Part = Verb = "merge" OrElse Prev.IsWord("on")
                    End Select
                    If Not Part Then Return K
                End If
            End If
            Prev = X
        Next
        Return T.Count
    End Function

    Private Function Run_One(ByVal T As List(Of Tok), ByVal i As Integer, ByVal Vars As Dictionary(Of String, Object), ByVal Results As List(Of Statement_Result)) As Integer
        If T(i).IsWord("begin") Then
            Return Run_Block(T, i + 1, Vars, Results, True)
        End If
        If T(i).IsWord("if") Then
            Dim E As Integer = Statement_End(T, i + 1, True)
            Dim Yes As Boolean = CLng(Eval(T.GetRange(i + 1, E - i - 1), Vars, "SELECT CASE WHEN ", " THEN 1 ELSE 0 END")) = 1
            i = Skip(T, E)
            i = If(Yes, Run_One(T, i, Vars, Results), Skip_One(T, i))
            Dim N As Integer = Skip(T, i)
            If N < T.Count AndAlso T(N).IsWord("else") Then
                i = Skip(T, N + 1)
                i = If(Yes, Skip_One(T, i), Run_One(T, i, Vars, Results))
            End If
            Return i
        End If
        Dim Last As Integer = Statement_End(T, i)
        Run_Statement(T.GetRange(i, Last - i), Vars, Results)
        Return Last
    End Function

    Private Function Skip_One(ByVal T As List(Of Tok), ByVal i As Integer) As Integer
        If T(i).IsWord("if") Then
            i = Skip_One(T, Skip(T, Statement_End(T, i + 1, True)))
            Dim N As Integer = Skip(T, i)
            If N < T.Count AndAlso T(N).IsWord("else") Then i = Skip_One(T, Skip(T, N + 1))
            Return i
        End If
        If T(i).IsWord("begin") Then
            Dim Depth As Integer = 0
            For K As Integer = i To T.Count - 1
                If T(K).IsWord("begin") OrElse T(K).IsWord("case") Then Depth += 1
                If T(K).IsWord("end") Then Depth -= 1
                If Depth = 0 Then Return K + 1
            Next
            Return T.Count
        End If
        Return Statement_End(T, i)
    End Function

    ''' <summary>The value of a T-SQL expression (Prefix and Suffix around it make the SELECT that computes it).</summary>
    Private Function Eval(ByVal Expression As List(Of Tok), ByVal Vars As Dictionary(Of String, Object), Optional ByVal Prefix As String = "SELECT ", Optional ByVal Suffix As String = "") As Object
        Dim L As List(Of Tok) = Tokenize(Prefix)
        L.AddRange(Expression)
        L.AddRange(Tokenize(Suffix))
        Dim R As Statement_Result = Execute_Statement(L, Vars)
        If R.Rows.Count = 0 Then Return Nothing
        Return R.Rows(0)(0)
    End Function

    ''' <summary>Splits tokens at commas outside brackets.</summary>
    Private Shared Function Split_List(ByVal T As List(Of Tok)) As List(Of List(Of Tok))
        Dim Items As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim Depth As Integer = 0
        For Each X In T
            If X.Text = "(" OrElse X.IsWord("case") Then Depth += 1
            If X.Text = ")" OrElse X.IsWord("end") Then Depth -= 1
            If X.Text = "," AndAlso Depth = 0 Then Items.Add(New List(Of Tok)) Else Items(Items.Count - 1).Add(X)
        Next
        Items.RemoveAll(Function(L) L.TrueForAll(Function(X) X.Kind = "_"c))
        Return Items
    End Function

    Private Shared Function Significant(ByVal T As List(Of Tok)) As List(Of Tok)
        Return T.FindAll(Function(X) X.Kind <> "_"c)
    End Function

    Private Sub Run_Statement(ByVal S As List(Of Tok), ByVal Vars As Dictionary(Of String, Object), ByVal Results As List(Of Statement_Result))
        Dim W As List(Of Tok) = Significant(S)
        Dim Verb As String = W(0).Text.ToLower
        Dim Second As String = If(W.Count > 1, W(1).Text.ToLower, "")
        Select Case Verb
            Case "declare"
                For Each Item In Split_List(S.GetRange(1, S.Count - 1))
                    Dim I As List(Of Tok) = Significant(Item)
                    Dim Eq As Integer = Item.FindIndex(Function(X) X.Text = "=")
                    ' The declared type is dropped, so the variable keeps whatever the expression
                    ' yields. DECLARE @n int = 2.7 holds 2.7 here, where SQL Server converts the
                    ' value to int and holds 2. SET below does the same.
                    Vars(I(0).Text) = If(Eq < 0, Nothing, Eval(Item.GetRange(Eq + 1, Item.Count - Eq - 1), Vars))
                Next
                Return
            Case "set"
                If Second.StartsWith("@") Then
                    Dim Eq As Integer = S.FindIndex(Function(X) X.Text = "=")
                    Vars(W(1).Text) = Eval(S.GetRange(Eq + 1, S.Count - Eq - 1), Vars)
                ElseIf Second = "fmtonly" Then
                    Fmt_Only = W(2).IsWord("on")
                End If
                ' Any other SET option, such as NOCOUNT or XACT_ABORT, reaches this Return and
                ' changes nothing here. In SQL Server these options change row counts and error
                ' handling.
                Return
            Case "exec", "execute"
                If Second = "(" Then
                    Dim Open As Integer = S.FindIndex(Function(X) X.Text = "(")
                    Execute(CStr(Eval(S.GetRange(Open, S.Count - Open), Vars)), Nothing, Results)
                Else
                    Call_Routine(S.GetRange(S.IndexOf(W(1)), S.Count - S.IndexOf(W(1))), Vars, Results)
                End If
                Return
            Case "create"
                If Second = "procedure" OrElse Second = "proc" OrElse Second = "function" Then
                    Dim Stmt As New Dictionary(Of String, Object) From {{"@n", Routine_Name(S)}, {"@s", Text_Of_All(S)}}
                    Execute_Statement(Tokenize("INSERT OR REPLACE INTO __routines (name, sql) VALUES (@n, @s)"), Stmt)
                    If Second = "function" Then Register_Routine(S)
                    Return
                End If
            Case "select"
                If Second.StartsWith("@") AndAlso W.Count > 2 AndAlso W(2).Text = "=" Then
                    Assign_Select(S, Vars)
                    Return
                End If
                Dim Into As Integer = Depth0_Index(S, "into")
                If Into > 0 Then
                    Results.Add(Select_Into(S, Into, Vars))
                    Return
                End If
            Case "merge"
                Results.Add(Merge(S, Vars))
                Return
            Case "backup"
                Dim Disk As Integer = S.FindIndex(Function(X) X.IsWord("disk"))
                Dim Eq As Integer = S.FindIndex(Disk, Function(X) X.Text = "=")
                Dim [With] As Integer = Depth0_Index(S, "with")
                Server.Backup(If(W(2).Text.StartsWith("@"), CStr(Vars(W(2).Text)), W(2).Name), CStr(Eval(S.GetRange(Eq + 1, If([With] < 0, S.Count, [With]) - Eq - 1), Vars)))
                Return
            Case "alter"
                If Depth0_Index(S, "default") > 0 AndAlso Depth0_Index(S, "for") > 0 Then
                    Add_Default(W)
                    Return
                End If
            Case "insert"
                If Second = "bulk" Then
                    Bulk_Table = W(2).Text
                    Return
                End If
            ' RETURN only ends this one statement, so later statements of the procedure or batch
            ' still run, and no return value is passed back. In SQL Server, RETURN leaves the
            ' procedure or batch at once.
            Case "return", "else"
                Return
        End Select
        ' Any statement whose first word is not a known verb is run as a procedure call, wherever
        ' it stands in the batch. SQL Server allows a call without EXEC only as the batch's first
        ' statement.
        If Not Starters.Contains(Verb) Then
            Call_Routine(S, Vars, Results)
            Return
        End If
        Dim Result As Statement_Result = Execute_Statement(S, Vars)
        If Result IsNot Nothing Then Results.Add(Result)
    End Sub

    Private Shared Function Text_Of_All(ByVal T As List(Of Tok)) As String
        Dim SB As New StringBuilder
        For Each X In T : SB.Append(X.Text) : Next
        Return SB.ToString
    End Function

    Private Shared Function Depth0_Index(ByVal T As List(Of Tok), ByVal Word As String) As Integer
        Dim Depth As Integer = 0
        For K As Integer = 0 To T.Count - 1
            If T(K).Text = "(" Then Depth += 1
            If T(K).Text = ")" Then Depth -= 1
            If Depth = 0 AndAlso T(K).IsWord(Word) Then Return K
        Next
        Return -1
    End Function

    ''' <summary>SELECT @a = x, @b = y FROM ...: the variables take the values of the last row.</summary>
    Private Sub Assign_Select(ByVal S As List(Of Tok), ByVal Vars As Dictionary(Of String, Object))
        Dim From As Integer = Depth0_Index(S, "from")
        If From < 0 Then From = S.Count
        Dim Names As New List(Of String)
        Dim Sql As New List(Of Tok) From {New Tok("W"c, "SELECT ")}
        For Each Item In Split_List(S.GetRange(1, From - 1))
            Dim Eq As Integer = Item.FindIndex(Function(X) X.Text = "=")
            Names.Add(Significant(Item)(0).Text)
            If Names.Count > 1 Then Sql.Add(New Tok("P"c, ","))
            Sql.AddRange(Item.GetRange(Eq + 1, Item.Count - Eq - 1))
        Next
        Sql.Add(New Tok("_"c, " "))
        Sql.AddRange(S.GetRange(From, S.Count - From))
        Dim R As Statement_Result = Execute_Statement(Sql, Vars)
        If R.Rows.Count = 0 Then Return
        For i As Integer = 0 To Names.Count - 1
            Vars(Names(i)) = R.Rows(R.Rows.Count - 1)(i)
        Next
    End Sub

    ''' <summary>SELECT ... INTO name: a new table (a TEMP one for #names) with the declared types of the selected columns, then the rows.</summary>
    Private Function Select_Into(ByVal S As List(Of Tok), ByVal Into As Integer, ByVal Vars As Dictionary(Of String, Object)) As Statement_Result
        Dim Name_At As Integer = Next_Index(S, Into)
        Dim Table As String = S(Name_At).Name
        Dim Query As New List(Of Tok)(S)
        Query.RemoveRange(Into, Name_At - Into + 1)
        Dim Stmt As IntPtr, Tail As IntPtr
        If sqlite3_prepare16_v2(Db, Translate(Query, Nothing), -1, Stmt, Tail) <> 0 Then Throw Last_Error("select")
        Dim Columns As New List(Of String)
        For i As Integer = 0 To sqlite3_column_count(Stmt) - 1
            ' sqlite3_column_decltype16 gives a declared type only for a result column that is a
            ' plain table column. A computed column such as COUNT(*) therefore has no type to
            ' copy, where SQL Server's SELECT INTO gives it the expression's type.
            Columns.Add("[" & Utf16(sqlite3_column_name16(Stmt, i)) & "] " & Utf16(sqlite3_column_decltype16(Stmt, i)))
        Next
        sqlite3_finalize(Stmt)
        Run_Plain("CREATE " & If(Table.StartsWith("#"), "TEMP ", "") & "TABLE [" & Table & "] (" & String.Join(", ", Columns) & ")")
        Dim Insert As List(Of Tok) = Tokenize("INSERT INTO [" & Table & "] ")
        Insert.AddRange(Query)
        Return Execute_Statement(Insert, Vars)
    End Function

    ''' <summary>MERGE as SQLite statements: DELETE of the rows the source lacks, UPDATE ... FROM of the matched, INSERT ... SELECT of the unmatched.</summary>
    Private Function Merge(ByVal S As List(Of Tok), ByVal Vars As Dictionary(Of String, Object)) As Statement_Result
        Dim W As List(Of Tok) = Significant(S)
        Dim K As Integer = If(W(1).IsWord("into"), 2, 1)
        Dim Target As String = W(K).Text
        K += 1
        If W(K).IsWord("as") Then K += 1
        Dim Target_Alias As String = If(W(K).IsWord("using"), Target, W(K).Text)
        K = W.FindIndex(K, Function(X) X.IsWord("using")) + 1
        Dim Source_End As Integer = Depth0_Index(W.GetRange(K, W.Count - K), "on") + K
        Dim Source_Part As List(Of Tok) = W.GetRange(K, Source_End - K)
        Dim Source As String = Source_Part(0).Text
        If Source_Part(0).Text = "(" Then Source = Text_Of_All(Source_Part.GetRange(0, Source_Part.Count - If(Source_Part(Source_Part.Count - 2).IsWord("as"), 2, 1)).ConvertAll(Function(X) New Tok(X.Kind, X.Text & " ")))
        Dim Source_Alias As String = Source_Part(Source_Part.Count - 1).Text
        Dim Clauses As New List(Of List(Of Tok))
        Dim Depth As Integer = 0
        Dim On_Part As New List(Of Tok)
        For Each X In W.GetRange(Source_End + 1, W.Count - Source_End - 1)
            If X.Text = "(" Then Depth += 1
            If X.Text = ")" Then Depth -= 1
            If Depth = 0 AndAlso X.IsWord("when") Then Clauses.Add(New List(Of Tok))
            If Clauses.Count = 0 Then On_Part.Add(X) Else Clauses(Clauses.Count - 1).Add(X)
        Next
        Dim Space As Func(Of List(Of Tok), String) = Function(L) String.Join(" ", L.ConvertAll(Function(X) X.Text))
        Dim Match As String = Space(On_Part)
        Dim Sqls As New List(Of String)
        For Each C In Clauses
            Dim Then_At As Integer = C.FindIndex(Function(X) X.IsWord("then"))
            Dim And_At As Integer = C.FindIndex(Function(X) X.IsWord("and"))
            Dim Extra As String = If(And_At > 0 AndAlso And_At < Then_At, " AND (" & Space(C.GetRange(And_At + 1, Then_At - And_At - 1)) & ")", "")
            Dim Action As List(Of Tok) = C.GetRange(Then_At + 1, C.Count - Then_At - 1)
            Dim Not_Exists As String = " WHERE NOT EXISTS (SELECT 1 FROM "
            If C(1).IsWord("matched") Then
                Sqls.Add("UPDATE " & Target & " AS " & Target_Alias & " SET " & Space(Action.GetRange(2, Action.Count - 2)) & " FROM " & Source & " AS " & Source_Alias & " WHERE " & Match & Extra)
            ElseIf C.Exists(Function(X) X.IsWord("source")) Then
                Sqls.Insert(0, "DELETE FROM " & Target & " AS " & Target_Alias & Not_Exists & Source & " AS " & Source_Alias & " WHERE " & Match & ")" & Extra)
            Else
                Dim Values As Integer = Action.FindIndex(Function(X) X.IsWord("values"))
                Sqls.Add("INSERT INTO " & Target & " " & Space(Action.GetRange(1, Values - 1)) & " SELECT " & Space(Action.GetRange(Values + 2, Action.Count - Values - 3)) & " FROM " & Source & " AS " & Source_Alias & Not_Exists & Target & " AS " & Target_Alias & " WHERE " & Match & ")" & Extra)
            End If
        Next
        Dim Result As New Statement_Result With {.Command = &HC5, .Count = 0}
        ' The clauses run as separate statements, DELETE first, and each one sees the changes of
        ' the one before. SQL Server matches all rows once, against the target as it was before
        ' the MERGE, and fails when a target row matches more than one source row.
        For Each Statement In Sqls
            Result.Count += Execute_Statement(Tokenize(Statement), Vars).Count
        Next
        Return Result
    End Function

    ''' <summary>ALTER TABLE t ADD CONSTRAINT c DEFAULT (x) FOR [col]: SQLite keeps defaults in the table's definition, so the table is made again with it.</summary>
    Private Sub Add_Default(ByVal W As List(Of Tok))
        Dim Table As String = W(2).Name
        Dim D As Integer = W.FindIndex(Function(X) X.IsWord("default"))
        Dim F As Integer = W.FindLastIndex(Function(X) X.IsWord("for"))
        Dim Value As String = Text_Of_All(W.GetRange(D + 1, F - D - 1))
        Dim Column As String = W(F + 1).Name
        Dim R As Statement_Result = Execute_Statement(Tokenize("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @t"), New Dictionary(Of String, Object) From {{"@t", Table}})
        Dim T As List(Of Tok) = Tokenize(CStr(R.Rows(0)(0)))
        For K As Integer = 1 To T.Count - 1
            Dim P As Tok = T.Take(K).LastOrDefault(Function(X) X.Kind <> "_"c)
            If (T(K).Kind = "I"c OrElse T(K).Kind = "W"c) AndAlso String.Equals(T(K).Name, Column, StringComparison.OrdinalIgnoreCase) AndAlso P IsNot Nothing AndAlso (P.Text = "(" OrElse P.Text = ",") Then
                Dim Type_At As Integer = Next_Index(T, K)
                Dim After As Integer = Type_At + 1
                If Next_Index(T, Type_At) < T.Count AndAlso T(Next_Index(T, Type_At)).Text = "(" Then After = T.FindIndex(Type_At, Function(X) X.Text = ")") + 1
                T.Insert(After, New Tok("W"c, " DEFAULT " & Value & " "))
                Exit For
            End If
        Next
        Run_Plain("ALTER TABLE [" & Table & "] RENAME TO [" & Table & "__old]")
        Run_Plain(Text_Of_All(T))
        Run_Plain("INSERT INTO [" & Table & "] SELECT * FROM [" & Table & "__old]")
        Run_Plain("DROP TABLE [" & Table & "__old]")
    End Sub

#Region "Procedures and functions"
    Private Shared Function Routine_Name(ByVal S As List(Of Tok)) As String
        Dim W As List(Of Tok) = Significant(S)
        Dim K As Integer = 2
        While K + 2 < W.Count AndAlso W(K + 1).Text = "." : K += 2 : End While
        Return W(K).Name
    End Function

    ''' <summary>The parameters a routine declares: name and default value tokens, in order; Body_At is where its body starts.</summary>
    Private Shared Function Routine_Params(ByVal T As List(Of Tok), ByRef Body_At As Integer) As List(Of KeyValuePair(Of String, List(Of Tok)))
        Dim Params As New List(Of KeyValuePair(Of String, List(Of Tok)))
        Dim Start As Integer = T.FindIndex(Function(X) X.Kind = "W"c AndAlso X.Text.StartsWith("@"))
        Dim As_At As Integer = T.FindIndex(Function(X) X.IsWord("as") AndAlso Not T.Take(T.IndexOf(X)).Any(Function(Y) Y.IsWord("returns")) OrElse X.IsWord("begin"))
        Dim Returns As Integer = T.FindIndex(Function(X) X.IsWord("returns"))
        If Returns > 0 Then As_At = T.FindIndex(Returns, Function(X) X.IsWord("as") OrElse X.IsWord("begin"))
        Body_At = As_At + If(T(As_At).IsWord("as"), 1, 0)
        If Start < 0 OrElse Start > As_At Then Return Params
        Dim Head As List(Of Tok) = T.GetRange(Start, If(Returns > 0, Returns, As_At) - Start)
        For Each Item In Split_List(Head)
            Dim I As List(Of Tok) = Significant(Item)
            If I.Count = 0 OrElse Not I(0).Text.StartsWith("@") Then Continue For
            Dim Eq As Integer = Item.FindIndex(Function(X) X.Text = "=")
            Dim Default_Value As List(Of Tok) = If(Eq < 0, Nothing, Item.GetRange(Eq + 1, Item.Count - Eq - 1).FindAll(Function(X) Not X.IsWord("output")))
            Params.Add(New KeyValuePair(Of String, List(Of Tok))(I(0).Text, Default_Value))
        Next
        Return Params
    End Function

    ''' <summary>A function of the database as a SQLite function: its RETURN expression computed with the arguments.</summary>
    Private Sub Register_Routine(ByVal T As List(Of Tok))
        Dim Body_At As Integer
        Dim Params As List(Of KeyValuePair(Of String, List(Of Tok))) = Routine_Params(T, Body_At)
        ' Only the expression after the first RETURN is computed, and any DECLARE, SET or IF
        ' statements before it are never run. SQL Server runs the whole function body.
        Dim Return_At As Integer = T.FindIndex(Body_At, Function(X) X.IsWord("return"))
        Dim Last As Integer = T.FindLastIndex(Function(X) X.IsWord("end"))
        If Last < Return_At Then Last = T.Count
        Dim Body As List(Of Tok) = T.GetRange(Return_At + 1, Last - Return_At - 1)
        Register(Routine_Name(T), Params.Count, Function(Args)
                                                    Dim V As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                                                    For i As Integer = 0 To Params.Count - 1 : V(Params(i).Key) = Args(i) : Next
                                                    Return Eval(Body, V)
                                                End Function)
    End Sub

    ''' <summary>EXEC name args (or a batch that starts with a procedure's name): the stored procedures of the database and the system ones the project calls.</summary>
    Private Sub Call_Routine(ByVal S As List(Of Tok), ByVal Vars As Dictionary(Of String, Object), ByVal Results As List(Of Statement_Result))
        Dim K As Integer = Next_Index(S, -1)
        Dim Name As String = Nothing
        While K < S.Count AndAlso (S(K).Text = "." OrElse ((S(K).Kind = "W"c OrElse S(K).Kind = "I"c) AndAlso Not S(K).Text.StartsWith("@") AndAlso (Name Is Nothing OrElse S(K - 1).Text = ".")))
            If S(K).Text <> "." Then Name = S(K).Name
            K += 1
        End While
        Dim Positional As New List(Of Object)
        Dim Named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each Item In Split_List(S.GetRange(K, S.Count - K))
            Dim I As List(Of Tok) = Significant(Item)
            ' The OUTPUT keyword is discarded, and the procedure's variables live only in Local,
            ' which is never copied back. An OUTPUT argument therefore keeps its old value in the
            ' caller, where SQL Server assigns the parameter's final value back to it.
            I.RemoveAll(Function(X) X.IsWord("output"))
            If I.Count > 2 AndAlso I(0).Text.StartsWith("@") AndAlso I(1).Text = "=" Then
                Named(I(0).Text) = Eval(I.GetRange(2, I.Count - 2), Vars)
            Else
                Positional.Add(Eval(I, Vars))
            End If
        Next
        Select Case Name.ToLower
            Case "sp_tablecollations_100", "sp_tablecollations_90"
                Dim Table As List(Of Tok) = Significant(Tokenize(CStr(Positional(0))))
                Dim R As Statement_Result = Execute_Statement(Tokenize("SELECT cid + 1 AS colid, name, type FROM pragma_table_info(@t)"), New Dictionary(Of String, Object) From {{"@t", Table(Table.Count - 1).Name}})
                R.Columns(2) = New Column With {.Name = "tds_collation_100", .Type = "varbinary"}
                R.Columns.Add(New Column With {.Name = "collation_name", .Type = "nvarchar"})
                For i As Integer = 0 To R.Rows.Count - 1
                    Dim Is_Text As Boolean = CStr(R.Rows(i)(2)).ToLower.Contains("char") OrElse CStr(R.Rows(i)(2)).ToLower.Contains("text")
                    ' Every char or text column reports the same fixed tds bytes and the one
                    ' collation name in Text_Collation. SQL Server reports each column's own
                    ' collation.
                    R.Rows(i) = {CInt(R.Rows(i)(0)), R.Rows(i)(1), If(Is_Text, New Byte() {&H29, &H4, &H30, &H0, &H0}, Nothing), If(Is_Text, Text_Collation, Nothing)}
                Next
                R.Columns(0).Type = "int"
                Results.Add(R)
            Case "sp_attach_db"
                Server.Attach(CStr(Named("@dbname")), CStr(Named("@filename1")))
            Case "sp_executesql"
                ' The parameter-definition string is never read, and named values become the
                ' batch's variables just as given. SQL Server converts them to the types that
                ' string declares and copies OUTPUT values back. A statement passed by name as
                ' @stmt is not picked up, because only the first positional argument is taken.
                Execute(CStr(Positional(0)), Named, Results)
            Case Else
                Dim R As Statement_Result = Execute_Statement(Tokenize("SELECT sql FROM __routines WHERE name = @n"), New Dictionary(Of String, Object) From {{"@n", Name}})
                If R.Rows.Count = 0 Then Throw New SqlError(2812, "Could not find stored procedure '" & Name & "'.")
                Dim T As List(Of Tok) = Tokenize(CStr(R.Rows(0)(0)))
                Dim Body_At As Integer
                Dim Params As List(Of KeyValuePair(Of String, List(Of Tok))) = Routine_Params(T, Body_At)
                Dim Local As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For i As Integer = 0 To Params.Count - 1
                    Dim P As KeyValuePair(Of String, List(Of Tok)) = Params(i)
                    If Named.ContainsKey(P.Key) Then
                        Local(P.Key) = Named(P.Key)
                    ElseIf i < Positional.Count Then
                        Local(P.Key) = Positional(i)
                    ElseIf P.Value IsNot Nothing Then
                        Local(P.Key) = Eval(P.Value, Local)
                    Else
                        Throw New SqlError(201, "Procedure or function '" & Name & "' expects parameter '" & P.Key & "', which was not supplied.")
                    End If
                Next
                Run_Block(T, Body_At, Local, Results, False)
        End Select
    End Sub
#End Region

    ''' <summary>The rows of a bulk load (after INSERT BULK) go into its table.</summary>
    Public Function Bulk_Insert(ByVal Names As List(Of String), ByVal Rows As List(Of Object())) As Statement_Result
        Dim Sql As String = "INSERT INTO [" & Bulk_Table.Trim("["c, "]"c) & "] ([" & String.Join("], [", Names) & "]) VALUES (" & String.Join(", ", Names.Select(Function(N, i) "@p" & i)) & ")"
        Dim T As List(Of Tok) = Tokenize(Sql)
        Run_Plain("BEGIN")
        Try
            For Each Row In Rows
                Dim V As New Dictionary(Of String, Object)
                For i As Integer = 0 To Row.Length - 1 : V("@p" & i) = Row(i) : Next
                Execute_Statement(T, V)
            Next
            Run_Plain("COMMIT")
        Catch
            Run_Plain("ROLLBACK")
            Throw
        End Try
        Return New Statement_Result With {.Command = &HC3, .Count = Rows.Count}
    End Function
End Class

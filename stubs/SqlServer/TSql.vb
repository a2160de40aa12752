' Stands in for Microsoft SQL Server's T-SQL: reads a statement into tokens and writes it in SQLite's dialect.
Public Class Tok
    Public Kind As Char ' W word, S string, I [identifier], N number, P punctuation, _ white space
    Public Text As String
    Public Sub New(ByVal Kind As Char, ByVal Text As String)
        Me.Kind = Kind
        Me.Text = Text
    End Sub
    Public Function IsWord(ByVal Word As String) As Boolean
        Return Kind = "W"c AndAlso String.Equals(Text, Word, StringComparison.OrdinalIgnoreCase)
    End Function
    Public Function Name() As String
        If Kind = "I"c Then Return Text.Substring(1, Text.Length - 2)
        Return Text
    End Function
End Class

Public Module TSql
    ReadOnly Text_Types As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"char", "varchar", "nchar", "nvarchar", "text", "ntext"}
    ReadOnly String_Functions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"ltrim", "rtrim", "quotename", "substring", "left", "right", "replace", "upper", "lower", "char", "space"}

    Public Function Tokenize(ByVal Sql As String) As List(Of Tok)
        Dim L As New List(Of Tok)
        Dim i As Integer = 0
        While i < Sql.Length
            Dim C As Char = Sql(i)
            Dim J As Integer = i + 1
            If Char.IsWhiteSpace(C) Then
                While J < Sql.Length AndAlso Char.IsWhiteSpace(Sql(J)) : J += 1 : End While
                L.Add(New Tok("_"c, " "))
            ElseIf C = "-"c AndAlso J < Sql.Length AndAlso Sql(J) = "-"c Then
                While J < Sql.Length AndAlso Sql(J) <> vbLf : J += 1 : End While
                L.Add(New Tok("_"c, " "))
            ElseIf C = "/"c AndAlso J < Sql.Length AndAlso Sql(J) = "*"c Then
                J = Sql.IndexOf("*/", J + 1)
                J = If(J < 0, Sql.Length, J + 2)
                L.Add(New Tok("_"c, " "))
            ElseIf C = "'"c Then
                While J < Sql.Length
                    If Sql(J) = "'"c Then
                        If J + 1 < Sql.Length AndAlso Sql(J + 1) = "'"c Then J += 1 Else Exit While
                    End If
                    J += 1
                End While
                J = Math.Min(J + 1, Sql.Length)
                L.Add(New Tok("S"c, Sql.Substring(i, J - i)))
            ElseIf C = "["c OrElse C = """"c Then
                Dim Close As Char = If(C = "["c, "]"c, """"c)
                J = Sql.IndexOf(Close, J)
                J = If(J < 0, Sql.Length, J + 1)
                L.Add(New Tok("I"c, "[" & Sql.Substring(i + 1, J - i - 2) & "]"))
            ElseIf Char.IsDigit(C) OrElse (C = "."c AndAlso J < Sql.Length AndAlso Char.IsDigit(Sql(J))) Then
                While J < Sql.Length AndAlso (Char.IsDigit(Sql(J)) OrElse Sql(J) = "."c) : J += 1 : End While
                L.Add(New Tok("N"c, Sql.Substring(i, J - i)))
            ElseIf Char.IsLetter(C) OrElse C = "_"c OrElse C = "@"c OrElse C = "#"c Then
                While J < Sql.Length AndAlso (Char.IsLetterOrDigit(Sql(J)) OrElse "_@#$".IndexOf(Sql(J)) >= 0) : J += 1 : End While
                L.Add(New Tok("W"c, Sql.Substring(i, J - i)))
            Else
                If J < Sql.Length AndAlso "<>!".IndexOf(C) >= 0 AndAlso "=>".IndexOf(Sql(J)) >= 0 Then J += 1
                L.Add(New Tok("P"c, Sql.Substring(i, J - i)))
            End If
            i = J
        End While
        Return L
    End Function

    Public Function Next_Index(ByVal Tokens As List(Of Tok), ByVal i As Integer) As Integer
        i += 1
        While i < Tokens.Count AndAlso Tokens(i).Kind = "_"c : i += 1 : End While
        Return i
    End Function
    Public Function First_Word(ByVal Tokens As List(Of Tok)) As String
        Dim i As Integer = Next_Index(Tokens, -1)
        Return If(i < Tokens.Count, Tokens(i).Text.ToLower, "")
    End Function
    Private Function Matching_Close(ByVal Tokens As List(Of Tok), ByVal Open As Integer) As Integer
        Dim Depth As Integer = 0
        For i As Integer = Open To Tokens.Count - 1
            If Tokens(i).Text = "(" Then Depth += 1
            If Tokens(i).Text = ")" Then Depth -= 1
            If Depth = 0 Then Return i
        Next
        Return Tokens.Count - 1
    End Function
    Private Function Text_Of(ByVal Tokens As List(Of Tok), ByVal From As Integer, ByVal [To] As Integer) As String
        Dim SB As New StringBuilder
        For i As Integer = From To [To] : SB.Append(Tokens(i).Text) : Next
        Return SB.ToString
    End Function

    ''' <summary>Writes one T-SQL statement in SQLite's dialect; Scope_Identity is the value SCOPE_IDENTITY() stands for.</summary>
    Public Function Translate(ByVal Tokens As List(Of Tok), ByVal Scope_Identity As Object) As String
        Dim Out As New List(Of Tok)
        Dim Groups As New Stack(Of String) ' the word before each open parenthesis
        Dim Limits As New Dictionary(Of Integer, String) ' TOP n waiting for the end of its SELECT, by depth
        Dim Last_Group_Is_String As Boolean = False
        Dim Identity_Open As Boolean = False, Identity_Made As Boolean = False
        ' text columns compare without case, as the server's collation does
        Dim Is_Create As Boolean = First_Word(Tokens) = "create", Collate As Boolean = False
        Dim i As Integer = 0
        While i < Tokens.Count
            Dim T As Tok = Tokens(i)
            Dim N As Integer = Next_Index(Tokens, i)
            Dim NT As Tok = If(N < Tokens.Count, Tokens(N), New Tok("_"c, ""))
            Dim Prev As Tok = Out.FindLast(Function(X) X.Kind <> "_"c)
            If T.Kind = "W"c AndAlso T.Text.StartsWith("#") Then T = New Tok("I"c, "[" & T.Text & "]")
            ' @@TRANCOUNT always reads as 0 here, unlike SQL Server, where it counts the open
            ' transactions of the session.
            If T.IsWord("@@trancount") Then T = New Tok("N"c, "0")
            If (T.IsWord("sys") OrElse T.IsWord("information_schema")) AndAlso NT.Text = "." AndAlso Next_Index(Tokens, N) < Tokens.Count Then
                Out.Add(New Tok("I"c, "[" & T.Text & "." & Tokens(Next_Index(Tokens, N)).Name & "]"))
                i = Next_Index(Tokens, N) + 1 : Continue While
            End If
            If T.IsWord("constraint") AndAlso Identity_Made AndAlso Tokens.FindIndex(i, Function(X) X.IsWord("primary")) = Next_Index(Tokens, N) Then
                ' the identity column is the key already
                Out.RemoveAt(Out.FindLastIndex(Function(X) X.Text = ","))
                i = Matching_Close(Tokens, Tokens.FindIndex(i, Function(X) X.Text = "(")) + 1 : Continue While
            End If
            If T.IsWord("N") AndAlso i + 1 < Tokens.Count AndAlso Tokens(i + 1).Kind = "S"c Then
                i += 1 : Continue While
            End If
            If (T.IsWord("dbo") OrElse (T.Kind = "I"c AndAlso T.Name.ToLower = "dbo")) AndAlso NT.Text = "." Then
                i = N + 1 : Continue While
            End If
            If T.Kind = "W"c AndAlso NT.Text = "(" Then
                Select Case T.Text.ToLower
                    Case "isnull" : T = New Tok("W"c, "ifnull")
                    ' LEN becomes SQLite's length, which counts trailing spaces, unlike SQL
                    ' Server's LEN, which ignores them: 'ab  ' gives 4 here and 2 there.
                    Case "len" : T = New Tok("W"c, "length")
                    Case "string_agg" : T = New Tok("W"c, "group_concat")
                    Case "getdate", "scope_identity"
                        If T.IsWord("getdate") Then
                            ' GETDATE becomes local time written as text with milliseconds, where
                            ' SQL Server returns a datetime value; a select item that is just
                            ' GETDATE() gets the datetime type back from Select_Hints.
                            Out.Add(New Tok("W"c, "strftime('%Y-%m-%d %H:%M:%f','now','localtime')"))
                        Else
                            Out.Add(New Tok("W"c, If(Scope_Identity Is Nothing, "NULL", CStr(Scope_Identity))))
                        End If
                        i = Matching_Close(Tokens, N) + 1 : Continue While
                    Case "identity"
                        ' the column's type becomes INTEGER PRIMARY KEY AUTOINCREMENT, SQLite's identity
                        Dim K As Integer = Out.Count - 1
                        While K > 0 AndAlso Out(K).Kind = "_"c : K -= 1 : End While
                        If Out(K).Text = ")" Then
                            While K > 0 AndAlso Out(K).Text <> "(" : K -= 1 : End While
                            K -= 1
                            While K > 0 AndAlso Out(K).Kind = "_"c : K -= 1 : End While
                        End If
                        Out.RemoveRange(K, Out.Count - K)
                        Out.Add(New Tok("W"c, "INTEGER"))
                        Identity_Open = True
                        Identity_Made = True
                        i = Matching_Close(Tokens, N) + 1 : Continue While
                End Select
            End If
            If T.IsWord("primary") AndAlso NT.IsWord("key") AndAlso Identity_Open Then
                Out.Add(New Tok("W"c, "PRIMARY KEY AUTOINCREMENT"))
                Identity_Open = False
                i = N + 1 : Continue While
            End If
            If T.IsWord("max") AndAlso Prev IsNot Nothing AndAlso Prev.Text = "(" AndAlso NT.Text = ")" Then T = New Tok("N"c, "-1")
            ' CLUSTERED and NONCLUSTERED are dropped, so the storage layout they choose in SQL
            ' Server has no effect here.
            If T.IsWord("clustered") OrElse T.IsWord("nonclustered") Then i += 1 : Continue While
            ' ON [PRIMARY] is dropped because there are no filegroups here: each database is one
            ' SQLite file.
            If T.IsWord("on") AndAlso NT.Kind = "I"c AndAlso NT.Name.ToUpper = "PRIMARY" Then i = N + 1 : Continue While
            If T.IsWord("top") AndAlso Prev IsNot Nothing AndAlso (Prev.IsWord("select") OrElse Prev.IsWord("distinct")) Then
                Dim Last As Integer = N
                If NT.Text = "(" Then Last = Matching_Close(Tokens, N)
                Limits(Groups.Count) = Text_Of(Tokens, N, Last)
                i = Last + 1 : Continue While
            End If
            If T.Text = "(" Then Groups.Push(If(Prev Is Nothing, "", Prev.Text.ToLower))
            If T.Text = ")" OrElse (T.Text = "," AndAlso Identity_Open) Then
                If Identity_Open AndAlso Groups.Count = 1 Then
                    Out.Add(New Tok("W"c, " PRIMARY KEY AUTOINCREMENT"))
                    Identity_Open = False
                End If
            End If
            If T.Text = ")" Then
                If Limits.ContainsKey(Groups.Count) Then
                    Out.Add(New Tok("W"c, " LIMIT " & Limits(Groups.Count) & " "))
                    Limits.Remove(Groups.Count)
                End If
                Dim Word As String = If(Groups.Count > 0, Groups.Pop, "")
                Last_Group_Is_String = String_Functions.Contains(Word)
                Collate = Is_Create AndAlso Text_Types.Contains(Word)
            End If
            ' + becomes || only when one side is a string literal or the result of a listed string
            ' function; a + b on two varchar columns stays +, which SQLite does as numeric
            ' addition, unlike SQL Server, which joins the two strings.
            If T.Text = "+" Then
                Dim Left_Is_String As Boolean = Prev IsNot Nothing AndAlso (Prev.Kind = "S"c OrElse (Prev.Text = ")" AndAlso Last_Group_Is_String))
                Dim Right_Is_String As Boolean = NT.Kind = "S"c OrElse (NT.Kind = "W"c AndAlso String_Functions.Contains(NT.Text) AndAlso Next_Index(Tokens, N) < Tokens.Count AndAlso Tokens(Next_Index(Tokens, N)).Text = "(")
                If Left_Is_String OrElse Right_Is_String Then T = New Tok("P"c, "||")
            End If
            If Is_Create AndAlso T.Kind = "W"c AndAlso Text_Types.Contains(T.Text) AndAlso NT.Text <> "(" AndAlso Prev IsNot Nothing AndAlso (Prev.Kind = "I"c OrElse Prev.Kind = "W"c) Then Collate = True
            Out.Add(T)
            If Collate Then Out.Add(New Tok("W"c, " COLLATE NOCASE"))
            Collate = False
            i += 1
        End While
        If Limits.ContainsKey(0) Then Out.Add(New Tok("W"c, " LIMIT " & Limits(0)))
        Return Text_Of(Out, 0, Out.Count - 1)
    End Function

    ''' <summary>For each item of a statement's SELECT list: its alias and the SQL type it names by itself (CAST, GETDATE, SCOPE_IDENTITY, COUNT), Nothing where the data tells.</summary>
    Public Function Select_Hints(ByVal Tokens As List(Of Tok)) As List(Of String())
        Dim Hints As New List(Of String())
        Dim Items As New List(Of List(Of Tok))
        Dim i As Integer = Tokens.FindIndex(Function(T) T.IsWord("select"))
        If i < 0 Then Return Hints
        Dim Depth As Integer = 0
        Dim Item As New List(Of Tok)
        For K As Integer = i + 1 To Tokens.Count - 1
            Dim T As Tok = Tokens(K)
            If T.Text = "(" Then Depth += 1
            If T.Text = ")" Then Depth -= 1
            If Depth = 0 AndAlso (T.IsWord("from") OrElse T.IsWord("into") OrElse T.IsWord("where")) Then Exit For
            If Depth = 0 AndAlso T.Text = "," Then Items.Add(Item) : Item = New List(Of Tok) : Continue For
            If T.Kind <> "_"c Then Item.Add(T)
        Next
        Items.Add(Item)
        For Each Item In Items
            While Item.Count > 0 AndAlso (Item(0).IsWord("distinct") OrElse Item(0).IsWord("top"))
                Item.RemoveRange(0, If(Item(0).IsWord("top"), If(Item.Count > 1 AndAlso Item(1).Text = "(", Matching_Close(Item, 1) + 1, 2), 1))
            End While
            If Item.Count = 0 Then Continue For
            Dim Hint As String = Nothing
            Select Case Item(0).Text.ToLower
                Case "cast"
                    Dim Close As Integer = Matching_Close(Item, 1)
                    Dim A As Integer = Item.FindLastIndex(Close, Close, Function(X) X.IsWord("as"))
                    If A > 0 Then Hint = Text_Of(Item, A + 1, Close - 1).ToLower
                Case "getdate" : Hint = "datetime"
                Case "scope_identity" : Hint = "decimal(38,0)"
                Case "count" : Hint = "int"
            End Select
            Dim Last As Tok = Item(Item.Count - 1)
            Dim Alias_Name As String = Nothing
            If Item.Count > 1 AndAlso (Last.Kind = "I"c OrElse Item(Item.Count - 2).IsWord("as")) Then Alias_Name = Last.Name
            Hints.Add(New String() {Alias_Name, Hint})
        Next
        Return Hints
    End Function
End Module

' Stands in for Microsoft SQL Server's TDS 7.4 endpoint: prelogin, login, SQL batches, sp_executesql and bulk loads for one client connection.

Public Class Tds_Session
    ' the server's collation: Persian (LCID 0x0429), case and accent insensitive; varchar data travels in its code page 1256
    Shared ReadOnly Collation() As Byte = {&H29, &H4, &H30, &H0, &H0}
    Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1256)
    ReadOnly Client As TcpClient
    ReadOnly Net As NetworkStream
    ReadOnly Server As Program
    Dim Packet_Size As Integer = 4096
    Dim Db As Database

    Public Sub New(ByVal Client As TcpClient, ByVal Server As Program)
        Me.Client = Client
        Me.Server = Server
        Net = Client.GetStream
    End Sub

    Public Sub Run()
        Try
            Do
                Dim Type As Integer
                Dim Data As Byte() = Read_Message(Type)
                If Data Is Nothing Then Exit Do
                Select Case Type
                    Case &H12 : Send(Prelogin_Answer())
                    Case &H10 : If Not Login(Data) Then Exit Do
                    Case &H1 : Send(Run_Batch(Encoding.Unicode.GetString(Data, Headers_Length(Data), Data.Length - Headers_Length(Data)), Nothing, False))
                    Case &H3 : Send(Run_Rpc(Data))
                    Case &H7 : Send(Bulk_Load(Data))
                    Case &H6 : Send(Done(&HFD, &H20, 0, 0))
                    Case Else : Send(Done(&HFD, 0, 0, 0))
                End Select
            Loop
        Catch ex As Exception ' a broken or unreadable connection ends this session only
        Finally
            If Db IsNot Nothing Then Db.Close()
            Client.Close()
        End Try
    End Sub

#Region "Packets"
    Private Function Read_Exact(ByVal N As Integer) As Byte()
        Dim B(N - 1) As Byte
        Dim Got As Integer = 0
        While Got < N
            Dim R As Integer = Net.Read(B, Got, N - Got)
            If R <= 0 Then Return Nothing
            Got += R
        End While
        Return B
    End Function

    ''' <summary>One client message: the payloads of its packets up to the one marked end of message.</summary>
    Private Function Read_Message(ByRef Type As Integer) As Byte()
        Dim Message As New MemoryStream
        Do
            Dim Header As Byte() = Read_Exact(8)
            If Header Is Nothing Then Return Nothing
            Type = Header(0)
            Dim Length As Integer = Header(2) * 256 + Header(3)
            Dim Body As Byte() = Read_Exact(Length - 8)
            If Body Is Nothing Then Return Nothing
            Message.Write(Body, 0, Body.Length)
            If (Header(1) And 1) = 1 Then Return Message.ToArray
        Loop
    End Function

    Private Sub Send(ByVal Data As Byte())
        Dim Offset As Integer = 0
        Dim Number As Byte = 1
        Do
            Dim N As Integer = Math.Min(Packet_Size - 8, Data.Length - Offset)
            Dim Last As Boolean = Offset + N >= Data.Length
            Dim P(N + 7) As Byte
            ' Every packet carries session id 51, whereas SQL Server puts the connection's own
            ' SPID in these two header bytes.
            P(0) = 4 : P(1) = If(Last, 1, 0) : P(2) = CByte((N + 8) >> 8) : P(3) = CByte((N + 8) And 255) : P(5) = 51 : P(6) = Number
            Array.Copy(Data, Offset, P, 8, N)
            Net.Write(P, 0, P.Length)
            Offset += N
            Number = CByte((Number + 1) And 255)
            If Last Then Exit Do
        Loop
    End Sub

    Private Shared Function Headers_Length(ByVal Data As Byte()) As Integer
        Return BitConverter.ToInt32(Data, 0)
    End Function
#End Region

#Region "Login"
    ''' <summary>
    ''' Encryption is answered as not supported, so a client that insists on encryption cannot
    ''' connect, while SQL Server can encrypt the connection.
    ''' </summary>
    Private Function Prelogin_Answer() As Byte()
        ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS (off)
        Dim Options As Byte()() = {New Byte() {16, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim Head As New MemoryStream, Body As New MemoryStream
        Dim Offset As Integer = Options.Length * 5 + 1
        For i As Integer = 0 To Options.Length - 1
            Head.Write(New Byte() {CByte(i), CByte(Offset >> 8), CByte(Offset And 255), 0, CByte(Options(i).Length)}, 0, 5)
            Body.Write(Options(i), 0, Options(i).Length)
            Offset += Options(i).Length
        Next
        Head.WriteByte(&HFF)
        Body.WriteTo(Head)
        Return Head.ToArray
    End Function

    Private Shared Function Login_Field(ByVal Data As Byte(), ByVal At As Integer) As String
        Dim Offset As Integer = BitConverter.ToUInt16(Data, At)
        Dim Length As Integer = BitConverter.ToUInt16(Data, At + 2)
        Return Encoding.Unicode.GetString(Data, Offset, Length * 2)
    End Function

    ''' <summary>
    ''' Only a SQL login against the one user and password of Server is checked; integrated Windows
    ''' logins, which SQL Server accepts, fail here.
    ''' </summary>
    Private Function Login(ByVal Data As Byte()) As Boolean
        Packet_Size = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(Data, 8)))
        Dim User As String = Login_Field(Data, 40)
        Dim Offset As Integer = BitConverter.ToUInt16(Data, 44)
        Dim Pass(BitConverter.ToUInt16(Data, 46) * 2 - 1) As Byte
        For i As Integer = 0 To Pass.Length - 1
            Dim B As Integer = Data(Offset + i) Xor &HA5
            Pass(i) = CByte(((B << 4) Or (B >> 4)) And 255)
        Next
        Dim Database_Name As String = Login_Field(Data, 68)
        ' An empty database name falls back to master, whereas SQL Server opens the login's
        ' default database.
        If Database_Name = "" Then Database_Name = "master"
        Dim W As New Token_Writer
        If User <> Server.User OrElse Encoding.Unicode.GetString(Pass) <> Server.Password Then
            W.Error_Token(18456, 14, "Login failed for user '" & User & "'.")
            W.Done(&HFD, 2, 0, 0)
            Send(W.ToArray)
            Return False
        End If
        Try
            Db = Server.Open(Database_Name)
        Catch ex As SqlError
            W.Error_Token(ex.Number, 11, ex.Message)
            W.Error_Token(18456, 14, "Login failed for user '" & User & "'.")
            W.Done(&HFD, 2, 0, 0)
            Send(W.ToArray)
            Return False
        End Try
        W.Env_Change(1, Encoding.Unicode.GetBytes(Database_Name), True)
        W.Env_Change(7, Collation, False)
        W.Env_Change(4, Encoding.Unicode.GetBytes(CStr(Packet_Size)), True)
        ' LOGINACK: SQL interface, TDS 7.4, program name, version 16.0
        Dim Ack As New Token_Writer
        Ack.Byte_(1) : Ack.Bytes(New Byte() {&H74, 0, 0, 4}) : Ack.B_VarChar("Microsoft SQL Server") : Ack.Bytes(New Byte() {16, 0, 0, 0})
        W.Byte_(&HAD) : W.UShort_(Ack.Length) : W.Bytes(Ack.ToArray)
        W.Done(&HFD, 0, 0, 0)
        Send(W.ToArray)
        Return True
    End Function
#End Region

#Region "Requests"
    Private Function Run_Batch(ByVal Sql As String, ByVal Params As Dictionary(Of String, Object), ByVal In_Proc As Boolean) As Byte()
        Dim Results As New List(Of Statement_Result)
        Dim Failure As SqlError = Nothing
        Db.Scope_Identity = Nothing
        Try
            ' All sessions share this lock on Server, so batches run one at a time, unlike SQL
            ' Server, which runs sessions concurrently.
            SyncLock Server
                Db.Execute(Sql, Params, Results)
            End SyncLock
        Catch ex As SqlError
            Failure = ex
        Catch ex As Exception
            Failure = New SqlError(50000, ex.Message)
        End Try
        Dim W As New Token_Writer
        For Each R In Results
            If R.Columns IsNot Nothing Then W.Result_Set(R.Columns, R.Rows, Collation)
            W.Done(If(In_Proc, &HFF, &HFD), If(R.Count >= 0, &H11, 1), R.Command, Math.Max(R.Count, 0))
        Next
        ' Once Db.Execute throws, nothing more of the batch runs, whereas SQL Server goes on with
        ' the next statement after most statement-level errors.
        If Failure IsNot Nothing Then
            W.Error_Token(Failure.Number, 16, Failure.Message)
            W.Done(If(In_Proc, &HFF, &HFD), 3, 0, 0)
        End If
        W.Done(If(In_Proc, &HFE, &HFD), If(Failure Is Nothing, 0, 2), 0, 0)
        Return W.ToArray
    End Function

    Private Function Done(ByVal Token As Integer, ByVal Status As Integer, ByVal Command As Integer, ByVal Count As Long) As Byte()
        Dim W As New Token_Writer
        W.Done(Token, Status, Command, Count)
        Return W.ToArray
    End Function

    ''' <summary>An RPC request: sp_executesql (by id 10 or by name) with its statement, declarations and typed values.</summary>
    Private Function Run_Rpc(ByVal Data As Byte()) As Byte()
        Dim R As New BinaryReader(New MemoryStream(Data))
        R.ReadBytes(Headers_Length(Data))
        Dim Name_Length As Integer = R.ReadUInt16
        Dim Proc As String = If(Name_Length = &HFFFF, CStr(R.ReadUInt16), Encoding.Unicode.GetString(R.ReadBytes(Name_Length * 2)))
        R.ReadUInt16()
        Dim Values As New List(Of KeyValuePair(Of String, Object))
        While R.BaseStream.Position < Data.Length
            Dim Param_Name As String = Encoding.Unicode.GetString(R.ReadBytes(R.ReadByte * 2))
            ' The status byte of each parameter is skipped, so output parameters are never sent
            ' back, unlike SQL Server.
            R.ReadByte()
            Values.Add(New KeyValuePair(Of String, Object)(Param_Name, Read_Data(R, Read_Type(R))))
        End While
        ' Only sp_executesql is served and no RETURNSTATUS token is sent; SQL Server runs any
        ' stored procedure and reports its return status.
        If Proc <> "10" AndAlso Proc.ToLower <> "sp_executesql" Then
            Dim W As New Token_Writer
            W.Error_Token(2812, 16, "Could not find stored procedure '" & Proc & "'.")
            W.Done(&HFE, 2, 0, 0)
            Return W.ToArray
        End If
        Dim Params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ' The declaration string in Values(1) is skipped, so each value keeps the type of its
        ' TYPE_INFO, while SQL Server converts it to the declared type.
        For i As Integer = 2 To Values.Count - 1
            Params(Values(i).Key.TrimEnd) = Values(i).Value ' names compare as SQL Server compares them: without trailing spaces
        Next
        Return Run_Batch(CStr(Values(0).Value), Params, True)
    End Function

    Private Shared Function Read_Plp(ByVal R As BinaryReader) As Byte()
        If R.ReadUInt64 = ULong.MaxValue Then Return Nothing
        Dim M As New MemoryStream
        Do
            Dim N As Integer = R.ReadInt32
            If N = 0 Then Exit Do
            M.Write(R.ReadBytes(N), 0, N)
        Loop
        Return M.ToArray
    End Function

    ''' <summary>A TYPE_INFO: the type byte, its length or maximum length (&HFFFF: PLP) and scale.</summary>
    Private Structure Type_Info
        Dim Type As Integer
        Dim Size As Integer
        Dim Scale As Integer
    End Structure

    Private Shared Function Read_Type(ByVal R As BinaryReader) As Type_Info
        Dim T As New Type_Info With {.Type = R.ReadByte}
        Select Case T.Type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : T.Size = R.ReadByte
            Case &H6A, &H6C : T.Size = R.ReadByte : R.ReadByte() : T.Scale = R.ReadByte
            Case &HA7, &HAF, &HE7, &HEF : T.Size = R.ReadUInt16 : R.ReadBytes(5)
            Case &HA5, &HAD : T.Size = R.ReadUInt16
            Case &H22 : T.Size = R.ReadInt32
            Case &H23, &H63 : T.Size = R.ReadInt32 : R.ReadBytes(5)
            ' Types missing from this list, such as date, time, datetime2, datetimeoffset and xml,
            ' are refused here, though SQL Server accepts them.
            Case Else : Throw New SqlError(8016, "The incoming TDS protocol stream is incorrect: type 0x" & Hex(T.Type) & " is not supported.")
        End Select
        Return T
    End Function

    ''' <summary>One value of the given TYPE_INFO (an RPC parameter or a bulk-load column).</summary>
    Private Function Read_Data(ByVal R As BinaryReader, ByVal T As Type_Info) As Object
        Select Case T.Type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                Dim N As Integer = R.ReadByte
                If N = 0 Then Return Nothing
                Dim B As Byte() = R.ReadBytes(N)
                Select Case T.Type
                    Case &H26
                        Select Case N
                            Case 1 : Return B(0)
                            Case 2 : Return BitConverter.ToInt16(B, 0)
                            Case 4 : Return BitConverter.ToInt32(B, 0)
                            Case Else : Return BitConverter.ToInt64(B, 0)
                        End Select
                    Case &H68 : Return B(0) <> 0
                    Case &H6D : Return If(N = 4, CDbl(BitConverter.ToSingle(B, 0)), BitConverter.ToDouble(B, 0))
                    Case &H6E
                        Dim V As Long = If(N = 4, BitConverter.ToInt32(B, 0), (CLng(BitConverter.ToInt32(B, 0)) << 32) Or BitConverter.ToUInt32(B, 4))
                        Return V / 10000D
                    Case &H6F
                        If N = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(B, 0)).AddMinutes(BitConverter.ToUInt16(B, 2))
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(B, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(B, 4) * 10 / 3.0))
                    Case Else : Return New Guid(B)
                End Select
            Case &H6A, &H6C
                Dim N As Integer = R.ReadByte
                If N = 0 Then Return Nothing
                Dim Sign As Byte = R.ReadByte
                Dim B As Byte() = R.ReadBytes(N - 1)
                Dim Bits(3) As Integer
                For i As Integer = 0 To Math.Min(B.Length, 12) \ 4 - 1
                    Bits(i) = BitConverter.ToInt32(B, i * 4)
                Next
                Return New Decimal(Bits(0), Bits(1), Bits(2), Sign = 0, CByte(T.Scale))
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                Dim B As Byte()
                If T.Size = &HFFFF Then
                    B = Read_Plp(R)
                Else
                    Dim N As Integer = R.ReadUInt16
                    B = If(N = &HFFFF, Nothing, R.ReadBytes(N))
                End If
                If B Is Nothing OrElse T.Type = &HA5 OrElse T.Type = &HAD Then Return B
                Return If(T.Type = &HA7 OrElse T.Type = &HAF, Ansi, Encoding.Unicode).GetString(B)
            Case Else
                Dim N As Integer = R.ReadInt32
                If N = -1 Then Return Nothing
                Dim B As Byte() = R.ReadBytes(N)
                Select Case T.Type
                    Case &H22 : Return B
                    Case &H23 : Return Ansi.GetString(B)
                    Case Else : Return Encoding.Unicode.GetString(B)
                End Select
        End Select
    End Function

    ''' <summary>A bulk load (after INSERT BULK): COLMETADATA, then a ROW token for each row, then DONE.</summary>
    Private Function Bulk_Load(ByVal Data As Byte()) As Byte()
        Dim R As New BinaryReader(New MemoryStream(Data))
        Dim Names As New List(Of String)
        Dim Types As New List(Of Type_Info)
        Dim Rows As New List(Of Object())
        Dim W As New Token_Writer
        Try
            Do While R.BaseStream.Position < Data.Length
                Dim Token As Integer = R.ReadByte
                If Token = &H81 Then
                    For i As Integer = 1 To R.ReadUInt16
                        R.ReadUInt32() : R.ReadUInt16()
                        Types.Add(Read_Type(R))
                        Names.Add(Encoding.Unicode.GetString(R.ReadBytes(R.ReadByte * 2)))
                    Next
                ElseIf Token = &HD1 Then
                    Rows.Add(Types.ConvertAll(Function(T) Read_Data(R, T)).ToArray)
                Else
                    Exit Do
                End If
            Loop
            Dim Result As Statement_Result
            SyncLock Server
                Result = Db.Bulk_Insert(Names, Rows)
            End SyncLock
            W.Done(&HFD, &H10, 0, Result.Count)
        Catch ex As SqlError
            W.Error_Token(ex.Number, 16, ex.Message)
            W.Done(&HFD, 2, 0, 0)
        End Try
        Return W.ToArray
    End Function
#End Region
End Class

''' <summary>Writes TDS tokens (little-endian).</summary>
Public Class Token_Writer
    ReadOnly M As New MemoryStream
    ReadOnly W As New BinaryWriter(M)

    Public ReadOnly Property Length As Integer
        Get
            Return CInt(M.Length)
        End Get
    End Property
    Public Function ToArray() As Byte()
        W.Flush()
        Return M.ToArray
    End Function
    Public Sub Byte_(ByVal B As Integer)
        W.Write(CByte(B))
    End Sub
    Public Sub UShort_(ByVal V As Integer)
        W.Write(CUShort(V))
    End Sub
    Public Sub Bytes(ByVal B As Byte())
        W.Write(B)
    End Sub
    Public Sub B_VarChar(ByVal S As String)
        W.Write(CByte(S.Length)) : W.Write(Encoding.Unicode.GetBytes(S))
    End Sub

    Public Sub Env_Change(ByVal Type As Integer, ByVal Value As Byte(), ByVal Is_Text As Boolean)
        W.Write(CByte(&HE3)) : W.Write(CUShort(3 + Value.Length))
        W.Write(CByte(Type)) : W.Write(CByte(If(Is_Text, Value.Length \ 2, Value.Length))) : W.Write(Value) : W.Write(CByte(0))
    End Sub

    Public Sub Error_Token(ByVal Number As Integer, ByVal Severity As Integer, ByVal Message As String)
        Dim Server As String = "127.0.0.1"
        W.Write(CByte(&HAA)) : W.Write(CUShort(4 + 1 + 1 + 2 + Message.Length * 2 + 1 + Server.Length * 2 + 1 + 4))
        W.Write(Number) : W.Write(CByte(1)) : W.Write(CByte(Severity))
        W.Write(CUShort(Message.Length)) : W.Write(Encoding.Unicode.GetBytes(Message))
        B_VarChar(Server) : W.Write(CByte(0)) : W.Write(1)
    End Sub

    Public Sub Done(ByVal Token As Integer, ByVal Status As Integer, ByVal Command As Integer, ByVal Count As Long)
        W.Write(CByte(Token)) : W.Write(CUShort(Status)) : W.Write(CUShort(Command)) : W.Write(Count)
    End Sub

    ''' <summary>COLMETADATA and one ROW token per row.</summary>
    Public Sub Result_Set(ByVal Columns As List(Of Column), ByVal Rows As List(Of Object()), ByVal Collation As Byte())
        W.Write(CByte(&H81)) : W.Write(CUShort(Columns.Count))
        For Each C In Columns
            ' Every column is sent with user type 0 and marked nullable, whereas SQL Server
            ' reports each column's real nullability.
            W.Write(0) : W.Write(CUShort(1))
            Select Case C.Type
                Case "bigint" : W.Write(New Byte() {&H26, 8})
                Case "int" : W.Write(New Byte() {&H26, 4})
                Case "smallint" : W.Write(New Byte() {&H26, 2})
                Case "tinyint" : W.Write(New Byte() {&H26, 1})
                Case "bit" : W.Write(New Byte() {&H68, 1})
                Case "money" : W.Write(New Byte() {&H6E, 8})
                Case "real" : W.Write(New Byte() {&H6D, 4})
                Case "float" : W.Write(New Byte() {&H6D, 8})
                Case "datetime" : W.Write(New Byte() {&H6F, 8})
                Case "uniqueidentifier" : W.Write(New Byte() {&H24, 16})
                Case "decimal" : W.Write(New Byte() {&H6A, 17, C.Precision, C.Scale})
                Case "varbinary" : W.Write(New Byte() {&HA5, &HFF, &HFF})
                ' Every type not named above, varchar and date included, is sent as nvarchar(max)
                ' with the server collation, so clients see a type other than the one SQL Server
                ' would report.
                Case Else : W.Write(New Byte() {&HE7, &HFF, &HFF}) : W.Write(Collation)
            End Select
            B_VarChar(If(C.Name, ""))
        Next
        For Each Row In Rows
            W.Write(CByte(&HD1))
            For i As Integer = 0 To Columns.Count - 1
                Value(Columns(i), Row(i))
            Next
        Next
    End Sub

    Private Sub Value(ByVal C As Column, ByVal V As Object)
        If V Is Nothing Then
            If C.Type = "nvarchar" OrElse C.Type = "varbinary" Then W.Write(ULong.MaxValue) Else W.Write(CByte(0))
            Return
        End If
        Select Case C.Type
            Case "bigint" : W.Write(CByte(8)) : W.Write(CLng(V))
            Case "int" : W.Write(CByte(4)) : W.Write(CInt(V))
            Case "smallint" : W.Write(CByte(2)) : W.Write(CShort(V))
            Case "tinyint" : W.Write(CByte(1)) : W.Write(CByte(V))
            Case "bit" : W.Write(CByte(1)) : W.Write(CByte(If(CBool(V), 1, 0)))
            Case "money"
                Dim L As Long = CLng(Decimal.Round(CDec(V) * 10000D))
                W.Write(CByte(8)) : W.Write(CInt(L >> 32)) : W.Write(CUInt(L And &HFFFFFFFFL))
            Case "real" : W.Write(CByte(4)) : W.Write(CSng(V))
            Case "float" : W.Write(CByte(8)) : W.Write(CDbl(V))
            Case "datetime"
                Dim D As Date = CDate(V)
                Dim Base As New Date(1900, 1, 1)
                W.Write(CByte(8)) : W.Write(CInt((D.Date - Base).TotalDays)) : W.Write(CUInt(Math.Round(D.TimeOfDay.TotalMilliseconds * 0.3)))
            Case "uniqueidentifier" : W.Write(CByte(16)) : W.Write(CType(V, Guid).ToByteArray)
            Case "decimal"
                Dim D As Decimal = Decimal.Round(CDec(V), C.Scale)
                Dim Scaled As Decimal = Decimal.Truncate(Math.Abs(D) * CDec(Math.Pow(10, C.Scale)))
                Dim Bits() As Integer = Decimal.GetBits(Scaled)
                W.Write(CByte(17)) : W.Write(CByte(If(D < 0, 0, 1))) : W.Write(Bits(0)) : W.Write(Bits(1)) : W.Write(Bits(2)) : W.Write(0)
            Case Else
                Dim B As Byte() = If(C.Type = "varbinary", CType(V, Byte()), Encoding.Unicode.GetBytes(CStr(V)))
                W.Write(CULng(B.Length))
                If B.Length > 0 Then W.Write(B.Length) : W.Write(B)
                W.Write(0)
        End Select
    End Sub
End Class

Imports Ionic.Zip
Imports Newtonsoft.Json
Imports System.Security.AccessControl

Public Module Public_Main

    Public E_Date As New Public_Date

    ''' <summary>
    ''' Returns 0 when the table is Nothing, so callers can count rows of a query result that may
    ''' not have been filled.
    ''' </summary>
    Public Function PM_DB_Rows(DBL As DataTable) As Long
        If DBL Is Nothing Then Return 0
        Return DBL.Rows.Count
    End Function

    Public Function PM_Date() As String
        ' Hands the current moment to the module's shared Public_Date instance, which produces the
        ' returned text.
        Return E_Date.Mdl_Date_Load(Now())
    End Function

    Public Function PM_Date_Horof(Optional thisDate As DateTime = Nothing, Optional Date_Fa As String = "") As String
        ' An omitted thisDate is DateTime's default value, so the current time is used only when
        ' neither a date nor the text date is supplied; otherwise both go to Mdl_Date_sale
        ' unchanged.
        If thisDate = Nothing AndAlso Date_Fa = "" Then thisDate = Now()
        Return E_Date.Mdl_Date_sale(thisDate, Date_Fa)
    End Function
    Public Function PM_Date_To_Miladi(xDate As String, xTime As String) As DateTime
        Return E_Date.Mdl_Date_To_Miladi(xDate, xTime)
    End Function
    Public Function PM_Date_To_Miladi(xDate As String) As DateTime
        ' Splits one combined string by position: the first 10 characters are the date part and
        ' the last 5 the time part, so a 16-character "date time" value yields characters 1-10 and
        ' 12-16.
        Return E_Date.Mdl_Date_To_Miladi(Left(xDate, 10), Right(xDate, 5))
    End Function
    Public Function PM_EncryptStr(ByVal InputStr As String, ByVal KeyWord As String) As String
        ' Z_Crypto is shared state, so encoding, algorithm and key are set again on every call
        ' rather than trusting whatever a previous call left behind.
        Z_Crypto.Encoding = Z_Crypto.EncodingType.HEX
        Z_Crypto.EncryptionAlgorithm = Z_Crypto.Algorithm.DES
        Z_Crypto.Key = KeyWord
        ' A null input is encrypted as the empty string, so only a failed EncryptString returns
        ' Nothing.
        If InputStr Is Nothing Then InputStr = ""
        If Z_Crypto.EncryptString(InputStr) = True Then
            Return Z_Crypto.Content
        Else
            Return Nothing
        End If
    End Function
    Public Function PM_DecryptStr(ByVal InputStr As String, ByVal KeyWord As String) As String
        ' DBNull from a database field is turned into Nothing first, so a null or DBNull column
        ' value returns Nothing before any decryption is tried.
        If PM_Null_Load(InputStr) = Nothing Then Return Nothing
        Z_Crypto.Encoding = Z_Crypto.EncodingType.HEX
        Z_Crypto.EncryptionAlgorithm = Z_Crypto.Algorithm.DES
        Z_Crypto.Key = KeyWord
        ' The hex text is loaded into Content, and on success DecryptString leaves the plain text
        ' in that same property.
        Z_Crypto.Content = InputStr
        If Z_Crypto.DecryptString() = True Then
            Return Z_Crypto.Content
        Else
            Return Nothing
        End If
    End Function
    Public Function PM_Null_Load(ByVal cData As Object) As Object
        If Convert.IsDBNull(cData) Then Return Nothing
        Return cData
    End Function
    Public Function PM_Clear_Text(ByVal cData As String) As String
        Return cData
    End Function

    Public Function PM_ConvertCharArabicToPersian(ByVal Input As String) As String
        If Convert.IsDBNull(Input) Then Return Nothing
        ' In VB an empty string equals Nothing, so both null and empty input return Nothing.
        If Input = Nothing Then Return Nothing

        ' Replaces the Arabic yeh and kaf characters with their Persian forms so stored and
        ' searched text uses one spelling.
        Return Input.Replace("ى", "ی").Replace("ك", "ک")

    End Function
    Public Function PM_ToEnglishNumber(ByVal input As String) As String
        Dim s As String = ""
        If input = Nothing Then Return Nothing
        For i As Integer = 0 To input.Length - 1
            ' Char.IsDigit accepts any Unicode decimal digit, and GetNumericValue returns a Double
            ' whose text is appended, so a Persian or Arabic-Indic digit five becomes "5" while
            ' other characters are copied as they are.
            If Char.IsDigit(input(i)) Then
                s &= Char.GetNumericValue(input, i)
            Else
                s &= input(i).ToString()
            End If
        Next
        Return s
    End Function
    ''' <summary>
    ''' Length arrives as a string and is converted to the loop bound; a new Random is seeded from
    ''' the clock on each call.
    ''' </summary>
    Public Function PM_RandomString(ByRef Length As String) As String
        Dim Str As String = Nothing
        Dim X As New Random

        For B As Integer = 1 To Length
            Dim i As Integer = 0
            Do
                ' Codes are drawn until one lands in the ASCII digit, upper-case or lower-case
                ' ranges, so the result holds only letters and digits.
                i = X.Next(30, 122)
                If (i >= 48 And i <= 57) Or (i >= 65 And i <= 90) Or (i >= 97 And i <= 122) Then Exit Do

            Loop
            Str &= Chr(i)
        Next
        Return Str
    End Function
    'Simple Serialize
    Public Function SerializeObject(ObjectToJson As Object) As String

        Return JsonConvert.SerializeObject(ObjectToJson)

    End Function

    Public Function DeserializeObject(Of T)(Value As String) As T

        Return JsonConvert.DeserializeObject(Of T)(Value)

    End Function
    Public Function Zip(Getbytes As String, Name_FL As String, Pass As String) As Byte()
        Try
            Using zp As New Ionic.Zip.ZipFile
                ' The text becomes a single entry encoded as UTF-8, compressed at the highest
                ' level and protected with AES-256 under the given password.
                zp.CompressionLevel = Ionic.Zlib.CompressionLevel.Level9
                zp.Encryption = EncryptionAlgorithm.WinZipAes256
                zp.AddEntry(Name_FL, Getbytes, System.Text.Encoding.UTF8).Password = Pass
                ' A threshold of -1 turns off DotNetZip's parallel deflate, so the entry is
                ' compressed on one thread.
                zp.ParallelDeflateThreshold = -1
                Dim Memory As New IO.MemoryStream
                zp.Save(Memory)
                Return Memory.ToArray()
            End Using
        Catch ex As Exception
            ' Any failure while building or saving the archive yields Nothing instead of an
            ' exception.
            Return Nothing
        End Try
    End Function
    Function UnZip(Getbytes As Byte(), Pass As String) As String


        Try
            Dim streamreader As System.IO.MemoryStream = New IO.MemoryStream(Getbytes)
            Dim zfl As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(streamreader)
            zfl.Encryption = EncryptionAlgorithm.WinZipAes256
            zfl.Password = Pass
            zfl.ParallelDeflateThreshold = -1
            If zfl.Entries.Count > 0 Then
                ' Only the first entry is read: its decrypted bytes are decoded as text and
                ' returned at once, so any further entries are ignored.
                For Each E As ZipEntry In zfl.Entries
                    Dim Memory As New System.IO.MemoryStream
                    E.Extract(Memory)
                    Memory.Position = 0
                    Dim ReadStream As New System.IO.StreamReader(Memory)
                    Dim Content As String = ReadStream.ReadToEnd
                    Memory.Dispose()
                    ReadStream.Dispose()
                    Return Content
                Next
            Else
                Return Nothing
            End If

            Return Nothing
        Catch ex As Exception
            ' A wrong password, corrupt bytes or a null array all come back as Nothing.
            Return Nothing
        End Try
    End Function
    Public Function CheckForInternetConnection_Ping(Optional ByVal IPPing As String = "www.google.com") As Boolean
        Dim status As Boolean
        Try
            ' Reports True only when a network adapter is up and the host answers a ping; a failed
            ' lookup or ping error counts as offline.
            If My.Computer.Network.IsAvailable = False Then
                status = False
            Else
                If My.Computer.Network.Ping(IPPing) = True Then
                    status = True
                Else
                    status = False
                End If
            End If
        Catch ex As Exception
            status = False
        End Try
        Return status
    End Function
    Public Function Version_Format(MyVersion As String) As Double
        If MyVersion = Nothing Then
            Return 0
        End If
        Dim Version() = Split(MyVersion, ".")
        Dim Min As String = "000" & Version(2)
        Dim Build As String = "0000" & Version(3)

        MyVersion = Version(0) & Right("000" & Version(1), 3) & Right(Min, 3) & Right(Build, 4)
        Return CDbl(MyVersion)
    End Function

    Public Function PM_ConvertArabicNumberToEnglish(input As String) As String
        Dim s As String = ""
        ' Same digit conversion as PM_ToEnglishNumber but without the null check, so an empty
        ' input returns an empty string.
        For i As Integer = 0 To input.Length - 1
            If Char.IsDigit(input(i)) Then
                s &= Char.GetNumericValue(input, i)
            Else
                s &= input(i).ToString()
            End If
        Next
        Return s
    End Function

    Public Function PM_Folder_Permision(File_Path As String) As Boolean
        Try
            Dim Dir_Path As String = System.IO.Path.GetDirectoryName(File_Path)
            Dim DINFO = New System.IO.DirectoryInfo(Dir_Path)
            Dim DSEC = New Security.AccessControl.DirectorySecurity()
            Dim allowUsers As String
            If Environment.UserDomainName = "" Then
                allowUsers = Environment.UserName
            Else
                allowUsers = Environment.UserDomainName + "\" + Environment.UserName
            End If
            DSEC.AddAccessRule(New Security.AccessControl.FileSystemAccessRule(allowUsers, Security.AccessControl.FileSystemRights.FullControl, Security.AccessControl.AccessControlType.Allow))
            ' Each SetAccessControl applies a new security object holding just this Full Control
            ' rule, first to the folder and then to the file; the file must already exist.
            DINFO.SetAccessControl(DSEC)
            Dim FSEC = New FileSecurity()
            FSEC.AddAccessRule(New FileSystemAccessRule(allowUsers, FileSystemRights.FullControl, AccessControlType.Allow))
            Dim FINFO As New System.IO.FileInfo(File_Path)
            FINFO.SetAccessControl(FSEC)
            Return True
        Catch ex As Exception
            ' Errors are shown to the user in a message box and reported as False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Folder_Permision")
            Return False
        End Try



    End Function
End Module

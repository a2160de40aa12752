Imports ERP.Public
Imports Xunit

Public Class PublicTests
    <Fact>
    Public Sub Persian_Calendar_Converts_Adds_And_Names_Months()
        Dim d As New Public_Date
        ' Mdl_Date_Load gives the solar date: 20 March 2024 is 1403/01/01.
        Assert.Equal("1403/01/01", d.Mdl_Date_Load(New Date(2024, 3, 20)))
        ' A second argument of 0 gives the lunar Hijri date, and the pattern allows day 10 or 11.
        Assert.Matches("^1445/09/1[01]$", d.Mdl_Date_Load(New Date(2024, 3, 20), 0))
        ' An offset moves the lunar result by days: 20 March with -1 matches 19 March with no
        ' offset.
        Assert.Equal(d.Mdl_Date_Load(New Date(2024, 3, 19), 0), d.Mdl_Date_Load(New Date(2024, 3, 20), -1))
        ' PM_Date_To_Miladi reads "date-time" and adds one second and one millisecond to the
        ' parsed time.
        Assert.Equal(New Date(2024, 3, 20, 10, 30, 1).AddMilliseconds(1), PM_Date_To_Miladi("1403/01/01-10:30"))
        ' "24:00" is read as the start of the same day, not the next one.
        Assert.Equal(New Date(2024, 3, 20, 0, 0, 1).AddMilliseconds(1), PM_Date_To_Miladi("1403/01/01-24:00"))
        Assert.Equal(d.Mdl_Date_Load(Now), PM_Date())
        ' 1402 is a common year: its last month has 29 days.
        Assert.Equal("1403/01/01", d.Mdl_Date_Add("1402/12/29", 1))
        ' One day back from 1403/01/01 lands on the 29th, the last day of the common year 1402.
        Assert.Equal("1402/12/29", d.Mdl_Date_Add("1403/01/01", -1))
        ' Adding months clamps the day to the length of the target month (31 becomes 30 here), and
        ' the month comes back without a leading zero.
        Assert.Equal("1402/7/30", d.Mdl_Date_Add_Mah("1402/05/31", 2))
        ' Month 11 plus 3 rolls into month 2 of the next year.
        Assert.Equal("1403/2/10", d.Mdl_Date_Add_Mah("1402/11/10", 3))
        ' True names the solar month; without it, the lunar month is named.
        Assert.Equal("آذر ماه", d.Mdl_Date_Mah(9, True))
        Assert.Equal("رمضان", d.Mdl_Date_Mah(9))
    End Sub

    <Fact>
    Public Sub Dates_And_Numbers_In_Words()
        Dim Words As String = " پنج فروردين ماه سال یک هزار و چهارصد و سه"
        ' Both overloads give the same text, which starts with a space.
        Assert.Equal(Words, PM_Date_Horof(New Date(2024, 3, 24)))
        Assert.Equal(Words, PM_Date_Horof(Date_Fa:="1403/01/05"))
        Dim h As New Public_Horof
        Assert.Equal("صفر", h.ConvertNumber(0, Public_Horof.Exchange.None))
        ' Groups are joined with و, and zero groups are skipped.
        Assert.Equal("یک میلیون و دویست و پنجاه هزار و یازده", h.ConvertNumber(1250011, Public_Horof.Exchange.None))
        ' Rial appends the currency word; 2000305 has no thousands group, so none is read.
        Assert.Equal("دو میلیون و سیصد و پنج ریال", h.ConvertNumber(2000305, Public_Horof.Exchange.Rial))
        ' Real also ends with the Rial word, and a negative number gets a prefix word.
        Assert.Equal("منفی نود ریال", h.ConvertNumber(-90, Public_Horof.Exchange.Real))
    End Sub

    <Fact>
    Public Sub Encrypt_Round_Trip_And_Wrong_Key()
        Dim Secret As String = PM_EncryptStr("pass 123", "Key1")
        ' The ciphertext is upper-case hex.
        Assert.Matches("^[0-9A-F]+$", Secret)
        Assert.Equal("pass 123", PM_DecryptStr(Secret, "Key1"))
        ' A wrong key does not throw; it gives different text.
        Assert.NotEqual("pass 123", PM_DecryptStr(Secret, "Key2"))
        Assert.Null(PM_DecryptStr(DBNull.Value.ToString, "Key1"))
    End Sub

    <Fact>
    Public Sub Text_Helpers()
        Assert.Equal("کریمی", PM_ConvertCharArabicToPersian("كريمى".Replace("ي", "ی")))
        ' Persian digits become ASCII digits, and other characters are kept.
        Assert.Equal("1403/05", PM_ToEnglishNumber("۱۴۰۳/۰۵"))
        Assert.Equal("123", PM_ConvertArabicNumberToEnglish("١٢٣"))
        Assert.Matches("^[0-9A-Za-z]{8}$", PM_RandomString(8))
        ' PM_Null_Load turns DBNull into Nothing and passes other values through.
        Assert.Null(PM_Null_Load(DBNull.Value))
        Assert.Equal(5, PM_Null_Load(5))
        Dim t As New DataTable
        t.Rows.Add() : t.Rows.Add()
        Assert.Equal(2, PM_DB_Rows(t))
        ' No table counts as 0 rows.
        Assert.Equal(0, PM_DB_Rows(Nothing))
    End Sub

    <Fact>
    Public Sub Serialize_Zip_And_Version()
        Dim Json As String = SerializeObject(New Dictionary(Of String, Integer) From {{"a", 1}})
        Assert.Equal(1, DeserializeObject(Of Dictionary(Of String, Integer))(Json)("a"))
        ' Zip packs the text as a named entry under a password.
        Dim Packed As Byte() = Zip("متن فارسی", "a.txt", "P@ss")
        Assert.Equal("متن فارسی", UnZip(Packed, "P@ss"))
        ' A wrong password gives Nothing rather than throwing.
        Assert.Null(UnZip(Packed, "wrong"))
        Assert.Equal(10020030004.0, Version_Format("1.2.3.4"))
        Assert.True(Version_Format("1.2.10.0") > Version_Format("1.2.9.15"))
        Assert.True(Version_Format("11.0.0.0") > Version_Format("1.10.0.0"))
        Assert.Equal(0.0, Version_Format(Nothing))
    End Sub

    <Fact>
    Public Sub Error_Log_Writes_Both_Files_And_Clears()
        Dim Dir As String = Path.Combine(Path.GetTempPath(), "erp_err_" & Guid.NewGuid.ToString("N"))
        ' The constructor creates the Error folder of the given path.
        Dim E As New Public_Error(Dir & "\Error\Error.Log")
        Dim LogFile As String = Path.Combine(Dir, "Error", "Error.Log"), ListFile As String = Path.Combine(Dir, "Error", "Error_List.Log")
        Assert.True(Directory.Exists(Path.Combine(Dir, "Error")))
        E.Error_Log(New InvalidOperationException("boom"), "Frm_Test", "Cmd_Save")
        Err.Number = 13 : Err.Description = "Type mismatch" : Err.Source = "Test"
        E.Error_Log(Err, "Frm_Test", "Cmd_Load")
        Err.Clear()
        E.Error_Log("Frm_Test", "Sale", "sale text")
        E.Save_Log("Custom.Log", "custom line")
        ' Error.Log holds the full details; Error_List.Log holds short quoted fields.
        Dim Full As String = File.ReadAllText(LogFile), List As String = File.ReadAllText(ListFile)
        Assert.Contains("System.InvalidOperationException: boom", Full)
        Assert.Contains("""boom""", List)
        ' The list file keeps only the message, not the exception type.
        Assert.DoesNotContain("InvalidOperationException", List)
        ' The Err overload writes the number, description and source.
        Assert.Contains("13,""Type mismatch"",""Test""", List)
        Assert.Contains("""Cmd_Load""", Full)
        ' The three-string overload writes to a file named after its second argument.
        Assert.Contains("""sale text""", File.ReadAllText(Path.Combine(Dir, "Error", "Sale.Log")))
        Assert.Contains("""custom line""", File.ReadAllText(Path.Combine(Dir, "Error", "Custom.Log")))
        ' Error_File_Clear starts Error.Log over with a "Clear Error" line and cuts the list file
        ' down to one line.
        E.Error_File_Clear()
        Assert.StartsWith("""Clear Error """, File.ReadAllText(LogFile))
        Assert.Single(File.ReadAllLines(ListFile))
        Directory.Delete(Dir, True)
    End Sub

    <Fact>
    Public Sub Error_List_Messages()
        Dim E As New Public_Error(Path.Combine(Path.GetTempPath(), "erp_err_list", "Error.Log"))
        ' Mdl_ErrorList maps a SQL Server error number to a message, or recognises the message
        ' text itself.
        Dim Duplicate As String = E.Mdl_ErrorList(2627, "")
        Assert.Equal(Duplicate, E.Mdl_ErrorList(0, "Violation of PRIMARY KEY constraint 'PK_X'"))
        ' Recognised text wins over a number the list does not handle.
        Assert.Equal(E.Mdl_ErrorList(4060, ""), E.Mdl_ErrorList(5, "Cannot open database requested in login 'X'"))
        Assert.Equal(E.Mdl_ErrorList(18456, ""), E.Mdl_ErrorList(0, "Login failed for user 'sa'."))
        ' Unknown text with number 0 gives an empty string.
        Assert.Equal("", E.Mdl_ErrorList(0, "something else"))
        ' An unknown number still gives a message.
        Assert.NotEqual("", E.Mdl_ErrorList(99999, ""))
        Assert.NotEqual(Duplicate, E.Mdl_ErrorList(547, ""))
    End Sub

    <Fact>
    Public Sub Folder_Permision_Without_Windows_Accounts_Shows_Its_Error_And_Returns_False()
        Dim Shown As String = Nothing
        ' The hook is set before the call because the message box blocks that call. The box is
        ' picked out among the open forms by its type name.
        When_Open(Of System.Windows.Forms.Form)(Sub(D)
                                                    Shown = D.Text
                                                    ' Clicking its first button closes the box and lets
                                                    ' PM_Folder_Permision return.
                                                    D.Controls.OfType(Of Button)().First().PerformClick()
                                                End Sub, Function(D) D.GetType().Name = "MessageBoxForm")
        Assert.False(PM_Folder_Permision(Path.GetTempFileName()))
        ' The box caption names the failing function.
        Assert.Equal("Folder_Permision", Shown)
    End Sub
End Class

Imports ERP.Data
Imports ERP.Public
Imports ERP.Tools
Imports Xunit

''' <summary>
''' The dialogs of 001_ERPTools, opened as a calling program opens them; a timer acts on the open
''' dialog through its real controls, as a user would.
''' </summary>
Public Class ToolsDialogTests
    ''' <summary>
    ''' Finds the button by name and raises its Click through PerformClick, as a user's click would.
    ''' </summary>
    Private Shared Sub Click(ByVal F As Control, ByVal Name As String)
        Ctl(Of Button)(F, Name).PerformClick()
    End Sub

    ''' <summary>
    ''' Each call gives a new, empty folder under the system temp path.
    ''' </summary>
    Private Shared Function Temp_Dir() As String
        Dim Dir As String = Path.Combine(Path.GetTempPath(), "erp_tools_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Dir)
        Return Dir
    End Function

    <Fact>
    Public Sub DataOpen_Shows_Defaults_Saves_Encrypted_Line_For_Load_Server_Dir_And_Shows_It_Again()
        ' The dialog and the data layer both read the program's folder.
        Dim Dir As String = Path.GetDirectoryName(GetType(Form_DataOpen).Assembly.Location) & "/"
        ' Removing any earlier settings file makes the dialog show its defaults.
        File.Delete(Dir & "Web_Server_Setting.ini")
        ' The same key that DataBase decrypts with, so Load_Server_Dir can read what the dialog
        ' saves.
        Dim Key As String = New DataBase().Encript_DB_Pass
        Dim Shown As String() = Nothing

        ' The action is registered before ShowDialog, which blocks until the dialog closes; it
        ' records the shown values, edits two fields and saves.
        When_Open(Of Form_DataOpen)(Sub(D)
                                        Shown = {Ctl(Of UC_TextBox)(D, "txt_Server").Value, Ctl(Of UC_TextBox)(D, "txt_User").Value, Ctl(Of UC_TextBox)(D, "txt_Pass").Value, Ctl(Of UC_TextBox)(D, "txt_Database").Value}
                                        Ctl(Of UC_TextBox)(D, "txt_Server").Value = "127.0.0.1\SQL"
                                        Ctl(Of UC_TextBox)(D, "txt_Pass").Value = "Pass 1"
                                        Click(D, "CmdSave")
                                    End Sub)
        Dim F As New Form_DataOpen("ERP_DB", Key)
        ' Save closes the dialog with Yes and sets IS_Save.
        Assert.Equal(DialogResult.Yes, F.ShowDialog())
        Assert.True(F.IS_Save)
        ' With no file present, the dialog shows the machine-name server, user sa, its default
        ' password and the database name passed in.
        Assert.Equal({Environment.MachineName & "\Sytetia", "sa", "YOUR_DB_PASSWORD", "ERP_DB"}, Shown)
        ' The file holds the password only in encrypted form.
        Assert.DoesNotContain("Pass 1", File.ReadAllText(Dir & "Web_Server_Setting.ini"))

        Dim Data As New DataBase With {.Dir_Sys = Dir}
        Assert.True(Data.Load_Server_Dir())
        ' Decrypting gives back exactly what was typed, so the dialog's file and the data layer's
        ' reader agree on format and key.
        Assert.Equal({"127.0.0.1\SQL", "sa", "Pass 1", "ERP_DB"}, {Data.db_ServerName, Data.db_UserName, Data.db_Password, Data.db_Name})

        When_Open(Of Form_DataOpen)(Sub(D)
                                        Shown = {Ctl(Of UC_TextBox)(D, "txt_Server").Value, Ctl(Of UC_TextBox)(D, "txt_Pass").Value, Ctl(Of UC_TextBox)(D, "txt_Database").Value}
                                        Click(D, "CmdExit")
                                    End Sub)
        ' Once a file exists, the dialog shows the saved values rather than the "Other_DB" passed
        ' in, and Exit returns Cancel.
        Assert.Equal(DialogResult.Cancel, New Form_DataOpen("Other_DB", Key).ShowDialog())
        Assert.Equal({"127.0.0.1\SQL", "Pass 1", "ERP_DB"}, Shown)
        ' Removing the file lets a later run start again from the defaults.
        File.Delete(Dir & "Web_Server_Setting.ini")
    End Sub

    <Fact>
    Public Sub BackUP_Proposes_Startup_Path_Returns_Chosen_Path_And_Creates_Its_Folder()
        ' The Backups folder does not exist yet, so the dialog's Save must create it.
        Dim Chosen As String = Temp_Dir() & "/Backups/ERP_DB_1.bak"
        Dim Proposed As String = Nothing
        When_Open(Of Form_BackUP)(Sub(D)
                                      Proposed = Ctl(Of UC_TextBox)(D, "txt_Dir").Value
                                      Ctl(Of UC_TextBox)(D, "txt_Dir").Value = Chosen
                                      Click(D, "CmdSave")
                                  End Sub)
        Dim Back_Dir As String = Nothing
        Dim F As New Form_BackUP(Back_Dir, "ERP_DB")
        ' The proposed path joins the startup folder with a backslash and the database name.
        Assert.Equal(Application.StartupPath & "\ERP_DB.bak", Proposed)
        Assert.Equal(Chosen, Back_Dir)
        Assert.True(Directory.Exists(Path.GetDirectoryName(Chosen)))

        ' Exit leaves the caller's path as it was.
        When_Open(Of Form_BackUP)(Sub(D) Click(D, "CmdExit"))
        ' Set before opening so that the unchanged value can be checked afterwards.
        Back_Dir = "keep"
        F = New Form_BackUP(Back_Dir, "ERP_DB")
        Assert.Equal("keep", Back_Dir)

        ' A bare file name goes back as it is.
        When_Open(Of Form_BackUP)(Sub(D)
                                      Ctl(Of UC_TextBox)(D, "txt_Dir").Value = "ERP_DB_2.bak"
                                      Click(D, "CmdSave")
                                  End Sub)
        F = New Form_BackUP(Back_Dir, "ERP_DB")
        Assert.Equal("ERP_DB_2.bak", Back_Dir)
    End Sub

    <Fact>
    Public Sub DataAttach_Proposes_Files_Marks_Missing_Ones_And_Returns_Chosen_Paths()
        ' A data file is present and the log file is removed, so the dialog must mark one box as
        ' missing.
        Dim Data_Dir As String = Path.GetDirectoryName(GetType(Form_DataAttach).Assembly.Location) & "/Data/"
        Directory.CreateDirectory(Data_Dir)
        File.WriteAllText(Data_Dir & "ERP_DB_Data.MDF", "")
        File.Delete(Data_Dir & "ERP_DB_Log.LDF")
        Dim Shown As String() = Nothing
        Dim Colors As Color() = Nothing
        Dim Other_Log As String = Temp_Dir() & "/ERP_DB_Log.LDF"
        When_Open(Of Form_DataAttach)(Sub(D)
                                          Dim Data_Box = Ctl(Of UC_TextBox)(D, "txt_Data"), Log_Box = Ctl(Of UC_TextBox)(D, "txt_Log")
                                          Shown = {Data_Box.Value, Log_Box.Value}
                                          Colors = {Data_Box.BackColor, Log_Box.BackColor}
                                          Log_Box.Value = Other_Log
                                          ' Windows file permissions cannot be granted here (the helper would show its error box).
                                          Ctl(Of CheckBox)(D, "CHB_IS_Windows").Checked = False
                                          Click(D, "CmdSave")
                                      End Sub)
        Dim Data_File As String = Nothing, Log_File As String = Nothing
        Dim F As New Form_DataAttach("ERP_DB", Data_File, Log_File)
        Dim Dir As String = Path.GetDirectoryName(GetType(Form_DataAttach).Assembly.Location)
        ' Proposed paths join the Data folder with backslashes.
        Assert.Equal({Dir & "\Data\ERP_DB_Data.MDF", Dir & "\Data\ERP_DB_Log.LDF"}, Shown)
        ' The existing data file shows White and the missing log file shows Red.
        Assert.Equal({Color.White, Color.Red}, Colors)
        ' The untouched data path comes back as proposed, and the log comes back as the path typed
        ' in.
        Assert.Equal({Dir & "\Data\ERP_DB_Data.MDF", Other_Log}, {Data_File, Log_File})
    End Sub

    <Fact>
    Public Sub DataAttach_Returns_The_Paths_After_The_Windows_Permission_Error_Box()
        Dim Dir As String = Path.GetDirectoryName(GetType(Form_DataAttach).Assembly.Location)
        Directory.CreateDirectory(Dir & "/Data")
        File.WriteAllText(Dir & "/Data/ERP_DB_Data.MDF", "")
        ' "Use Windows permissions" stays ticked; its error box (no Windows accounts here) is closed as a user would.
        When_Open(Of Form_DataAttach)(Sub(D)
                                          ' Registered before the click because CmdSave raises the
                                          ' message box; it matches by type name and closes the
                                          ' box.
                                          When_Open(Of System.Windows.Forms.Form)(Sub(M) M.Close(), Function(M) M.GetType().Name = "MessageBoxForm")
                                          Click(D, "CmdSave")
                                      End Sub)
        ' A dialog that never returns fails the test.
        Dim Watch As New Timer With {.Interval = 15000, .Enabled = True}
        ' Throwing from Tick turns a dialog that hangs into a failed test.
        AddHandler Watch.Tick, Sub() Throw New TimeoutException("Form_DataAttach did not return")
        Dim Data_File As String = Nothing, Log_File As String = Nothing
        Try
            Dim F As New Form_DataAttach("ERP_DB", Data_File, Log_File)
        Finally
            ' Disposing in Finally stops the timer, so it cannot fire during later tests.
            Watch.Dispose()
        End Try
        ' Even after the permission error box, the proposed paths are returned.
        Assert.Equal({Dir & "\Data\ERP_DB_Data.MDF", Dir & "\Data\ERP_DB_Log.LDF"}, {Data_File, Log_File})
    End Sub

    <Fact>
    Public Sub MsgBox_Shows_Icon_And_Buttons_Of_Its_Type_And_Returns_The_Answer()
        Dim Seen As New List(Of String)
        ' Registers the action, opens the box and returns its result; each entry records whether
        ' an icon is set, whether No and Exit are visible, and the Ok button's text.
        Dim Ask = Function(Kind As Public_Error.Msg_Type, Buttons As Public_Error.MSG_Button_Type, Press As String) As DialogResult
                      When_Open(Of frm_MsgBox)(Sub(D)
                                                   Seen.Add(String.Join(",", Ctl(Of PictureBox)(D, "PictureBox1").Image IsNot Nothing, Ctl(Of Button)(D, "cmdNo").Visible, Ctl(Of Button)(D, "CmdExit").Visible, Ctl(Of Button)(D, "CmdOk").Text))
                                                   Click(D, Press)
                                               End Sub)
                      Return New frm_MsgBox(Kind, "Caption", "Text", Buttons).ShowDialog()
                  End Function
        Assert.Equal(DialogResult.No, Ask(Public_Error.Msg_Type.YesNoExcl, Public_Error.MSG_Button_Type.YES_NO, "cmdNo"))
        Assert.Equal(DialogResult.Cancel, Ask(Public_Error.Msg_Type.YesNoCrit, Public_Error.MSG_Button_Type.TAID_Enseraf, "CmdExit"))
        Assert.Equal(DialogResult.Yes, Ask(Public_Error.Msg_Type.OkOnlyInfo, Public_Error.MSG_Button_Type.TAID_Enseraf, "CmdOk"))
        ' The Yes/No kinds show every button, and YES_NO labels Ok "بلی"; OkOnlyInfo hides No and
        ' Exit.
        Assert.Equal({"True,True,True,بلی", "True,True,True,&تائيد", "True,False,False,&تائيد"}, Seen)
    End Sub

    <Fact>
    Public Sub ErrorBox_Shows_And_Logs_ErrObject_Exception_And_SqlException()
        Dim Log As String = Temp_Dir() & "/Error/Error.Log"
        Dim RALVELIN_Error As New Public_Error(Log)
        Dim Sql_Error As SqlClient.SqlException = Nothing
        Try
            ' Port 1 on loopback has no server and the timeout is 2 seconds, so Open fails quickly
            ' with a real SqlException.
            Using Cn As New SqlClient.SqlConnection("Data Source=127.0.0.1,1;Connect Timeout=2;User ID=sa;Password=x")
                Cn.Open()
            End Using
        Catch ex As SqlClient.SqlException
            Sql_Error = ex
        End Try
        Assert.NotNull(Sql_Error)
        Dim Err_Obj As New Public_Error.ErrObject With {.Number = "91", .Description = "Object variable not set", .Source = "ERP"}
        Dim Boxes As frm_ErrorBox() = {
            New frm_ErrorBox(RALVELIN_Error, "Form_Sale", Err_Obj, "خطا در ذخیره", "cmdSave"),
            New frm_ErrorBox(RALVELIN_Error, "Form_Sale", New InvalidOperationException("Bad state"), "خطا در ذخیره"),
            New frm_ErrorBox(RALVELIN_Error, "Form_Sale", Sql_Error, "خطا در ذخیره")}
        Dim Details As New List(Of String)
        ' Each box gets its own action registered before its ShowDialog, and the details are
        ' collected in box order.
        For Each Box As frm_ErrorBox In Boxes
            When_Open(Of frm_ErrorBox)(Sub(D)
                                           Assert.Equal("خطا در ذخیره", Ctl(Of Label)(D, "Label1").Text)
                                           Details.Add(Ctl(Of TextBox)(D, "TextBox1").Text)
                                           Click(D, "CmdExit")
                                       End Sub)
            Box.ShowDialog()
        Next
        ' ErrObject details include the number and the object name; exceptions add their message,
        ' and SqlException adds its number too.
        Assert.Contains("Error Number: 91", Details(0))
        Assert.Contains("Object : cmdSave", Details(0))
        Assert.Contains("Bad state", Details(1))
        Assert.Contains("Error Number: " & Sql_Error.Number, Details(2))
        Assert.Contains(Sql_Error.Message, Details(2))
        Dim Logged As String = File.ReadAllText(Log)
        Assert.Contains("Object variable not set", Logged)
        Assert.Contains("Bad state", Logged)
        Assert.Contains(Sql_Error.Message, Logged)
        ' The log path gains a "_List" copy beside Error.Log.
        Assert.Contains("Bad state", File.ReadAllText(Log.Replace(".Log", "_List.Log")))
    End Sub

    <Fact>
    Public Sub Users_Z_To_Table_Gives_Form_Rows_And_Five_Permission_Rows_Above_99()
        ' Form codes above 99 get five permission rows whose Fild1 is k*1000 plus the form code,
        ' so 120 gives 1120 to 5120 with Fild3 equal to 120; form 99 gets none, and every "..."
        ' value is False.
        Dim User As New Public_Users(1, "Admin", Public_Users.Enum_Level_User.Level1, 1)
        User.Z_Form_Access.Add(New Public_Users.Form_Access(99, "Form_Setting", "تنظیمات", 0))
        User.Z_Form_Access.Add(New Public_Users.Form_Access(120, "Form_Sale", "فروش", 0))
        Dim Table As DataTable = User.Z_To_Table()
        Assert.Equal({99L, 120L, 1120L, 2120L, 3120L, 4120L, 5120L}, Table.Rows.Cast(Of DataRow).Select(Function(R) CLng(R("Fild1"))))
        Assert.Equal({"تنظیمات", "فروش", "اجازه مشاهده", "اجازه ایجاد", "اجازه اصلاح", "اجازه حذف", "اجازه چاپ"}, Table.Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Fild2"))))
        Assert.All(Table.Rows.Cast(Of DataRow).Skip(2), Sub(R) Assert.Equal(120L, R("Fild3")))
        Assert.All(Table.Rows.Cast(Of DataRow), Sub(R) Assert.False(CBool(R("..."))))
    End Sub
End Class

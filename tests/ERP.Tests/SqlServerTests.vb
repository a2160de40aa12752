Imports ERP.Public
Imports ERP.Data
Imports ERP.WebService
Imports ERP.Z_Models
Imports Xunit

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer) on 127.0.0.1 and a free port, with a database made from
''' 005_ERPData/src/Database/ERP.sql, and stops it after the tests. Each Dir_Sys folder holds a Web_Server_Setting.ini
''' written as Form_DataOpen writes it.
''' </summary>
Public Class SqlServerFixture
    Implements IDisposable
    Public Const User As String = "erp", Password As String = "erp-pass", Database_Name As String = "ERP_Test"
    Public ReadOnly Port As Integer
    Public ReadOnly Root As String = IO.Path.Combine(IO.Path.GetTempPath(), "erp_sql_" & Guid.NewGuid.ToString("N"))
    ReadOnly Server As Process

    Public Sub New()
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Port = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        Dim Bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Args As String = String.Format("""{0}"" {1} ""{2}"" {3} {4} ""{5}"" {6}", IO.Path.Combine(Bin, "SqlServer.exe"), Port, IO.Path.Combine(Root, "Data"), User, Password, IO.Path.Combine(Bin, "ERP.sql"), Database_Name)
        Server = Process.Start(New ProcessStartInfo("mono", Args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Server.StandardOutput.ReadLine()
    End Sub

    Public Function Dir_Sys(Optional ByVal Server_Port As Integer = 0, Optional ByVal DB As String = Database_Name, Optional ByVal Pass As String = Password) As String
        Dim Dir As String = IO.Path.Combine(Root, Guid.NewGuid.ToString("N")) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(Dir & "Error")
        Dim Pass_Encript As String = PM_EncryptStr(Pass, New DataBase().Encript_DB_Pass)
        IO.File.WriteAllText(Dir & "Web_Server_Setting.ini", String.Format("""127.0.0.1:{0}"",""{1}"",""{2}"",""{3}""", If(Server_Port = 0, Port, Server_Port), User, Pass_Encript, DB) & vbCrLf)
        Return Dir
    End Function

    Public Function Open() As DataBase
        Dim Data As New DataBase With {.Dir_Sys = Dir_Sys()}
        Assert.True(Data.Database_Open())
        Return Data
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
        IO.Directory.Delete(Root, True)
    End Sub
End Class

<CollectionDefinition("SqlServer")>
Public Class SqlServerCollection
    Implements ICollectionFixture(Of SqlServerFixture)
End Class

<Collection("SqlServer")>
Public Class SqlServerTests
    ReadOnly Fixture As SqlServerFixture
    Public Sub New(ByVal Fixture As SqlServerFixture)
        Me.Fixture = Fixture
    End Sub

    Private Function New_Country(ByVal Name As String, ByVal Name_EN As String) As S_Country
        Dim Country As New S_Country
        Country.Name_S_Country.Value = Name
        Country.Name_EN.Value = Name_EN
        Country.NumericIsoCode.Value = 98
        Country.Status.Value = True
        Country.Date_Update.Value = New Date(2024, 3, 20, 10, 30, 0)
        Return Country
    End Function

    Private Function New_WS() As WS_Data_Class
        Dim WS As New WS_Data_Class
        Assert.True(WS.WS_First_Load(Fixture.Dir_Sys()))
        Return WS
    End Function

    <Fact>
    Public Sub Check_First_Tells_Open_Missing_Database_And_No_Server()
        Assert.Equal(0, New DataBase With {.Dir_Sys = Fixture.Dir_Sys()}.Check_First(Nothing))
        Assert.Equal(-4, New DataBase With {.Dir_Sys = Fixture.Dir_Sys(DB:="No_Such_DB")}.Check_First(Nothing))
        Assert.Equal(-3, New DataBase With {.Dir_Sys = Fixture.Dir_Sys(Pass:="wrong")}.Check_First(Nothing))
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Dim Free_Port As Integer = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        Assert.Equal(-3, New DataBase With {.Dir_Sys = Fixture.Dir_Sys(Free_Port), .ConectionTimeOut = 2}.Check_First(Nothing))
        Dim Encript_DB_Pass As String = Nothing
        Assert.Equal(0, New WS_Data_Class With {.E_Data = New DataBase With {.Dir_Sys = Fixture.Dir_Sys()}}.WS_Check_First(Nothing, Encript_DB_Pass))
        Assert.Equal(New DataBase().Encript_DB_Pass, Encript_DB_Pass)
    End Sub

    <Fact>
    Public Sub ExecuteNonquery_Insert_Returns_Identity_And_Tables_Read_It_Back_Typed()
        Dim Data As DataBase = Fixture.Open()
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@Name", SqlDbType.VarChar, "آلمان")
        xPA.Add("@EN", SqlDbType.VarChar, "DE")
        xPA.Add("@Date", SqlDbType.DateTime, New Date(2024, 1, 2, 3, 4, 5))
        Dim ID As Double
        Assert.True(Data.SQL_ExecuteNonquery("Test", "Insert into dbo.S_Country (Name_S_Country, Name_EN, Status, Date_Update) Values (@Name, @EN, 1, @Date)", xPA, ID))
        Assert.True(ID > 0)
        Dim xPA_Find As New Data_ParametrCollection
        xPA_Find.Add("@ID", SqlDbType.BigInt, ID)
        Dim Table As DataTable = Nothing
        Assert.True(Data.Open_Data_Table("Test", Table, "Select Top 1 Code_S_Country AS [شماره], Name_S_Country, Status, Date_Update, 'شماره ' + Ltrim(Code_S_Country) AS Caption From S_Country Where Code_S_Country = @ID", xPA_Find))
        Assert.Equal(GetType(Long), Table.Columns("شماره").DataType)
        Assert.Equal(CLng(ID), Table.Rows(0)("شماره"))
        Assert.Equal("آلمان", Table.Rows(0)("Name_S_Country"))
        Assert.Equal(True, Table.Rows(0)("Status"))
        Assert.Equal(New Date(2024, 1, 2, 3, 4, 5), Table.Rows(0)("Date_Update"))
        Assert.Equal("شماره " & ID, Table.Rows(0)("Caption"))
        Dim Set_Data As New DataSet
        Assert.True(Data.Open_Data_Table("Test", "Select Name_EN From S_Country Where Code_S_Country = @ID; Select Count(*) From S_Country", Set_Data, xPA_Find))
        Assert.Equal(2, Set_Data.Tables.Count)
        Assert.Equal("DE", Set_Data.Tables(0).Rows(0)(0))
        Dim Report As New DataSet
        Assert.True(Data.SQL_Fill_Adaptor("Test", Report, "Select Name_EN From S_Country", "Countries"))
        Assert.Contains(Report.Tables("Countries").Rows.Cast(Of DataRow), Function(R) R(0).Equals("DE"))
    End Sub

    <Fact>
    Public Sub Find_Data_Returns_First_Column_And_The_Others_In_Results()
        Dim Data As DataBase = Fixture.Open()
        Dim ID As Double
        Assert.True(Data.SQL_ExecuteNonquery("Test", "Insert into S_Country (Name_S_Country, Name_EN, Status, Date_Update) Values ('فرانسه', 'FR', 0, GETDATE())", Nothing, ID))
        Dim Results As List(Of Object) = Nothing
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, ID)
        Assert.Equal("FR", Data.Find_Data("Test", "Select Name_EN, Name_S_Country, Status From S_Country Where Code_S_Country = @ID", xPA, Results))
        Assert.Equal(New Object() {"فرانسه", False}, Results.ToArray)
        xPA.Params(0).Value = -1
        Assert.Null(Data.Find_Data("Test", "Select Name_EN From S_Country Where Code_S_Country = @ID", xPA))
    End Sub

    <Fact>
    Public Sub Failing_Statement_Returns_False_And_Is_Logged()
        Dim Data As DataBase = Fixture.Open()
        Dim Err As Exception = Nothing
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, 5)
        Assert.False(Data.SQL_ExecuteNonquery("Test", "Update No_Such_Table Set A = 1 Where ID = @ID", xPA, Nothing, Err))
        Assert.Equal(208, CType(Err, SqlClient.SqlException).Number)
        Assert.False(Data.Open_Data_Table("Test", New DataTable, "Select Nothing_Here From S_Country", Nothing))
        Dim Error_Dir As String = Data.Dir_Sys & "Error" & IO.Path.DirectorySeparatorChar
        Assert.Contains("No_Such_Table", IO.File.ReadAllText(Error_Dir & "Error.Log"))
        Assert.Contains("Nothing_Here", IO.File.ReadAllText(Error_Dir & "Error_Last_SQL.Log"))
    End Sub

    <Fact>
    Public Sub Duplicate_Key_And_Reference_Errors_Carry_Their_Numbers()
        Dim Data As DataBase = Fixture.Open()
        Dim Err As Exception = Nothing
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, 7001)
        xPA.Add("@Name", SqlDbType.VarChar, "شهر")
        Assert.True(Data.SQL_ExecuteNonquery("Test", "Insert into Sub_Child (ID_SC, Name_SC) Values (@ID, @Name)", xPA))
        Assert.False(Data.SQL_ExecuteNonquery("Test", "Insert into Sub_Child (ID_SC, Name_SC) Values (@ID, @Name)", xPA, Nothing, Err))
        Assert.Equal(2627, CType(Err, SqlClient.SqlException).Number)
        Assert.StartsWith("Violation of PRIMARY KEY constraint", Err.Message)
        Dim WS As WS_Data_Class = New_WS()
        Dim City As New S_City
        Dim Sql_Err As SqlClient.SqlException = Nothing
        City.Name_S_City.Value = "شهر"
        City.Name_EN.Value = "C"
        City.Status.Value = True
        City.Date_Update.Value = Now
        City.Code_S_Country.Value = 99999
        Assert.False(WS.WS_Data_Table_Save_Class(City, 0, Nothing, Nothing, Sql_Err))
        Assert.Equal(547, Sql_Err.Number)
    End Sub

    <Fact>
    Public Sub WS_Save_Insert_Then_Update_And_Open()
        Dim WS As WS_Data_Class = New_WS()
        Dim Country As S_Country = New_Country("هلند", "NL")
        Dim ID As Double
        Assert.True(WS.WS_Data_Table_Save_Class(Country, 0, Nothing, ID))
        Country.Name_EN.Value = "NLD"
        Country.Status.Value = False
        Assert.True(WS.WS_Data_Table_Save_Class(Country, ID))
        Dim Loaded As New S_Country
        Assert.True(WS.WS_Data_Table_Open_Class(Loaded, ID))
        Assert.Equal(CLng(ID), Loaded.Code_S_Country.Value)
        Assert.Equal("NLD", Loaded.Name_EN.Value)
        Assert.Equal(False, Loaded.Status.Value)
        Assert.Equal(98L, Loaded.NumericIsoCode.Value)
        Assert.Equal(New Date(2024, 3, 20, 10, 30, 0), Loaded.Date_Update.Value)
        Dim Original As New DataTable
        Assert.True(WS.WS_Data_Table_Open_Class(New S_Country, Original, ID, Nothing, Nothing, True))
        Assert.Equal("هلند", Original.Rows(0)("Name_S_Country"))
        Dim Caption As New DataTable
        Assert.True(WS.WS_Data_Table_Open_Class_Caption(New S_Country, Caption, ID))
        Assert.Equal("NLD", Caption.Rows(0)("نام انگلیسی"))
    End Sub

    <Fact>
    Public Sub WS_Lists_And_Finds_On_A_Model()
        Dim WS As WS_Data_Class = New_WS()
        Dim ID As Double
        Assert.True(WS.WS_Data_Table_Save_Class(New_Country("سوئد", "SE"), 0, Nothing, ID))
        Dim Country As New S_Country
        Dim List As New DataTable
        Assert.True(WS.WS_Data_Table_List_Class(Country, List, Nothing, " AND Name_EN = 'SE'", " Order By Code_S_Country", " Top 5 ", Nothing, True, True))
        Assert.Equal(1, List.Rows.Count)
        Assert.Equal(GetType(Boolean), List.Columns("انتخاب").DataType)
        Assert.Equal(1L, List.Rows(0)("#"))
        Assert.Equal("سوئد", List.Rows(0)(PM_ConvertCharArabicToPersian(Country.Name_S_Country.Caption)))
        Dim Names As New DataTable
        Assert.True(WS.WS_Data_List_Name(Country, "سوئ", Names))
        Assert.Equal("سوئد", Names.Rows(0)(0))
        Dim Result As New List(Of String)
        Assert.True(WS.WS_Data_List_Name(Country, Country.Name_EN, "SE", Result))
        Assert.Equal({"سوئد"}, Result.ToArray)
        Assert.Equal("سوئد", WS.WS_Data_Name_Find(Country, ID))
        Assert.Equal("سوئد", WS.WS_Data_Find_Data(Country, "SE", Country.Name_EN))
        Assert.Equal(CStr(ID), WS.WS_Data_Find_Data(Country, "SE", Country.Name_EN, Nothing, Nothing, False))
        Assert.Equal(98L, WS.WS_Data_Find_Data(Country, "SE", Country.Name_EN, Nothing, Nothing, Country.NumericIsoCode))
        Dim Name As String = "سوئد"
        Assert.Equal(CStr(ID), WS.WS_Data_Code_Find(Country, Name))
        Assert.Equal("سوئد", Name)
        Assert.True(WS.WS_Data_Max(Country) > ID)
        Dim Table As New DataTable
        Assert.True(WS.WS_Data_Table_List_SQL("Test", Table, "Select Name_EN From S_Country Where Code_S_Country = " & ID))
        Assert.Equal("SE", Table.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub WS_Update_Request_And_Delete()
        Dim WS As WS_Data_Class = New_WS()
        Dim ID As Double
        Assert.True(WS.WS_Data_Table_Save_Class(New_Country("نروژ", "NO"), 0, Nothing, ID))
        Dim Country As New S_Country
        Assert.True(WS.WS_Data_Update_Request(Country, ID, "NOR", Country.Name_EN))
        Assert.Equal("NOR", WS.WS_Data_Find_Data(Country, ID, Country.Code_S_Country, Nothing, Nothing, Country.Name_EN))
        Assert.True(WS.WS_Data_Delete(Country, ID))
        Assert.Null(WS.WS_Data_Name_Find(Country, ID))
    End Sub

    <Fact>
    Public Sub WS_Data_PR_SP_Date_And_Fill_Adaptor()
        Dim WS As WS_Data_Class = New_WS()
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, 7101)
        xPA.Add("@Name", SqlDbType.VarChar, "تهران")
        Assert.True(WS.WS_Data_Data_PR("Insert into Sub_Child (ID_SC, Name_SC) Values (@ID, @Name)", xPA))
        Dim Table As New DataTable
        Assert.True(WS.WS_Data_Data_PR("Test", Table, "Select Name_SC From Sub_Child Where ID_SC = @ID", xPA))
        Assert.Equal("تهران", Table.Rows(0)(0))
        Dim Tables As New DataSet
        Assert.True(WS.WS_Data_Data_PR("Test", "Select ID_SC From Sub_Child Where ID_SC = @ID", Tables, xPA))
        Assert.Equal(7101L, Tables.Tables(0).Rows(0)(0))

        Dim Country As S_Country = New_Country("لبنان", "LB")
        Dim ID As Double
        Assert.True(WS.WS_Data_Save_SP(Country, 0, Country.Insert_SQL, ID))
        Dim Loaded As New S_Country
        Assert.True(WS.WS_Data_Load_SP(Loaded, Loaded.Select_SQL & " Where Code_S_Country = @Code_S_Country", CLng(ID)))
        Assert.Equal("LB", Loaded.Name_EN.Value)

        Assert.InRange(WS.WS_Data_GetDateTime(), Now.AddMinutes(-1), Now.AddMinutes(1))
        Dim Report As New DataSet
        Assert.True(WS.WS_SQL_Fill_Adaptor("Test", Report, "Select Name_SC From Sub_Child Where ID_SC = 7101", "Child"))
        Assert.Equal("تهران", Report.Tables("Child").Rows(0)(0))
    End Sub
End Class

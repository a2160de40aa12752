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
    ''' <summary>
    ''' Credentials and names go on the server's command line and into every settings file;
    ''' Branch_Name is a second database that serves as the sync target in
    ''' Sync_Center_Rows_Go_Into_Another_Database.
    ''' </summary>
    Public Const User As String = "erp", Password As String = "erp-pass", Database_Name As String = "ERP_Test", Branch_Name As String = "ERP_Branch"
    ''' <summary>
    ''' Chosen once by Free_Port before the server starts; Dir_Sys writes it into each settings file
    ''' unless a caller passes another port.
    ''' </summary>
    Public ReadOnly Port As Integer
    ''' <summary>
    ''' A unique temporary folder holds the server's Data folder, every Dir_Sys folder and the
    ''' backup files, so Dispose can remove everything with one recursive delete.
    ''' </summary>
    Public ReadOnly Root As String = IO.Path.Combine(IO.Path.GetTempPath(), "erp_sql_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Kept so that Dispose can end the process.
    ''' </summary>
    ReadOnly Server As Process

    Public Sub New()
        ' The port is picked first so that it can go on the server's command line; Start returns
        ' only after the process prints its first line, so the server is listening before any test
        ' connects.
        Port = Free_Port()
        ' The schema script is expected beside the test binaries.
        Dim Schema As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ERP.sql")
        ' Arguments in order: port, data folder, user, password, schema path, main database,
        ' branch database; the two paths are quoted so that spaces in them survive.
        Server = Start("SqlServer.exe", String.Format("{0} ""{1}"" {2} {3} ""{4}"" {5} {6}", Port, IO.Path.Combine(Root, "Data"), User, Password, Schema, Database_Name, Branch_Name))
    End Sub

    ''' <summary>
    ''' Each call makes a new folder ending in a separator, because callers append file names
    ''' directly (Data.Dir_Sys &amp; "Error"); the Error subfolder exists so that failed statements
    ''' can be logged at once; a Server_Port of 0 means the fixture's own port.
    ''' </summary>
    Public Function Dir_Sys(Optional ByVal Server_Port As Integer = 0, Optional ByVal DB As String = Database_Name, Optional ByVal Pass As String = Password) As String
        Dim Dir As String = IO.Path.Combine(Root, Guid.NewGuid.ToString("N")) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(Dir & "Error")
        ' The password is encrypted with the key of a fresh DataBase, the same key the data layer
        ' decrypts with, so passing a different Pass produces a real login failure.
        Dim Pass_Encript As String = PM_EncryptStr(Pass, New DataBase().Encript_DB_Pass)
        IO.File.WriteAllText(Dir & "Web_Server_Setting.ini", String.Format("""127.0.0.1:{0}"",""{1}"",""{2}"",""{3}""", If(Server_Port = 0, Port, Server_Port), User, Pass_Encript, DB) & vbCrLf)
        Return Dir
    End Function

    ''' <summary>
    ''' Returns a connected DataBase for the chosen database and asserts that the open succeeded, so
    ''' a connection problem fails here rather than inside the test body.
    ''' </summary>
    Public Function Open(Optional ByVal DB As String = Database_Name) As DataBase
        Dim Data As New DataBase With {.Dir_Sys = Dir_Sys(DB:=DB)}
        Assert.True(Data.Database_Open())
        Return Data
    End Function

    ''' <summary>
    ''' The process is killed and awaited before Root is deleted, so it no longer holds the database
    ''' files inside that folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
        IO.Directory.Delete(Root, True)
    End Sub
End Class

''' <summary>
''' xunit builds one SqlServerFixture for every class in the "SqlServer" collection, runs those
''' tests one at a time and disposes the fixture after the last one.
''' </summary>
<CollectionDefinition("SqlServer")>
Public Class SqlServerCollection
    Implements ICollectionFixture(Of SqlServerFixture)
End Class

''' <summary>
''' All tests share one server and its databases, so each test inserts rows with its own names and
''' reads them back by its own IDs or filters.
''' </summary>
<Collection("SqlServer")>
Public Class SqlServerTests
    ReadOnly Fixture As SqlServerFixture
    ''' <summary>
    ''' xunit passes the shared collection fixture in here.
    ''' </summary>
    Public Sub New(ByVal Fixture As SqlServerFixture)
        Me.Fixture = Fixture
    End Sub

    ''' <summary>
    ''' Fills the columns that a save needs; NumericIsoCode 98 and the fixed Date_Update are read
    ''' back in WS_Save_Insert_Then_Update_And_Open to show that they round-trip.
    ''' </summary>
    Private Function New_Country(ByVal Name As String, ByVal Name_EN As String) As S_Country
        Dim Country As New S_Country
        Country.Name_S_Country.Value = Name
        Country.Name_EN.Value = Name_EN
        Country.NumericIsoCode.Value = 98
        Country.Status.Value = True
        Country.Date_Update.Value = New Date(2024, 3, 20, 10, 30, 0)
        Return Country
    End Function

    ''' <summary>
    ''' Every WS gets its own settings folder; DB selects the main or the branch database, and a
    ''' failed first load stops the test at once.
    ''' </summary>
    Private Function New_WS(Optional ByVal DB As String = SqlServerFixture.Database_Name) As WS_Data_Class
        Dim WS As New WS_Data_Class
        Assert.True(WS.WS_First_Load(Fixture.Dir_Sys(DB:=DB)))
        Return WS
    End Function

    <Fact>
    Public Sub Check_First_Tells_Open_Missing_Database_And_No_Server()
        ' Codes as asserted here: 0 when the database opens, -4 when the database name is unknown,
        ' -3 when the login fails.
        Assert.Equal(0, New DataBase With {.Dir_Sys = Fixture.Dir_Sys()}.Check_First(Nothing))
        Assert.Equal(-4, New DataBase With {.Dir_Sys = Fixture.Dir_Sys(DB:="No_Such_DB")}.Check_First(Nothing))
        Assert.Equal(-3, New DataBase With {.Dir_Sys = Fixture.Dir_Sys(Pass:="wrong")}.Check_First(Nothing))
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
        ' On success, SQL_ExecuteNonquery sets ID (a Double) to the new identity value, so it must
        ' be positive.
        Assert.True(Data.SQL_ExecuteNonquery("Test", "Insert into dbo.S_Country (Name_S_Country, Name_EN, Status, Date_Update) Values (@Name, @EN, 1, @Date)", xPA, ID))
        Assert.True(ID > 0)
        Dim xPA_Find As New Data_ParametrCollection
        xPA_Find.Add("@ID", SqlDbType.BigInt, ID)
        Dim Table As DataTable = Nothing
        ' The Persian alias checks that column names pass through unchanged; Ltrim turns the
        ' bigint into text so it can be joined to the literal, giving for ID 12 the Caption "شماره
        ' 12".
        Assert.True(Data.Open_Data_Table("Test", Table, "Select Top 1 Code_S_Country AS [شماره], Name_S_Country, Status, Date_Update, 'شماره ' + Ltrim(Code_S_Country) AS Caption From S_Country Where Code_S_Country = @ID", xPA_Find))
        ' The bigint key comes back typed as Long, which is why ID, a Double, is compared through
        ' CLng.
        Assert.Equal(GetType(Long), Table.Columns("شماره").DataType)
        Assert.Equal(CLng(ID), Table.Rows(0)("شماره"))
        Assert.Equal("آلمان", Table.Rows(0)("Name_S_Country"))
        Assert.Equal(True, Table.Rows(0)("Status"))
        Assert.Equal(New Date(2024, 1, 2, 3, 4, 5), Table.Rows(0)("Date_Update"))
        Assert.Equal("شماره " & ID, Table.Rows(0)("Caption"))
        Dim Set_Data As New DataSet
        ' With a DataSet, each result set of a multi-statement batch becomes its own table in
        ' order: the first holds Name_EN and the second holds the count.
        Assert.True(Data.Open_Data_Table("Test", "Select Name_EN From S_Country Where Code_S_Country = @ID; Select Count(*) From S_Country", Set_Data, xPA_Find))
        Assert.Equal(2, Set_Data.Tables.Count)
        Assert.Equal("DE", Set_Data.Tables(0).Rows(0)(0))
        Dim Report As New DataSet
        ' SQL_Fill_Adaptor gives the filled table the name passed as its last argument.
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
        ' Find_Data returns the first column of the first row and puts the remaining columns, in
        ' order, into Results: Name_EN is returned, and Name_S_Country and Status go into Results.
        Assert.Equal("FR", Data.Find_Data("Test", "Select Name_EN, Name_S_Country, Status From S_Country Where Code_S_Country = @ID", xPA, Results))
        ' Status was inserted as 0, so it reads back as the Boolean False.
        Assert.Equal(New Object() {"فرانسه", False}, Results.ToArray)
        ' The same collection is reused with a key that matches no row, which makes Find_Data
        ' return Nothing.
        xPA.Params(0).Value = -1
        Assert.Null(Data.Find_Data("Test", "Select Name_EN From S_Country Where Code_S_Country = @ID", xPA))
    End Sub

    <Fact>
    Public Sub Failing_Statement_Returns_False_And_Is_Logged()
        Dim Data As DataBase = Fixture.Open()
        Dim Err As Exception = Nothing
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, 5)
        ' Failures return False instead of throwing; the exception comes back through the Err
        ' argument, and 208 is SQL Server's invalid-object-name error.
        Assert.False(Data.SQL_ExecuteNonquery("Test", "Update No_Such_Table Set A = 1 Where ID = @ID", xPA, Nothing, Err))
        Assert.Equal(208, CType(Err, SqlClient.SqlException).Number)
        Assert.False(Data.Open_Data_Table("Test", New DataTable, "Select Nothing_Here From S_Country", Nothing))
        ' Both logs are written into the Error folder that Dir_Sys created: Error.Log holds the
        ' message and Error_Last_SQL.Log holds the statement that failed.
        Dim Error_Dir As String = Data.Dir_Sys & "Error" & IO.Path.DirectorySeparatorChar
        Assert.Contains("No_Such_Table", IO.File.ReadAllText(Error_Dir & "Error.Log"))
        Assert.Contains("Nothing_Here", IO.File.ReadAllText(Error_Dir & "Error_Last_SQL.Log"))
    End Sub

    <Fact>
    Public Sub Reference_Error_Carries_Its_Number()
        Dim WS As WS_Data_Class = New_WS()
        Dim City As New S_City
        Dim Sql_Err As SqlClient.SqlException = Nothing
        City.Name_S_City.Value = "شهر"
        City.Name_EN.Value = "C"
        City.Status.Value = True
        City.Date_Update.Value = Now
        ' No country has key 99999, so the insert breaks the foreign key and SQL Server reports
        ' error 547.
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
        ' Open_Class fills the model's fields from the row, and each field keeps its type: Long
        ' for the key and the ISO code, Boolean for Status, Date for Date_Update.
        Assert.True(WS.WS_Data_Table_Open_Class(Loaded, ID))
        Assert.Equal(CLng(ID), Loaded.Code_S_Country.Value)
        Assert.Equal("NLD", Loaded.Name_EN.Value)
        Assert.Equal(False, Loaded.Status.Value)
        Assert.Equal(98L, Loaded.NumericIsoCode.Value)
        Assert.Equal(New Date(2024, 3, 20, 10, 30, 0), Loaded.Date_Update.Value)
        Dim Original As New DataTable
        ' This overload returns the row as a DataTable with database column names; Name_S_Country
        ' was never changed, so it still holds the inserted name.
        Assert.True(WS.WS_Data_Table_Open_Class(New S_Country, Original, ID, Nothing, Nothing, True))
        Assert.Equal("هلند", Original.Rows(0)("Name_S_Country"))
        Dim Caption As New DataTable
        ' The caption overload names its columns by field caption, so Name_EN appears under "نام
        ' انگلیسی".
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
        ' The filter, order and Top fragments are spliced into the list query; with these flags
        ' the list gains a Boolean "انتخاب" column and a row number "#" that starts at 1.
        Assert.True(WS.WS_Data_Table_List_Class(Country, List, Nothing, " AND Name_EN = 'SE'", " Order By Code_S_Country", " Top 5 ", Nothing, True, True))
        Assert.Equal(1, List.Rows.Count)
        Assert.Equal(GetType(Boolean), List.Columns("انتخاب").DataType)
        Assert.Equal(1L, List.Rows(0)("#"))
        ' List columns are named by caption after Arabic characters are converted to their Persian
        ' forms, so the lookup uses the same conversion.
        Assert.Equal("سوئد", List.Rows(0)(PM_ConvertCharArabicToPersian(Country.Name_S_Country.Caption)))
        Dim Names As New DataTable
        Assert.True(WS.WS_Data_List_Name(Country, "سوئ", Names))
        Assert.Equal("سوئد", Names.Rows(0)(0))
        Dim Result As New List(Of String)
        Assert.True(WS.WS_Data_List_Name(Country, Country.Name_EN, "SE", Result))
        Assert.Equal({"سوئد"}, Result.ToArray)
        ' Name_Find returns the caption column for a key; Find_Data searches the given column and
        ' returns the name by default, the key as text when False is passed, or another column
        ' when one is passed.
        Assert.Equal("سوئد", WS.WS_Data_Name_Find(Country, ID))
        Assert.Equal("سوئد", WS.WS_Data_Find_Data(Country, "SE", Country.Name_EN))
        Assert.Equal(CStr(ID), WS.WS_Data_Find_Data(Country, "SE", Country.Name_EN, Nothing, Nothing, False))
        Assert.Equal(98L, WS.WS_Data_Find_Data(Country, "SE", Country.Name_EN, Nothing, Nothing, Country.NumericIsoCode))
        Dim Name As String = "سوئد"
        ' Code_Find returns the key as a string and leaves the ByRef name unchanged.
        Assert.Equal(CStr(ID), WS.WS_Data_Code_Find(Country, Name))
        Assert.Equal("سوئد", Name)
        ' The value exceeds the newest key, so Max gives a number above the current largest key.
        Assert.True(WS.WS_Data_Max(Country) > ID)
        Dim Table As New DataTable
        ' The ID is numeric, so it is concatenated into the statement without quotes.
        Assert.True(WS.WS_Data_Table_List_SQL("Test", Table, "Select Name_EN From S_Country Where Code_S_Country = " & ID))
        Assert.Equal("SE", Table.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub WS_Update_Request_And_Delete()
        Dim WS As WS_Data_Class = New_WS()
        Dim ID As Double
        Assert.True(WS.WS_Data_Table_Save_Class(New_Country("نروژ", "NO"), 0, Nothing, ID))
        Dim Country As New S_Country
        ' Update_Request sets a single column (Name_EN) on the row with this key.
        Assert.True(WS.WS_Data_Update_Request(Country, ID, "NOR", Country.Name_EN))
        Assert.Equal("NOR", WS.WS_Data_Find_Data(Country, ID, Country.Code_S_Country, Nothing, Nothing, Country.Name_EN))
        Assert.True(WS.WS_Data_Delete(Country, ID))
        ' After the delete, a name lookup by the same key returns Nothing.
        Assert.Null(WS.WS_Data_Name_Find(Country, ID))
    End Sub

    <Fact>
    Public Sub Campaign_Saves_And_Finds_By_Its_Own_Key_And_Name()
        Dim WS As WS_Data_Class = New_WS()
        Dim Campaign As New S_Campaign, ID As Double
        With Campaign
            ' S_Campaign uses its own key and name columns, so the save, the update and Name_Find
            ' must work from the model rather than from S_Country's layout.
            .Name_Campaign.Value = "Spring" : .Date_Campaign.Value = "1403/01/01" : .Hadaf_Campaign.Value = "New" : .Matn_Campaign.Value = "Sale"
            .Status.Value = 1 : .Date_Create.Value = Now : .Date_Update.Value = Now : .Code_User.Value = 1 : .Save_Setting.Value = ""
        End With
        Assert.True(WS.WS_Data_Table_Save_Class(Campaign, 0, Nothing, ID))
        Campaign.Name_Campaign.Value = "Autumn"
        Assert.True(WS.WS_Data_Table_Save_Class(Campaign, ID))
        Assert.Equal("Autumn", WS.WS_Data_Name_Find(Campaign, ID))
    End Sub

    <Fact>
    Public Sub WS_Data_PR_SP_Date_And_Fill_Adaptor()
        Dim WS As WS_Data_Class = New_WS()
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, 7101)
        xPA.Add("@Name", SqlDbType.VarChar, "تهران")
        ' Without a table argument, Data_PR only executes the statement; the DataTable and DataSet
        ' overloads that follow read the same row back. Key 7101 is used by this test alone.
        Assert.True(WS.WS_Data_Data_PR("Insert into Sub_Child (ID_SC, Name_SC) Values (@ID, @Name)", xPA))
        Dim Table As New DataTable
        Assert.True(WS.WS_Data_Data_PR("Test", Table, "Select Name_SC From Sub_Child Where ID_SC = @ID", xPA))
        Assert.Equal("تهران", Table.Rows(0)(0))
        Dim Tables As New DataSet
        Assert.True(WS.WS_Data_Data_PR("Test", "Select ID_SC From Sub_Child Where ID_SC = @ID", Tables, xPA))
        Assert.Equal(7101L, Tables.Tables(0).Rows(0)(0))

        Dim Country As S_Country = New_Country("لبنان", "LB")
        Dim ID As Double
        ' Save_SP runs the model's own Insert_SQL and returns the new key; Load_SP fills the model
        ' from Select_SQL plus a Where clause whose parameter is the key as a Long.
        Assert.True(WS.WS_Data_Save_SP(Country, 0, Country.Insert_SQL, ID))
        Dim Loaded As New S_Country
        Assert.True(WS.WS_Data_Load_SP(Loaded, Loaded.Select_SQL & " Where Code_S_Country = @Code_S_Country", CLng(ID)))
        Assert.Equal("LB", Loaded.Name_EN.Value)

        ' The server runs on the same machine, so its clock must agree with local time to within a
        ' minute.
        Assert.InRange(WS.WS_Data_GetDateTime(), Now.AddMinutes(-1), Now.AddMinutes(1))
        Dim Report As New DataSet
        Assert.True(WS.WS_SQL_Fill_Adaptor("Test", Report, "Select Name_SC From Sub_Child Where ID_SC = 7101", "Child"))
        Assert.Equal("تهران", Report.Tables("Child").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Table_To_SQL_Merges_Into_A_Table_And_Copies_Into_A_Temporary_One()
        Dim Data As DataBase = Fixture.Open()
        Dim ID As Double
        Assert.True(Data.SQL_ExecuteNonquery("Test", "Insert into S_Country (Name_S_Country, Name_EN, Status, Date_Update) Values ('مصر', 'EG', 1, GETDATE())", Nothing, ID))
        Dim Table As DataTable = Nothing
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, ID)
        Assert.True(Data.Open_Data_Table("Test", Table, "Select * From S_Country Where Code_S_Country = @ID", xPA))
        Table.Rows(0)("Name_EN") = "EGY"
        Dim Err As String = Nothing
        ' With a statement, the table is uploaded and the placeholder @TMP@ is replaced by it, so
        ' the MERGE updates the matching row; Err carries any message and doubles as the assertion
        ' text.
        Assert.True(Data.Table_To_SQL("Test", "S_Country", Table, "MERGE INTO S_Country AS F1 USING @TMP@ AS F2 ON F1.Code_S_Country = F2.Code_S_Country WHEN MATCHED THEN UPDATE SET Name_EN = F2.Name_EN;", "", Err), Err)
        Assert.Equal("EGY", Data.Find_Data("Test", "Select Name_EN From S_Country Where Code_S_Country = @ID", xPA))
        ' Given a name instead of a statement, the rows are copied into that table; a ## name is a
        ' global temporary table, which the following query can read.
        Assert.True(Data.Table_To_SQL("Test", "S_Country", Table, "##Country_Copy", Err), Err)
        Assert.Equal(1L, Data.Find_Data("Test", "Select Count(*) From ##Country_Copy Where Name_EN = 'EGY'", Nothing))
    End Sub

    <Fact>
    Public Sub Sync_Center_Rows_Go_Into_Another_Database()
        Dim WS As WS_Data_Class = New_WS()
        Dim ID As Double
        Assert.True(WS.WS_Data_Table_Save_Class(New_Country("کانادا", "CA"), 0, Nothing, ID))
        Dim Country As New S_Country
        ' The rows changed since the given date are returned, narrowed here to Canada; the table
        ' name joins the model's Z_Type number and the table name with "#".
        Dim Rows As DataTable = WS.WS_Data_Get_Sync_Center(Country, New Date(2024, 1, 1), 1, " Where Date_Update >= @Date_Update AND Name_EN = 'CA'")
        Assert.Equal(1, Rows.Rows.Count)
        Assert.Equal(CInt(Country.Z_Type) & "#S_Country", Rows.TableName)
        Dim Branch As WS_Data_Class = New_WS(SqlServerFixture.Branch_Name)
        ' Into the branch database, False inserts the row and keeps its key, so the branch finds
        ' CA under the same ID.
        Assert.True(Branch.WS_Data_Table_To_SQL(Country, Rows, False))
        Assert.Equal("CA", Branch.WS_Data_Find_Data(Country, ID, Country.Code_S_Country, Nothing, Nothing, Country.Name_EN))
        Rows.Rows(0)("Name_EN") = "CAN"
        ' With True and a row already present, the branch still reads CA, so this call did not
        ' overwrite the changed Name_EN.
        Assert.True(Branch.WS_Data_Table_To_SQL(Country, Rows, True))
        Assert.Equal("CA", Branch.WS_Data_Find_Data(Country, ID, Country.Code_S_Country, Nothing, Nothing, Country.Name_EN))
        Dim Err As String = Nothing
        ' Loading into Country_Copy twice still leaves one row holding the latest value, and
        ' Date_Update keeps its Date type.
        Assert.True(Branch.WS_Data_Table_To_SQL("Test", "Country_Copy", Rows, Err), Err)
        Assert.True(Branch.WS_Data_Table_To_SQL("Test", "Country_Copy", Rows, Err), Err)
        Dim Copy As New DataTable
        Assert.True(Branch.WS_Data_Table_List_SQL("Test", Copy, "Select Name_EN, Date_Update From Country_Copy"))
        Assert.Equal(1, Copy.Rows.Count)
        Assert.Equal("CAN", Copy.Rows(0)("Name_EN"))
        Assert.Equal(GetType(Date), Copy.Columns("Date_Update").DataType)
    End Sub

    <Fact>
    Public Sub WS_TMP_Jobs_Edit_Details_In_The_Working_Copy_And_Save_Them()
        Dim WS As WS_Data_Class = New_WS()
        Dim Master As New D_Discount
        Master.Status.Value = 1
        Master.Date_Create.Value = Now
        Master.Date_Update.Value = Now
        Master.Code_User.Value = 1
        Dim M As Double
        ' The master row's key M ties the two detail rows (products 10 and 20) to it.
        Assert.True(WS.WS_Data_Table_Save_Class(Master, 0, Nothing, M))
        For Each Product In {10, 20}
            Dim Item As New D_Discount_Sub
            Item.Code_D_Discount.Value = M
            Item.Code_Product.Value = Product
            Assert.True(WS.WS_Data_Table_Save_Class(Item, 0))
        Next
        Dim Items As New D_Discount_Sub
        Dim Where As String = " Where Code_D_Discount = " & M
        ' Copies the master's detail rows into the working table named by Z_Name_TMP and stamps
        ' the NEWID_Faktor column with 777.
        Assert.True(WS.WS_Data_TMP_Insert(Items, "NEWID_Faktor", "777", Nothing, Where))
        ' Removes product 20 from the working copy only; the saved rows are untouched until
        ' TMP_Save runs.
        Assert.True(WS.WS_Data_TMP_Delete(Items, 20, "Code_Product", SqlDbType.BigInt, " AND NEWID_Faktor = 777"))
        ' A model pointed at the TMP table is the source for the save; Items gives the target
        ' table.
        Dim Working_Copy As New D_Discount_Sub With {.Z_Name_Table = Items.Z_Name_TMP}
        ' Writes the working copy back for master M; afterwards only product 10 remains, carrying
        ' NEWID_Faktor 777.
        Assert.True(WS.WS_Data_TMP_Save(Working_Copy, Items, M, "Code_D_Discount", Nothing, " AND F2.NEWID_Faktor = 777"))
        Dim Table As New DataTable
        Assert.True(WS.WS_Data_Table_List_SQL("Test", Table, "Select Code_Product, NEWID_Faktor From D_Discount_Sub" & Where))
        Assert.Equal(1, Table.Rows.Count)
        Assert.Equal(10L, Table.Rows(0)("Code_Product"))
        Assert.Equal(777L, Table.Rows(0)("NEWID_Faktor"))

        ' After the copy, the test expects two rows for this master in D_Discount_Sub_TMP.
        Assert.True(WS.WS_Data_TMP_Copy(Items, M, "Code_D_Discount", SqlDbType.BigInt, Nothing))
        Assert.Equal(2L, WS.E_Data.Find_Data("Test", "Select Count(*) From D_Discount_Sub_TMP" & Where, Nothing))
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@Code_Brand", SqlDbType.BigInt, 5)
        ' These updates act on D_Discount_Sub, which the check below reads: the first sets
        ' Code_Brand from @Code_Brand (5), and the second adds 1 for product 10, so the one
        ' remaining row ends at 6.
        Assert.True(WS.WS_Data_TMP_Update(Items, "Code_Brand", Where, xPA))
        Assert.True(WS.WS_Data_TMP_Update(Items, "Code_Brand", "Code_Brand + 1", Where & " AND Code_Product = 10"))
        Table = New DataTable
        Assert.True(WS.WS_Data_Table_List_SQL("Test", Table, "Select Code_Brand From D_Discount_Sub" & Where))
        Assert.Equal({6L}, Table.Rows.Cast(Of DataRow).Select(Function(R) R(0)).ToArray)
    End Sub

    <Fact>
    Public Sub Backup_Then_Attach_Makes_A_Database_Check_First_Opens()
        Dim WS As WS_Data_Class = New_WS()
        Dim Backup As String = IO.Path.Combine(Fixture.Root, Guid.NewGuid.ToString("N") & ".bak")
        ' The backup file goes under Root, so the fixture removes it.
        Assert.True(WS.WS_BackUp_Data(SqlServerFixture.Database_Name, Backup))
        Assert.True(IO.File.Exists(Backup))
        Dim Restored As New WS_Data_Class
        ' This WS gets only a settings folder naming a new database, and Load_Server_Dir must read
        ' it before any attach.
        Restored.E_Data.Dir_Sys = Fixture.Dir_Sys(DB:="ERP_Restored")
        Assert.True(Restored.E_Data.Load_Server_Dir())
        ' The backup file serves as the data file, with a log path beside it; Check_First then
        ' opens the new database with code 0.
        Assert.True(Restored.WS_AttachDatabase(Backup, Backup & ".ldf"))
        Dim Key As String = Nothing
        Assert.Equal(0, Restored.WS_Check_First(Nothing, Key))
        ' A second attach under the same name returns False.
        Assert.False(Restored.WS_AttachDatabase(Backup, Backup & ".ldf"))
    End Sub

    ''' <summary>S_Country's table read through a model whose NumericIsoCode is an SL_Code column (a Sub_Child id).</summary>
    Public Class Country_Region
        Inherits EMVC
        ''' <summary>
        ''' Captions become report column names, so reports show "کد", "نام لاتین" and "منطقه".
        ''' </summary>
        Public Property Code_S_Country As New V_Object("Code_S_Country", "کد", V_Object.DataType.BigInt_, 0, True, V_Object.List_View_Type.SMA_Report)
        Public Property Name_EN As New V_Object("Name_EN", "نام لاتین", V_Object.DataType.Varchar_, 5, True, V_Object.List_View_Type.SMA_Report)
        ''' <summary>
        ''' This constructor form declares no child table, but the report still resolves the stored
        ''' Sub_Child id to its name, as the test below checks.
        ''' </summary>
        Public Property NumericIsoCode As New V_Object("NumericIsoCode", "منطقه", False, EMVC.Noe_Child.xNot, V_Object.List_View_Type.SMA_Report)
        Public Sub New()
            ' Table, key and caption names that the model's SQL builders use.
            Z_Name_Table = "S_Country"
            Z_Name_PK = "Code_S_Country"
            Z_Name_Caption = "Name_EN"
        End Sub
    End Class

    <Fact>
    Public Sub SL_Code_Columns_Read_Names_Through_Get_Child()
        Dim Data As DataBase = Fixture.Open()
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ID", SqlDbType.BigInt, 7201)
        xPA.Add("@Name", SqlDbType.VarChar, "اروپا")
        ' One batch inserts Sub_Child 7201 and a country that points to it through NumericIsoCode.
        Assert.True(Data.SQL_ExecuteNonquery("Test", "Insert into Sub_Child (ID_SC, Name_SC) Values (@ID, @Name); Insert into S_Country (Name_S_Country, Name_EN, NumericIsoCode, Status, Date_Update) Values ('پرتغال', 'PT', @ID, 1, GETDATE())", xPA))
        Dim Region As New Country_Region
        Dim xType As SqlDbType
        ' Searching by the caption "منطقه" gives a VarChar parameter, so the filter matches the
        ' region's name text rather than its numeric id, with @STID as the parameter name.
        Dim Filter As String = Region.Find_SQL("منطقه", xType)
        Assert.Equal(SqlDbType.VarChar, xType)
        Dim xPA_Find As New Data_ParametrCollection
        xPA_Find.Add("@STID", xType, "اروپا")
        Dim Table As DataTable = Nothing
        Assert.True(Data.Open_Data_Table("Test", Table, Region.SMA_Report(Filter), xPA_Find))
        Assert.Equal("PT", Table.Rows(0)("نام لاتین"))
        Assert.Equal("اروپا", Table.Rows(0)("منطقه"))
        Table = Nothing
        ' SMA_SQL with an extra condition shows the same name lookup without a caption filter.
        Assert.True(Data.Open_Data_Table("Test", Table, Region.SMA_SQL(Nothing, False, Nothing, " AND NumericIsoCode = 7201"), Nothing))
        Assert.Equal("اروپا", Table.Rows(0)("منطقه"))
    End Sub

    <Fact>
    Public Sub Update_SQL_With_Encrypted_Key_Finds_The_Row_By_HashCode()
        Dim WS As WS_Data_Class = New_WS()
        Dim ID As Double
        Dim Country As S_Country = New_Country("مالت", "GR")
        Assert.True(WS.WS_Data_Table_Save_Class(Country, 0, Nothing, ID))
        Dim xPA_Hash As New Data_ParametrCollection
        xPA_Hash.Add("@ID", SqlDbType.BigInt, ID)
        ' dbo.HashCode turns the key into a different number, which the encrypted-key update has
        ' to match.
        Dim Hash As Object = WS.E_Data.Find_Data("Test", "Select dbo.HashCode('Code_S_Country', Code_S_Country) From S_Country Where Code_S_Country = @ID", xPA_Hash)
        Assert.NotEqual(CLng(ID), Hash)
        Country.Name_EN.Value = "GRC"
        Dim xPA As New Data_ParametrCollection
        ' Fills xPA with the model's current field values; @STID (the hash) is added next for the
        ' Where clause.
        Country.Save_To_Db(xPA, Country.Z_Name_PK)
        xPA.Add("@STID", SqlDbType.BigInt, Hash)
        ' With True, the Where clause finds the row through its hash rather than its plain key, so
        ' the row changes from GR to GRC.
        Assert.True(WS.E_Data.SQL_ExecuteNonquery("Test", Country.Data_Save_SQL(CLng(ID), Nothing, True), xPA))
        Assert.Equal("GRC", WS.WS_Data_Find_Data(Country, ID, Country.Code_S_Country, Nothing, Nothing, Country.Name_EN))
    End Sub

    <Fact>
    Public Sub PR_List_Tablet_And_Find_Data_PR_Read_Sync_Records()
        Dim WS As WS_Data_Class = New_WS()
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@Guid", SqlDbType.UniqueIdentifier, Guid.NewGuid)
        Assert.True(WS.E_Data.SQL_ExecuteNonquery("Test", "Insert into S_Sync_Center (Description, Code_Store, Status, Date_Update, IP_Client, GUID_Sync, Date_Last_Sync) Values ('tablet', 3, 1, GETDATE(), '127.0.0.1', @Guid, GETDATE())", xPA))
        Dim Table As New DataTable
        ' The early date lists every sync record; the newest one, inserted just above, is expected
        ' last.
        Assert.True(WS.WS_Data_PR_List_Tablet("2000-01-01", Table))
        Assert.Equal(xPA.Params(0).Value, Table.Rows(Table.Rows.Count - 1)("GUID_Sync"))
        ' With a date after every record, no rows return and the call gives False.
        Assert.False(WS.WS_Data_PR_List_Tablet("2999-01-01", New DataTable))
        Dim Find As New Data_ParametrCollection
        Find.Add("@Last_Check", SqlDbType.VarChar, "2000-01-01")
        Dim Results As New List(Of Object)
        ' Find_Data_PR runs the procedure text with its parameters, and the other columns of the
        ' row, such as Description, go into Results.
        Assert.NotNull(WS.WS_Data_Find_Data_PR("PR_List_Tablet @Last_Check", Find, Results))
        Assert.Contains("tablet", Results)
    End Sub
End Class

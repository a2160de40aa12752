Imports ERP.Data
Imports ERP.Public
Imports ERP.WebService
Imports ERP.Z_Models
Imports Xunit

Public Class DataTests
    ''' <summary>
    ''' Each call makes a fresh folder under the temp path that ends in a slash, because the tests
    ''' build file paths by joining names straight onto Dir_Sys.
    ''' </summary>
    Private Shared Function New_Dir() As String
        Dim Dir As String = Path.Combine(Path.GetTempPath(), "erp_data_" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Dir)
        Return Dir
    End Function

    <Fact>
    Public Sub Key_Parameter_Is_Added_Only_To_An_Empty_Collection()
        Dim WS As New WS_Data_Class
        WS.E_Data.Dir_Sys = New_Dir()
        Dim xPA As New Data_ParametrCollection
        Assert.False(WS.WS_Data_Delete(New S_City, 7, xPA))
        Assert.Equal({"@Code_S_City BigInt 0 7 False"}, Describe(xPA))

        xPA = New Data_ParametrCollection
        xPA.Add("@Name_EN", SqlDbType.VarChar, "THR")
        Assert.False(WS.WS_Data_Delete(New S_City, 7, xPA, " Where Name_EN = @Name_EN"))
        Assert.Equal({"@Name_EN VarChar 3 THR False"}, Describe(xPA))
    End Sub

    Private Shared Function Describe(xPA As Data_ParametrCollection) As String()
        Return xPA.Params.Select(Function(Item) Item.To_SQL_Paramter()).Select(Function(P) String.Join(" ", P.ParameterName, P.SqlDbType, P.Size, P.Value, P.IsNullable)).ToArray()
    End Function

    <Fact>
    Public Sub Load_Server_Dir_Reads_Setting_File_And_SaveSettingData()
        Dim E_Data As New DataBase With {.Dir_Sys = New_Dir()}
        ' The setting line holds server, user, the password encrypted with Encript_DB_Pass, and
        ' database, each in double quotes; the asserted values come from this second line, not the
        ' first.
        Dim Setting As String = """127.0.0.1:14330"",""sa"",""" & PM_EncryptStr("Pass 1", E_Data.Encript_DB_Pass) & """,""ERP_DB"""
        File.WriteAllText(E_Data.Dir_Sys & "Web_Server_Setting.ini", "old,line,x,y" & vbCrLf & Setting & vbCrLf)
        Assert.True(E_Data.Load_Server_Dir())
        Assert.Equal({"127.0.0.1:14330", "sa", "Pass 1", "ERP_DB"}, {E_Data.db_ServerName, E_Data.db_UserName, E_Data.db_Password, E_Data.db_Name})

        ' With SaveSettingData set and no Dir_Sys, the settings are expected to come from that
        ' unquoted string, and Other_DB shows which source was read.
        Dim E_Saved As New DataBase With {.SaveSettingData = Setting.Replace("""", "").Replace("ERP_DB", "Other_DB")}
        Assert.True(E_Saved.Load_Server_Dir())
        Assert.Equal({"127.0.0.1:14330", "sa", "Pass 1", "Other_DB"}, {E_Saved.db_ServerName, E_Saved.db_UserName, E_Saved.db_Password, E_Saved.db_Name})
    End Sub

    <Fact>
    Public Sub Check_First_Without_File_And_With_Unreadable_File()
        Dim WS As New WS_Data_Class
        WS.E_Data.Dir_Sys = New_Dir()
        Dim Key As String = Nothing
        ' Without a setting file, -1 is expected and Key gets Encript_DB_Pass; a line with only
        ' two fields is expected to give -2.
        Assert.Equal(-1, WS.WS_Check_First("ERP_DB", Key))
        Assert.Equal(WS.E_Data.Encript_DB_Pass, Key)

        File.WriteAllText(WS.E_Data.Dir_Sys & "Web_Server_Setting.ini", "127.0.0.1:14330,sa" & vbCrLf)
        Assert.Equal(-2, WS.WS_Check_First("ERP_DB", Key))
    End Sub

    <Fact>
    Public Sub GetCreateTableSql_Gives_Types_Identity_Defaults_NotNull_And_Key()
        Dim Table As New DataTable
        With Table.Columns.Add("ID", GetType(Integer))
            .AutoIncrement = True
            .AutoIncrementSeed = 1
            .AutoIncrementStep = 1
            .AllowDBNull = False
        End With
        Table.Columns.Add("Name", GetType(String)).MaxLength = 50
        Table.Columns.Add("Price", GetType(Decimal)).DefaultValue = 5D
        Table.Columns.Add("Rate", GetType(Single))
        Table.Columns.Add("Weight", GetType(Double))
        Table.Columns.Add("Made", GetType(DateTime)).Caption = "<c><defaultValue>getdate()</defaultValue></c>"
        Table.PrimaryKey = {Table.Columns("ID")}

        ' The text is compared exactly, including the space before the comma after varchar(50),
        ' the double space before Default and the mixed FOR and For, so any change in the
        ' generator's spacing or case fails this test; the getdate() from the Caption replaces the
        ' zero default the other numeric columns get.
        Dim Sql As String = New DataBase().GetCreateTableSql(Table, "T_Item")
        Assert.Equal("CREATE TABLE [T_Item] (" & vbLf & vbTab & "[ID] int IDENTITY(1,1) NOT NULL," & vbLf & vbTab & "[Name] varchar(50) ," & vbLf & vbTab & "[Price] Decimal(18, 6)," & vbLf & vbTab & "[Rate] real," & vbLf & vbTab & "[Weight] float," & vbLf & vbTab & "[Made] datetime," &
                     vbLf & vbTab & "CONSTRAINT PK_T_Item PRIMARY KEY (ID)" & vbLf & ");" & vbLf &
                     vbLf & "ALTER TABLE T_Item ADD CONSTRAINT [DF_T_Item_Name]  Default ('') FOR [Name];" &
                     vbLf & "ALTER TABLE T_Item ADD CONSTRAINT [DF_T_Item_Price]  Default (0) For [Price];" &
                     vbLf & "ALTER TABLE T_Item ADD CONSTRAINT [DF_T_Item_Rate]  Default (0) For [Rate];" &
                     vbLf & "ALTER TABLE T_Item ADD CONSTRAINT [DF_T_Item_Weight]  Default (0) For [Weight];" &
                     vbLf & "ALTER TABLE T_Item ADD CONSTRAINT [DF_T_Item_Made]  DEFAULT (getdate()) FOR [Made];", Sql)
    End Sub

    <Fact>
    Public Sub Debug_SQL_Writes_Last_SQL_And_Obj_Logs_Beside_Error_Log()
        Dim Dir As String = New_Dir()
        ' Only the error log path is given, and the two debug logs are expected beside it in the
        ' same Error folder.
        Dim E_Data As New DataBase With {.E_Error = New Public_Error(Dir & "Error/Error.Log")}
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@A", SqlDbType.Int, 5)
        xPA.Add("@B", SqlDbType.VarChar, Nothing)
        E_Data.Debug_SQL("Select 1 Where A = @A", xPA)
        ' Select 2 is expected to leave nothing in the SQL log, and a parameter valued Nothing is
        ' written as an empty string.
        E_Data.Debug_Log_SQL("Select 2", Nothing)
        E_Data.Debug_Log_SQL("Select 3 Where A = @A", xPA)

        Dim SQL_Log As String() = File.ReadAllLines(Dir & "Error/Error_Last_SQL.Log")
        Assert.Equal({"""Select 1 Where A = @A""", """Declare @A AS Int = '5'""", """Declare @B AS VarChar = ''""",
                      """Select 3 Where A = @A""", """Declare @A AS Int = '5'""", """Declare @B AS VarChar = ''"""}, SQL_Log)
        Dim Obj_Log As String() = File.ReadAllLines(Dir & "Error/Error_Last_Obj.Log")
        ' The object log is expected to hold a line starting with # and then only the Debug_SQL
        ' call, with 8 and 22 the numeric SqlDbType values of Int and VarChar.
        Assert.Equal(4, Obj_Log.Length)
        Assert.StartsWith("#", Obj_Log(0))
        Assert.Equal({"""Select 1 Where A = @A""", """8  : @A   :5""", """22  : @B   :"""}, Obj_Log.Skip(1).ToArray())
    End Sub
End Class

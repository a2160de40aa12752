Imports ERP.Data
Imports ERP.WebService
Imports ERP.Z_Models

''' <summary>005_ERPData and 007_ERPWebService: the settings check, a model's save command with its parameters, a table's CREATE TABLE.</summary>
Module Example_Data
    Sub Run(Optional ByVal Setting As String() = Nothing)
        Dim WS As New WS_Data_Class
        ' The same key encrypts the password written to the settings file and is passed to
        ' WS_Check_First, so the file can only be read back with this key.
        Dim Key As String = WS.E_Data.Encript_DB_Pass
        ' The file is written only when exactly four settings are given; otherwise any existing
        ' file is used as it is.
        If Setting IsNot Nothing AndAlso Setting.Length = 4 Then
            ' server, user, password, database: written beside the program as Form_DataOpen writes them
            FileOpen(50, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Web_Server_Setting.ini"), OpenMode.Output)
            ' WriteLine quotes each string and separates the fields with commas. Only the password
            ' is encrypted before it is written.
            WriteLine(50, Setting(0), Setting(1), ERP.Public.Public_Main.PM_EncryptStr(Setting(2), Key), Setting(3))
            FileClose(50)
        End If
        Dim Check As Integer = WS.WS_Check_First("ERP", Key)
        Console.WriteLine("Check_First (0 connected, -1 no Web_Server_Setting.ini, -2 unreadable, -3/-4 no database): " & Check)
        ' Only a result of 0 reaches the database save; any other code goes straight on to the
        ' city part.
        If Check = 0 Then
            Dim Country As New S_Country
            Country.Name_S_Country.Value = "Iran"
            Country.Name_EN.Value = "IR"
            Country.Status.Value = True
            Country.Date_Update.Value = Now
            Dim Code_Country As Double
            WS.WS_Data_Table_Save_Class(Country, 0, Nothing, Code_Country)
            Console.WriteLine("Saved country " & Code_Country & ", read back: " & WS.WS_Data_Name_Find(Country, Code_Country))
        End If

        ' The city part runs whatever Check returned and prints the save SQL together with its
        ' parameters.
        Dim City As New S_City
        City.Name_S_City.Value = "Tehran"
        City.Name_EN.Value = "THR"
        City.Code_S_Country.Value = 98
        City.Status.Value = True
        City.Date_Update.Value = Now
        Dim xPA As New Data_ParametrCollection
        City.Save_To_Db(xPA, City.Z_Name_PK)
        Console.WriteLine(City.Data_Save_SQL(0))
        ' xPA.Params is Nothing until the first Add, so this loop relies on Save_To_Db having
        ' added at least one parameter.
        For Each Item In xPA.Params
            Dim Param = Item.To_SQL_Paramter()
            ' A DBNull value prints as NULL, and a size of 0 means no size was set on the
            ' parameter.
            Console.WriteLine("  " & Param.ParameterName & " " & Param.SqlDbType.ToString() & "(" & Param.Size & ") = " & If(IsDBNull(Param.Value), "NULL", Param.Value.ToString()))
        Next

        ' An in-memory table with an auto-increment integer key and a 50-character string column
        ' is passed to GetCreateTableSql under the name T_Item.
        Dim Table As New DataTable
        Table.Columns.Add("ID", GetType(Integer)).AutoIncrement = True
        Table.Columns.Add("Name", GetType(String)).MaxLength = 50
        Table.PrimaryKey = {Table.Columns("ID")}
        Console.WriteLine(WS.E_Data.GetCreateTableSql(Table, "T_Item"))
    End Sub
End Module

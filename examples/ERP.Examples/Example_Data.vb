Imports ERP.Data
Imports ERP.WebService
Imports ERP.Z_Models

''' <summary>005_ERPData and 007_ERPWebService: the settings check, a model's save command with its parameters, a table's CREATE TABLE.</summary>
Module Example_Data
    Sub Run()
        Dim WS As New WS_Data_Class
        Dim Key As String = Nothing
        Console.WriteLine("Check_First (0 connected, -1 no Web_Server_Setting.ini, -2 unreadable, -3/-4 no database): " & WS.WS_Check_First("ERP", Key))

        Dim City As New S_City
        City.Name_S_City.Value = "Tehran"
        City.Name_EN.Value = "THR"
        City.Code_S_Country.Value = 98
        City.Status.Value = True
        City.Date_Update.Value = Now
        Dim xPA As New Data_ParametrCollection
        City.Save_To_Db(xPA, City.Z_Name_PK)
        Console.WriteLine(City.Data_Save_SQL(0))
        For Each Item In xPA.Params
            Dim Param = Item.To_SQL_Paramter()
            Console.WriteLine("  " & Param.ParameterName & " " & Param.SqlDbType.ToString() & "(" & Param.Size & ") = " & If(IsDBNull(Param.Value), "NULL", Param.Value.ToString()))
        Next

        Dim Table As New DataTable
        Table.Columns.Add("ID", GetType(Integer)).AutoIncrement = True
        Table.Columns.Add("Name", GetType(String)).MaxLength = 50
        Table.PrimaryKey = {Table.Columns("ID")}
        Console.WriteLine(WS.E_Data.GetCreateTableSql(Table, "T_Item"))
    End Sub
End Module

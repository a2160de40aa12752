Imports ERP.Public
Imports ERP.Z_Models

''' <summary>002_ERPZModels: a table model from Load_Class and the SQL it builds through EMVC.</summary>
Module Example_Models
    Sub Run()
        Dim Model As EMVC = Load_Class(MVC_Classes.Table_Type.SH_NewPrice_Items)
        Console.WriteLine(Model.Z_Caption & " (" & Model.Z_Name_Table & ")")
        Console.WriteLine(Model.Insert_SQL())
        Console.WriteLine(Model.Select_SQL())
        Console.WriteLine(Model.Create_Table())
    End Sub
End Module

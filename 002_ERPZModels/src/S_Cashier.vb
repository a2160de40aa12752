' Describes the cashier table for the MVC_Classes framework. The constructor builds one V_Object
' per column, giving each a database name, a caption, a data type, a size and a list-view setting,
' and then sets the table-level metadata. Two columns link to other tables by code. The store name
' is a computed subquery, not a stored column.
Imports ERP.Public
Imports ERP.Public.EMVC
Public Class S_Cashier : Inherits MVC_Classes

    Public Property Code_Cashier As V_Object
    Public Property Name_Cashier As V_Object
    Public Property Fame_Cashier As V_Object
    Public Property Price_Min As V_Object
    Public Property Price_Max As V_Object
    Public Property Status As V_Object
    Public Property Date_Create As V_Object
    Public Property Date_Update As V_Object
    Public Property Code_User As V_Object
    Public Property Save_Setting As V_Object
    Public Property Code_Store As V_Object
    Public Property Name_Store As V_Object

    Public Sub New()

        Code_Cashier = New V_Object("Code_Cashier", "کد صندوق", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Main)
        Name_Cashier = New V_Object("Name_Cashier", "نام", V_Object.DataType.String, 50, False, V_Object.List_View_Type.Main)
        Fame_Cashier = New V_Object("Fame_Cashier", "نام خانوادگی", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Main)
        Price_Min = New V_Object("Price_Min", "حداقل موجودی", V_Object.DataType.Decimal, 0, True, V_Object.List_View_Type.Main)
        Price_Max = New V_Object("Price_Max", "حداکثر موجودی", V_Object.DataType.Decimal, 0, True, V_Object.List_View_Type.Main)
        Status = New V_Object("Status", "وضعیت", V_Object.DataType.Check, 0, True, V_Object.List_View_Type.False_)
        Date_Create = New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.False_)
        Date_Update = New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.False_)
        ' Code_User and Code_Store use the Code_Link overload, which takes a target Table_Type in
        ' place of a length, tying the code to a row of that table.
        Code_User = New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.False_, False, V_Object.DataType.Code_Link)
        Save_Setting = New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.False_)
        Code_Store = New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.False_, False, V_Object.DataType.Code_Link)
        ' The DB name here is a correlated subquery. It reads the store-name column from the
        ' S_Store table, aliased F2, matching on Code_Store against this table's Table_TMP alias,
        ' so the value comes from the linked store and is marked Only_View. Code_Store must
        ' already be built, because its DB_Name is read here.
        Name_Store = New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Only_View)

        Z_Type = Table_Type.S_Cashier
        Z_Caption = "صندوق"
        Z_Name_Table = "S_Cashier"
        Z_Name_PK = "Code_Cashier"
        ' This is a SQL expression that joins first and family name with a space. Under SQL
        ' Server's default settings, a NULL in either column gives a NULL caption.
        Z_Name_Caption = "Name_Cashier + ' ' + Fame_Cashier"
        Z_Name_Form = "form_S_Cashier"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.Setting
    End Sub
End Class

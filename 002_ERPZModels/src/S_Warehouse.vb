' Describes the warehouse table. The constructor fills the inherited metadata, and V_Object
' properties declare the columns. These include a store link, audit dates, a user link and a store
' name that is derived in SQL.
Imports ERP.Public.EMVC

Public Class S_Warehouse : Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = Table_Type.S_Warehouse
        Me.Z_Caption = "انبار"
        Me.Z_Name_Table = "S_Warehouse"
        ' These key and caption names do not follow the table-name prefix, and they must match
        ' Code_Warehouse and Name_Warehouse below.
        Me.Z_Name_PK = "Code_Warehouse"
        Me.Z_Name_Caption = "Name_Warehouse"
        Me.Z_Name_Form = "frm_S_Warehouse"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = ERP.Public.EMVC.Category.Basic_System
    End Sub

    Property Code_Warehouse As New V_Object("Code_Warehouse", "کد انبار", V_Object.DataType.DT_ID_Item, 0, True, V_Object.List_View_Type.Show_in_list)
    Property Name_Warehouse As New V_Object("Name_Warehouse", "نام انبار", V_Object.DataType.DT_Text_NotNul, 100, True, V_Object.List_View_Type.Show_in_list)
    Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.DT_Text_NotNul, 20000, False, V_Object.List_View_Type.Show_in_Search)
    Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Show_in_Search, True, V_Object.DataType.DT_ID_int_NotNul)
    ''' <summary>
    ''' This column name is a correlated subquery, not a plain column. It selects the store's name
    ''' column from the store table (alias F2) where the Code_Store column qualified by Table_TMP
    ''' equals F2's. Code_Store must therefore be declared above this line, so that its initializer
    ''' has already run. This column is shown only in results.
    ''' </summary>
    Property Name_Store As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.DT_Text_NotNul, 50, True, V_Object.List_View_Type.Show_in_Result)
    Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.DT_Bit_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)
    Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DT_DateTime_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)
    Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DT_DateTime_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)
    Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Show_in_Search, False, V_Object.DataType.DT_ID_int_NotNul)
    Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.DT_Text_NotNul, 50, True, V_Object.List_View_Type.Show_in_Search)

End Class

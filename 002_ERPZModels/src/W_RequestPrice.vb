''' <summary>
''' Models the header table for price-change requests. Besides plain columns, two properties use SQL
''' subqueries as their database names. These compute each row's item count and store name inside
''' the same query.
''' </summary>
Public Class W_RequestPrice
    Inherits MVC_Classes

    Sub New()
        Z_Type = Table_Type.W_RequestPrice
        Z_Caption = "درخواست تغییر قیمت"

        Z_Name_Table = "W_RequestPrice"
        Z_Name_PK = "Code_W_RequestPrice"
        ' This caption is a SQL expression, not a column name. For request code 42 it yields the
        ' quoted literal followed by 42.
        Z_Name_Caption = "'درخواست شماره ' + Ltrim(Code_W_RequestPrice)"


        Z_Name_Form = "frm_W_RequestPrice"

        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.Anbar
    End Sub
    Property Code_W_RequestPrice As New V_Object("Code_W_RequestPrice", "کد درخواست", V_Object.DataType.Int, , , V_Object.List_View_Type.Columns)
    Property Date_W_RequestPrice As New V_Object("Date_W_RequestPrice", "تاریخ", V_Object.DataType.Date_Shamsi, , , V_Object.List_View_Type.Columns)
    Property ShortDescription As New V_Object("ShortDescription", "توضیحات", V_Object.DataType.Varchar, 20000, False, V_Object.List_View_Type.Columns)
    ''' <summary>
    ''' A correlated subquery counts W_RequestPrice_Items rows whose request code equals the outer
    ''' row's. Table_TMP supplies the outer table alias, and two item models are created only to
    ''' read their names.
    ''' </summary>
    Property Count_Items As New V_Object(String.Format("(Select Count(*) From {0} F2 Where F2.{1} = {2}.{1})", New W_RequestPrice_Items().Z_Name_Table, New W_RequestPrice_Items().Code_W_RequestPrice.DB_Name, Table_TMP), "تعداد اقلام", V_Object.DataType.Varchar, 50, , V_Object.List_View_Type.Column_New)


    Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, , , V_Object.DataType.List)
    ''' <summary>
    ''' This reads Code_Store.DB_Name, so Code_Store must stay declared above it. Property
    ''' initializers run in declaration order, and a later declaration would still be Nothing here.
    ''' </summary>
    Property Name_Store As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.Varchar, 50, , V_Object.List_View_Type.Column_New)

    Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.NEWID, , False, V_Object.List_View_Type.NoVisible)

    Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Status, , , V_Object.List_View_Type.NoVisible)

    Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.Date_Time, , , V_Object.List_View_Type.NoVisible)
    Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date_Time, , , V_Object.List_View_Type.NoVisible)

    ''' <summary>
    ''' This call passes List_View_Type as the fifth argument, a different position from the
    ''' Code_Store call above.
    ''' </summary>
    Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.NoVisible, False, V_Object.DataType.List)
    Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Varchar, 50, , V_Object.List_View_Type.NoVisible)
End Class

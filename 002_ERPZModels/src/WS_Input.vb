' Describes the store-receipt header table to the MVC_Classes model. The constructor sets table
' metadata, and each V_Object property maps one column. Count_Items and Num_Items are computed per
' row from the WS_Input_Items table through correlated subqueries matched on Code_WS_Input.
Imports ERP.Public.EMVC

Public Class WS_Input
    Inherits MVC_Classes

    Sub New()
        Me.Z_Type = Table_Type.WS_Input_F
        Me.Z_Caption = "رسید ورود فروشگاه"
        Me.Z_Name_Table = "WS_Input"
        Me.Z_Name_PK = "Code_WS_Input"
        ' Z_Name_Caption holds an SQL expression rather than a column name, joining the Persian
        ' label to the left-trimmed key, so receipt 42 displays as that label followed by 42.
        Me.Z_Name_Caption = "'حواله شماره ' + Ltrim(Code_WS_Input)"
        Me.Z_Name_Form = "frm_WS_Input"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = Category.Sales_Transactions
    End Sub

    Public Property Code_WS_Input As New V_Object("Code_WS_Input", "کد ورود انبار", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.ListView_Show)
    Public Property Code_W_Output As New V_Object("Code_W_Output", "کد خروج انبار", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.ListView_Show)
    Public Property Date_W_Output As New V_Object("Date_W_Output", "تاریخ ثبت", V_Object.DataType.Date_Time, 0, True, V_Object.List_View_Type.ListView_Show)
    Public Property Date_WS_Input As New V_Object("Date_WS_Input", "تاریخ ورود", V_Object.DataType.Date_Time, 0, False, V_Object.List_View_Type.ListView_Show)
    ''' <summary>
    ''' Counts WS_Input_Items rows whose Code_WS_Input equals this header's, with F2 as the item
    ''' table and Table_TMP as the outer alias, so a header with no items yields 0. The result is
    ''' cast to Money in SQL but declared Str here for display.
    ''' </summary>
    Public Property Count_Items As New V_Object(String.Format("(Select Cast(Count(*) as Money) From {0} F2 Where F2.{1} = {2}.{1})", New WS_Input_Items().Z_Name_Table, New WS_Input_Items().Code_WS_Input.DB_Name, Table_TMP), "تعداد اقلام", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.ListView_Select)
    ''' <summary>
    ''' Sums Num_Factor over the same item rows; unlike Count, Sum over zero rows returns NULL
    ''' rather than 0, so an empty receipt shows no total.
    ''' </summary>
    Public Property Num_Items As New V_Object(String.Format("(Select Cast(Sum(Num_Factor)as Money) From {0} F2 Where F2.{1} = {2}.{1})", New WS_Input_Items().Z_Name_Table, New WS_Input_Items().Code_WS_Input.DB_Name, Table_TMP), "تعداد کل", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.ListView_Select)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.Str, 20000, False, V_Object.List_View_Type.ListView_Show)
    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Bool_Status, 0, True, V_Object.List_View_Type.ListView_Hide)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.Date_Time_With_UserName, 0, True, V_Object.List_View_Type.ListView_Hide)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date_Time_With_UserName, 0, True, V_Object.List_View_Type.ListView_Hide)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", False, Table_Type.S_User_Setting, V_Object.List_View_Type.ListView_Hide, False, V_Object.DataType.Link)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.ListView_Hide)
End Class

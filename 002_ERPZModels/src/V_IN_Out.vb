' Describes a read-only report view of document rows to the framework. The constructor fills the
' inherited metadata: the view name, primary key, display caption, form name and flags. Each
' property is a V_Object column descriptor that holds a database column, a caption, a data type
' and a display mode. Descriptors built with a Table_Type argument point at another model for
' lookups. Name_Product is a computed column written as an SQL subquery.
Imports ERP.Public.EMVC

Public Class V_IN_Out
    Inherits MVC_Classes
    Public Sub New()

        Z_Type = Table_Type.V_IN_Out
        Z_Caption = "ورود و خروج"
        Z_Name_Table = "V_In_Out"
        Z_Name_PK = "Code_Sanad"
        ' The caption is an SQL expression, not a column. For Noe_Sanad 'X' and Code_Sanad 12 it
        ' yields 'X 12', with LTRIM rendering the numeric code as text.
        Z_Name_Caption = "Noe_Sanad + ' ' + Ltrim(Code_Sanad)"
        Z_Name_Form = "frm_V_In_Out"
        IS_Identity = False
        IS_Editable = False
        IS_Print = True
        IS_SMS = False
        IS_VOIP = False
        Z_Category = Category.Report
    End Sub
    ''' <summary>
    ''' Non-string columns pass a length of 0; only the string columns give a size.
    ''' </summary>
    Public Property Code_Sanad As New V_Object("Code_Sanad", "کد سند", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Always)
    Public Property Date_Sanad As New V_Object("Date_Sanad", "تاریخ", V_Object.DataType.DateType, 0, True, V_Object.List_View_Type.Always)
    Public Property Noe_Sanad As New V_Object("Noe_Sanad", "نوع سند", V_Object.DataType.String, 20, False, V_Object.List_View_Type.Always)

    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.Always, True, V_Object.DataType.Int)
    ''' <summary>
    ''' The column name is a correlated subquery. It reads the product name from the product table
    ''' row whose Code_Product matches the row under the Table_TMP alias. Code_Product must stay
    ''' declared above this line, because initializers run in order and its DB_Name is read here.
    ''' Table_TMP is read before the constructor body runs.
    ''' </summary>
    Public Property Name_Product As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New P_Product().Name_Product.DB_Name, New P_Product().Z_Name_Table, Table_TMP, Code_Product.DB_Name), "نام محصول", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Link)

    Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Short, 0, False, V_Object.List_View_Type.Always)
    Public Property Code_Size As New V_Object("Code_Size", "سایز", V_Object.DataType.Byte, 0, False, V_Object.List_View_Type.Always)

    Public Property Input As New V_Object("Input", "ورودی", V_Object.DataType.Short, 0, True, V_Object.List_View_Type.Always)
    Public Property OutPut As New V_Object("OutPut", "خروجی", V_Object.DataType.Short, 0, True, V_Object.List_View_Type.Always)

    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات", V_Object.DataType.String, 20000, False, V_Object.List_View_Type.Always)
    ''' <summary>
    ''' In this class the warehouse lookup is the one column using the DefaultCode display mode.
    ''' </summary>
    Public Property Code_WareHouse As New V_Object("Code_WareHouse", "انبار", True, Table_Type.S_Warehouse, V_Object.List_View_Type.DefaultCode, True, V_Object.DataType.Int)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Always, True, V_Object.DataType.Int)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Always, True, V_Object.DataType.Int)
End Class

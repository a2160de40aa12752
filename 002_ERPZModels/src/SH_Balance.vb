' Declares the SH_Balance table for the MVC_Classes framework. Each column is a V_Object property,
' and the constructor sets the table name, key, caption expression, form name and flags. The
' product and colour names are not stored columns. They are correlated SQL subqueries built from
' other models' metadata, so any query that reads them must expose the SH_Balance rows under the
' alias held in Table_TMP.
Imports ERP.Public.EMVC

Public Class SH_Balance
    Inherits MVC_Classes

#Region " Attributes [Code_Balance,Date_SH_Balance,Code_Product,Name_Product,IS_Negativ,Quantity,Code_P_Color,Name_P_Color,Code_Size,ShortDescription,Status,Date_Create,Date_Update,Code_User,Save_Setting,Code_Store] "
    Public Property Code_Balance As New V_Object("Code_Balance", "کد کسر و اضافات", V_Object.DataType.Numeric, 0, True, V_Object.List_View_Type.Dont_Show)
    Public Property Date_SH_Balance As New V_Object("Date_SH_Balance", "تاریخ", V_Object.DataType.Date_Time, 0, True, V_Object.List_View_Type.Dont_Show)

    ''' <summary>
    ''' Property initializers run in declaration order, and Name_Product reads Code_Product.DB_Name,
    ''' so this property must stay above it or it would still be Nothing at that point.
    ''' </summary>
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول",
                                                 True, 130, V_Object.List_View_Type.Dont_Show, True, V_Object.DataType.Numeric_Code)
    ''' <summary>
    ''' Placeholder {3} fills both sides of the join. With Table_TMP equal to T, this becomes
    ''' (Select &lt;name column&gt; From &lt;product table&gt; F2 Where T.&lt;code column&gt;=
    ''' F2.&lt;code column&gt;), which gives one product name per row.
    ''' </summary>
    Public Property Name_Product As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New P_Product().Name_Product.DB_Name, New P_Product().Z_Name_Table, Table_TMP, Code_Product.DB_Name),
                                                 "نام محصول", V_Object.DataType.Text,
                                                 50, True, V_Object.List_View_Type.Show_in_MVC)
    Public Property IS_Negativ As New V_Object("IS_Negativ", "از موجودی کسر شود", V_Object.DataType.Boolean, 0, True, V_Object.List_View_Type.Dont_Show)

    Public Property Quantity As New V_Object("Quantity", "تعداد", V_Object.DataType.Numeric, 0, True, V_Object.List_View_Type.Dont_Show)
    Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Numeric, 0, False, V_Object.List_View_Type.Just_MVC)
    ''' <summary>
    ''' Joins SN_Color and Name_P_Color with a colon, so values A and Red display as A:Red. Like
    ''' Name_Product, it depends on Code_P_Color being initialised above it.
    ''' </summary>
    Public Property Name_P_Color As New V_Object(String.Format("(Select {0} + ':' + {1} From {2} F2 Where {3}.{4}= F2.{4})", New P_Color().SN_Color.DB_Name, New P_Color().Name_P_Color.DB_Name, New P_Color().Z_Name_Table, Table_TMP, Code_P_Color.DB_Name),
                                                 "رنگ", V_Object.DataType.Text,
                                                 50, True, V_Object.List_View_Type.Show_in_MVC)
    Public Property Code_Size As New V_Object("Code_Size", "سایز", V_Object.DataType.Guid_String, 0, False, V_Object.List_View_Type.Dont_Show)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات", V_Object.DataType.Text, 20000, False, V_Object.List_View_Type.Just_MVC)

    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Status, 0, True, V_Object.List_View_Type.Just_MVC)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTmie_Miladi, 0, True, V_Object.List_View_Type.Just_MVC)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTmie_Miladi, 0, True, V_Object.List_View_Type.Just_MVC)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Just_MVC, False, V_Object.DataType.Numeric_Code)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Text, 50, True, V_Object.List_View_Type.Just_MVC)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Just_MVC, True, V_Object.DataType.Numeric_Code)
#End Region

    Sub New()
        Z_Type = Table_Type.SH_Balance
        Z_Caption = "کسر و اضافات انبار"
        Z_Name_Table = "SH_Balance"
        Z_Name_PK = "Code_Balance"
        ' This is an SQL expression, not a literal. Ltrim turns the numeric key into text, so row
        ' 42 reads as the quoted prefix followed by 42.
        Z_Name_Caption = "'کسر و اضافات ' + Ltrim(Code_Balance)"
        Z_Name_Form = "frm_SH_Balance"


        ' These per-table switches are read by the base class: the key is identity-generated, rows
        ' are not editable, and print, SMS and VOIP are off.
        IS_Identity = True
        IS_Editable = False
        IS_Print = False
        IS_SMS = False
        IS_VOIP = False
        Z_Category = Category.Warehouse
    End Sub

End Class

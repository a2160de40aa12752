' Defines two table models, EMP_Employe and S_Bank, each inheriting MVC_Classes. Each constructor
' fills inherited settings: table name, key column, caption expression, form name, category and
' feature flags. Each public property is a V_Object describing one column or a computed SQL
' expression, with a caption, a DataType, a size and the view lists it appears in. Several
' EMP_Employe properties build their SQL from other properties' DB_Name, so they depend on those
' properties being declared earlier.
Imports ERP.Public.EMVC
Imports ERP.Public.EMVC.V_Object

#Region "EMP_Employe"

Public Class EMP_Employe
    Inherits MVC_Classes
    Public Sub New()
        Z_Type = Table_Type.EMP_Employe
        Z_Caption = "پرسنل"
        Z_Name_Table = "EMP_Employe"
        ' The key name must match the DB name of the Code_Employe property below, since both
        ' describe the same column.
        Z_Name_PK = "Code_Employe"
        ' This is an SQL expression, not a column. Name_Employe is optional, so a missing
        ' first name is wrapped in ISNULL to keep the whole caption from becoming NULL.
        Z_Name_Caption = "ISNULL(Name_Employe + ' ', '') + Fame_Employe"
        Z_Name_Form = "Form_Employe"
        IS_Identity = True
        Z_Category = Category.FACTORY_Category
        IS_SMS = True
        IS_EMail = True
        IS_Print = False
        IS_VOIP = True
    End Sub
    ''' <summary>
    ''' Columns of fixed-width types such as int, bit, datetime and uniqueidentifier pass 0 as the
    ''' size. The mobile and Combo_Box columns in this file do the same.
    ''' </summary>
    Public Property Code_Employe As New V_Object("Code_Employe", "کد پرسنلی", DataType.int, 0, True, List_View_Type.All_View)
    Public Property NEWID_Employe As New V_Object("NEWID_Employe", "شناسه پرسنلی", DataType.uniqueidentifier, 0, False, List_View_Type.Edit_View)
    Public Property Name_Employe As New V_Object("Name_Employe", "نام", DataType.nvarchar, 50, False, List_View_Type.All_View)
    Public Property Fame_Employe As New V_Object("Fame_Employe", "نام خانوادگی", DataType.nvarchar, 50, True, List_View_Type.All_View)
    Public Property Description As New V_Object("Description", "توضیحات", DataType.nvarchar, 20000, False, List_View_Type.Edit_View)

    ''' <summary>
    ''' Code_G_Vahed stores a small integer code. Its readable text comes from Name_Level rather
    ''' than from a lookup table.
    ''' </summary>
    Public Property Code_G_Vahed As New V_Object("Code_G_Vahed", "واحد", DataType.Combo_Box, 0, False, List_View_Type.Edit_View)
    ''' <summary>
    ''' Name_Level is an SQL CASE over the Code_G_Vahed column, so it lists only in Uniq_View and is
    ''' never a stored field. For example, a stored 3 yields the third label. The CASE has no ELSE,
    ''' so any code outside 1 to 6, or NULL, gives NULL. Code_G_Vahed must be declared above this
    ''' line, because auto-property initializers run in declaration order and it would otherwise
    ''' still be Nothing here.
    ''' </summary>
    Public Property Name_Level As New V_Object($"Case {Code_G_Vahed.DB_Name} when 1 then 'اداری' when 2 then 'فروش' when 3 then 'صندوق' when 4 then 'خدمات' when 5 then 'انبار' when 6 then 'مدیریت' END ", "واحد", DataType.nvarchar, 50, True, List_View_Type.Uniq_View)

    Public Property BirthDay As New V_Object("BirthDay", "تاریخ تولد", DataType.Persian_Date, 10, False, List_View_Type.Edit_View)
    Public Property Gender As New V_Object("Gender", "جنسیت", DataType.bit, 1, True, List_View_Type.Edit_View)
    Public Property NationalCode As New V_Object("NationalCode", "کد ملی", DataType.bigint, 10, False, List_View_Type.Edit_View)
    Public Property NationalID As New V_Object("NationalID", "شماره شناسنامه", DataType.bigint, 10, False, List_View_Type.Edit_View)
    Public Property PlaceofBirth As New V_Object("PlaceofBirth", "محل تولد", DataType.nvarchar, 50, True, List_View_Type.Edit_View)
    Public Property FathersName As New V_Object("FathersName", "نام پدر", DataType.nvarchar, 50, True, List_View_Type.Edit_View)
    Public Property InsuranceCode As New V_Object("InsuranceCode", "کد نامین اجتماعی", DataType.Text, 10, True, List_View_Type.Edit_View)
    Public Property InsuranceDate As New V_Object("InsuranceDate", "تاریخ شروع بیمه", DataType.Persian_Date, 10, True, List_View_Type.Edit_View)
    Public Property DisCountMin As New V_Object("DisCountMin", "حداقل تخفیف", DataType.int, 2, True, List_View_Type.Edit_View)
    Public Property DisCountMax As New V_Object("DisCountMax", "حداکثر تخفیف", DataType.int, 3, True, List_View_Type.Edit_View)
    Public Property DisCountPrice As New V_Object("DisCountPrice", "سقف مبلغی تخفیف در ماه", DataType.int, 2, True, List_View_Type.Edit_View)

    ''' <summary>
    ''' This uses the other V_Object overload, which takes a Table_Type (S_City here) in place of a
    ''' size. Code_Picture, Code_User and Code_Store use the same form with their own table types.
    ''' </summary>
    Public Property Code_S_City As New V_Object("Code_S_City", "کد شهر", False, Table_Type.S_City, List_View_Type.Edit_View, False, DataType.Text)
    Public Property ADD_Customer As New V_Object("ADD_Customer", "آدرس", DataType.nvarchar, 150, False, List_View_Type.Edit_View)
    Public Property Email_Employe As New V_Object("Email_Employe", "آدرس ایمیل", DataType.nvarchar, 50, False, List_View_Type.Edit_View)

    Public Property Mobile_Employe As New V_Object("Mobile_Employe", "همراه", DataType.mobile, 0, False, List_View_Type.All_View)

    Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, List_View_Type.Edit_View, True, DataType.Text)

    Public Property Status As New V_Object("Status", "وضعیت", DataType.bit, 0, True, List_View_Type.Edit_View)

    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, List_View_Type.Edit_View, False, DataType.Text)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, List_View_Type.Edit_View, False, DataType.Text)

    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", DataType.datetime, 0, True, List_View_Type.Edit_View)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", DataType.datetime, 0, True, List_View_Type.Edit_View)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", DataType.nvarchar, 50, True, List_View_Type.Edit_View)


    ''' <summary>
    ''' Name_Store is a correlated subquery. It reads Name_Store from S_Store, aliased F2, where the
    ''' outer row, named by Table_TMP, has the same Code_Store. Two throwaway S_Store instances are
    ''' built only to read that model's column and table names. If no store matches, the result is
    ''' NULL. If more than one row matches, SQL Server rejects the scalar subquery. Code_Store must
    ''' be declared above this line for the same initialization-order reason as Name_Level.
    ''' </summary>
    Public Property Name_Store As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New Object() {New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name}), "فروشگاه", DataType.nvarchar, 50, True, List_View_Type.Uniq_View)

    Public Function SQL_Check_BON()

    End Function
End Class
#End Region


#Region "S_Bank"

''' <summary>
''' This follows the same pattern as EMP_Employe, but the caption is a plain column rather than an
''' expression. It also sets IS_Editable and leaves the SMS, e-mail, print and VOIP flags unset.
''' </summary>
Public Class S_Bank
    Inherits MVC_Classes
    Public Sub New()
        Z_Type = Table_Type.S_Bank
        Z_Caption = "حساب بانکی"
        Z_Name_Table = "S_Bank"
        Z_Name_PK = "Code_Bank"
        Z_Name_Caption = "Name_Bank"
        Z_Name_Form = "frm_S_Bank"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.FACTORY_Category
    End Sub
    Public Property Code_Bank As New V_Object("Code_Bank", "کد حساب بانکی", DataType.int, 0, True, List_View_Type.All_View)
    ''' <summary>
    ''' The account number is nvarchar rather than numeric, so leading zeros and separators survive.
    ''' </summary>
    Public Property SN_Bank As New V_Object("SN_Bank", "شماره حساب", DataType.nvarchar, 20, True, List_View_Type.All_View)
    Public Property Name_Bank As New V_Object("Name_Bank", "نام حساب بانکی", DataType.nvarchar, 100, True, List_View_Type.All_View)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", DataType.nvarchar, 20000, False, List_View_Type.Edit_View)
    Public Property Status As New V_Object("Status", "وضعیت", DataType.bit, 0, True, List_View_Type.Edit_View)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", DataType.datetime, 0, True, List_View_Type.Edit_View)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", DataType.datetime, 0, True, List_View_Type.Edit_View)


    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, List_View_Type.Edit_View, False, DataType.Text)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", DataType.nvarchar, 50, True, List_View_Type.Edit_View)
    ''' <summary>
    ''' Unlike EMP_Employe's Code_Store, this one is listed in All_View and passes True for the flag
    ''' after the view type.
    ''' </summary>
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, List_View_Type.All_View, True, DataType.Text)
End Class

#End Region

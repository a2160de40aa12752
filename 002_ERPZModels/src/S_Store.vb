' Describes the store table, whose rows hold contact numbers, an address, several registration
' codes, and links to city, picture and user-setting rows. The link columns use a second V_Object
' constructor that takes a Table_Type instead of a length, so Code_Picture refers to the table
' described by S_Picture. The constructor sets the same inherited metadata as the other tables in
' the Constants category, and it also turns on the IS_VOIP and IS_SMS flags.
Imports ERP.Public.EMVC
Public Class S_Store
    Inherits MVC_Classes

    Public Property Code_Store As V_Object = New V_Object("Code_Store", "کد فروشگاه", V_Object.DataType.Numeric, 0, True, V_Object.List_View_Type.Show)
    Public Property Name_Store As V_Object = New V_Object("Name_Store", "نام فروشگاه", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Show)
    Public Property IP_Store As V_Object = New V_Object("IP_Store", "آیپی آدرس فروشگاه", V_Object.DataType.String, 20, True, V_Object.List_View_Type.Hide)
    Public Property DNS_Store As V_Object = New V_Object("DNS_Store", "نام سرور نام فروشگاه", V_Object.DataType.String, 50, False, V_Object.List_View_Type.Hide)
    Public Property DB_Store As V_Object = New V_Object("DB_Store", "نام دیتابیس", V_Object.DataType.String, 50, False, V_Object.List_View_Type.Hide)
    Public Property Name_Rais As V_Object = New V_Object("Name_Rais", "مسئول فروشگاه", V_Object.DataType.String, 50, False, V_Object.List_View_Type.Show)
    Public Property Mobile_Store As V_Object = New V_Object("Mobile_Store", "همراه", V_Object.DataType.Mobile, 11, False, V_Object.List_View_Type.Hide)
    Public Property Tel1_Store As V_Object = New V_Object("Tel1_Store", "تلفن", V_Object.DataType.Tel, 11, False, V_Object.List_View_Type.Show)
    Public Property Tel2_Store As V_Object = New V_Object("Tel2_Store", "تلفن 2", V_Object.DataType.Tel, 11, False, V_Object.List_View_Type.Hide)
    Public Property Fax_Store As V_Object = New V_Object("Fax_Store", "فکس", V_Object.DataType.Tel, 11, False, V_Object.List_View_Type.Hide)
    ''' <summary>
    ''' This overload takes the referenced table as Table_Type.S_City and puts DataType.Table_ID
    ''' last. Of the three link columns, Code_Picture is the only one that passes True as its sixth
    ''' argument, and Code_User is the only one that passes True as its third.
    ''' </summary>
    Public Property Code_S_City As V_Object = New V_Object("Code_S_City", "کد شهر", False, Table_Type.S_City, V_Object.List_View_Type.Hide, False, V_Object.DataType.Table_ID)
    Public Property ShortDescription As V_Object = New V_Object("ShortDescription", "توضیحات", V_Object.DataType.String, 200, False, V_Object.List_View_Type.Hide)
    ''' <summary>
    ''' These three code columns are typed DataType.Real, each with 10 in the length position. The
    ''' name, address and description columns use DataType.String instead.
    ''' </summary>
    Public Property Code_Posti As V_Object = New V_Object("Code_Posti", "کد پستی", V_Object.DataType.Real, 10, False, V_Object.List_View_Type.Hide)
    Public Property Code_Meli As V_Object = New V_Object("Code_Meli", "کد ملی/ثبت", V_Object.DataType.Real, 10, False, V_Object.List_View_Type.Hide)
    Public Property Code_Eghtesadi As V_Object = New V_Object("Code_Eghtesadi", "کد اقتصادی", V_Object.DataType.Real, 10, False, V_Object.List_View_Type.Hide)
    Public Property Code_Picture As V_Object = New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Hide, True, V_Object.DataType.Table_ID)
    Public Property ADD_Store As V_Object = New V_Object("ADD_Store", "آدرس", V_Object.DataType.String, 150, False, V_Object.List_View_Type.Hide)
    Public Property Status As V_Object = New V_Object("Status", "وضعیت", V_Object.DataType.bit, 0, True, V_Object.List_View_Type.Hide)


    Public Property Date_Create As V_Object = New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.date_time, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Update As V_Object = New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.date_time, 0, True, V_Object.List_View_Type.Hide)

    ''' <summary>
    ''' Code_User links to Table_Type.S_User_Setting through the same Table_ID overload.
    ''' Save_Setting is an ordinary 50-length string column, and it carries a plain Latin caption
    ''' instead of a Persian one.
    ''' </summary>
    Public Property Code_User As V_Object = New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, V_Object.DataType.Table_ID)
    Public Property Save_Setting As V_Object = New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Hide)
    Sub New()
        Me.Z_Type = Table_Type.S_Store
        Me.Z_Caption = "فروشگاه"


        Me.Z_Name_Table = "S_Store"
        Me.Z_Name_PK = "Code_Store"
        Me.Z_Name_Caption = "Name_Store"
        Me.Z_Name_Form = "frm_S_Store"
        Me.Z_Category = Category.Constants
        Me.IS_Identity = True
        ' IS_VOIP and IS_SMS are set here but not in S_Country or S_Picture. Among these three
        ' tables, any behaviour keyed on these inherited flags therefore applies only to stores.
        Me.IS_VOIP = True
        Me.IS_SMS = True

    End Sub
End Class

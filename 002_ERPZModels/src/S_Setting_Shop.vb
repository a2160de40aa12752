' Describes the per-branch shop settings table to the shared model layer. The constructor sets the
' inherited Z_ and IS_ values for the table, key, caption expression, form and category. Each
' property declares a column through V_Object, either with a plain data type or, for the store,
' warehouse, city and user codes, through the overload that names another Table_Type. Every column
' here except the key is limited to the Master list view, while the key column is shown in all
' views.
Imports ERP.Public.EMVC

Public Class S_Setting_Shop : Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = Table_Type.S_Setting_Shop
        Me.Z_Caption = "تنظیمات شعبه"
        Me.Z_Name_Table = "S_Setting_Shop"
        Me.Z_Name_PK = "Code_S_Setting_Shop"
        ' The VB & joins two literals into one SQL expression, N'تنظیمات ' +
        ' ltrim(Code_S_Setting_Shop); the N prefix keeps the Persian text Unicode and ltrim turns
        ' the int key into text, so key 3 displays as the label followed by "3".
        Me.Z_Name_Caption = "N'تنظیمات ' + " & "ltrim(Code_S_Setting_Shop)"
        Me.Z_Name_Form = "Form_S_Setting_Shop"
        Me.Z_Category = Category.C0010_S_Setting_Store
        ' Unlike the turnover table, the key is not flagged as identity-generated.
        Me.IS_Identity = False

    End Sub

    Public Property Code_S_Setting_Shop As V_Object = New V_Object("Code_S_Setting_Shop", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.All)
    Public Property IS_P_UNIQ As V_Object = New V_Object("IS_P_UNIQ", "یکتا بودن کالا در فاکتور", V_Object.DataType.Bit, 0, False, V_Object.List_View_Type.Master)
    ''' <summary>
    ''' Code_S_City passes False for both booleans of the Table_Type overload, whereas Code_Store
    ''' and Code_WareHouse pass True for both.
    ''' </summary>
    Public Property Code_S_City As V_Object = New V_Object("Code_S_City", "کد شهر", False, Table_Type.S_City, V_Object.List_View_Type.Master, False, V_Object.DataType.BigInt)
    Public Property Code_Store As V_Object = New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.Master, True, V_Object.DataType.BigInt)
    Public Property Code_WareHouse As V_Object = New V_Object("Code_WareHouse", "انبار", True, Table_Type.S_Warehouse, V_Object.List_View_Type.Master, True, V_Object.DataType.BigInt)
    ''' <summary>
    ''' OrderStatusId is declared as a SmallInt with a length of 1.
    ''' </summary>
    Public Property OrderStatusId As V_Object = New V_Object("OrderStatusId", "وضعیت فاکتور", V_Object.DataType.SmallInt, 1, False, V_Object.List_View_Type.Master)
    Public Property IS_Discount_Order As V_Object = New V_Object("IS_Discount_Order", "فعال بودن تخفیف فاکتور", V_Object.DataType.Bit, 0, False, V_Object.List_View_Type.Master)
    Public Property TOP_COUNT As V_Object = New V_Object("TOP_COUNT", "تعداد نمایش لیست", V_Object.DataType.Byte, 0, False, V_Object.List_View_Type.Master)
    Public Property IS_Bon As V_Object = New V_Object("IS_Bon", "فعال بودن بن", V_Object.DataType.Bit, 0, False, V_Object.List_View_Type.Master)
    Public Property Status As V_Object = New V_Object("Status", "وضعیت", V_Object.DataType.Byte, 0, True, V_Object.List_View_Type.Master)
    ''' <summary>
    ''' Both date columns share the Date_MiladiDateTimeR type, as in the turnover table.
    ''' </summary>
    Public Property Date_Create As V_Object = New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.Date_MiladiDateTimeR, 0, True,V_Object.List_View_Type.Master)
    Public Property Date_Update As V_Object = New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date_MiladiDateTimeR, 0, True,V_Object.List_View_Type.Master)
    ''' <summary>
    ''' Code_User points at the S_User_Setting table type rather than a user table, with its second
    ''' boolean False.
    ''' </summary>
    Public Property Code_User As V_Object = New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Master, False, V_Object.DataType.BigInt)
    ''' <summary>
    ''' Save_Setting and the SMS columns below use their own column names as captions instead of
    ''' Persian text.
    ''' </summary>
    Public Property Save_Setting As V_Object = New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.Master)
    ''' <summary>
    ''' The SMS group stores a provider number as a Byte plus line, user and pass strings capped at
    ''' 20, 20 and 100 characters.
    ''' </summary>
    Public Property SMS_Provider As V_Object = New V_Object("SMS_Provider", "SMS_Provider", V_Object.DataType.Byte, 1, False, V_Object.List_View_Type.Master)
    Public Property SMS_LineNumber As V_Object = New V_Object("SMS_LineNumber", "SMS_LineNumber", V_Object.DataType.Varchar, 20, False, V_Object.List_View_Type.Master)
    Public Property SMS_User As V_Object = New V_Object("SMS_User", "SMS_User", V_Object.DataType.Varchar, 20, False, V_Object.List_View_Type.Master)
    Public Property SMS_Pass As V_Object = New V_Object("SMS_Pass", "SMS_Pass", V_Object.DataType.Varchar, 100, False, V_Object.List_View_Type.Master)

End Class

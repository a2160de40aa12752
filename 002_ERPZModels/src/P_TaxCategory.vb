' Describes the tax-category table as metadata for the MVC_Classes model layer. The constructor
' sets the table name, key column, caption column, form name and category. Each V_Object property
' then describes one column by database name, caption, data type, size and list-view visibility.
' Nothing in this class reads or writes rows.
Imports ERP.Public.EMVC.V_Object
Imports ERP.Public.EMVC
Imports ERP.Public.EMVC.Category
Imports ERP.Public.EMVC.Table_Type
Imports ERP.Public.EMVC.V_Object.DataType
Imports ERP.Public.EMVC.V_Object.List_View_Type


Public Class P_TaxCategory
    Inherits MVC_Classes

    Public Sub New()

        Me.Z_Type = P_TaxCategory_Enum
        Me.Z_Caption = "جدول مالیاتی"
        Me.Z_Name_Table = "P_TaxCategory"
        ' Z_Name_PK and Z_Name_Caption must match the DB names given to the Code_P_TaxCategory and
        ' Name_P_TaxCategory properties below, so renaming either side alone breaks the pairing.
        Me.Z_Name_PK = "Code_P_TaxCategory"
        Me.Z_Name_Caption = "Name_P_TaxCategory"
        Me.Z_Name_Form = "Form_P_TaxCategory"
        Me.Z_Category = Финансы
        ' Paired with the Int key column Code_P_TaxCategory declared below.
        Me.IS_Identity = True

    End Sub

    Public Property Code_P_TaxCategory As New V_Object("Code_P_TaxCategory", "کد", Int, 0, True)
    Public Property Name_P_TaxCategory As New V_Object("Name_P_TaxCategory", "نام جدول مالیاتی", vstring, 100, True)

    Public Property ShowOnWebShop As New V_Object("ShowOnWebShop", "محاسبه در فروشکاه آنلاین", bit, 0, True, _
                                                        List_View_Type.Non_Visible)
    ''' <summary>
    ''' Unlike most columns here, Percentage passes False in the fifth argument and uses Dbfloat
    ''' with size 5.
    ''' </summary>
    Public Property Percentage As New V_Object("Percentage", "درصد مالیات", Dbfloat, 5, False, _
                                                        List_View_Type.Non_Visible)
    ''' <summary>
    ''' Uses the other V_Object overload, which takes a Boolean and a Table_Type in place of a data
    ''' type and size, linking this column to S_Country.
    ''' </summary>
    Public Property Code_Country As New V_Object("Code_Country", "کد کشور", False, Table_Type.S_Country, _
                                                                List_View_Type.Non_Visible, True)

    Public Property Status As New V_Object("Status", "وضعیت", StatusType, 0, True, _
                                                        List_View_Type.Non_Visible)

    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", Datetime_miladi, 0, True, _
                                                        List_View_Type.Non_Visible)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", Datetime_miladi, 0, True, _
                                                        List_View_Type.Non_Visible)
    ''' <summary>
    ''' Same overload as Code_Country, but with the Boolean flags reversed and the link going to
    ''' S_User_Setting.
    ''' </summary>
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, _
                                                       List_View_Type.Non_Visible, False)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", vstring, 50, True, _
                                                        List_View_Type.Non_Visible)

End Class

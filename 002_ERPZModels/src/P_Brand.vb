' Describes the brand table to the shared model framework. The constructor fills the inherited
' metadata: table type, caption, table name, key name, caption column name, form name, identity
' and edit flags, and category. Each shadowed property holds a V_Object column descriptor giving
' the column's name, display caption, data type, size and list visibility. The key and caption
' names set in the constructor refer to the descriptors' columns by text, so the two must match.
Imports ERP.Public.EMVC
Public Class P_Brand
Inherits MVC_Classes


    Public Sub New()
        Z_Type = Table_Type.P_Brand
        Z_Caption = "برند"
        Z_Name_Table = "P_Brand"
        ' Must stay equal to the name passed to the Code_P_Brand descriptor below; renaming one
        ' without the other breaks the match, since they are tied only by this string.
        Z_Name_PK = "Code_P_Brand"
        Z_Name_Caption = "Name_P_Brand"
        Z_Name_Form = "frm_P_Brand"

        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.ICT

    End Sub

    ''' <summary>
    ''' Shadows hides any base member with the same name. As New gives each instance its own
    ''' descriptor, created after the base constructor runs and before the rest of Sub New.
    ''' </summary>
    Public Shadows Property Code_P_Brand As New V_Object("Code_P_Brand", "کد برند", V_Object.DataType.TinyInt, 0, True, V_Object.List_View_Type.Show)
    Public Shadows Property Name_P_Brand As New V_Object("Name_P_Brand", "نام برند", V_Object.DataType.String, 100, True, V_Object.List_View_Type.Show)
    Public Shadows Property Name_EN As New V_Object("Name_EN", "نام انگلیسی", V_Object.DataType.String, 100, True, V_Object.List_View_Type.Hide)
    Public Shadows Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.String, 20000, False, V_Object.List_View_Type.Hide)
    Public Shadows Property FullDescription As New V_Object("FullDescription", "توضیحات کامل", V_Object.DataType.String, 20000, False, V_Object.List_View_Type.Hide)
    ''' <summary>
    ''' Uses the other V_Object overload, which builds a Reference column pointing at the picture
    ''' table; its two Boolean flags sit in different positions than in the scalar overload.
    ''' </summary>
    Public Shadows Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Hide, True, V_Object.DataType.Reference)
    Public Shadows Property ShowOnWebShop As New V_Object("ShowOnWebShop", "نمایش در فروشکاه آنلاین", V_Object.DataType.boolean, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property ShowOnMachine As New V_Object("ShowOnMachine", "نمایش در فروش اتوماتیک", V_Object.DataType.boolean, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property ShowOnHomePage As New V_Object("ShowOnHomePage", "نمایش در صفحه اول", V_Object.DataType.boolean, 0, False, V_Object.List_View_Type.Hide)
    Public Shadows Property DisplayOrder As New V_Object("DisplayOrder", "ترتیب نمایش در صفحه اول", V_Object.DataType.Int, 5, False, V_Object.List_View_Type.Hide)
    Public Shadows Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.MultiReference, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.Date, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, V_Object.DataType.Reference)
    Public Shadows Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Hide)

End Class

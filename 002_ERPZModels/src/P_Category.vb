' Describes the product category table to the model framework in the same way as the brand model.
' It also adds a parent link that turns the categories into a tree, and a SQL text for a price
' lookup. The constructor sets Z_Name_PK_Tree to the parent column, whose descriptor references
' P_Category itself, so each row can point at another category row. Price_Pish only returns query
' text; the caller runs it and binds its parameters.
Imports ERP.Public.EMVC
Public Class P_Category
Inherits MVC_Classes

    Public Sub New()
        Z_Type = Table_Type.P_Category
        Z_Caption = "دسته بندی کالا"
        Z_Name_Table = "P_Category"
        Z_Name_PK = "Code_P_Category"
        Z_Name_Caption = "Name_P_Category"
        Z_Name_Form = "Form_P_Category"

        Z_Category = Category.ICT
        IS_Identity = True
        ' Names the self-referencing column declared below as Code_Category_Parent, and the two
        ' strings must stay equal. Unlike the brand model, this constructor does not set
        ' IS_Editable, so that value is left to the base class.
        Z_Name_PK_Tree = "Code_Category_Parent"
    End Sub

    Public Shadows Property Code_P_Category As New V_Object("Code_P_Category", "کد", V_Object.DataType.TinyInt, 0, True, V_Object.List_View_Type.Show)
    Public Shadows Property Name_P_Category As New V_Object("Name_P_Category", "نام دسته", V_Object.DataType.String, 100, True, V_Object.List_View_Type.Show)
    ''' <summary>
    ''' Reference back to P_Category itself, which is what forms the tree named by Z_Name_PK_Tree in
    ''' the constructor.
    ''' </summary>
    Public Shadows Property Code_Category_Parent As New V_Object("Code_Category_Parent", "دسته پدر", False, Table_Type.P_Category, V_Object.List_View_Type.Show, False, V_Object.DataType.Reference)
    Public Shadows Property Description As New V_Object("Description", "توضیحات", V_Object.DataType.String, 20000, False, V_Object.List_View_Type.Show)
    Public Shadows Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Hide, True, V_Object.DataType.Reference)
    Public Shadows Property DisplayOrder As New V_Object("DisplayOrder", "اولویت نمایش", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property ShowOnMachine As New V_Object("ShowOnMachine", "نمایش در فروش اتوماتیک", V_Object.DataType.boolean, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property ShowOnWebShop As New V_Object("ShowOnWebShop", "نمایش در فروشکاه آنلاین", V_Object.DataType.boolean, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property ShowOnMenu As New V_Object("ShowOnMenu", "نمایش در منوی وب", V_Object.DataType.boolean, 0, False, V_Object.List_View_Type.Hide)
    Public Shadows Property ShowOnHomePage As New V_Object("ShowOnHomePage", "نمایش در صفحه اول", V_Object.DataType.boolean, 0, False, V_Object.List_View_Type.Hide)
    Public Shadows Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.MultiReference, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.Date, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date, 0, True, V_Object.List_View_Type.Hide)
    Public Shadows Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, V_Object.DataType.Reference)
    Public Shadows Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Hide)

    Public Shadows Property SubProductFA As New V_Object("SubProductFA", "نامگذاری فارسی کالای زیر مجموعه", V_Object.DataType.String, 100, True, V_Object.List_View_Type.Show)
    Public Shadows Property SubProductEN As New V_Object("SubProductEN", "نامگذاری انگلیسی کالای زیر مجموعه", V_Object.DataType.String, 100, True, V_Object.List_View_Type.Show)

    Public Function Price_Pish() As String
        Return "Select dbo.Get_Price_Pish(@Code_P_Category,@Code_Brand)"
    End Function
End Class

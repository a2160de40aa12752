''' <summary>
''' Models the colour table. The constructor fills the inherited table metadata. Each property
''' describes one column by its database name, caption, data type and list visibility.
''' </summary>
Public Class P_Color
    Inherits MVC_Classes

    ''' <summary>
    ''' Z_Name_PK and Z_Name_Caption must match the database names given to Code_P_Color and
    ''' Name_P_Color below.
    ''' </summary>
    Sub New()
        Z_Type = Table_Type.P_Color
        Z_Caption = "رنگ بندی"

        Z_Name_Table = "P_Color"
        Z_Name_PK = "Code_P_Color"
        Z_Name_Caption = "Name_P_Color"
        Z_Name_Form = "Form_P_Color"


        Z_Category = Category.Anbar
        IS_Identity = True
    End Sub

    Property Code_P_Color As New V_Object("Code_P_Color", "کد", V_Object.DataType.Int, , , V_Object.List_View_Type.Columns)
    Property Name_P_Color As New V_Object("Name_P_Color", "نام رنگ", V_Object.DataType.Varchar, 100, , V_Object.List_View_Type.Columns)

    Property SN_Color As New V_Object("SN_Color", "سریال", V_Object.DataType.Varchar, 3, , V_Object.List_View_Type.Columns)
    Property Color_RGP As New V_Object("Color_RGP", "Color_RGP", V_Object.DataType.Int, , , V_Object.List_View_Type.NoVisible)
    ''' <summary>
    ''' Unlike the other columns, this one uses the overload that takes a Table_Type, which makes it
    ''' a list field pointing at the P_Category table.
    ''' </summary>
    Property Code_P_Category As New V_Object("Code_P_Category ", "دسته بندی اصلی", False, Table_Type.P_Category, , , V_Object.DataType.List)
    Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date_Time, , , V_Object.List_View_Type.NoVisible)

End Class

' Describes the country table for the shared MVC model layer. Each property is a V_Object column
' descriptor created when an instance is built. The constructor fills the inherited metadata
' (table, key, caption column, form and category), which ties those descriptors to a single table.
Imports ERP.Public.EMVC
Public Class S_Country
    Inherits MVC_Classes

    Public Property Code_S_Country As New V_Object("Code_S_Country", "کد", V_Object.DataType.Numeric, 0, True, V_Object.List_View_Type.Show)
    Public Property Name_S_Country As New V_Object("Name_S_Country", "نام کشور", 0, 100, True, V_Object.List_View_Type.Show)
    Public Property Name_EN As New V_Object("Name_EN", "نام انگلیسی", 0, 5, True, V_Object.List_View_Type.Show)
    Public Property TwoLetterIsoCode As New V_Object("TwoLetterIsoCode", "اختصار دو حرفی", 0, 100, False, V_Object.List_View_Type.Show)
    Public Property ThreeLetterIsoCode As New V_Object("ThreeLetterIsoCode", "اختصار سه حرفی", 0, 5, False, V_Object.List_View_Type.Show)
    Public Property NumericIsoCode As New V_Object("NumericIsoCode", "کد کشور", V_Object.DataType.Integer, 5, False, V_Object.List_View_Type.Hide)
    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.bit, 0, True, V_Object.List_View_Type.Hide)

    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.date_time, 0, True, V_Object.List_View_Type.Hide)

    Sub New()
        Me.Z_Type = Table_Type.S_Country
        Me.Z_Caption = "کشور"


        Me.Z_Name_Table = "S_Country"
        ' Z_Name_PK and Z_Name_Caption are plain strings. They must match the first argument of
        ' Code_S_Country and Name_S_Country exactly, because nothing links them to the properties
        ' at compile time.
        Me.Z_Name_PK = "Code_S_Country"
        Me.Z_Name_Caption = "Name_S_Country"
        Me.Z_Name_Form = "Form_S_Country"
        Me.Z_Category = Category.Constants
        Me.IS_Identity = True
    End Sub
End Class

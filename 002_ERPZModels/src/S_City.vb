' Describes the city table for the model framework. The constructor records table-level metadata
' in inherited members. The V_Object properties list the columns and their display captions, and
' say whether each column shows in the list or only in search.
Imports ERP.Public.EMVC

Public Class S_City : Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = Table_Type.S_City
        Me.Z_Caption = "شهر"
        Me.Z_Name_Table = "S_City"
        Me.Z_Name_PK = "Code_S_City"
        Me.Z_Name_Caption = "Name_S_City"
        Me.Z_Name_Form = "Form_S_City"
        Me.Z_Category = ERP.Public.EMVC.Category.Basic_Struct
        ' IS_Editable is left unset here, unlike the other models, so it keeps whatever value the
        ' base class gives it.
        Me.IS_Identity = True
    End Sub

    Property Code_S_City As New V_Object("Code_S_City", "کد", V_Object.DataType.DT_ID_Item, 0, True, V_Object.List_View_Type.Show_in_list)
    Property Name_S_City As New V_Object("Name_S_City", "نام شهر", V_Object.DataType.DT_Text_NotNul, 100, True, V_Object.List_View_Type.Show_in_list)
    Property Name_EN As New V_Object("Name_EN", "نام انگلیسی", V_Object.DataType.DT_Text_NotNul, 5, True, V_Object.List_View_Type.Show_in_list)
    Property ThreeLetterIsoCode As New V_Object("ThreeLetterIsoCode", "اختصار سه حرفی", V_Object.DataType.DT_Text_NotNul, 5, False, V_Object.List_View_Type.Show_in_list)
    ''' <summary>
    ''' Points each city at a country row through the table-type overload of V_Object; this column
    ''' is shown only in search.
    ''' </summary>
    Property Code_S_Country As New V_Object("Code_S_Country", "کد کشور", True, Table_Type.S_Country, V_Object.List_View_Type.Show_in_Search, False, V_Object.DataType.DT_ID_int_NotNul)
    Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.DT_Bit_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)
    Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DT_DateTime_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)

End Class

' Defines the product attribute table that option rows point to. The constructor sets the
' inherited table name, key, caption column and form name, and three V_Object properties declare
' its columns.
Imports ERP.Public.EMVC

Public Class P_Attribute : Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = Table_Type.P_Attribute
        Me.Z_Caption = "خصوصیات کالا"
        Me.Z_Name_Table = "P_Attribute"
        ' These key and caption names are the same strings given to Code_P_Attribute and
        ' Name_P_Attribute below, so they must change together.
        Me.Z_Name_PK = "Code_P_Attribute"
        Me.Z_Name_Caption = "Name_P_Attribute"
        Me.Z_Name_Form = "frm_P_Attribute"
        Me.Z_Category = ERP.Public.EMVC.Category.Basic_System
        Me.IS_Identity = True
        Me.IS_Editable = True
    End Sub

    Property Code_P_Attribute As New V_Object("Code_P_Attribute", "کد", V_Object.DataType.DT_ID_Item, 0, True, V_Object.List_View_Type.Show_in_list)
    Property Name_P_Attribute As New V_Object("Name_P_Attribute", "عنوان", V_Object.DataType.DT_Text_NotNul, 100, True, V_Object.List_View_Type.Show_in_list)
    Property DisplayOrder As New V_Object("DisplayOrder", "اولویت نمایش", V_Object.DataType.DT_Bit_NotNull, 0, True, V_Object.List_View_Type.Show_in_list)


End Class

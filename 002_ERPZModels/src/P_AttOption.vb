' Describes the product attribute-option table to the shared model framework. The constructor
' fills the inherited table metadata. Each property is a V_Object column descriptor that names a
' database column and gives its Persian display caption, its data type and where it appears in
' list views.
Imports ERP.Public.EMVC

Public Class P_AttOption : Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = Table_Type.P_AttOption
        Me.Z_Caption = "لیست کالا"
        Me.Z_Name_Table = "P_AttOption"
        Me.Z_Name_PK = "Code_P_AttOption"
        Me.Z_Name_Caption = "Name_P_AttOption"
        Me.Z_Name_Form = "frm_P_AttOption"
        Me.Z_Category = ERP.Public.EMVC.Category.Basic_System
        Me.IS_Identity = True
        Me.IS_Editable = True
    End Sub

    Property Code_P_AttOption As New V_Object("Code_P_AttOption", "کد", V_Object.DataType.DT_ID_Item, 0, True, V_Object.List_View_Type.Show_in_list)
    ''' <summary>
    ''' Links each option to a row of the attribute table by passing Table_Type.P_Attribute through
    ''' the V_Object overload that takes a table type.
    ''' </summary>
    Property Code_P_Attribute As New V_Object("Code_P_Attribute", "کد مشخصات ویژه کالا", True, Table_Type.P_Attribute, V_Object.List_View_Type.Show_in_list, True, V_Object.DataType.DT_ID_int_NotNul)
    Property Name_P_AttOption As New V_Object("Name_P_AttOption", "عنوان", V_Object.DataType.DT_Text_NotNul, 100, True, V_Object.List_View_Type.Show_in_list)
    Property DisplayOrder As New V_Object("DisplayOrder", "اولویت نمایش", V_Object.DataType.DT_Bit_NotNull, 0, True, V_Object.List_View_Type.Show_in_list)


End Class

' Describes the supplier table to the model framework. The constructor sets inherited table
' metadata, and the V_Object properties declare its columns. These mirror the warehouse model's
' status, date, user and setting columns but have no store link or derived column.
Imports ERP.Public.EMVC

Public Class W_Provider : Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = Table_Type.W_Provider
        Me.Z_Caption = "تامین کنندگان"
        Me.Z_Name_Table = "W_Provider"
        Me.Z_Name_PK = "Code_Provider"
        Me.Z_Name_Caption = "Name_Provider"
        Me.Z_Name_Form = "frm_W_Provider"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = ERP.Public.EMVC.Category.Basic_System
    End Sub

    ''' <summary>
    ''' Code_Provider and Name_Provider use the same strings set as Z_Name_PK and Z_Name_Caption
    ''' above, so renaming only one side breaks that match.
    ''' </summary>
    Property Code_Provider As New V_Object("Code_Provider", "کد تامین کننده", V_Object.DataType.DT_ID_Item, 0, True, V_Object.List_View_Type.Show_in_list)
    Property Name_Provider As New V_Object("Name_Provider", "نام تامین کننده", V_Object.DataType.DT_Text_NotNul, 100, True, V_Object.List_View_Type.Show_in_list)
    Property Name_EN As New V_Object("Name_EN", "نام انگلیسی", V_Object.DataType.DT_Text_NotNul, 100, True, V_Object.List_View_Type.Show_in_Search)
    Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.DT_Text_NotNul, 20000, False, V_Object.List_View_Type.Show_in_Search)

    Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.DT_Bit_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)
    Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DT_DateTime_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)
    Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DT_DateTime_NotNull, 0, True, V_Object.List_View_Type.Show_in_Search)
    ''' <summary>
    ''' Ties each supplier row to a user through the table-type overload of V_Object, pointing at
    ''' Table_Type.S_User_Setting.
    ''' </summary>
    Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Show_in_Search, False, V_Object.DataType.DT_ID_int_NotNul)
    Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.DT_Text_NotNul, 50, True, V_Object.List_View_Type.Show_in_Search)

End Class

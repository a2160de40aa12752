''' <summary>
''' Registers the S_Footer table's metadata with the MVC_Classes base, following the same pattern as
''' S_DiscountFaulty. The constructor sets the table, key-column, caption-column and form names
''' along with the category and flags. Each property is a V_Object describing one column. Unlike
''' S_DiscountFaulty, it also sets IS_Editable. Its key and caption columns are Code_Footer and
''' Name_Footer rather than names built from the table name, so the constructor strings are the only
''' link between the table and these properties.
''' </summary>
Public Class S_Footer
    Inherits MVC_Classes

    Public Sub New()
        Me.Z_Type = [Public].EMVC.Table_Type.S_Footer
        Me.Z_Caption = "پانوشت فاکتور"
        Me.Z_Name_Table = "S_Footer"
        Me.Z_Name_PK = "Code_Footer"
        Me.Z_Name_Caption = "Name_Footer"
        ' The form name uses the frm_ prefix, whereas S_DiscountFaulty uses Form_, so these names
        ' follow no shared rule.
        Me.Z_Name_Form = "frm_S_Footer"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = [Public].EMVC.Category.Saves
    End Sub
    Public Property Code_Footer As New [Public].EMVC.V_Object("Code_Footer", "کد پانوشت", [Public].EMVC.V_Object.DataType.Number,, True, [Public].EMVC.V_Object.List_View_Type.Main)
    Public Property Name_Footer As New [Public].EMVC.V_Object("Name_Footer", "عنوان پانوشت", [Public].EMVC.V_Object.DataType.String, 100, True, [Public].EMVC.V_Object.List_View_Type.Main)

    ''' <summary>
    ''' The three footer text columns each take up to 500 characters and pass False, like
    ''' Description elsewhere, while the name column passes True.
    ''' </summary>
    Public Property ShortFooter1 As New [Public].EMVC.V_Object("ShortFooter1", "توضیحات 1", [Public].EMVC.V_Object.DataType.String, 500, False, [Public].EMVC.V_Object.List_View_Type.Main)
    Public Property ShortFooter2 As New [Public].EMVC.V_Object("ShortFooter2", "توضیحات 2", [Public].EMVC.V_Object.DataType.String, 500, False, [Public].EMVC.V_Object.List_View_Type.Main)
    Public Property ShortFooter3 As New [Public].EMVC.V_Object("ShortFooter3", "توضیحات 3", [Public].EMVC.V_Object.DataType.String, 500, False, [Public].EMVC.V_Object.List_View_Type.Main)
    Public Property Code_Store As New [Public].EMVC.V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, [Public].EMVC.V_Object.List_View_Type.Filter, False, [Public].EMVC.V_Object.DataType.Type)
    ''' <summary>
    ''' StartDateUtc and EndDateUtc pass False, where Date_Create and Date_Update below pass True.
    ''' </summary>
    Public Property StartDateUtc As New [Public].EMVC.V_Object("StartDateUtc", "تاریخ شروع", [Public].EMVC.V_Object.DataType.DateTime,, False, [Public].EMVC.V_Object.List_View_Type.Filter)
    Public Property EndDateUtc As New [Public].EMVC.V_Object("EndDateUtc", "تاریخ پایان", [Public].EMVC.V_Object.DataType.DateTime,, False, [Public].EMVC.V_Object.List_View_Type.Filter)
    Public Property Status As New [Public].EMVC.V_Object("Status", "وضعیت", [Public].EMVC.V_Object.DataType.Boolean,, True, [Public].EMVC.V_Object.List_View_Type.Filter)
    Public Property Date_Create As New [Public].EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", [Public].EMVC.V_Object.DataType.DateTime,, True, [Public].EMVC.V_Object.List_View_Type.Filter)
    Public Property Date_Update As New [Public].EMVC.V_Object("Date_Update", "آخرین تغییرات", [Public].EMVC.V_Object.DataType.DateTime,, True, [Public].EMVC.V_Object.List_View_Type.Filter)
    ''' <summary>
    ''' Code_User points at S_User_Setting through the Table_Type overload, with True as its flag
    ''' where Code_Store passes False.
    ''' </summary>
    Public Property Code_User As New [Public].EMVC.V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, [Public].EMVC.V_Object.List_View_Type.Filter, False, [Public].EMVC.V_Object.DataType.Type)
    Public Property Save_Setting As New [Public].EMVC.V_Object("Save_Setting", "Save_Setting", [Public].EMVC.V_Object.DataType.String, 50, True, [Public].EMVC.V_Object.List_View_Type.Filter)
End Class

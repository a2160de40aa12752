''' <summary>
''' Describes the S_DiscountFaulty table to the shared MVC_Classes base. The constructor fills the
''' base's Z_ metadata: table, key column, caption column, form name, category and identity flag.
''' Each property is a V_Object that names one column and gives its caption, data type and list-view
''' role. The key and caption names set in the constructor are plain strings, so they must be kept
''' in step with the Code_S_DiscountFaulty and Name_S_DiscountFaulty properties by hand.
''' </summary>
Public Class S_DiscountFaulty
    Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = [Public].EMVC.Table_Type.S_DiscountFaulty
        Me.Z_Caption = "تخفیف معیوبی"
        Me.Z_Name_Table = "S_DiscountFaulty"
        Me.Z_Name_PK = "Code_S_DiscountFaulty"
        Me.Z_Name_Caption = "Name_S_DiscountFaulty"
        Me.Z_Name_Form = "Form_S_DiscountFaulty"
        Me.Z_Category = [Public].EMVC.Category.Saves
        Me.IS_Identity = True
    End Sub
    Public Property Code_S_DiscountFaulty As New [Public].EMVC.V_Object("Code_S_DiscountFaulty", "کد", [Public].EMVC.V_Object.DataType.Number,, True, [Public].EMVC.V_Object.List_View_Type.Main)
    Public Property Name_S_DiscountFaulty As New [Public].EMVC.V_Object("Name_S_DiscountFaulty", "نام", [Public].EMVC.V_Object.DataType.String, 100, True, [Public].EMVC.V_Object.List_View_Type.Main)
    ''' <summary>
    ''' DiscountPercent is a Number column whose size argument is 2, where the string columns pass
    ''' 100 and 500.
    ''' </summary>
    Public Property DiscountPercent As New [Public].EMVC.V_Object("DiscountPercent", "درصد تخفیف", [Public].EMVC.V_Object.DataType.Number, 2, True, [Public].EMVC.V_Object.List_View_Type.Main)
    ''' <summary>
    ''' Code_Store uses the other V_Object overload, which takes a Table_Type (here S_Store). Its
    ''' leading flag is False, where Code_User passes True.
    ''' </summary>
    Public Property Code_Store As New [Public].EMVC.V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, [Public].EMVC.V_Object.List_View_Type.Filter, False, [Public].EMVC.V_Object.DataType.Type)
    Public Property Description As New [Public].EMVC.V_Object("Description", "توضیحات", [Public].EMVC.V_Object.DataType.String, 500, False, [Public].EMVC.V_Object.List_View_Type.Main)

    ''' <summary>
    ''' Status and the audit columns below are Filter rather than Main, the same set S_Footer
    ''' declares.
    ''' </summary>
    Public Property Status As New [Public].EMVC.V_Object("Status", "وضعیت", [Public].EMVC.V_Object.DataType.Boolean,, True, [Public].EMVC.V_Object.List_View_Type.Filter)
    Public Property Code_User As New [Public].EMVC.V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, [Public].EMVC.V_Object.List_View_Type.Filter, False, [Public].EMVC.V_Object.DataType.Type)
    Public Property Date_Update As New [Public].EMVC.V_Object("Date_Update", "آخرین تغییرات", [Public].EMVC.V_Object.DataType.DateTime,, True, [Public].EMVC.V_Object.List_View_Type.Filter)
    Public Property Date_Create As New [Public].EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", [Public].EMVC.V_Object.DataType.DateTime,, True, [Public].EMVC.V_Object.List_View_Type.Filter)
    Public Property Save_Setting As New [Public].EMVC.V_Object("Save_Setting", "Save_Setting", [Public].EMVC.V_Object.DataType.String, 50, True, [Public].EMVC.V_Object.List_View_Type.Filter)

End Class

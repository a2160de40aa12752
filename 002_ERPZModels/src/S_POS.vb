''' <summary>
''' Declares the model for bank POS devices. The constructor registers the inherited table, key,
''' caption-column and form names under the Setting category. Each property builds a V_Object column
''' descriptor. Two columns, Code_Bank and Code_Store, use the seven-argument overload with both
''' flags True and the IS_VIEW view type, while the audit and setting columns use IS_VIEW_1.
''' </summary>
Public Class S_POS
    Inherits MVC_Classes
    Sub New()
        Z_Type = [Public].EMVC.Table_Type.S_POS
        Z_Caption = "POS بانکی"
        Z_Name_Table = "S_POS"
        Z_Name_PK = "Code_POS"
        Z_Name_Caption = "Name_POS"
        Z_Name_Form = "frm_S_POS"
        IS_Identity = True
        IS_Editable = True
        ' The category is Setting, unlike the two SMS models, which use SMS_Setting.
        Z_Category = [Public].EMVC.Category.Setting
    End Sub
    Property Code_POS As New [Public].EMVC.V_Object("Code_POS", "کد پوز", [Public].EMVC.V_Object.DataType.Num_int _
                                                  , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    Property Name_POS As New [Public].EMVC.V_Object("Name_POS", "نام پوز", [Public].EMVC.V_Object.DataType.Text _
                                                  , 100, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    Property IP_POS As New [Public].EMVC.V_Object("IP_POS", "آیپی پوز", [Public].EMVC.V_Object.DataType.Text _
                                               , 15, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    ''' <summary>
    ''' The number argument here is 114, while Code_Store below uses 101. Keep each number with its
    ''' own column when copying lines.
    ''' </summary>
    Property Code_Bank As New [Public].EMVC.V_Object("Code_Bank", "کد حساب بانکی" _
                                                , True, 114, [Public].EMVC.V_Object.List_View_Type.IS_VIEW, True, [Public].EMVC.V_Object.DataType.BigInt)
    Property Code_Store As New [Public].EMVC.V_Object("Code_Store", "کد فروشگاه" _
                                               , True, 101, [Public].EMVC.V_Object.List_View_Type.IS_VIEW, True, [Public].EMVC.V_Object.DataType.BigInt)
    ''' <summary>
    ''' ShortDescription allows 500 characters and passes False in the flag position, unlike the
    ''' neighbouring columns.
    ''' </summary>
    Property ShortDescription As New [Public].EMVC.V_Object("ShortDescription", "توضیحات کوتاه", [Public].EMVC.V_Object.DataType.Text _
                                                , 500, False, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Status As New [Public].EMVC.V_Object("Status", "وضعیت", [Public].EMVC.V_Object.DataType.Confirm _
  , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Date_Create As New [Public].EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", [Public].EMVC.V_Object.DataType.DateTime _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    ''' <summary>
    ''' Date_Create and Date_Update share the same arguments, so they differ only in name and
    ''' caption.
    ''' </summary>
    Property Date_Update As New [Public].EMVC.V_Object("Date_Update", "آخرین تغییرات", [Public].EMVC.V_Object.DataType.DateTime _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Code_User As New [Public].EMVC.V_Object("Code_User", "کد کاربر" _
                                                 , True, 100, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1, False, [Public].EMVC.V_Object.DataType.BigInt)
    Property Save_Setting As New [Public].EMVC.V_Object("Save_Setting", "Save_Setting", [Public].EMVC.V_Object.DataType.Text _
                                                       , 50, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
End Class

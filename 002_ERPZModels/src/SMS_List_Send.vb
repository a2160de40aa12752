''' <summary>
''' Declares the model for SMS send lists on top of the inherited MVC_Classes members. The
''' constructor fills in the table name, key column, caption column, form name, type, category and
''' flags. Each property is a V_Object column descriptor, created once per instance by its
''' initializer. Each V_Object's first argument repeats its property name. Z_Name_PK and
''' Z_Name_Caption name two of those columns, so renaming a column means changing every one of these
''' strings together.
''' </summary>
Public Class SMS_List_Send
    Inherits MVC_Classes
    Sub New()
        ' Each model in these files sets its own Table_Type member here, so a copied class must
        ' get a new value rather than keep this one.
        Z_Type = [Public].EMVC.Table_Type.SMS_List_Send
        Z_Caption = "لیست ارسال پیامک"
        Z_Name_Table = "SMS_List_Send"
        Z_Name_PK = "Code_List_Send"
        Z_Name_Caption = "Name_List_Send"
        Z_Name_Form = "frm_SMS_List_Send"
        IS_Identity = True
        IS_Editable = True
        Z_Category = [Public].EMVC.Category.SMS_Setting
    End Sub
    ''' <summary>
    ''' This six-argument V_Object overload takes name, caption, DataType, length, a flag and view
    ''' type. The length is 0 for non-text types and the text width otherwise, for example 100 for
    ''' Name_List_Send.
    ''' </summary>
    Property Code_List_Send As New [Public].EMVC.V_Object("Code_List_Send", "کد لیست ارسال", [Public].EMVC.V_Object.DataType.Num_int _
                                               , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    Property Name_List_Send As New [Public].EMVC.V_Object("Name_List_Send", "عنوان لیست ارسال", [Public].EMVC.V_Object.DataType.Text _
                                               , 100, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    Property Mobile As New [Public].EMVC.V_Object("Mobile", "همراه", [Public].EMVC.V_Object.DataType.Mobile _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    ''' <summary>
    ''' Code_Store uses the other overload, ordered name, caption, flag, number, view type, flag,
    ''' DataType. Moving a column between overloads without reordering its arguments changes what
    ''' each value means. The number 101 is used for Code_Store in every file here.
    ''' </summary>
    Property Code_Store As New [Public].EMVC.V_Object("Code_Store", "کد فروشگاه" _
                                               , False, 101, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1, False, [Public].EMVC.V_Object.DataType.BigInt)
    ''' <summary>
    ''' StartDateUtc and EndDateUtc pass False in the flag position, where most other columns in
    ''' this class pass True.
    ''' </summary>
    Property StartDateUtc As New [Public].EMVC.V_Object("StartDateUtc", "تاریخ شروع", [Public].EMVC.V_Object.DataType.DateTime _
              , 0, False, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property EndDateUtc As New [Public].EMVC.V_Object("EndDateUtc", "تاریخ پایان", [Public].EMVC.V_Object.DataType.DateTime _
                                            , 0, False, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Status As New [Public].EMVC.V_Object("Status", "وضعیت", [Public].EMVC.V_Object.DataType.Confirm _
  , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Date_Create As New [Public].EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", [Public].EMVC.V_Object.DataType.DateTime _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Date_Update As New [Public].EMVC.V_Object("Date_Update", "آخرین تغییرات", [Public].EMVC.V_Object.DataType.DateTime _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Code_User As New [Public].EMVC.V_Object("Code_User", "کد کاربر" _
                                                 , True, 100, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1, False, [Public].EMVC.V_Object.DataType.BigInt)
    ''' <summary>
    ''' Save_Setting uses its own name as the caption instead of a translated label, in all three
    ''' classes that declare it.
    ''' </summary>
    Property Save_Setting As New [Public].EMVC.V_Object("Save_Setting", "Save_Setting", [Public].EMVC.V_Object.DataType.Text _
                                                       , 50, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
End Class

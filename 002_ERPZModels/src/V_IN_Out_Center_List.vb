''' <summary>
''' Declares a read-only listing model over V_IN_Out_Center_List keyed by Code_Sanad. The
''' constructor turns off identity and editing and enables printing. It builds the caption from an
''' SQL expression rather than a single column. The properties describe document columns, with
''' warehouse, user, store and provider columns using the seven-argument V_Object overload.
''' </summary>
Public Class V_IN_Out_Center_List
    Inherits MVC_Classes
    Sub New()
        Z_Type = [Public].EMVC.Table_Type.V_IN_Out_Center_List
        Z_Caption = "ورود و خروج"
        Z_Name_Table = "V_IN_Out_Center_List"
        Z_Name_PK = "Code_Sanad"
        ' This caption is an SQL expression, not a column name. LTRIM turns the numeric key into
        ' text. For example, Noe_Sanad "X" with Code_Sanad 42 yields "X 42".
        Z_Name_Caption = "Noe_Sanad + ' ' + Ltrim(Code_Sanad)"
        Z_Name_Form = "frm_V_IN_Out_Center_List"
        IS_Identity = False
        IS_Editable = False
        ' Only this model sets IS_Print, IS_SMS and IS_VOIP explicitly. The others leave these at
        ' whatever MVC_Classes gives them.
        IS_Print = True
        IS_SMS = False
        IS_VOIP = False
        Z_Category = [Public].EMVC.Category.Stimolsof
    End Sub
    Property Code_Sanad As New [Public].EMVC.V_Object("Code_Sanad", "کد سند", [Public].EMVC.V_Object.DataType.BigInt _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    ''' <summary>
    ''' Date_Sanad uses Varchar_Date, so this date is typed as text rather than DateTime like the
    ''' dates in the other models.
    ''' </summary>
    Property Date_Sanad As New [Public].EMVC.V_Object("Date_Sanad", "تاریخ", [Public].EMVC.V_Object.DataType.Varchar_Date _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    Property Noe_Sanad As New [Public].EMVC.V_Object("Noe_Sanad", "نوع سند", [Public].EMVC.V_Object.DataType.Text _
                                                   , 20, False, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    ''' <summary>
    ''' ShortDescription here allows 20000 characters, forty times the S_POS column of the same
    ''' name.
    ''' </summary>
    Property ShortDescription As New [Public].EMVC.V_Object("ShortDescription", "توضیحات", [Public].EMVC.V_Object.DataType.Text _
                                                   , 20000, False, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    Property Code_WareHouse As New [Public].EMVC.V_Object("Code_WareHouse", "انبار" _
                                                      , True, 105, [Public].EMVC.V_Object.List_View_Type.IS_VIEW, True, [Public].EMVC.V_Object.DataType.BigInt)
    Property Code_User As New [Public].EMVC.V_Object("Code_User", "کد کاربر" _
                                                  , True, 100, [Public].EMVC.V_Object.List_View_Type.IS_VIEW, True, [Public].EMVC.V_Object.DataType.BigInt)
    Property Code_Store As New [Public].EMVC.V_Object("Code_Store", "کد فروشگاه" _
                                                    , False, 101, [Public].EMVC.V_Object.List_View_Type.IS_VIEW, True, [Public].EMVC.V_Object.DataType.BigInt)
    ''' <summary>
    ''' Code_Provider is the only foreign-key column in this class with IS_VIEW_1 rather than
    ''' IS_VIEW.
    ''' </summary>
    Property Code_Provider As New [Public].EMVC.V_Object("Code_Provider", "کد تامین کننده" _
                                                , False, 150, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1, True, [Public].EMVC.V_Object.DataType.BigInt)

End Class

''' <summary>
''' Declares the model for sent SMS records, configured the same way as the other models. The
''' constructor sets the inherited table, key, caption-column and form names. The properties
''' describe each column through V_Object. The model has no Date_Update column, so it differs from
''' the send-list and POS models in that respect.
''' </summary>
Public Class SMS_Send_OK
    Inherits MVC_Classes
    Sub New()
        Z_Type = [Public].EMVC.Table_Type.SMS_Send_OK
        Z_Caption = "پیامک ارسالی"
        Z_Name_Table = "SMS_Send_OK"
        Z_Name_PK = "Code_Send_OK"
        ' The caption column is the key itself, so a record is labelled by its number rather than
        ' by a text column.
        Z_Name_Caption = "Code_Send_OK"
        Z_Name_Form = "frm_SMS_Send_OK"
        IS_Identity = True
        IS_Editable = True
        Z_Category = [Public].EMVC.Category.SMS_Setting
    End Sub
    Property Code_Send_OK As New [Public].EMVC.V_Object("Code_Send_OK", "کد ارسال", [Public].EMVC.V_Object.DataType.Num_int _
                                               , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    ''' <summary>
    ''' The spelling Refrence is repeated inside the V_Object name string. Correcting only the
    ''' property name would leave the two out of step.
    ''' </summary>
    Property Refrence As New [Public].EMVC.V_Object("Refrence", "کد رهگیری", [Public].EMVC.V_Object.DataType.BigInt _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    Property Mobile As New [Public].EMVC.V_Object("Mobile", "همراه", [Public].EMVC.V_Object.DataType.Mobile _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    ''' <summary>
    ''' Message is the widest text column in this class, at 1000 characters.
    ''' </summary>
    Property Message As New [Public].EMVC.V_Object("Message", "متن", [Public].EMVC.V_Object.DataType.Text _
                                                , 1000, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW)
    ''' <summary>
    ''' The first flag here is False, as in SMS_List_Send, while S_POS passes True for its
    ''' Code_Store.
    ''' </summary>
    Property Code_Store As New [Public].EMVC.V_Object("Code_Store", "کد فروشگاه" _
                                               , False, 101, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1, False, [Public].EMVC.V_Object.DataType.BigInt)
    Property Status As New [Public].EMVC.V_Object("Status", "وضعیت", [Public].EMVC.V_Object.DataType.Confirm _
  , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Date_Create As New [Public].EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", [Public].EMVC.V_Object.DataType.DateTime _
                                                   , 0, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)
    Property Code_User As New [Public].EMVC.V_Object("Code_User", "کد کاربر" _
                                                 , True, 100, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1, False, [Public].EMVC.V_Object.DataType.BigInt)
    Property Save_Setting As New [Public].EMVC.V_Object("Save_Setting", "Save_Setting", [Public].EMVC.V_Object.DataType.Text _
                                                       , 50, True, [Public].EMVC.V_Object.List_View_Type.IS_VIEW_1)

End Class

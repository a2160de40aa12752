Imports ERP.Public.EMVC

Public Class S_Campaign : Inherits MVC_Classes
    ''' <summary>
    ''' Fills the metadata that the MVC_Classes base reads for this entity: table S_Campaign, key
    ''' column Code_Campaign, caption column Name_Campaign, the form frm_S_Campaign and the Other
    ''' category.
    ''' </summary>
    Public Sub New()
        Z_Type = Table_Type.S_Campaign
        Z_Caption = "کمپین"
        Z_Name_Table = "S_Campaign"
        Z_Name_PK = "Code_Campaign"
        Z_Name_Caption = "Name_Campaign"
        Z_Name_Form = "frm_S_Campaign"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.Other
    End Sub
    ''' <summary>
    ''' Each V_Object pairs a column name with its display caption and a DataType. The fourth
    ''' argument is either a number (50 for Name_Campaign, 250 for Hadaf_Campaign) or left empty.
    ''' </summary>
    Public Property Code_Campaign As New V_Object("Code_Campaign", "کد کمپین", V_Object.DataType.Int, , True)
    Public Property Name_Campaign As New V_Object("Name_Campaign", "نام کمپین", V_Object.DataType.String, 50, True)
    Public Property Date_Campaign As New V_Object("Date_Campaign", "تاریخ کمپین", V_Object.DataType.Date_Shamsi, 10, True)
    Public Property Hadaf_Campaign As New V_Object("Hadaf_Campaign", "هدف", V_Object.DataType.String, 250, True)
    ''' <summary>
    ''' From here on, the sixth argument passes a list view type. Every remaining field in the class
    ''' uses Show_List_All.
    ''' </summary>
    Public Property Matn_Campaign As New V_Object("Matn_Campaign", "شرح", V_Object.DataType.String, 250, True, V_Object.List_View_Type.Show_List_All)
    Public Property Bodje_Campaign As New V_Object("Bodje_Campaign", "بودجه", V_Object.DataType.Currency, , , V_Object.List_View_Type.Show_List_All)
    Public Property Hazine_Campaign As New V_Object("Hazine_Campaign", "هزینه", V_Object.DataType.Currency, , , V_Object.List_View_Type.Show_List_All)
    Public Property Darsad_Takhfif As New V_Object("Darsad_Takhfif", "درصد تخفیف", V_Object.DataType.Tinyint, , , V_Object.List_View_Type.Show_List_All)
    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Tinyint, , True, V_Object.List_View_Type.Show_List_All)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DATE_Time, , True, V_Object.List_View_Type.Show_List_All)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DATE_Time, , True, V_Object.List_View_Type.Show_List_All)
    ''' <summary>
    ''' Uses the other V_Object constructor. It ties the column to Table_Type.S_User_Setting with
    ''' DataType.String_List, so a campaign row points at a user settings row through Code_User.
    ''' </summary>
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Show_List_All, False, V_Object.DataType.String_List)

    ''' <summary>
    ''' Declared the same way as Save_Setting in S_User_Setting.
    ''' </summary>
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Show_List_All)

End Class

' Declares the SH_NewPrice table for MVC_Classes and builds the SQL that fills it with products.
' Column metadata sits in V_Object properties, and the constructor sets the table, key, caption
' and form names. Both SQL_Insert functions return insert-select text. The caller must bind
' @Date_SH_NewPrice, @Status, @Date_Create, @Date_Update, @Code_User, @Save_Setting and
' @Code_Store, plus either @NewPrice or @NEWID_Faktor.
Imports ERP.Public.EMVC
Imports ERP.Public

Public Class SH_NewPrice
    Inherits MVC_Classes

#Region " Attributes [Code_NewPrice,Date_SH_NewPrice,ShortDescription,Count_Items,Code_Store,NEWID_Faktor,List_Store,Status,Date_Create,Date_Update,Code_User,Save_Setting] "
    Public Property Code_NewPrice As New V_Object("Code_NewPrice", "کد قیمت", V_Object.DataType.Numeric, 0, True, V_Object.List_View_Type.Dont_Show)
    Public Property Date_SH_NewPrice As New V_Object("Date_SH_NewPrice", "تاریخ", V_Object.DataType.Date_Time, 0, True, V_Object.List_View_Type.Dont_Show)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات", V_Object.DataType.Text, 500, False, V_Object.List_View_Type.Dont_Show)
    ''' <summary>
    ''' Counts the SH_NewPrice_Items rows whose Code_NewPrice matches the outer row reached through
    ''' Table_TMP, so a change with three items shows 3.
    ''' </summary>
    Public Property Count_Items As New V_Object("(Select Count(*) From " & New SH_NewPrice_Items().Z_Name_Table & " F2 Where F2." & New SH_NewPrice_Items().Code_NewPrice.DB_Name & " = " & Table_TMP & "." & New SH_NewPrice_Items().Code_NewPrice.DB_Name & ")",
                                                 "تعداد اقلام", V_Object.DataType.Text,
                                                 50, True, V_Object.List_View_Type.Show_in_MVC)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Just_MVC, True, V_Object.DataType.Numeric_Code)
    Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Guid, 0, False, V_Object.List_View_Type.Just_MVC)
    Public Property List_Store As New V_Object("List_Store", "فروشگاه", V_Object.DataType.Text, 500, False, V_Object.List_View_Type.Dont_Show)
    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Status, 0, True, V_Object.List_View_Type.Just_MVC)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTmie_Miladi, 0, True, V_Object.List_View_Type.Just_MVC)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTmie_Miladi, 0, True, V_Object.List_View_Type.Just_MVC)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Dont_Show, False, V_Object.DataType.Numeric_Code)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Text, 50, True, V_Object.List_View_Type.Just_MVC)

#End Region
    Sub New()
        Z_Type = Table_Type.SH_NewPrice
        Z_Caption = "تغییر قیمت محصول"
        Z_Name_Table = "SH_NewPrice"
        Z_Name_PK = "Code_NewPrice"
        ' Ltrim turns the numeric key into text, so row 7 shows the quoted prefix followed by 7.
        Z_Name_Caption = "'تغییر قیمت ' + Ltrim(Code_NewPrice)"
        Z_Name_Form = "frm_SH_NewPrice"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.ChangePrice
    End Sub


    Public Function SQL_Insert_Product(List_Product As String) As String
        Return "Insert into " & Z_Name_Table & " (Date_SH_NewPrice,Code_Product,NewPrice,Status,Date_Create,Date_Update,Code_User,Save_Setting,Code_Store) Select Distinct @Date_SH_NewPrice,Code_Product,@NewPrice,@Status,@Date_Create,@Date_Update,@Code_User,@Save_Setting,@Code_Store From P_Product Where Code_Product in(" & List_Product & ") "
    End Function


    Public Function SQL_Insert_Product_Price(Table_TMP_List As String) As String
        Return $"Insert into {Z_Name_Table} (Date_SH_NewPrice,Code_Product,NewPrice,Status,Date_Create,Date_Update,Code_User,Save_Setting,Code_Store) 
        Select Distinct @Date_SH_NewPrice,Code_Product,Price_New,@Status,@Date_Create,@Date_Update,@Code_User,@Save_Setting,@Code_Store 
        From {Table_TMP_List} Where NEWID_Faktor = @NEWID_Faktor"
    End Function

End Class

Imports ERP.Public
''' <summary>
''' Model for the lines of a price-setting document: each row gives a product a NewPrice under a
''' parent SH_NewPrice. The helper functions build INSERT statements that fill the table in bulk,
''' either from another table or from a product list.
''' </summary>
Public Class SH_NewPrice_Items
    Inherits MVC_Classes
    Public Sub New()
        Z_Name_Table = "SH_NewPrice_Items"
        Z_Type = Table_Type.SH_NewPrice_Items
        Z_Caption = "اقلام قیمت گذاری"
        Z_Name_PK = "ID_NewPrice"
        Z_Name_Caption = "'قیمت گذاری ' + Ltrim(ID_NewPrice)"
        Z_Name_Form = "Form_NewPrice"
        IS_Identity = True
        IS_Editable = False
        Z_Category = Category.World_Do
        Z_Name_TMP = "SH_NewPrice_Items_TMP"
    End Sub

    Public Property ID_NewPrice As EMVC.V_Object = New EMVC.V_Object("ID_NewPrice", "کد", EMVC.V_Object.DataType.Int, 0, True, EMVC.V_Object.List_View_Type.Show)

    Public Property Code_NewPrice As EMVC.V_Object = New EMVC.V_Object("Code_NewPrice", "کد قیمت گذاری", True, Table_Type.SH_NewPrice, EMVC.V_Object.List_View_Type.Edit, True, EMVC.V_Object.DataType.Int)

    Public Property Code_Product As EMVC.V_Object = New EMVC.V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, EMVC.V_Object.List_View_Type.Show, True, EMVC.V_Object.DataType.Int)
    Public Property Name_Product As EMVC.V_Object = New EMVC.V_Object("(Select " & New P_Product().Name_Product.DB_Name & " From " & New P_Product().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & ")", "نام محصول", EMVC.V_Object.DataType.Str, 50, True, EMVC.V_Object.List_View_Type.Out)

    ''' <summary>
    ''' DatePrice and Code_User are read from the parent SH_NewPrice row through Code_NewPrice.
    ''' Code_User returns Name_User and Fame_User joined by a space, not a code.
    ''' </summary>
    Public Property DatePrice As EMVC.V_Object = New EMVC.V_Object(" (Select Date_SH_NewPrice FROM SH_NewPrice F2 WHERE F2." & Code_NewPrice.DB_Name & " = " & Table_TMP & "." & Code_NewPrice.DB_Name & ") ", "تاریخ", EMVC.V_Object.DataType.MobPol_4Num, 10, True, EMVC.V_Object.List_View_Type.In_Visible)
    ''' <summary>
    ''' Takes the NewPrice of the row with the highest ID_NewPrice for the same product, across
    ''' every price document, and returns 0 when the product has no row. The unqualified ORDER BY
    ''' column resolves to F2 inside the subquery.
    ''' </summary>
    Public Property LastPrice As EMVC.V_Object = New EMVC.V_Object("IsNull((Select TOP 1 NewPrice From SH_NewPrice_Items F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & " Order By " & ID_NewPrice.DB_Name & " Desc),0)", "آخرین قیمت", EMVC.V_Object.DataType.MobPol_4Num, 10, True, EMVC.V_Object.List_View_Type.Out)
    Public Property Code_User As EMVC.V_Object = New EMVC.V_Object(" (Select Name_User +' '+ Fame_User FROM S_User_Setting U INNER JOIN SH_NewPrice F2 ON U.Code_User = F2.Code_USER WHERE F2." & Code_NewPrice.DB_Name & " = " & Table_TMP & "." & Code_NewPrice.DB_Name & ") ", "کاربر", EMVC.V_Object.DataType.NStr, 10, True, EMVC.V_Object.List_View_Type.In_Visible)
    Public Property NewPrice As EMVC.V_Object = New EMVC.V_Object("NewPrice", "قیمت جدید", EMVC.V_Object.DataType.MobPol_4Num, 0, False, EMVC.V_Object.List_View_Type.Show)
    Public Property NEWID_Faktor As EMVC.V_Object = New EMVC.V_Object("NEWID_Faktor", "NEWID_Faktor", EMVC.V_Object.DataType.BigInt, 0, False, EMVC.V_Object.List_View_Type.Edit)


    Public Function SQL_From_Excel(ByVal Table_N As String, ByVal Barcode_N As String, ByVal Price_New_N As String) As String
        ' The INSERT has no column list, so values go to the table's columns by position: 0, the
        ' product found by GTIN, the price column, then @NEWID_Faktor, which the caller must bind
        ' as a parameter. Barcode_N and Price_New_N are column names of Table_N pasted in as they
        ' stand. The WHERE drops rows whose barcode matches no product, and each GTIN must match
        ' at most one product, or SQL Server rejects the scalar subquery.
        Dim QRY As String = "Insert into " & Z_Name_Table & " " & vbCrLf &
            "        SELECT DISTINCT 0" & vbCrLf &
            "        ,(Select Code_Product From P_Product Where GTIN = " & Barcode_N & ")  " & vbCrLf &
            "        ," & Price_New_N & vbCrLf &
            "        ,@NEWID_Faktor" & vbCrLf &
            "        FROM " & Table_N & vbCrLf &
            "        Where " & Barcode_N & " in (Select GTIN From P_Product)" & vbCrLf &
            "        "

        Return QRY
    End Function
    Public Function SQL_Insert_Product(ByVal List_Product As String, NEWID_Faktors As Decimal, ByVal Type_Changhe As Integer, ByVal Price_R As Decimal) As String
        Dim ChangheC As String = Nothing
        ' Type_Changhe must be 0, 1 or 2: 0 adds Price_R to the last price, 1 raises it by Price_R
        ' percent, and 2 sets it to Price_R. With a last price of 2000 and Price_R of 10, these
        ' give 2010, 2200 and 10.
        Select Case Type_Changhe
            Case 0
                ' InvariantCulture keeps the decimal point as a period whatever the machine
                ' culture, so the generated SQL parses the same on every machine.
                ChangheC = LastPrice.DB_Name & "+" & Price_R.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Case 1
                ChangheC = LastPrice.DB_Name & " + (" & LastPrice.DB_Name & "/100) * " & Price_R.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Case 2
                ChangheC = Price_R.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End Select
        ' LastPrice's subquery correlates on Table_TMP. Renaming that to P_Product makes it refer
        ' to the outer SELECT's P_Product row, so each product's own last price feeds its new
        ' price.
        ChangheC = ChangheC.Replace(Table_TMP, "P_Product")
        ' Values again map by position: 0, the product code, the computed price, then
        ' NEWID_Faktors. List_Product follows the same non-empty comma-separated form as in the
        ' discount version.
        Dim QRY As String = "Insert into " & Z_Name_Table & " Select 0,Code_Product," & ChangheC & "," & NEWID_Faktors & " From P_Product Where Code_Product in("
        QRY &= List_Product
        QRY &= ") "
        Return QRY
    End Function
    Public Function SQL_Check_Douplicate(ByVal Code_Products As Double) As String
        Dim QRY As String = "Select " & ID_NewPrice.DB_Name & " From " & Z_Name_Table & " Where " & Code_Product.DB_Name & " = " & Code_Products & " "
        Return QRY
    End Function
End Class

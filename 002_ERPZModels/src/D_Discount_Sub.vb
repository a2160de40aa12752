Imports ERP.Public
''' <summary>
''' Model for the items a discount applies to. A row may name a product, a category or a brand, and
''' the Name_ properties turn those codes into display text through subqueries.
''' </summary>
Public Class D_Discount_Sub
    Inherits MVC_Classes
    Public Sub New()
        Z_Name_Table = "D_Discount_Sub"
        Z_Type = Table_Type.D_Discount_Sub
        Z_Caption = "اقلام تخفیف"
        Z_Name_PK = "ID_Discount"
        Z_Name_Caption = "'تخفیف شماره ' + Ltrim(Code_D_Discount)"
        Z_Name_Form = "frm_W_Discount"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.World_Do
        Z_Name_TMP = "D_Discount_Sub_TMP"
    End Sub

    Public Property ID_Discount As EMVC.V_Object = New EMVC.V_Object("ID_Discount", "کد", EMVC.V_Object.DataType.Int, 0, True, EMVC.V_Object.List_View_Type.Show)

    Public Property Code_D_Discount As EMVC.V_Object = New EMVC.V_Object("Code_D_Discount", "کد تخفیف", True, Table_Type.D_Discount, EMVC.V_Object.List_View_Type.Edit, True, EMVC.V_Object.DataType.Int)

    Public Property Code_Product As EMVC.V_Object = New EMVC.V_Object("Code_Product", "کد محصول", False, Table_Type.P_Product, EMVC.V_Object.List_View_Type.Show, True, EMVC.V_Object.DataType.Int)
    ''' <summary>
    ''' Property initializers run in declaration order, so Code_Product must stay declared above
    ''' this line. The column is a correlated subquery that matches the row, referenced through
    ''' Table_TMP, to P_Product aliased F2.
    ''' </summary>
    Public Property Name_Product As EMVC.V_Object = New EMVC.V_Object("(Select " & New P_Product().Name_Product.DB_Name & " From " & New P_Product().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & ")", "نام محصول", EMVC.V_Object.DataType.Str, 50, True, EMVC.V_Object.List_View_Type.Out)
    Public Property Code_P_Category As EMVC.V_Object = New EMVC.V_Object("Code_P_Category", "دسته بندی اصلی", False, Table_Type.P_Category, EMVC.V_Object.List_View_Type.Show, True, EMVC.V_Object.DataType.Int)
    Public Property Name_P_Category As EMVC.V_Object = New EMVC.V_Object("(Select " & New P_Category().Z_Name_Caption & " From " & New P_Category().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_P_Category.DB_Name & "= F2." & Code_P_Category.DB_Name & ")", "دسته بندی", EMVC.V_Object.DataType.Str, 50, True, EMVC.V_Object.List_View_Type.Out)
    Public Property Code_Brand As EMVC.V_Object = New EMVC.V_Object("Code_Brand", "تولیدکننده", False, Table_Type.P_Brand, EMVC.V_Object.List_View_Type.Show, True, EMVC.V_Object.DataType.Int)
    ''' <summary>
    ''' Unlike the two lookups above, the right side of the match takes its column name from
    ''' P_Brand's Code_P_Brand and does not reuse Code_Brand's name.
    ''' </summary>
    Public Property Name_Brand As EMVC.V_Object = New EMVC.V_Object("(Select " & New P_Brand().Z_Name_Caption & " From " & New P_Brand().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Brand.DB_Name & "= F2." & New P_Brand().Code_P_Brand.DB_Name & ")", "برند", EMVC.V_Object.DataType.Str, 50, True, EMVC.V_Object.List_View_Type.Out)
    Public Property NEWID_Faktor As EMVC.V_Object = New EMVC.V_Object("NEWID_Faktor", "NEWID_Faktor", EMVC.V_Object.DataType.BigInt, 0, False, EMVC.V_Object.List_View_Type.Edit)
    Public Function SQL_Insert_Product(ByVal NEWID_Faktors As Decimal, ByVal List_Product As String) As String
        ' Example: NEWID_Faktors 5 and List_Product "3,7" give "... Select DISTINCT 5,Code_Product
        ' From P_Product Where Code_Product in(3,7) ". List_Product is pasted in as it stands, so
        ' it must be a non-empty comma-separated list of codes. Only codes that exist in P_Product
        ' are inserted.
        Dim QRY As String = "Insert into " & Z_Name_Table & " (NEWID_Faktor,Code_Product) Select DISTINCT " & NEWID_Faktors & ",Code_Product From P_Product Where Code_Product in("
        QRY &= List_Product
        QRY &= ") "
        Return QRY
    End Function
    Public Function SQL_Check_Douplicate(ByVal Code_Products As Double) As String
        ' Returns the Code_D_Discount of every row that already holds the product, so a non-empty
        ' result means the product is already in a discount. For example, 42 yields "... Where
        ' Code_Product = 42 ".
        Dim QRY As String = "Select " & Code_D_Discount.DB_Name & " From " & Z_Name_Table & " Where " & Code_Product.DB_Name & " = " & Code_Products & " "
        Return QRY
    End Function
End Class

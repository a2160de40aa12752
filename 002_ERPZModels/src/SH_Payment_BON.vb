Imports ERP.Public.EMVC

''' <summary>
''' Describes the discount-voucher payment table for the generic MVC framework. Each property is a
''' V_Object column definition. Code_Order, Code_Employe and Code_Store are foreign keys, and the
''' Date_Order, Name_Employe and Name_Store columns read values through them with correlated
''' subqueries aliased against Table_TMP. The constructor sets the table, key, caption and form
''' metadata that the framework reads. SQL_Check_Personel_Max builds a monthly total query over the
''' same table.
''' </summary>
Public Class SH_Payment_BON
    Inherits MVC_Classes

#Region "Column"
    ''' <summary>
    ''' Primary key, filled by the database because the constructor sets IS_Identity.
    ''' </summary>
    Public Property Code_Payment_BON As New V_Object("Code_Payment_BON", "کد رسید بن", V_Object.DataType.Bigint, 0, True, V_Object.List_View_Type.Display)
    ''' <summary>
    ''' Date_Order's subquery joins on this column's DB_Name, so renaming it changes that SQL too.
    ''' </summary>
    Public Property Code_Order As New V_Object("Code_Order", "شماره فاکتور", True, Table_Type.SH_Order, V_Object.List_View_Type.Display, True, V_Object.DataType.ListformID)
    ''' <summary>
    ''' Read from SH_Order through Code_Order, so it is NULL when the voucher's order row does
    ''' not exist.
    ''' </summary>
    Public Property Date_Order As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New SH_Order().Date_SH_Order.DB_Name, New SH_Order().Z_Name_Table, Table_TMP, Code_Order.DB_Name), "تاریخ", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Display_Only)
    Public Property Discount_Percent As New V_Object("Discount_Percent", "درصد تخفیف", V_Object.DataType.Float, 0, True, V_Object.List_View_Type.Display)
    ''' <summary>
    ''' This is the amount that SQL_Check_Personel_Max sums.
    ''' </summary>
    Public Property Discount_Price As New V_Object("Discount_Price", "مبلغ بن", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Display)
    Public Property BON_Type As New V_Object("BON_Type", "نوع بن", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Hide)
    Public Property BON_Code As New V_Object("BON_Code", "کد بن", V_Object.DataType.String, 10, False, V_Object.List_View_Type.Hide)
    ''' <summary>
    ''' Name_Employe's subquery matches on this column's DB_Name.
    ''' </summary>
    Public Property Code_Employe As New V_Object("Code_Employe", "کد پرسنل", False, Table_Type.EMP_Employe, V_Object.List_View_Type.Hide, True, V_Object.DataType.ListformID)
    ''' <summary>
    ''' Selects EMP_Employe's caption expression rather than a single column, so that expression
    ''' must use only columns reachable through F2.
    ''' </summary>
    Public Property Name_Employe As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New EMP_Employe().Z_Name_Caption, New EMP_Employe().Z_Name_Table, Table_TMP, Code_Employe.DB_Name), "پرسنل", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Display_Only)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Hide, True, V_Object.DataType.ListformID)
    ''' <summary>
    ''' Like Date_Order, this is NULL when no S_Store row matches Code_Store.
    ''' </summary>
    Public Property Name_Store As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Display_Only)


#End Region

#Region "Config"

    Public Sub New()
        Z_Type = Table_Type.SH_Payment_BON
        Z_Caption = "بن تخفیف"
        Z_Name_Table = "SH_Payment_BON"
        Z_Name_PK = "Code_Payment_BON"
        ' Ltrim turns the numeric key into text before concatenation, so key 15 shows as the
        ' prefix followed by 15.
        Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_Payment_BON)"
        Z_Name_Form = "frm_SH_Payment_BON"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.sale
    End Sub
#End Region


#Region "Function"
    Public Function SQL_Check_Personel_Max() As String
        Return String.Format("Select Sum({0}) from {1} B Inner Join SH_Order O On B.Code_Order = O.Code_Order Where Left(Date_SH_Order,7) = @Date_Mah", Discount_Price.DB_Name, Z_Name_Table)
    End Function

#End Region

End Class

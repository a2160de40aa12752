' Describes a sales-order record for the shared model layer. Each property is a V_Object that
' pairs a database column, or an SQL expression, with a Persian caption, a data type and a
' list-view visibility. The constructor then fills in the table-level metadata: table and key
' names, the caption expression, the form name, the identity flag and the detail-line type.
' SQL_SMS_Send only builds a query string that calls a database function for one order.
Imports ERP.Public.EMVC
Public Class SH_Order
    Inherits MVC_Classes


#Region "Q_Columns"
    Public Property Code_Order As New V_Object("Code_Order", "کد فاکتور فروش", V_Object.DataType.Number, 0, True)
    Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.NEWID_Number, , False, V_Object.List_View_Type.Hide)
    Public Property Date_SH_Order As New V_Object("Date_SH_Order", "تاریخ", V_Object.DataType.Date)
    ''' <summary>
    ''' Not a real column: CONVERT style 24 takes the hh:mi:ss part of Date_Create, so a row created
    ''' at 14:05:09 shows "14:05:09". Show_Calculate marks it as a computed value.
    ''' </summary>
    Public Property Time_Order As New V_Object("CONVERT(varchar, Date_Create, 24)", "ساعت", V_Object.DataType.String, 50, , V_Object.List_View_Type.Show_Calculate)

    Public Property Code_Customer As New V_Object("Code_Customer", "کد مشتری", False, Table_Type.S_Customer, V_Object.List_View_Type.Hide_Open_MS_Access)
    Public Property Mobile As New V_Object("Mobile", "همراه", V_Object.DataType.Mobile, 11)
    ''' <summary>
    ''' Correlated subquery that looks up the customer's last name by matching Code_Customer against
    ''' the outer row aliased by Table_TMP. VB runs property initializers in declaration order, so
    ''' Code_Customer must stay declared above this line, or its DB_Name is read from an unset
    ''' property.
    ''' </summary>
    Public Property Name_Customer As New V_Object($"(Select {New S_Customer().LastName.DB_Name} From {New S_Customer().Z_Name_Table} F2 Where {Table_TMP}.{Code_Customer.DB_Name}= F2.{Code_Customer.DB_Name})", "مشتری", V_Object.DataType.String, 50, , V_Object.List_View_Type.Show_Calculate)

    Public Property Code_WareHouse As New V_Object("Code_WareHouse", "انبار", True, Table_Type.S_Warehouse, V_Object.List_View_Type.Hide_Open_MS_Access, False)
    ''' <summary>
    ''' Same lookup pattern as Name_Customer, here for the warehouse name. It depends on
    ''' Code_WareHouse already being initialized, so keep it below that property.
    ''' </summary>
    Public Property Name_Warehouse As New V_Object($"(Select {New S_Warehouse().Name_Warehouse.DB_Name} From {New S_Warehouse().Z_Name_Table} F2 Where {Table_TMP}.{Code_WareHouse.DB_Name}= F2.{Code_WareHouse.DB_Name})", "انبار", V_Object.DataType.String, 50, , V_Object.List_View_Type.Show_Calculate)

    Public Property OrderStatusId As New V_Object("OrderStatusId", "وضعیت فاکتور", V_Object.DataType.Type, , , V_Object.List_View_Type.Hide_Open_MS_Access)

    Public Property Code_Cashier As New V_Object("Code_Cashier", "کد صندوق", True, Table_Type.S_Cashier, V_Object.List_View_Type.Hide_Open_MS_Access, False)

    Public Property OrderSubtotal As New V_Object("OrderSubtotal", "جمع اقلام فاکتور", V_Object.DataType.Decimal_Number)
    Public Property OrderSubTotalDiscount As New V_Object("OrderSubTotalDiscount", "جمع تخفیفات", V_Object.DataType.Decimal_Number, , , V_Object.List_View_Type.Hide)
    Public Property OrderDiscount As New V_Object("OrderDiscount", "تخفیف", V_Object.DataType.Decimal_Number, , , V_Object.List_View_Type.Hide)
    Public Property OrderTax As New V_Object("OrderTax", "مالیات", V_Object.DataType.Decimal_Number, , , V_Object.List_View_Type.Hide)
    Public Property OrderTotal As New V_Object("OrderTotal", "مبلغ قابل پرداخت", V_Object.DataType.Decimal_Number)
    Public Property PaymentCash As New V_Object("PaymentCash", "پرداخت نقد", V_Object.DataType.Decimal_Number)
    Public Property PaymentPOS As New V_Object("PaymentPOS", "پرداخت POS", V_Object.DataType.Decimal_Number)
    Public Property DiscountCard As New V_Object("DiscountCard", "کارت تخفیف/بن", V_Object.DataType.Decimal_Number, , , V_Object.List_View_Type.Hide)


    Public Property Code_Checkout As New V_Object("Code_Checkout", "تسویه حساب صندوق", False, Table_Type.SH_Checkout, V_Object.List_View_Type.Hide_Open_MS_Access, False)


    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Type, , , V_Object.List_View_Type.Hide)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.Date_Create_SQL, , , V_Object.List_View_Type.Hide)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date_Create_SQL, , , V_Object.List_View_Type.Hide)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Show_Open_MS_Access, False)


    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, , V_Object.List_View_Type.Hide)
    Public Property Description As New V_Object("Description", "توضیحات", V_Object.DataType.String, 500, False)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Hide_Open_MS_Access)


#End Region

#Region "Constractor"
    Sub New()

        Z_Type = Table_Type.SH_Order
        Z_Caption = "فاکتور فروش"
        Z_Name_Table = "SH_Order"
        Z_Name_PK = "Code_Order"
        ' An SQL expression rather than a column name: for Code_Order 42 it yields 'فاکتور شماره
        ' 42', and LTRIM turns the numeric key into text for the concatenation.
        Z_Name_Caption = "'فاکتور شماره ' + Ltrim(Code_Order)"
        Z_Name_Form = "frm_SH_Order"
        IS_Identity = True

        IS_Editable = True
        IS_Print = True
        IS_SMS = True
        IS_VOIP = True

        Z_Category = Category.SH

        ' Names the table type used for this order's detail lines.
        Z_Type_SUB = Table_Type.SH_Invoice_Detailes

    End Sub

#End Region

    ''' <summary>
    ''' Returns the query text only; nothing is executed here. For Code_Order 125 the result is
    ''' "Select dbo.FN_SMS_Send_Order(125)".
    ''' </summary>
    Public Function SQL_SMS_Send(Code_Order As Double) As String
        Return $"Select dbo.FN_SMS_Send_Order({Code_Order})"
    End Function

End Class

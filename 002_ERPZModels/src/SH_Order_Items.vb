' Describes the sales-invoice line-item table: each property is a V_Object column descriptor, and
' some are correlated SQL subqueries evaluated per row instead of stored columns. The constructor
' fills in the table metadata that the MVC_Classes base works from. The functions in the More
' region return SQL text that checks or counts items against the return, faulty and change tables,
' or calls stored procedures.
Imports ERP.[Public]
Imports ERP.[Public].EMVC
Public Class SH_Order_Items
    Inherits MVC_Classes
    Public Property ID_Order As New V_Object("ID_Order", "کد", V_Object.DataType.[Integer], 0, True, V_Object.List_View_Type.Hidden)
    Public Property Code_Order As New V_Object("Code_Order", "کد فاکتور", True, Table_Type.SH_Order, V_Object.List_View_Type.Disable_Edit, True, V_Object.DataType.[Integer])
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.Hidden, True, V_Object.DataType.[Integer])
    ''' <summary>
    ''' Built from Code_Product.DB_Name, so Code_Product must be declared above this line, because
    ''' VB runs instance initializers in declaration order. Table_TMP is the outer row's alias and
    ''' F2 is the product row that matches it on the product code.
    ''' </summary>
    Public Property Name_Product As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", (New P_Product).Name_Product.DB_Name, (New P_Product).Z_Name_Table, Table_TMP, Code_Product.DB_Name), "نام محصول", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.Non_Visualize)
    Public Property Quantity As New V_Object("Quantity", "تعداد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Hidden)
    Public Property UnitPrice As New V_Object("UnitPrice", "مبلغ واحد", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Hidden)
    Public Property Discount As New V_Object("Discount", "درصد تخفیف", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Hidden)
    ''' <summary>
    ''' Discount is a percentage applied to the full line amount. For example, UnitPrice 1000,
    ''' Discount 10 and Quantity 3 give 1000*10*3/100 = 300.
    ''' </summary>
    Public Property DiscountPrice As New V_Object(String.Format("(({0}*{1}*{2})/100)", UnitPrice.DB_Name, Discount.DB_Name, Quantity.DB_Name), "مبلغ تخفیفات", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Non_Visualize)
    Public Property ExtraDiscount As New V_Object("ExtraDiscount", "تخفیفات خاص", V_Object.DataType.Float, 0, True, V_Object.List_View_Type.Hidden)
    ''' <summary>
    ''' The extra percentage is applied to the amount left after the normal discount. With UnitPrice
    ''' 1000, Quantity 3, Discount 10 and ExtraDiscount 5, this gives (3000 - 300) * 5 / 100 = 135.
    ''' </summary>
    Public Property ExtraDiscountPrice As New V_Object(String.Format("((({0} * {2}) -({0} * {2} * {1}/100) ) * ({3})/100 )", UnitPrice.DB_Name, Discount.DB_Name, Quantity.DB_Name, ExtraDiscount.DB_Name), "مبلغ تخفیفات خاص", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Non_Visualize)
    Public Property Discount_Description As New V_Object("Discount_Description", "معیوبی", V_Object.DataType.Str, 100, False, V_Object.List_View_Type.Hidden)
    Public Property PriceAmount As New V_Object("PriceAmount", "مبلغ", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Hidden)
    Public Property Serial As New V_Object("Serial", "سریال محصول", V_Object.DataType.Str, 50, False, V_Object.List_View_Type.Hidden)
    Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.Disable_Edit)
    ''' <summary>
    ''' Shows the color serial and the color name joined by a colon. The expression depends on
    ''' Code_P_Color, which is declared above it.
    ''' </summary>
    Public Property Name_P_Color As New V_Object(String.Format("(Select {0} + ':' + {1} From {2} F2 Where {3}.{4}= F2.{4})", (New P_Color).SN_Color.DB_Name, (New P_Color).Name_P_Color.DB_Name, (New P_Color).Z_Name_Table, Table_TMP, Code_P_Color.DB_Name), "رنگ", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.Non_Visualize)
    Public Property SN_P_Color As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", (New P_Color).SN_Color.DB_Name, (New P_Color).Z_Name_Table, Table_TMP, Code_P_Color.DB_Name), "سریال رنگ", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.Sort_Search)
    Public Property Code_Size As New V_Object("Code_Size", "سایز", V_Object.DataType.Float, 0, False, V_Object.List_View_Type.Hidden)
    Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Guid, 0, False, V_Object.List_View_Type.Disable_Edit)
    Public Property Code_S_DiscountFaulty As New V_Object("Code_S_DiscountFaulty", "کد تخفیف معیوبی", False, Table_Type.S_DiscountFaulty, V_Object.List_View_Type.Hidden, True, V_Object.DataType.[Integer])
    ''' <summary>
    ''' Reaches the brand through the product: the product row matching this item is joined to the
    ''' brand table on the product's brand code, and the brand name is returned.
    ''' </summary>
    Public Property Barnd_F As New V_Object(String.Format("(Select {0} From {1} F2 Inner JOIN {4} B ON F2.{5} = B.{6}  Where {2}.{3}= F2.{3})", (New P_Brand).Name_P_Brand.DB_Name, (New P_Product).Z_Name_Table, Table_TMP, Code_Product.DB_Name, (New P_Brand).Z_Name_Table, (New P_Product).Code_Brand.DB_Name, (New P_Brand).Code_P_Brand.DB_Name), "برند کالا", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.Sort_Search)
    ''' <summary>
    ''' Follows the same two-step join as the brand column, but goes through the product's category
    ''' code to get the category name.
    ''' </summary>
    Public Property Name_Category As New V_Object(String.Format("(Select {0} From {1} F2 Inner JOIN {4} B ON F2.{5} = B.{6}  Where {2}.{3}= F2.{3})", (New P_Category).Name_P_Category.DB_Name, (New P_Product).Z_Name_Table, Table_TMP, Code_Product.DB_Name, (New P_Category).Z_Name_Table, (New P_Product).Code_P_Category.DB_Name, (New P_Category).Code_P_Category.DB_Name), "دسته بندی", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.Sort_Search)
    ''' <summary>
    ''' Both this column and the next are read from the parent order row matched on Code_Order, so
    ''' they show order-level data on every item.
    ''' </summary>
    Public Property Date_F As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", (New SH_Order).Date_SH_Order.DB_Name, (New SH_Order).Z_Name_Table, Table_TMP, Code_Order.DB_Name), "تاریخ فاکتور", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.Sort_Search)
    Public Property Code_Store As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", (New SH_Order).Code_Store.DB_Name, (New SH_Order).Z_Name_Table, Table_TMP, Code_Order.DB_Name), "شعبه", V_Object.DataType.Int, 10, True, V_Object.List_View_Type.Sort_Search)
    Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Disable_Edit, False, V_Object.DataType.[Integer])
    Sub New()
        Z_Name_Table = "SH_Order_Items"
        Z_Type = Table_Type.SH_Order_Items
        Z_Caption = "اقلام فاکتور فروش"
        Z_Name_PK = "ID_Order"
        ' Evaluated as SQL rather than VB. Ltrim turns the numeric order code into text so it can
        ' be joined onto the caption prefix.
        Z_Name_Caption = "'فاکتور شماره ' + Ltrim(Code_Order)"
        Z_Name_Form = "frm_W_Order"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.Sales
        ' Z_Name_TMP sets the temporary table name used alongside the main table for this entity.
        Z_Name_TMP = "SH_Order_Items_TMP"
    End Sub
#Region "More"

    ''' <summary>
    ''' Returns an AND clause to append to an existing WHERE. It keeps only items whose ID_Order
    ''' does not appear in the return table.
    ''' </summary>
    Function SQL_IS_Return(IS_Not As Boolean) As String
        Return String.Format(" AND {0} Not in(Select {1} From {2})", ID_Order.DB_Name, ID_Order.DB_Name, (New SH_Order_Return).Z_Name_Table)
    End Function
    Function SQL_Count_Return() As String
        ' Counts the items of one order, passed in a parameter named after the Code_Order column,
        ' that already have a row in the return table. The caller must bind that parameter.
        Return String.Format(" Select Count(*) From {0} Where {1} = @{1} AND {2} in(Select {2} From {3})", Z_Name_Table, Code_Order.DB_Name, ID_Order.DB_Name, (New SH_Order_Return).Z_Name_Table)
    End Function
    Function SQL_List_Quanity() As String
        ' Calls a stored procedure with the product code and color code as named parameters, which
        ' the caller must bind.
        Return String.Format(" PR_List_Quanity @{0} ,@{1}", Code_Product.DB_Name, Code_P_Color.DB_Name)
    End Function

    Function SQL_List_Android_SubKala() As String
        ' The CTE nets stock per product, color and size as total input minus total output,
        ' treating missing sums as 0, and keeps the latest document date. The outer query labels
        ' columns with display captions and keeps groups whose latest date is after @Date_Sanad. A
        ' null color is replaced by a fixed code before the join.
        Return "    With TMP_List (Code_Product,Code_P_Color,Code_Size,Quantity,Date_Sanad) as
        (
	        Select Code_Product,Code_P_Color,Code_Size,isnull(SUM(Input),0)-isnull(SUM(OutPut),0),Max(Date_Sanad) from V_Quantity
		        Group By Code_Product,Code_P_Color,Code_Size
        )
        Select Code_Product,P_Color.Code_P_Color as [کد رنگ],Name_P_Color as [رنگ],Code_Size as [سایز],Sum(Quantity) as [موجودی],Max(Date_Sanad) as [آخرین عملیات] 
            From TMP_List 
	        Left Join P_Color On isNull(TMP_List.Code_P_Color,2312) = P_Color.Code_P_Color
            Where Date_Sanad > @Date_Sanad
	        Group BY Code_Product,Name_P_Color,Code_Size,P_Color.Code_P_Color
            Order By Code_Size,Name_P_Color
        "
    End Function

    Function SQL_IS_Faulty(IS_Not As Boolean) As String
        ' Same pattern as the return filter, but it excludes items found in the faulty-items
        ' table.
        Return String.Format(" AND {0} Not in(Select {1} From {2})", ID_Order.DB_Name, ID_Order.DB_Name, (New SH_Order_Faulty).Z_Name_Table)
    End Function
    Function SQL_Count_Faulty() As String
        ' Counts the items of the given order that already have a faulty record. The caller binds
        ' the order-code parameter.
        Return String.Format(" Select Count(*) From {0} Where {1} = @{1} AND {2} in(Select {2} From {3})", Z_Name_Table, Code_Order.DB_Name, ID_Order.DB_Name, (New SH_Order_Faulty).Z_Name_Table)
    End Function

    Function SQL_List_Return() As String
        ' Calls the return-list stored procedure for a single order code.
        Return String.Format(" PR_List_Return @{0}", Code_Order.DB_Name)
    End Function
    Function SQL_IS_Change(IS_Not As Boolean) As String
        ' Excludes items that already appear in the change table.
        Return String.Format(" AND {0} Not in(Select {1} From {2})", ID_Order.DB_Name, ID_Order.DB_Name, (New SH_Order_Change).Z_Name_Table)
    End Function
    Function SQL_Count_Change() As String
        ' Counts the items of the given order that are already recorded as changed.
        Return String.Format(" Select Count(*) From {0} Where {1} = @{1} AND {2} in(Select {2} From {3})", Z_Name_Table, Code_Order.DB_Name, ID_Order.DB_Name, (New SH_Order_Change).Z_Name_Table)
    End Function

#End Region
End Class

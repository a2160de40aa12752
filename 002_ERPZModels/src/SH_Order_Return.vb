' Describes a returned-order record as a list of column descriptors, each giving a database column
' name or SQL expression, a caption, a data type and a list-view visibility; the constructor then
' sets the table-level settings inherited from MVC_Classes. Several read-only columns are
' correlated subqueries built with String.Format. They use other model instances' column and table
' names plus Table_TMP, and pull values from related tables through Code_Product, ID_Order and
' Code_Store. Because VB runs property initializers in textual order, each key column must stay
' declared above the subquery columns that read its DB_Name.
Imports ERP.Public.EMVC

Public Class SH_Order_Return
    Inherits MVC_Classes

#Region "Column"
    Public Property Code_Order_Return As New V_Object("Code_Order_Return", "کد فاکتور مرجوعی", V_Object.DataType.Bigint, 0, True, V_Object.List_View_Type.Display)
    Public Property Date_SH_Order_Return As New V_Object("Date_SH_Order_Return", "تاریخ", V_Object.DataType.Date_Persia, 0, True, V_Object.List_View_Type.Display)
    Public Property Code_Order As New V_Object("Code_Order", "کد فاکتور", True, Table_Type.SH_Order, V_Object.List_View_Type.Display, False, V_Object.DataType.ListformID)

    Public Property ID_Order As New V_Object("ID_Order", "کد ثبت", True, Table_Type.SH_Order_Items, V_Object.List_View_Type.Hide, True, V_Object.DataType.ListformID)
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.Display, True, V_Object.DataType.ListformID)
    ''' <summary>
    ''' Placeholders: {0} is the product name column, {1} the product table, {2} Table_TMP and {3}
    ''' the Code_Product column, which gives "(Select name From table F2 Where
    ''' Table_TMP.Code_Product= F2.Code_Product)". Moving Code_Product below this line would make
    ''' Code_Product still Nothing here.
    ''' </summary>
    Public Property Name_Product As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New P_Product().Name_Product.DB_Name, New P_Product().Z_Name_Table, Table_TMP, Code_Product.DB_Name), "نام محصول", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Display_Only)
    Public Property Quantity As New V_Object("Quantity", "تعداد", V_Object.DataType.Bigint, 0, True, V_Object.List_View_Type.Display)
    ''' <summary>
    ''' Reads PriceAmount from the order-item row whose ID_Order matches this row, so the amount
    ''' shown comes from the original order line, not from a column of this table.
    ''' </summary>
    Public Property PriceReturn As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New SH_Order_Items().PriceAmount.DB_Name, New SH_Order_Items().Z_Name_Table, Table_TMP, ID_Order.DB_Name), "مبلغ", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Display_Only)
    ''' <summary>
    ''' Extends the order-item lookup with an inner join to the color table on the color key ({5}),
    ''' returning that color's SN_Color for the item matched by ID_Order.
    ''' </summary>
    Public Property SN_Color As New V_Object(String.Format("(Select {0} From {1} F2 Inner Join {4} P ON P.{5} = F2.{5} Where {2}.{3}= F2.{3})", New P_Color().SN_Color.DB_Name, New SH_Order_Items().Z_Name_Table, Table_TMP, ID_Order.DB_Name, New P_Color().Z_Name_Table, New P_Color().Code_P_Color.DB_Name), "سریال رنگ", V_Object.DataType.String, 0, True, V_Object.List_View_Type.Display_Only)
    ''' <summary>
    ''' Same ID_Order lookup pattern as PriceReturn, here selecting the order item's Code_Size
    ''' column.
    ''' </summary>
    Public Property Code_Size As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New SH_Order_Items().Code_Size.DB_Name, New SH_Order_Items().Z_Name_Table, Table_TMP, ID_Order.DB_Name), "سایز", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Display_Only)
    Public Property OrderStatusId As New V_Object("OrderStatusId", "وضعیت فاکتور", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Hide)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.String, 20000, False, V_Object.List_View_Type.Hide)
    Public Property ReasonForReturn As New V_Object("ReasonForReturn", "علت برگشت", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Hide)
    Public Property Code_Checkout As New V_Object("Code_Checkout", "تسویه حساب صندوق", False, Table_Type.SH_Checkout, V_Object.List_View_Type.Hide, True, V_Object.DataType.ListformID)

    Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Hide, False, V_Object.DataType.ListformID)
    Public Property Code_Cashier As New V_Object("Code_Cashier", "کد صندوق", True, Table_Type.S_Cashier, V_Object.List_View_Type.Hide, False, V_Object.DataType.ListformID)
    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Hide)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, V_Object.DataType.ListformID)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Hide)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Hide, True, V_Object.DataType.ListformID)
    ''' <summary>
    ''' Relies on Code_Store, declared just above, to match this row's store to its S_Store row for
    ''' the name.
    ''' </summary>
    Public Property Name_Store As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Display_Only)

    ''' <summary>
    ''' Holds a single member, Full_Return, with value 0.
    ''' </summary>
    Public Enum OrderStatus
        Full_Return = 0
    End Enum
#End Region

#Region "Config"

    ''' <summary>
    ''' Fills the inherited metadata: Z_Name_Table and Z_Name_PK must match the table and the
    ''' Code_Order_Return column declared above.
    ''' </summary>
    Public Sub New()
        Z_Type = Table_Type.SH_Order_Return
        Z_Caption = "فاکتور مرجوعی"
        Z_Name_Table = "SH_Order_Return"
        Z_Name_PK = "Code_Order_Return"
        ' A SQL expression, not plain text: Ltrim turns the numeric key into text so it can be
        ' concatenated with the quoted prefix.
        Z_Name_Caption = "'فاکتور مرجوعی شماره ' + Ltrim(Code_Order_Return)"
        Z_Name_Form = "frm_SH_Order_Return"
        IS_Identity = True
        IS_Editable = False
        IS_Print = True
        IS_SMS = True
        IS_VOIP = False
        Z_Category = Category.sale
    End Sub
#End Region
End Class

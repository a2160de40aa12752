''' <summary>
''' Defines two database-backed model types for warranty records, one per table, each deriving from
''' MVC_Classes. Every column is a V_Object property built from a database column name, a caption, a
''' data type and flags. Foreign-key columns use a second constructor form that also names the
''' referenced Table_Type. Some columns are not stored: their name is a SQL subquery and they are
''' marked Calculated, so they look up a display value from a related table. Property initializers
''' run in declaration order before each Sub New body, which then fills in the table-level metadata.
''' </summary>
Public Class SH_Order_Faulty
    Inherits MVC_Classes
    Public Property Code_Order_Faulty As New V_Object("Code_Order_Faulty", "کد فاکتور مرجوعی", ERP.Public.EMVC.V_Object.DataType.INT, 0, True, V_Object.List_View_Type.SHOW)
    Public Property Date_SH_Order_Faulty As New V_Object("Date_SH_Order_Faulty", "تاریخ", ERP.Public.EMVC.V_Object.DataType.Date, 0, True, V_Object.List_View_Type.SHOW)
    Public Property Code_Order As New V_Object("Code_Order", "کد فاکتور", True, Table_Type.SH_Order, V_Object.List_View_Type.SHOW, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property ID_Order As New V_Object("ID_Order", "کد ثبت", True, Table_Type.SH_Order_Items, V_Object.List_View_Type.Hide, False, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.Hide, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    ''' <summary>
    ''' The column name is a correlated subquery. With {3} filled by Code_Product's DB_Name, the
    ''' text reads "(Select &lt;name column&gt; From &lt;product table&gt; F2 Where
    ''' &lt;Table_TMP&gt;.&lt;key&gt;= F2.&lt;key&gt;)", so the key column must have the same name
    ''' in both tables. Code_Product must stay declared above this line: initializers run top to
    ''' bottom, and if it moved below, it would still be Nothing here and construction would throw.
    ''' Building this column also creates two P_Product instances just to read their names.
    ''' </summary>
    Public Property Name_Product As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New Object() {New P_Product().Name_Product.DB_Name, New P_Product().Z_Name_Table, Table_TMP, Code_Product.DB_Name}), "نام محصول", ERP.Public.EMVC.V_Object.DataType.STRING_100, 50, True, V_Object.List_View_Type.Calculated)
    Public Property Quantity As New V_Object("Quantity", "تعداد", ERP.Public.EMVC.V_Object.DataType.INT, 0, True, V_Object.List_View_Type.SHOW)
    Public Property ExtraDiscount As New V_Object("ExtraDiscount", "تخفیفات خاص", ERP.Public.EMVC.V_Object.DataType.Money_ND2, 0, True, V_Object.List_View_Type.SHOW)
    ''' <summary>
    ''' Code_S_DiscountFaulty links to S_DiscountFaulty, while Discount_Description on the next line
    ''' is an ordinary column rather than a calculated subquery, so its text is not looked up the
    ''' way Name_Product is.
    ''' </summary>
    Public Property Code_S_DiscountFaulty As New V_Object("Code_S_DiscountFaulty", "کد تخفیف معیوبی", True, Table_Type.S_DiscountFaulty, V_Object.List_View_Type.SHOW, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property Discount_Description As New V_Object("Discount_Description", "معیوبی", ERP.Public.EMVC.V_Object.DataType.STRING_100, 100, True, V_Object.List_View_Type.SHOW)
    Public Property Code_Checkout As New V_Object("Code_Checkout", "تسویه حساب صندوق", False, Table_Type.SH_Checkout, V_Object.List_View_Type.Hide, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Hide, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    ''' <summary>
    ''' Status, Date_Create, Date_Update, Code_User, Save_Setting and Code_Store repeat with the
    ''' same arguments in both classes, all with list view Hide.
    ''' </summary>
    Public Property Status As V_Object = New V_Object("Status", "وضعیت", ERP.Public.EMVC.V_Object.DataType.TinyInt, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Create As V_Object = New V_Object("Date_Create", "تاریخ ثبت اولیه", ERP.Public.EMVC.V_Object.DataType.datetime, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Update As V_Object = New V_Object("Date_Update", "آخرین تغییرات", ERP.Public.EMVC.V_Object.DataType.datetime, 0, True, V_Object.List_View_Type.Hide)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property Save_Setting As V_Object = New V_Object("Save_Setting", "Save_Setting", ERP.Public.EMVC.V_Object.DataType.STRING_100, 50, True, V_Object.List_View_Type.Hide)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Hide, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    ''' <summary>
    ''' Runs only after every property initializer above has run, so those initializers cannot rely
    ''' on anything set in this body. Table_TMP, used in the subqueries, is not assigned here.
    ''' </summary>
    Public Sub New()
        Me.Z_Type = ERP.Public.EMVC.Table_Type.SH_Order_Faulty
        Me.Z_Caption = "تخفیف معیوبی کالا"
        Me.Z_Name_Table = "SH_Order_Faulty"
        ' Z_Name_PK and the caption expression below both repeat the key column's name as literal
        ' text, so renaming Code_Order_Faulty means updating both strings by hand.
        Me.Z_Name_PK = "Code_Order_Faulty"
        ' The caption is SQL text, not a finished string: a quoted literal concatenated with Ltrim
        ' of the key column, so the database builds it per row.
        Me.Z_Name_Caption = "'تخفیف معیوبی شماره ' + Ltrim(Code_Order_Faulty)"
        Me.Z_Name_Form = "frm_SH_Order_Faulty"
        Me.IS_Identity = True
        Me.IS_Editable = False
        Me.IS_Print = True
        Me.IS_SMS = True
        Me.IS_VOIP = False
        Me.Z_Category = ERP.Public.EMVC.Category.Warranty
    End Sub
End Class
''' <summary>
''' Same layout as SH_Order_Faulty, but its rows carry a P_Color code, a Code_Size value and a short
''' description instead of discount fields. It also has three calculated lookups: product name,
''' color serial and store name.
''' </summary>
Public Class SH_Order_Change
    Inherits MVC_Classes
    Public Property Code_Order_Change As New V_Object("Code_Order_Change", "کد فاکتور مرجوعی", ERP.Public.EMVC.V_Object.DataType.INT, 0, True, V_Object.List_View_Type.SHOW)
    Public Property Date_SH_Order_Change As New V_Object("Date_SH_Order_Change", "تاریخ", ERP.Public.EMVC.V_Object.DataType.Date, 0, True, V_Object.List_View_Type.SHOW)
    Public Property Code_Order As New V_Object("Code_Order", "کد فاکتور", True, Table_Type.SH_Order, V_Object.List_View_Type.SHOW, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property ID_Order As New V_Object("ID_Order", "کد ثبت", True, Table_Type.SH_Order_Items, V_Object.List_View_Type.Hide, False, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.SHOW, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property Name_Product As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New Object() {New P_Product().Name_Product.DB_Name, New P_Product().Z_Name_Table, Table_TMP, Code_Product.DB_Name}), "نام محصول", ERP.Public.EMVC.V_Object.DataType.STRING_100, 50, True, V_Object.List_View_Type.Calculated)
    Public Property Quantity As New V_Object("Quantity", "تعداد", ERP.Public.EMVC.V_Object.DataType.INT, 0, True, V_Object.List_View_Type.SHOW)
    ''' <summary>
    ''' Code_P_Color is declared as a plain INT rather than a ForeignKey V_Object, yet SN_Color
    ''' below joins on it to P_Color in the same way the foreign keys are joined.
    ''' </summary>
    Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", ERP.Public.EMVC.V_Object.DataType.INT, 0, False, V_Object.List_View_Type.Hide)
    ''' <summary>
    ''' Like Name_Product, this depends on Code_P_Color being declared earlier. When no P_Color row
    ''' matches, the scalar subquery yields NULL for that row.
    ''' </summary>
    Public Property SN_Color As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New Object() {New P_Color().SN_Color.DB_Name, New P_Color().Z_Name_Table, Table_TMP, Code_P_Color.DB_Name}), "سریال رنگ", ERP.Public.EMVC.V_Object.DataType.STRING_100, 50, True, V_Object.List_View_Type.Calculated)
    Public Property Code_Size As New V_Object("Code_Size", "سایز", ERP.Public.EMVC.V_Object.DataType.Money_ND2, 0, False, V_Object.List_View_Type.SHOW)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", ERP.Public.EMVC.V_Object.DataType.STRING_100, 20000, False, V_Object.List_View_Type.Hide)
    Public Property Status As V_Object = New V_Object("Status", "وضعیت", ERP.Public.EMVC.V_Object.DataType.TinyInt, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Create As V_Object = New V_Object("Date_Create", "تاریخ ثبت اولیه", ERP.Public.EMVC.V_Object.DataType.datetime, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Update As V_Object = New V_Object("Date_Update", "آخرین تغییرات", ERP.Public.EMVC.V_Object.DataType.datetime, 0, True, V_Object.List_View_Type.Hide)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    Public Property Save_Setting As V_Object = New V_Object("Save_Setting", "Save_Setting", ERP.Public.EMVC.V_Object.DataType.STRING_100, 50, True, V_Object.List_View_Type.Hide)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Hide, True, ERP.Public.EMVC.V_Object.DataType.ForeignKey)
    ''' <summary>
    ''' Joins on Code_Store from the line above. Only this class has a store-name lookup;
    ''' SH_Order_Faulty declares Code_Store but no calculated name for it.
    ''' </summary>
    Public Property Name_Store As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New Object() {New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name}), "فروشگاه", ERP.Public.EMVC.V_Object.DataType.STRING_100, 50, True, V_Object.List_View_Type.Calculated)
    ''' <summary>
    ''' Sets the same flag values and category as SH_Order_Faulty. Only the type, caption, table
    ''' name, key name, caption expression and form name differ.
    ''' </summary>
    Public Sub New()
        Me.Z_Type = ERP.Public.EMVC.Table_Type.SH_Order_Change
        Me.Z_Caption = "تغییر رنگ و سایز"
        Me.Z_Name_Table = "SH_Order_Change"
        Me.Z_Name_PK = "Code_Order_Change"
        ' As in SH_Order_Faulty, this expression hard-codes the key column name, so it must change
        ' together with Z_Name_PK.
        Me.Z_Name_Caption = "'فاکتور تغییر شماره ' + Ltrim(Code_Order_Change)"
        Me.Z_Name_Form = "frm_SH_Order_Change"
        Me.IS_Identity = True
        Me.IS_Editable = False
        Me.IS_Print = True
        Me.IS_SMS = True
        Me.IS_VOIP = False
        Me.Z_Category = ERP.Public.EMVC.Category.Warranty
    End Sub
End Class

Imports ERP.Public.EMVC
Imports System.Text.RegularExpressions

''' <summary>
''' Product model: each V_Object property describes one P_Product column or a computed subquery
''' column, and the methods return SQL text for barcode lookup, stock, allowed sizes and colors, a
''' change feed and a bulk import from another table.
''' </summary>
Public Class P_Product
    Inherits MVC_Classes

    ''' <summary>
    ''' VB runs these property initializers in declaration order, so Code_Product must stay above
    ''' LastPrice, GET_P_Inventory and the other properties that read Code_Product.DB_Name while
    ''' they are built; moving it lower would dereference Nothing.
    ''' </summary>
    Property Code_Product As New V_Object("Code_Product", "کد محصول", V_Object.DataType.Bigint, 0, True, V_Object.List_View_Type.T_Update)
    Property ProductTypeId As New V_Object("ProductTypeId", "نوع محصول", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.T_List_View)
    Property Name_Product As New V_Object("Name_Product", "نام محصول", V_Object.DataType.NvarChar_or_MultiLanguage, 100, True, V_Object.List_View_Type.T_Update)
    Property Name_EN As New V_Object("Name_EN", "نام انگلیسی", V_Object.DataType.NvarChar_or_MultiLanguage, 100, True, V_Object.List_View_Type.T_List_View)
    Property Coding As New V_Object("Coding", "روش کدگذاری کالا", V_Object.DataType.Fix_List, 0, True, V_Object.List_View_Type.T_List_View)
    Property Sku As New V_Object("Sku", "شناسه کالا در انبار", V_Object.DataType.NvarChar_or_MultiLanguage, 100, False, V_Object.List_View_Type.T_List_View)
    Property Gtin As New V_Object("Gtin", "شماره تجاری جهانی", V_Object.DataType.NvarChar_or_MultiLanguage, 100, False, V_Object.List_View_Type.T_Update)
    Property IS_Sizing As New V_Object("IS_Sizing", "دارای سایزبندی", V_Object.DataType.Bit, 0, True, V_Object.List_View_Type.T_List_View)
    Property IS_Coloring As New V_Object("IS_Coloring", "دارای رنگ بندی", V_Object.DataType.Bit, 0, True, V_Object.List_View_Type.T_List_View)
    Property STR_Color As New V_Object("STR_Color", "رنگهای مجاز", V_Object.DataType.NvarChar_or_MultiLanguage, 100, False, V_Object.List_View_Type.T_List_View)
    Property STR_Size As New V_Object("STR_Size", "سایزهای مجاز", V_Object.DataType.NvarChar_or_MultiLanguage, 100, False, V_Object.List_View_Type.T_List_View)
    Property IS_SendData As New V_Object("IS_SendData", "ارسال اطلاعات", V_Object.DataType.Bit, 0, True, V_Object.List_View_Type.T_List_View)
    Property Gender As New V_Object("Gender", "جنیست", V_Object.DataType.Fix_List, 0, True, V_Object.List_View_Type.T_List_View)
    Property Adult As New V_Object("Adult", "مناسب سن", V_Object.DataType.Fix_List, 0, True, V_Object.List_View_Type.T_List_View)
    Property ShowOnWebShop As New V_Object("ShowOnWebShop", "نمایش در فروشکاه آنلاین", V_Object.DataType.Bit, 0, True, V_Object.List_View_Type.T_List_View)
    Property ShowOnMachine As New V_Object("ShowOnMachine", "نمایش در فروش اتوماتیک", V_Object.DataType.Bit, 1, True, V_Object.List_View_Type.T_List_View)
    Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.NvarChar_or_MultiLanguage, 20000, False, V_Object.List_View_Type.T_List_View)
    Property FullDescription As New V_Object("FullDescription", "توضیحات کامل", V_Object.DataType.NvarChar_or_MultiLanguage, 20000, False, V_Object.List_View_Type.T_List_View)
    Property ShowOnHomePage As New V_Object("ShowOnHomePage", "نمایش در صفحه اول", V_Object.DataType.Bit, 0, False, V_Object.List_View_Type.T_List_View)
    Property DisplayOrder As New V_Object("DisplayOrder", "ترتیب نمایش در صفحه اول", V_Object.DataType.SmallInt, 5, False, V_Object.List_View_Type.T_List_View)
    Property MarkAsNew As New V_Object("MarkAsNew", "محصول جدید", V_Object.DataType.Bit, 0, False, V_Object.List_View_Type.T_List_View)
    Property MarkAsNewStartDateTimeUtc As New V_Object("MarkAsNewStartDateTimeUtc", "تاریخ شروع نمایش", V_Object.DataType.DateTime, 0, False, V_Object.List_View_Type.T_List_View)
    Property MarkAsNewEndDateTimeUtc As New V_Object("MarkAsNewEndDateTimeUtc", "تاریخ اتمام نمایش", V_Object.DataType.DateTime, 0, False, V_Object.List_View_Type.T_List_View)
    Property Price As New V_Object("Price", "قیمت", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.T_List_View)
    ''' <summary>
    ''' Correlated subquery: takes the NewPrice from the SH_NewPrice_Items row for this product with
    ''' the highest ID_NewPrice, and falls back to the product's own Price through IsNull when no
    ''' such row exists. For example, rows with IDs 4 and 9 give the price from row 9.
    ''' </summary>
    Property LastPrice As New V_Object("IsNull((Select TOP 1 NewPrice From SH_NewPrice_Items" &
                                       " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & " Order By ID_NewPrice Desc),Price)", "آخرین قیمت", V_Object.DataType.Money, 10, True, V_Object.List_View_Type.T_All_View)
    Property OldPrice As New V_Object("OldPrice", "قیمت قدیم", V_Object.DataType.Money, 0, False, V_Object.List_View_Type.T_List_View)
    ''' <summary>
    ''' Uses the overload that takes a Table_Type, tying this bigint column to the P_TaxCategory
    ''' table; Code_P_Category, Code_Brand and Code_User use the same form.
    ''' </summary>
    Property Code_TaxCategory As New V_Object("Code_TaxCategory", "جدول مالیاتی", True, Table_Type.P_TaxCategory, V_Object.List_View_Type.T_List_View, True, V_Object.DataType.Bigint)
    Property Code_P_Category As New V_Object("Code_P_Category ", "دسته بندی اصلی", True, Table_Type.P_Category, V_Object.List_View_Type.T_List_View, True, V_Object.DataType.Bigint)
    ''' <summary>
    ''' Builds a lookup subquery from a fresh P_Category's caption column and table name, matching
    ''' on the same column name on both sides; it depends on Code_P_Category having been initialized
    ''' above.
    ''' </summary>
    Property Name_P_Category As New V_Object("(Select " & New P_Category().Z_Name_Caption & " From " & New P_Category().Z_Name_Table &
                                         " F2 Where " & Table_TMP & "." & Code_P_Category.DB_Name & "= F2." & Code_P_Category.DB_Name & ")",
                                             "دسته بندی", V_Object.DataType.NvarChar_or_MultiLanguage, 50, True, V_Object.List_View_Type.T_All_View)
    Property Code_Brand As New V_Object("Code_Brand", "تولیدکننده", True, Table_Type.P_Brand, V_Object.List_View_Type.T_List_View, True, V_Object.DataType.Bigint)
    ''' <summary>
    ''' Unlike the category lookup, the brand side of the match uses P_Brand's own Code_P_Brand
    ''' column name rather than Code_Brand.
    ''' </summary>
    Property Name_P_Brand As New V_Object("(Select " & New P_Brand().Z_Name_Caption & " From " & New P_Brand().Z_Name_Table &
                                         " F2 Where " & Table_TMP & "." & Code_Brand.DB_Name & "= F2." & New P_Brand().Code_P_Brand.DB_Name & ")",
                                       "برند", V_Object.DataType.NvarChar_or_MultiLanguage, 50, True, V_Object.List_View_Type.T_All_View)

    Property NotReturnable As New V_Object("NotReturnable", "غیر قابل برگشت", V_Object.DataType.Bit, 0, True, V_Object.List_View_Type.T_List_View)
    Property InventoryMethod As New V_Object("InventoryMethod", "روش مدیریت موجودی", V_Object.DataType.Fix_List, 0, True, V_Object.List_View_Type.T_List_View)
    Property OrderMinimumQuantity As New V_Object("OrderMinimumQuantity", "حداقل تعداد در سبد خرید", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.T_List_View)
    Property OrderMaximumQuantity As New V_Object("OrderMaximumQuantity", "حداکثر تعداد در سبد خرید", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.T_List_View)
    Property StockQuantity As New V_Object("StockQuantity", "موجودی دستی اول دوره", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.T_List_View)
    Property LowStockNum As New V_Object("LowStockNum", "حد سفارش کالا", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.T_List_View)
    Property LowStockActivity As New V_Object("LowStockActivity", "عملیات هنگام کسر موجودی", V_Object.DataType.Fix_List, 0, True, V_Object.List_View_Type.T_List_View)
    Property PriceDiscount As New V_Object("PriceDiscount", "جمع تخفیفات", V_Object.DataType.Money, 0, False, V_Object.List_View_Type.T_List_View)
    ''' <summary>
    ''' Stock is the sum of Input minus the sum of Output over this product's V_Quantity rows; each
    ''' sum is wrapped in isnull, so a product with no rows gets 0. For example, inputs 10 and 5
    ''' with output 3 give 12.
    ''' </summary>
    Property GET_P_Inventory As New V_Object("(Select  isnull(SUM(Input),0)- isnull(SUM(OutPut),0) from V_Quantity Where V_Quantity." & Code_Product.DB_Name & " = " & Table_TMP & "." & Code_Product.DB_Name & ")", "موجودی انبار", V_Object.DataType.Bigint,
                                             0, False, V_Object.List_View_Type.T_All_View)
    Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Fix_List, 0, True, V_Object.List_View_Type.T_List_View)
    Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.T_List_View)
    Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.T_Update)
    Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.T_List_View, False, V_Object.DataType.Bigint)
    Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.NvarChar_or_MultiLanguage, 50, True, V_Object.List_View_Type.T_List_View)


    ''' <summary>
    ''' Sets the table metadata for the base class; Z_Name_PK and Z_Name_Caption repeat the DB names
    ''' of Code_Product and Name_Product.
    ''' </summary>
    Public Sub New()
        Z_Type = Table_Type.P_Product
        Z_Caption = "محصولات"
        Z_Name_Table = "P_Product"
        Z_Name_PK = "Code_Product"
        Z_Name_Caption = "Name_Product"
        Z_Name_Form = "frm_P_Product"
        IS_Identity = False
        IS_Editable = True
        Z_Category = Category.P_Product

    End Sub
    Public Function GET_Barcode(ByVal IS_Color_Size As Byte) As String
        Return "dbo.FN_GET_Barcode(@Barcode," & IS_Color_Size & ")"
    End Function
    ''' <summary>
    ''' The parameter name is taken from Name_Product.DB_Name, so the caller's parameter must carry
    ''' that same name.
    ''' </summary>
    Public Function GET_Barcode_By_Name() As String
        Return "dbo.FN_Barcode_By_Name(@" & Name_Product.DB_Name & ")"
    End Function
    Public Function GET_P_Inventory_CS() As String
        Return "Select dbo.FN_GET_P_Inventory_CS(@Code_Product,@Code_Color,@Code_Size)"
    End Function
    ''' <summary>
    ''' The outer quotes around the IN list are added here, so List_GTN is expected without them, as
    ''' items separated by quote-comma-quote.
    ''' </summary>
    Public Function SQL_List_From_GTIN(ByVal List_GTN As String) As String
        Return "Select " & Code_Product.DB_Name & " From P_Product Where " & Gtin.DB_Name & " in ('" & Quote_GTIN_List(List_GTN) & "')"
    End Function
    ''' <summary>
    ''' Splits the list, doubles any quote left inside an item and rejoins the items. For example,
    ''' A' , 'O'Neil becomes A','O''Neil. Nothing gives an empty result, which becomes in ('').
    ''' </summary>
    Private Shared Function Quote_GTIN_List(ByVal List_GTN As String) As String
        If List_GTN Is Nothing Then Return ""
        ' The pattern allows whitespace around each comma between quoted items.
        Dim Items As String() = Regex.Split(List_GTN, "'\s*,\s*'")
        For i As Integer = 0 To Items.Length - 1
            Items(i) = Items(i).Replace("'", "''")
        Next
        Return String.Join("','", Items)
    End Function
    ''' <summary>
    ''' Splits the product's stored STR_Size list on commas and returns the matching words; an empty
    ''' result means the size is not in the allowed list. A null STR_Size is compared as an empty
    ''' string, and quotes are doubled before it goes into the N'' literal.
    ''' </summary>
    Public Function SQL_Check_STR_Size(ByVal Code_P As Long, ByVal STR_Size As String) As String
        Return "Select * FROM dbo.fn_Spliter((Select STR_Size From P_Product Where Code_Product = " & Code_P & "),',') Where Word  = N'" & If(STR_Size, "").Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Same check as SQL_Check_STR_Size, run against the STR_Color list.
    ''' </summary>
    Public Function SQL_Check_STR_Color(ByVal Code_P As Long, ByVal STR_Color As String) As String
        Return "Select * FROM dbo.fn_Spliter((Select STR_Color From P_Product Where Code_Product = " & Code_P & "),',') Where Word  = N'" & If(STR_Color, "").Replace("'", "''") & "'"
    End Function
    Public Function SQL_List_Android() As String
        Return " Select " & Code_Product.DB_Name & " as [" & Code_Product.Caption & "]
            ," & Name_Product.DB_Name & " as [" & Name_Product.Caption & "]
            ," & Name_P_Category.DB_Name & " as [" & Name_P_Category.Caption & "]
            ," & Price.DB_Name & " as [" & Price.Caption & "]
            ," & PriceDiscount.DB_Name & " as [" & PriceDiscount.Caption & "]
            ," & LastPrice.DB_Name & " as [" & LastPrice.Caption & "]
            ," & GET_P_Inventory.DB_Name & " as [" & GET_P_Inventory.Caption & "]
            ," & IS_Sizing.DB_Name & " as [" & IS_Sizing.Caption & "]
            ," & IS_Coloring.DB_Name & " as [" & IS_Coloring.Caption & "]
            ," & Gtin.DB_Name & " as [" & Gtin.Caption & "]
            ," & Date_Update.DB_Name & " as [" & Date_Update.Caption & "]
            From " & Table_TMP & " 
                Where " & Date_Update.DB_Name & " > Convert(DateTime,@" & Date_Update.DB_Name & ")
            "
    End Function
    ''' <summary>
    ''' INSERT…SELECT maps columns by position: the 39 names listed here must stay in the same order
    ''' as the 39 expressions in SQL_Form_Excell_Select, or values land in the wrong columns without
    ''' any error.
    ''' </summary>
    Public Function SQL_From_Excel(ByVal Table_N As String) As String
        Dim _SQL As String
        _SQL = "insert into P_Product(
                Code_Product,ProductTypeId,Name_Product,Name_EN,Coding,Sku,Gtin,IS_Sizing,IS_Coloring,ShowOnWebShop,ShowOnMachine,ShortDescription,FullDescription
                ,ShowOnHomePage,DisplayOrder,MarkAsNew,MarkAsNewStartDateTimeUtc,MarkAsNewEndDateTimeUtc,Price,OldPrice,Code_TaxCategory,Code_P_Category,Code_Brand,NotReturnable,InventoryMethod
                ,OrderMinimumQuantity,OrderMaximumQuantity,StockQuantity,LowStockNum,LowStockActivity,Gender,Adult,Status,Date_Create,Code_User,Date_Update,Save_Setting,STR_Color,STR_Size
                ) " & SQL_Form_Excell_Select(Table_N) & "
        "
        Return _SQL

    End Function
    Public Function SQL_Form_Excell_Select(ByVal Table_N As String) As String
        ' Reads Code_P, NAME_P, Price_P, Categury_P, Brand_P, Gender_P, Adult_P, STR_Color and
        ' STR_Size from Table_N and fills every other column with a fixed value. Code_P is reused
        ' as Sku and Gtin, and Name_Product drops hyphens and trims, so ' AB-12 ' becomes 'AB12'.
        ' Rows with Code_P at or below 0, or already present in P_Product, are skipped, so running
        ' the import again adds only new codes. Imported rows are marked with Save_Setting
        ' 'Convert'.
        Return "SELECT Distinct 
	Code_P as Code_P
	  ,0 as ProductTypeId
      ,ltrim(Rtrim(replace(NAME_P,'-',''))) as Name_Product
      ,NAME_P as Name_EN
      ,0 as Coding
      ,Code_P  as Sku
      ,Code_P  as Gtin
	  ,1 as IS_Sizing		
	  ,1 as IS_Coloring		
      ,0 as ShowOnWebShop
      ,0 as ShowOnMachine
      ,'' as ShortDescription
      ,Null as FullDescription
      ,0 as ShowOnHomePage
      ,1 as DisplayOrder
      ,0 as MarkAsNew
      ,getdate() as MarkAsNewStartDateTimeUtc
      ,getdate() as MarkAsNewEndDateTimeUtc
      ,Price_P as Price
      ,Price_P as OldPrice
      ,1 as Code_TaxCategory
	  ,Categury_P as Code_P_Category
      ,Brand_P  AS Code_Brand
      ,0 as NotReturnable
      ,0 as InventoryMethod
      ,1 as OrderMinimumQuantity
      ,1 as OrderMaximumQuantity
      ,1 as StockQuantity
      ,1 as LowStockNum
      ,0 as LowStockActivity
	  ,Gender_P as Gender
	  ,Adult_P as Adult
      ,1 as Status
      ,Getdate() as Date_Create
      ,1 as Code_User
      ,Getdate() as Date_Update
      ,'Convert' as Save_Setting
      ,STR_Color as STR_Color
      ,STR_Size as STR_Size
      FROM " & Table_N & " Where cast(Code_P as bigint)  > 0 AND cast(Code_P as bigint) Not in(Select Code_Product From P_Product )
    "
    End Function
End Class

Imports ERP.Public.EMVC

''' <summary>
''' Describes two warehouse document tables, an output header and input line items, as V_Object
''' column descriptors on MVC_Classes subclasses. Plain properties map stored columns. Interpolated
''' ones hold correlated SQL subqueries that fetch display names, counts and totals from related
''' tables, joined through the base Table_TMP alias. Each constructor sets the table name, key,
''' caption expression, form and category that the shared base logic reads. W_Input_Items also
''' builds an insert that turns imported barcodes into staged item rows.
''' </summary>
Public Class W_Output
    Inherits MVC_Classes
    Property Code_W_Output As New V_Object("Code_W_Output", "کد خروج انبار", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Both)
    Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.Varchar, 20000, False, V_Object.List_View_Type.Both)
    Property Date_W_Output As New V_Object("Date_W_Output", "تاریخ", V_Object.DataType.DateType, 0, True, V_Object.List_View_Type.Both)
    Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.List, True, V_Object.DataType.Bigint)
    ''' <summary>
    ''' Not a stored column: the subquery looks up the store name for each row's Code_Store, reusing
    ''' Code_Store.DB_Name as the join column on both sides, so it is marked NoEdit.
    ''' </summary>
    Property Name_Store As New V_Object($"(Select {New S_Store().Name_Store.DB_Name} From {New S_Store().Z_Name_Table} F2 Where {Table_TMP}.{Code_Store.DB_Name}= F2.{Code_Store.DB_Name})", "فروشگاه", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.NoEdit)
    Property Code_WareHouse As New V_Object("Code_WareHouse", "انبار", True, Table_Type.S_Warehouse, V_Object.List_View_Type.List, True, V_Object.DataType.Bigint)
    Property Name_Warehouse As New V_Object($"(Select {New S_Warehouse().Name_Warehouse.DB_Name} From {New S_Warehouse().Z_Name_Table} F2 Where {Table_TMP}.{Code_WareHouse.DB_Name}= F2.{Code_WareHouse.DB_Name})", "انبار", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.NoEdit)
    Property Code_Factor As New V_Object("Code_Factor", "شماره فاکتور", V_Object.DataType.Bigint, 0, True, V_Object.List_View_Type.Both)
    ''' <summary>
    ''' Returns a fixed text prefix joined to the code of the W_Transport row that has the same
    ''' Code_W_Output, and NULL when no transport row exists.
    ''' </summary>
    Property ID_Transport As New V_Object($"(Select 'کد ارسال : '+ ltrim({New W_Transport().Code_W_Transport.DB_Name}) From {New W_Transport().Z_Name_Table} F2 Where {Table_TMP}.{Code_W_Output.DB_Name}= F2.{Code_W_Output.DB_Name})", "وضعیت", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.NoEdit)
    Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Guid, 0, False, V_Object.List_View_Type.List)
    ''' <summary>
    ''' Counts the W_Output_Items rows that belong to this output and casts the count to Money, even
    ''' though the descriptor types it as Varchar.
    ''' </summary>
    Property Count_Items As New V_Object($"(Select Cast(Count(*) as Money) From {New W_Output_Items().Z_Name_Table} F2 Where F2.{New W_Output_Items().Code_W_Output.DB_Name} = {Table_TMP}.{New W_Output_Items().Code_W_Output.DB_Name})", "تعداد اقلام", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.NoEdit)
    ''' <summary>
    ''' Sums Num_Factor over the output's item rows, so an output with no items shows NULL rather
    ''' than zero.
    ''' </summary>
    Property Num_Items As New V_Object($"(Select Cast(Sum(Num_Factor)as Money) From {New W_Output_Items().Z_Name_Table} F2 Where F2.{New W_Output_Items().Code_W_Output.DB_Name} = {Table_TMP}.{New W_Output_Items().Code_W_Output.DB_Name})", "تعداد کل", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.NoEdit)
    Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.TinyInt, 0, True, V_Object.List_View_Type.List)
    Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.List)
    Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.List)
    Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Both, False, V_Object.DataType.Bigint)
    Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.List)

    Sub New()
        Z_Type = Table_Type.Document
        Z_Caption = "رسید خروج انبار"
        Z_Name_Table = "W_Output"
        Z_Name_PK = "Code_W_Output"
        ' The caption is an SQL expression evaluated per row, so an output with code 57 displays
        ' the fixed prefix followed by '57'.
        Z_Name_Caption = "'حواله شماره ' + Ltrim(Code_W_Output)"
        Z_Name_Form = "frm_W_Output"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.Document_Input_And_Output
    End Sub
End Class

''' <summary>
''' One input-receipt line, tied to its header through Code_W_Input and staged in a separate TMP
''' table during import.
''' </summary>
Public Class W_Input_Items
    Inherits MVC_Classes
    Property ID_Input As New V_Object("ID_Input", "کد", V_Object.DataType.Bigint, 0, True, V_Object.List_View_Type.Both)
    Property Code_W_Input As New V_Object("Code_W_Input", "کد رسید", True, Table_Type.W_Input, V_Object.List_View_Type.List, True, V_Object.DataType.Bigint)
    Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.Both, True, V_Object.DataType.Bigint)
    Property Name_Product As New V_Object($"(Select {New P_Product().Name_Product.DB_Name} From {New P_Product().Z_Name_Table} F2 Where {Table_TMP}.{Code_Product.DB_Name}= F2.{Code_Product.DB_Name})", "نام محصول", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.NoEdit)
    Property Num_Factor As New V_Object("Num_Factor", "تعداد در فاکتور", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Both)
    Property Num_Recive As New V_Object("Num_Recive", "تعداد تحویلی", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Both)
    Property Serial As New V_Object("Serial", "سریال محصول", V_Object.DataType.Varchar, 50, False, V_Object.List_View_Type.Both)
    Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.List)
    Property Name_P_Color As New V_Object($"(Select {New P_Color().SN_Color.DB_Name} + ':' + {New P_Color().Name_P_Color.DB_Name} From {New P_Color().Z_Name_Table} F2 Where {Table_TMP}.{Code_P_Color.DB_Name}= F2.{Code_P_Color.DB_Name})", "رنگ", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.NoEdit)
    Property Code_Size As New V_Object("Code_Size", "سایز", V_Object.DataType.SmallInt, 0, False, V_Object.List_View_Type.Both)
    Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Guid, 0, False, V_Object.List_View_Type.List)

    Sub New()
        Z_Name_Table = "W_Input_Items"
        Z_Type = Table_Type.Document_Item
        Z_Caption = "اقلام ورود انبار"
        Z_Name_PK = "ID_Input"
        Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_W_Input)"
        Z_Name_Form = "frm_W_Input"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.Document_Input_And_Output
        ' Names the staging table that the insert from SQL_From_Excel fills.
        Z_Name_TMP = "W_Input_Items_TMP"
    End Sub
    Function SQL_From_Excel(ByVal Table_N As String, ByVal Barcode_N As String, ByVal Num_Faktor_N As String) As String

        ' Barcodes are parsed by length. For 15 characters the product is characters 1-11, the
        ' colour serial characters 12-13 and the size the last two. Otherwise, for example with 13
        ' characters, the product is characters 1-8, the colour characters 9-11 and the size
        ' characters 12-13. Rows whose product prefix is not a P_Product GTIN are skipped. The
        ' insert has no column list, so values land in the TMP columns by position. The quantity
        ' fills both Num_Factor and Num_Recive.
        Dim SQL As String = $"Insert into W_Input_Items_TMP 
        SELECT @Code_Data
        ,Left({Barcode_N},Case Len({Barcode_N}) When 15 then 11 else 8 end) as Code_Product 
        ,{Num_Faktor_N}
        ,{Num_Faktor_N} as Num_Recive
        ,{Barcode_N} as Serial
        ,(Select Top 1 Code_P_Color From P_Color Where SN_Color =LEFT(RIGHT({Barcode_N},(Case Len({Barcode_N}) When 15 then 4 else 5 end)),Case Len({Barcode_N}) When 15 then 2 else 3 end)) as Code_P_Color
        ,RIGHT({Barcode_N},2) as Code_Size 
        ,Getdate()
        ,@NEWID_Faktor
        FROM {Table_N}
        Where Left({Barcode_N},Case Len({Barcode_N}) When 15 then 11 else 8 end) in (Select GTIN From P_Product)
        "
        ' Only builds the statement; executing it and supplying both parameters is left to the
        ' caller.
        Return SQL
    End Function


End Class

''' <summary>
''' Three models that each inherit MVC_Classes and describe one table: a transport document, the
''' carrier lookup it refers to, and the items of a warehouse output. Each property is a V_Object
''' that holds a column's database name, caption, data type, size and list-view mode. Each
''' constructor sets the table name, primary key, caption expression, form name and category. Lookup
''' names are read-only subqueries that correlate with the row through Table_TMP. The items model
''' also builds SQL that fills its temporary table from other item tables or from an imported table.
''' </summary>
Public Class W_Transport
    Inherits MVC_Classes
    Public Property Code_W_Transport As New V_Object("Code_W_Transport", "کد ارسال به فروشگاه", V_Object.DataType.Number, 0, True, V_Object.List_View_Type.Show)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.Text, 20000, False, V_Object.List_View_Type.Hide)
    Public Property Date_W_Transport As New V_Object("Date_W_Transport", "تاریخ", V_Object.DataType.Date_Time, 0, True, V_Object.List_View_Type.Show)
    Public Property CodeClearance As New V_Object("CodeClearance", "شماره بارنامه", V_Object.DataType.Text, 15, False, V_Object.List_View_Type.Hide)
    Public Property Code_W_Output As New V_Object("Code_W_Output", "کد حواله خروج", True, Table_Type.W_Output, V_Object.List_View_Type.Show, True, 19)
    Public Property Code_W_Transporter As New V_Object("Code_W_Transporter", "کد باربری", True, Table_Type.W_Transporter, V_Object.List_View_Type.Hide, True, 19)
    ''' <summary>
    ''' The database name of this column is a correlated subquery. It takes the column and table
    ''' names from a new W_Transporter and matches alias F2 against Table_TMP on the carrier code.
    ''' VB runs property initializers in declaration order, so Code_W_Transporter must be declared
    ''' above this line, or its DB_Name would be read from Nothing.
    ''' </summary>
    Public Property Name_W_Transporter As New V_Object("(Select " & New W_Transporter().Name_W_Transporter.DB_Name & " From " & New W_Transporter().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_W_Transporter.DB_Name & "= F2." & Code_W_Transporter.DB_Name & ")",
                                                        "باربری", V_Object.DataType.Text, 50, True, V_Object.List_View_Type.Add_Item_Full)
    Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Hide, True, 19)
    Public Property Status As New V_Object("Status", "وضعیت", 7, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", 12, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", 12, 0, True, V_Object.List_View_Type.Hide)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, 19)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Text, 50, True, V_Object.List_View_Type.Hide)


    Sub New()
        Me.Z_Type = [Public].EMVC.Table_Type.frm_W_Transport
        Me.Z_Caption = "حواله ارسال به فروشگاه"
        Me.Z_Name_Table = "W_Transport"
        Me.Z_Name_PK = "Code_W_Transport"
        ' Z_Name_Caption is a SQL expression: a text prefix joined to Ltrim of the numeric code.
        ' W_Transporter instead uses a plain column as its caption.
        Me.Z_Name_Caption = "'حواله شماره ' + Ltrim(Code_W_Transport)"
        Me.Z_Name_Form = "frm_W_Transport"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = [Public].EMVC.Category.Logistics
    End Sub
End Class
''' <summary>
''' Carrier lookup table. W_Transport stores its key and reads Name_W_Transporter and Z_Name_Table
''' from it to build its name subquery.
''' </summary>
Public Class W_Transporter
    Inherits MVC_Classes
    Public Property Code_W_Transporter As New V_Object("Code_W_Transporter", "کد باربری", V_Object.DataType.Number, 0, True, V_Object.List_View_Type.Show)
    Public Property Name_W_Transporter As New V_Object("Name_W_Transporter", "نام باربری", V_Object.DataType.Text, 100, True, V_Object.List_View_Type.Show)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.Text, 20000, False, V_Object.List_View_Type.Hide)
    Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Hide, True, 19)
    Public Property Status As New V_Object("Status", "وضعیت", 7, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", 12, 0, True, V_Object.List_View_Type.Hide)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", 12, 0, True, V_Object.List_View_Type.Hide)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Hide, False, 19)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Text, 50, True, V_Object.List_View_Type.Hide)


    Sub New()
        Me.Z_Type = [Public].EMVC.Table_Type.frm_W_Transporter
        Me.Z_Caption = "باربری"
        Me.Z_Name_Table = "W_Transporter"
        Me.Z_Name_PK = "Code_W_Transporter"
        Me.Z_Name_Caption = "Name_W_Transporter"
        Me.Z_Name_Form = "frm_W_Transporter"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = [Public].EMVC.Category.Logistics
    End Sub
End Class
''' <summary>
''' Item rows of a warehouse output, keyed by ID_Output and linked to W_Output through
''' Code_W_Output.
''' </summary>
Public Class W_Output_Items
    Inherits MVC_Classes
    Public Property ID_Output As New V_Object("ID_Output", "کد", 19, 0, True, V_Object.List_View_Type.Show)
    Public Property Code_W_Output As New V_Object("Code_W_Output", "کد رسید", True, Table_Type.W_Output, V_Object.List_View_Type.Hide, True, 19)
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.Hide, True, 19)
    ''' <summary>
    ''' Same correlated-subquery pattern as the carrier name, keyed on Code_Product, so Code_Product
    ''' must be initialized first.
    ''' </summary>
    Public Property Name_Product As New V_Object("(Select " & New P_Product().Name_Product.DB_Name & " From " & New P_Product().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & ")",
                                                "نام محصول", V_Object.DataType.Text, 50, True, V_Object.List_View_Type.Add_Item_Full)
    Public Property Num_Factor As New V_Object("Num_Factor", "تعداد در فاکتور", V_Object.DataType.Number, 0, True, V_Object.List_View_Type.Show)
    Public Property Serial As New V_Object("Serial", "سریال محصول", V_Object.DataType.Text, 50, False, V_Object.List_View_Type.Show)
    Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Number, 0, False, V_Object.List_View_Type.Hide)
    ''' <summary>
    ''' Displays the color as SN_Color, a colon, then Name_P_Color. The result is NULL when
    ''' Code_P_Color has no match.
    ''' </summary>
    Public Property Name_P_Color As New V_Object("(Select " & New P_Color().SN_Color.DB_Name & " + ':' + " & New P_Color().Name_P_Color.DB_Name & " From " & New P_Color().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_P_Color.DB_Name & "= F2." & Code_P_Color.DB_Name & ")",
                                            "رنگ", V_Object.DataType.Text, 50, True, V_Object.List_View_Type.Add_Item_Full)
    Public Property Code_Size As New V_Object("Code_Size", "سایز", 2, 0, False, V_Object.List_View_Type.Show)
    Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Guid, 0, False, V_Object.List_View_Type.Hide)

    Public Function PR_W_Input_To_Output() As Object
        Return "insert Into " + Me.Z_Name_TMP + " (Code_W_Output,Code_Product,Num_Factor,Serial,Code_P_Color,Code_Size,NEWID_Faktor) 
            Select 0,Code_Product,Num_Recive,Serial,Code_P_Color,Code_Size,@NEWID_Faktor From W_Input_Items Where Code_W_Input = @STID"
    End Function
    Public Function PR_W_Return_To_Output() As Object
        Return "insert Into " + Me.Z_Name_TMP + " (Code_W_Output,Code_Product,Num_Factor,Serial,Code_P_Color,Code_Size,NEWID_Faktor) 
            Select 0,Code_Product,Num_Recive,Serial,Code_P_Color,Code_Size,@NEWID_Faktor From W_Return_Items Where Code_W_Return = @STID"
    End Function
    Public Function SQL_From_Excel(Table_N As String, Barcode_N As String, Num_Faktor_N As String) As String
        ' Barcode parsing depends on length. For a 15-character code, the product is characters
        ' 1–11, the color serial is characters 12–13 (first 2 of the last 4), and the size is
        ' characters 14–15. For a 13-character code, the product is characters 1–8, the color
        ' serial is characters 9–11 (first 3 of the last 5), and the size is characters 12–13.
        ' Rows whose product prefix is not a P_Product.GTIN are skipped. An unknown color serial
        ' gives a NULL color.
        Dim SQL = String.Format("Insert into W_Output_Items_TMP 
        SELECT @Code_Data
        ,Left({0},Case Len({1}) When 15 then 11 else 8 end) as Code_Product 
        ,{2}
        ,{3} as Num_Recive
        ,{4} as Serial
        ,(Select Top 1 Code_P_Color From P_Color Where SN_Color =LEFT(RIGHT({5},(Case Len({6}) When 15 then 4 else 5 end)),Case Len({7}) When 15 then 2 else 3 end)) as Code_P_Color
        ,RIGHT({8},2) as Code_Size 
        ,Getdate()
        ,@NEWID_Faktor
        FROM {9}
        Where Left({10},Case Len({11}) When 15 then 11 else 8 end) in (Select GTIN From P_Product)
        ", Barcode_N, Barcode_N, Num_Faktor_N, Num_Faktor_N, Barcode_N, Barcode_N, Barcode_N, Barcode_N, Barcode_N, Table_N, Barcode_N, Barcode_N)
        Return SQL
    End Function
    Sub New()
        Me.Z_Name_Table = "W_Output_Items"
        Me.Z_Type = [Public].EMVC.Table_Type.frm_W_Output_Items
        Me.Z_Caption = "اقلام خروج انبار"
        Me.Z_Name_PK = "ID_Output"
        Me.Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_W_Output)"
        ' The items point to frm_W_Output rather than a form of their own.
        Me.Z_Name_Form = "frm_W_Output"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = [Public].EMVC.Category.Logistics
        ' PR_W_Input_To_Output and PR_W_Return_To_Output read this temp-table name, so it must be
        ' set before either one is called.
        Me.Z_Name_TMP = "W_Output_Items_TMP"
    End Sub
End Class

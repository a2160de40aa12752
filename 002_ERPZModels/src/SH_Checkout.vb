' Two data models describe tables for a record-driven form framework: bank deposits and cashier
' checkouts. Each class inherits MVC_Classes and declares one V_Object per column, giving the
' column name, a display caption, a data type, a size and a list-view type; foreign-key columns
' also name the referenced Table_Type. Each constructor then sets the table-level metadata: type,
' table name, primary key, caption expression, form name and flags. SH_Checkout also returns SQL
' command text for stored procedures and a scalar function, which callers run with their own
' parameter values.
Imports ERP.Public.EMVC

''' <summary>
''' Model for the SH_DepositBank table, which records an amount deposited into a bank with a slip
''' number and date.
''' </summary>
Public Class SH_DepositBank
    Inherits MVC_Classes
    ''' <summary>
    ''' Its column name matches Z_Name_PK, and the constructor sets IS_Identity to True, so this key
    ''' is never typed in by the user.
    ''' </summary>
    Public Property Code_DepositBank As New ERP.Public.EMVC.V_Object("Code_DepositBank", "کد واریز به بانک", V_Object.DataType.INT, 0, True, V_Object.List_View_Type.All)
    ''' <summary>
    ''' This constructor overload takes the referenced Table_Type (S_Bank), which links the column
    ''' to the bank table; INT_FK marks it as a foreign key.
    ''' </summary>
    Public Property Code_Bank As New ERP.Public.EMVC.V_Object("Code_Bank", "کد بانک", True, Table_Type.S_Bank, V_Object.List_View_Type.All, True, V_Object.DataType.INT_FK)
    Public Property Date_SH_DepositBank As New ERP.Public.EMVC.V_Object("Date_SH_DepositBank", "تاریخ", V_Object.DataType.DateTimeSh, 0, True, V_Object.List_View_Type.All)
    Public Property Price_Cash As New ERP.Public.EMVC.V_Object("Price_Cash", "مبلغ واریزی", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property FishNum As New ERP.Public.EMVC.V_Object("FishNum", "شماره فیش", V_Object.DataType.NVARCHAR, 10, True, V_Object.List_View_Type.All)
    Public Property ShortDescription As New ERP.Public.EMVC.V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.NVARCHAR, 20000, False, V_Object.List_View_Type.Form)
    Public Property Status As New ERP.Public.EMVC.V_Object("Status", "وضعیت", V_Object.DataType.BIT, 0, True, V_Object.List_View_Type.Form)
    Public Property Date_Create As New ERP.Public.EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Form)
    Public Property Date_Update As New ERP.Public.EMVC.V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Form)
    Public Property Code_User As New ERP.Public.EMVC.V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Form, False, V_Object.DataType.INT_FK)
    Public Property Save_Setting As New ERP.Public.EMVC.V_Object("Save_Setting", "Save_Setting", V_Object.DataType.NVARCHAR, 50, True, V_Object.List_View_Type.Form)

    Public Property Code_Store As New ERP.Public.EMVC.V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Form, True, V_Object.DataType.INT_FK)
    ''' <summary>
    ''' The column is a correlated subquery, not a stored field; it is listed as CustomQ. Property
    ''' initializers run in declaration order, so Code_Store must stay declared above this line,
    ''' because Code_Store.DB_Name is read here. Placeholder {3} is used twice, so the same
    ''' store-key column is matched on the outer alias Table_TMP and on the inner alias F2.
    ''' </summary>
    Public Property Name_Store As New ERP.Public.EMVC.V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.NVARCHAR, 50, True, V_Object.List_View_Type.CustomQ)

    Public Sub New()
        MyBase.New()
        Z_Type = ERP.Public.EMVC.Table_Type.Z_SH_DepositBank
        Z_Caption = "واریز به بانک"
        Z_Name_Table = "SH_DepositBank"
        ' The caption expression on the next line is SQL text built from this key column. For key
        ' 7, Ltrim turns the number into text and joins it after the quoted caption literal.
        Z_Name_PK = "Code_DepositBank"
        '-----------------------------------
        Z_Name_Caption = "'واریز به بانک شماره ' + Ltrim(Code_DepositBank)"
        Z_Name_Form = "frm_SH_DepositBank"
        IS_Identity = True
        IS_Editable = False
        IS_Print = True
        Z_Category = ERP.Public.EMVC.Category.Sell
        'END---------------------------------
    End Sub

End Class
''' <summary>
''' Model for the SH_Checkout table, which settles a cashier's takings split into cash, returned,
''' POS and other amounts, plus a total.
''' </summary>
Public Class SH_Checkout
    Inherits MVC_Classes
    Public Property Code_Checkout As New ERP.Public.EMVC.V_Object("Code_Checkout", "کد رسید پرداخت", V_Object.DataType.INT, 0, True, V_Object.List_View_Type.All)
    Public Property Code_Cashier As New ERP.Public.EMVC.V_Object("Code_Cashier", "کد صندوق", True, Table_Type.S_Cashier, V_Object.List_View_Type.All, True, V_Object.DataType.INT_FK)
    Public Property Date_SH_Checkout As New ERP.Public.EMVC.V_Object("Date_SH_Checkout", "تاریخ", V_Object.DataType.DateTimeSh, 0, True, V_Object.List_View_Type.All)
    Public Property Price_Cash As New ERP.Public.EMVC.V_Object("Price_Cash", "مبلغ نقدی", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property Price_Return As New ERP.Public.EMVC.V_Object("Price_Return", "مبلغ برگشتی", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property Price_POS As New ERP.Public.EMVC.V_Object("Price_POS", "مبلغ POS", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property Price_Other As New ERP.Public.EMVC.V_Object("Price_Other", "سایر", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property Price_SUM As New ERP.Public.EMVC.V_Object("Price_SUM", "مبلغ کل", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property ShortDescription As New ERP.Public.EMVC.V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.NVARCHAR, 20000, False, V_Object.List_View_Type.Form)
    Public Property Status As New ERP.Public.EMVC.V_Object("Status", "وضعیت", V_Object.DataType.BIT, 0, True, V_Object.List_View_Type.Form)
    Public Property Date_Create As New ERP.Public.EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Form)
    Public Property Date_Update As New ERP.Public.EMVC.V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.All)
    Public Property Code_User As New ERP.Public.EMVC.V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Form, False, V_Object.DataType.INT_FK)
    Public Property Save_Setting As New ERP.Public.EMVC.V_Object("Save_Setting", "Save_Setting", V_Object.DataType.NVARCHAR, 50, True, V_Object.List_View_Type.Form)

    Public Property Price_Naghd As New ERP.Public.EMVC.V_Object("Price_Naghd", "مبلغ صندوق", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property Price_Kasr As New ERP.Public.EMVC.V_Object("Price_Kasr", "مبلغ کسری صندوق", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)
    Public Property Price_Ezafe As New ERP.Public.EMVC.V_Object("Price_Ezafe", "مبلغ اضافات صندوق", V_Object.DataType.MONEY, 0, True, V_Object.List_View_Type.All)


    Public Property Code_Store As New ERP.Public.EMVC.V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Form, True, V_Object.DataType.INT_FK)
    ''' <summary>
    ''' Same subquery as SH_DepositBank.Name_Store, and it also depends on Code_Store being declared
    ''' first.
    ''' </summary>
    Public Property Name_Store As New ERP.Public.EMVC.V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.NVARCHAR, 50, True, V_Object.List_View_Type.CustomQ)
    Public Sub New()
        MyBase.New()
        Z_Type = ERP.Public.EMVC.Table_Type.Z_SH_Checkout
        Z_Caption = "تسویه حساب صندوق"
        Z_Name_Table = "SH_Checkout"
        ' IS_Editable is False and IS_Identity is True, so the key comes from the database.
        Z_Name_PK = "Code_Checkout"
        '-----------------------------------
        Z_Name_Caption = "'تسویه شماره ' + Ltrim(Code_Checkout)"
        Z_Name_Form = "frm_SH_Checkout"
        IS_Identity = True
        IS_Editable = False
        IS_Print = True
        Z_Category = ERP.Public.EMVC.Category.Sell
        'END---------------------------------
    End Sub
    Public Function PR_Checkout() As String
        Return "PR_Checkout @Code_Cashier,@Date_Checkout"
    End Function
    ''' <summary>
    ''' Save call with nine positional parameters. Adding a parameter to the procedure means
    ''' inserting it here at the matching position and binding it in the caller.
    ''' </summary>
    Public Function PR_Checkout_Save() As String
        Return "PR_Checkout_Save @Code_Cashier,@Date_SH_Checkout,@ShortDescription,@Code_User,@Save_Setting,@Code_Store,@Price_Kasr,@Price_Ezafe,@Price_Naghd"
    End Function
    ''' <summary>
    ''' The key is formatted straight into the SQL text, not passed as a parameter. A whole number
    ''' such as 15 gives Select dbo.FN_SMS_Send_Checkout(15).
    ''' </summary>
    Public Function SQL_SMS_Send(ByVal Code_Checkout As Double) As String
        Return String.Format("Select dbo.FN_SMS_Send_Checkout({0})", Code_Checkout)
    End Function
End Class

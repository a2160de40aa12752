' Describes the customer table as a set of V_Object column descriptors, one per property, and the
' constructor sets table-level metadata such as table name, primary key, caption expression and
' form name. Most descriptors map a stored column, but GET_OrderTotal, GET_Debt and Name_Store
' carry SQL subquery text instead. Property initializers run in declaration order before the
' constructor body, so a descriptor that reads another descriptor's DB_Name must stay below the
' one it reads.
Imports ERP.Public.EMVC

Public Class S_Customer
    Inherits MVC_Classes
    ''' <summary>
    ''' Primary key column, matching Z_Name_PK in the constructor. Its DB_Name is spliced into the
    ''' correlated subqueries of GET_OrderTotal and GET_Debt, so it must be declared above them or
    ''' their initializers would read Nothing.
    ''' </summary>
    Public Property Code_Customer() As V_Object = New V_Object("Code_Customer", "کد مشتری", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.First_Column)
    Public Property CustomerNEWID() As V_Object = New V_Object("CustomerNEWID", "CustomerNEWID", V_Object.DataType.UniqueIdentifier, 50, True)


    '===========================================================
    Public Property Gender() As V_Object = New V_Object("Gender", "جنسیت", V_Object.DataType.bit, 1, True)
    Public Property FirstName() As V_Object = New V_Object("FirstName", "نام مشتری", V_Object.DataType.Str, 50, True)
    Public Property LastName() As V_Object = New V_Object("LastName", "نام خانوادگی", V_Object.DataType.Str, 50, False, V_Object.List_View_Type.First_Column)
    Public Property BirthDay() As V_Object = New V_Object("BirthDay", "تاریخ تولد", V_Object.DataType.Date_Shamsi, 10, False)
    Public Property PriceType() As V_Object = New V_Object("PriceType", "نوع قیمت کالا", V_Object.DataType.Money, 0, False)
    Public Property PriceCredit() As V_Object = New V_Object("PriceCredit", "اعتبار مشتری", V_Object.DataType.Money, 0, False)
    Public Property Code_Picture() As V_Object = New V_Object("Code_Picture", "تصویر", False, 102)
    '===========================================================
    Public Property Tel() As V_Object = New V_Object("Tel", "تلفن", V_Object.DataType.Str_Tel, 11, False, V_Object.List_View_Type.First_Column)
    ''' <summary>
    ''' Must stay above GET_OrderTotal, which matches customer turnover rows on this mobile column
    ''' rather than on the customer code.
    ''' </summary>
    Public Property Mobile() As V_Object = New V_Object("Mobile", "همراه", V_Object.DataType.Str_Number, 11, False, V_Object.List_View_Type.First_Column)
    Public Property SocialNetwork() As V_Object = New V_Object("SocialNetwork", "تلگرام", V_Object.DataType.Str_Number, 11, False)
    Public Property Code_S_City() As V_Object = New V_Object("Code_S_City", "کد شهر", False, Table_Type.S_City, , False)
    Public Property ADD_Customer() As V_Object = New V_Object("ADD_Customer", "آدرس", V_Object.DataType.Str, 150, False)
    Public Property Email_Customer() As V_Object = New V_Object("Email_Customer", "آدرس ایمیل", V_Object.DataType.Str, 50, False)
    Public Property Site_Customer() As V_Object = New V_Object("Site_Customer", "آدرس سایت", V_Object.DataType.Str, 50, False)
    Public Property PostalCode() As V_Object = New V_Object("PostalCode", "کد پستی", V_Object.DataType.BigInt, 12, False)
    '===========================================================
    Public Property NationalCode() As V_Object = New V_Object("NationalCode", "کد ملی", V_Object.DataType.BigInt, 10, False)
    Public Property RegistrationCo() As V_Object = New V_Object("RegistrationCo", "شماره ثبت", V_Object.DataType.BigInt, 10, False)
    Public Property EconomicalNumber() As V_Object = New V_Object("EconomicalNumber", "شماره اقتصادی", V_Object.DataType.BigInt, 10, False)
    Public Property Description() As V_Object = New V_Object("Description", "توضیحات", V_Object.DataType.Str, 20000, False)
    '===========================================================
    Public Property Code_Customer_Reagent() As V_Object = New V_Object("Code_Customer_Reagent", "معرف", False, Table_Type.S_Customer, , False)
    Public Property Code_Campaign() As V_Object = New V_Object("Code_Campaign", "کمپین جذب", False, Table_Type.S_Campaign, , False)
    '===========================================================
    Public Property GET_OrderTotal() As V_Object = New V_Object("(Select isnull(SUM(OrderTotal),0) From SH_Order Where SH_Order." & Code_Customer.DB_Name & " = S_Customer." & Code_Customer.DB_Name & ") " & _
                                                                "+ (Select ISNULL(SUM(Price_Turnover),0) FROM S_Customer_Turnover Where S_Customer_Turnover." & Mobile.DB_Name & " = S_Customer." & Mobile.DB_Name & ") " _
                                                                , "مبلغ کل خرید", V_Object.DataType.Money, 0, False, V_Object.List_View_Type.Calculated)
    ''' <summary>
    ''' GET_OrderTotal above adds the customer's SH_Order totals to the S_Customer_Turnover amounts
    ''' matched by mobile number. For example, orders of 100 and 250 plus turnover of 50 give 400.
    ''' This debt value sums each order's total minus its cash, POS and discount-card amounts, so an
    ''' order of 500 with 200, 100 and 50 leaves 150. ISNULL makes a customer with no matching rows
    ''' show 0 instead of NULL.
    ''' </summary>
    Public Property GET_Debt() As V_Object = New V_Object("(Select isnull(SUM(OrderTotal-(PaymentCash+PaymentPOS+DiscountCard)),0) From SH_Order Where SH_Order." & Code_Customer.DB_Name & " = S_Customer." & Code_Customer.DB_Name & ")" _
                                                          , "مانده حساب", V_Object.DataType.Money, 0, False, V_Object.List_View_Type.Calculated)

    '===========================================================
    Public Property ActivationCode() As V_Object = New V_Object("ActivationCode", "کد فعالسازی", V_Object.DataType.Int, 0, False)
    Public Property Code_Store() As V_Object = New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, , True)
    ''' <summary>
    ''' Builds a correlated subquery that looks up the store name in the S_Store table under alias
    ''' F2, joined on Code_Store against the outer alias Table_TMP. Two S_Store instances are
    ''' created here only to read their column and table names. Code_Store must be declared above
    ''' this line.
    ''' </summary>
    Public Property Name_Store() As V_Object = New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Store().Name_Store.DB_Name, New S_Store().Z_Name_Table, Table_TMP, Code_Store.DB_Name), "فروشگاه", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.Sub_Query)
    Public Property Status() As V_Object = New V_Object("Status", "وضعیت", V_Object.DataType.bit, 0, True)
    Public Property Date_Create() As V_Object = New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True)
    Public Property Date_Update() As V_Object = New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True)
    Public Property Code_User() As V_Object = New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, , False)
    Public Property Save_Setting() As V_Object = New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Str, 50, True)

    Public Sub New()
        Me.Z_Type = Table_Type.Form_Registered
        Me.Z_Caption = "مشتریان"
        Me.Z_Name_Table = "S_Customer"
        Me.Z_Name_PK = "Code_Customer"
        ' This is an SQL expression rather than a column name, so the record caption is the first
        ' and last name joined by a space.
        Me.Z_Name_Caption = "FirstName + ' ' + LastName"
        Me.Z_Name_Form = "frm_S_Customer"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = Category.Define
    End Sub


End Class

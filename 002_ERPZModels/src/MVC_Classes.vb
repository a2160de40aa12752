''' <summary>
''' Describes the application's table models. The Category enum sorts tables into three area codes.
''' Table_Type gives every table or view a numeric code. Get_Category turns a category into its
''' display caption. Model classes inherit this class and fill its type, category and naming fields
''' in their constructors. Both enums add alias names that reuse existing values, so the different
''' names the models use compare equal to the same group or table.
''' </summary>
Public Class MVC_Classes
    Inherits ERP.Public.EMVC

    ''' <summary>
    ''' The values 140 and 0 equal Table_Type.D_Discount and Table_Type.xNot, and 101 equals
    ''' Table_Type.S_Store.
    ''' </summary>
    Enum Noe_Child
        SL_Madrak = 101
        D_Discount = 140
        Child = 0
    End Enum
    ''' <summary>
    ''' Only three real groups exist: 10, 11 and 12. Other = 0 falls outside them, so Get_Category
    ''' gives it the default caption.
    ''' </summary>
    Enum Category
        Setting = 10
        Anbar = 11
        SHOP = 12
        ' Other names the table models use for the groups above
        Accounting_financial = Setting
        C0010_S_Setting_Store = Setting
        Constants = Setting
        Operation = Setting
        FACTORY_Category = Setting
        Define = SHOP
        N0012_Customer_Total = SHOP
        ChangePrice = SHOP
        SH = SHOP
        Sales = SHOP
        sale = SHOP
        _SH_Factors = SHOP
        Sales_Transactions = SHOP
        World_Do = SHOP
        Document_Input_And_Output = Anbar
        ICT = Anbar
        P_Product = Anbar
        Report = Anbar
        Warehouse = Anbar
        Other = 0
    End Enum
    ''' <summary>
    ''' Codes are grouped by area in numbered blocks, as the inline comments mark. A new table needs
    ''' an unused number inside its block, because a reused number silently turns the new name into
    ''' an alias.
    ''' </summary>
    Public Enum Table_Type
        xNot = 0
        'Setting 100
        S_User_Setting = 100
        S_Store = 101
        S_Picture = 102
        S_Country = 103
        S_City = 104
        S_Warehouse = 105
        S_Customer = 106
        S_Campaign = 107
        S_Sync_Center = 108
        S_Customer_Notes = 109
        S_Notification = 110
        S_Version = 111
        EMP_Employe = 112
        S_DiscountFaulty = 113
        S_Bank = 114
        S_Footer = 115
        S_Customer_Turnover = 116
        S_Setting_Shop = 117
        S_User_Log = 118
        S_Sync_Errors = 119
        S_Sync_OK = 120
        'Product 130
        P_Product = 130
        P_Attribute = 131
        P_AttOption = 132
        P_TaxCategory = 133
        P_Brand = 134
        P_Category = 135
        P_Discount = 136
        P_Color = 137

        'Discount 140
        D_Discount = 140
        D_Discount_Sub = 141
        D_Discount_Step = 142


        W_Provider = 150
        W_Input = 151
        W_Input_Items = 152
        W_Output = 153
        W_Output_Items = 154
        W_Transporter = 155
        W_Transport = 156

        WS_Input = 157
        WS_Input_Items = 158
        W_Return = 159
        W_Return_Items = 160
        W_RequestPrice = 161
        W_RequestPrice_Items = 162

        'SMS 170
        SMS_List_Send = 170
        SMS_Send_OK = 171

        'shop 200
        S_POS = 205
        SH_Payment_Pos = 206
        SH_Order = 207

        SH_Order_Items = 208
        SH_Payment_BON = 209
        SH_Checkout = 210
        S_Cashier = 211
        SH_Order_Return = 212
        SH_Order_Change = 213
        SH_Order_Faulty = 214
        SH_NewPrice = 215

        SH_Balance = 216
        SH_Order_Items_TMP = 217

        SH_DepositBank = 218
        SH_Stock_Taking = 219
        SH_Stock_Taking_Items = 220


        SH_NewPrice_Items = 221

        'View 230
        V_IN_Out = 230
        V_Mojodi = 231
        V_P_Sum = 232
        V_IN_Out_Center = 233
        V_IN_Out_Center_List = 234
        ' Other names the table models use for the types above
        S_User = 100
        Form_Registered = 106
        S_Notification_F = 110
        N0116_S_Customer_Turnover = 116
        z_User_Log = 118
        z_sync_Error = 119
        z_sync_OK = 120
        Document_Item = 152
        Document = 153
        WS_Input_F = 157
        _Fact = 206
        SH_Invoice_Detailes = 208
    End Enum

    ''' <summary>
    ''' Aliases carry their group's value. So Get_Category(Category.Report) passes 11, matches
    ''' Category.Anbar and returns that caption.
    ''' </summary>
    Public Function Get_Category(_Category As Category) As String
        Select Case _Category
            Case Category.Anbar
                Return "انبارداری"
            Case Category.Setting
                Return "تنظیمات"
            Case Category.SHOP
                Return "فروشگاه"
            ' Other (0), and any number outside 10 to 12, lands here and gets the uncategorised
            ' caption.
            Case Else
                Return "بدون دسته بندی"
        End Select
    End Function
End Class

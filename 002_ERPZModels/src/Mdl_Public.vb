Imports ERP.Public
Public Module Mdl_Public

    ''' <summary>
    ''' Factory that turns a Table_Type value into a new instance of the matching model class, so
    ''' callers can read its table name, captions and columns without naming the class. Each call
    ''' builds a fresh object and touches no database. The result is typed EMVC, so class-specific
    ''' members such as SQL_Insert_Product are not visible through it.
    ''' </summary>
    Function Load_Class(ByVal Noe_Table As MVC_Classes.Table_Type) As EMVC
        Dim EM As EMVC = New EMVC
        ' A new Table_Type value needs a matching Case here. Without one it falls into Case Else
        ' and callers get Nothing.
        Select Case Noe_Table
            ' Each branch constructs the class named exactly like its Table_Type member, except
            ' for SH_Order_Items_TMP. Every member appears only once, so branch order does not
            ' affect the result.
            Case MVC_Classes.Table_Type.S_Setting_Shop
                EM = New S_Setting_Shop
            Case MVC_Classes.Table_Type.S_User_Setting
                EM = New S_User_Setting
            Case MVC_Classes.Table_Type.S_Country
                EM = New S_Country
            Case MVC_Classes.Table_Type.S_City
                EM = New S_City
            Case MVC_Classes.Table_Type.S_Store
                EM = New S_Store
            Case MVC_Classes.Table_Type.S_Customer
                EM = New S_Customer
            Case MVC_Classes.Table_Type.S_Customer_Notes
                EM = New S_Customer_Notes
            Case MVC_Classes.Table_Type.S_Customer_Turnover
                EM = New S_Customer_Turnover
            Case MVC_Classes.Table_Type.S_Campaign
                EM = New S_Campaign
            Case MVC_Classes.Table_Type.S_Warehouse
                EM = New S_Warehouse
            Case MVC_Classes.Table_Type.S_Sync_Center
                EM = New S_Sync_Center
            Case MVC_Classes.Table_Type.S_Version
                EM = New S_Version
            Case MVC_Classes.Table_Type.EMP_Employe
                EM = New EMP_Employe
            Case MVC_Classes.Table_Type.S_DiscountFaulty
                EM = New S_DiscountFaulty
            Case MVC_Classes.Table_Type.S_Bank
                EM = New S_Bank
            Case MVC_Classes.Table_Type.S_POS
                EM = New S_POS
            Case MVC_Classes.Table_Type.S_Picture
                EM = New S_Picture
            Case MVC_Classes.Table_Type.S_User_Log
                EM = New S_User_Log
            Case MVC_Classes.Table_Type.S_Sync_Errors
                EM = New S_Sync_Errors
            Case MVC_Classes.Table_Type.S_Sync_OK
                EM = New S_Sync_OK
            Case MVC_Classes.Table_Type.P_Product
                EM = New P_Product
            Case MVC_Classes.Table_Type.P_Category
                EM = New P_Category
            Case MVC_Classes.Table_Type.P_TaxCategory
                EM = New P_TaxCategory
            Case MVC_Classes.Table_Type.P_Brand
                EM = New P_Brand
            Case MVC_Classes.Table_Type.P_AttOption
                EM = New P_AttOption
            Case MVC_Classes.Table_Type.P_Color
                EM = New P_Color
            Case MVC_Classes.Table_Type.S_Footer
                EM = New S_Footer
            Case MVC_Classes.Table_Type.D_Discount
                EM = New D_Discount
            Case MVC_Classes.Table_Type.D_Discount_Sub
                EM = New D_Discount_Sub
            Case MVC_Classes.Table_Type.D_Discount_Step
                EM = New D_Discount_Step
            Case MVC_Classes.Table_Type.W_Provider
                EM = New W_Provider
            Case MVC_Classes.Table_Type.W_Input
                EM = New W_Input
            Case MVC_Classes.Table_Type.W_Input_Items
                EM = New W_Input_Items
            Case MVC_Classes.Table_Type.W_Output
                EM = New W_Output
            Case MVC_Classes.Table_Type.W_Output_Items
                EM = New W_Output_Items
            Case MVC_Classes.Table_Type.W_Transporter
                EM = New W_Transporter
            Case MVC_Classes.Table_Type.W_Transport
                EM = New W_Transport
            Case MVC_Classes.Table_Type.W_Return
                EM = New W_Return
            Case MVC_Classes.Table_Type.W_Return_Items
                EM = New W_Return_Items
            Case MVC_Classes.Table_Type.W_RequestPrice
                EM = New W_RequestPrice
            Case MVC_Classes.Table_Type.W_RequestPrice_Items
                EM = New W_RequestPrice_Items
            Case MVC_Classes.Table_Type.SH_Payment_Pos
                EM = New SH_Payment_Pos
            Case MVC_Classes.Table_Type.SH_Payment_BON
                EM = New SH_Payment_BON
            Case MVC_Classes.Table_Type.SH_Order
                EM = New SH_Order
            Case MVC_Classes.Table_Type.SH_Order_Items
                EM = New SH_Order_Items
            ' SH_Order_Items_TMP has no class of its own here. It gets an SH_Order_Items instance,
            ' so callers see whatever that constructor sets, not a separate TMP model.
            Case MVC_Classes.Table_Type.SH_Order_Items_TMP
                EM = New SH_Order_Items
            Case MVC_Classes.Table_Type.WS_Input
                EM = New WS_Input
            Case MVC_Classes.Table_Type.WS_Input_Items
                EM = New WS_Input_Items
            Case MVC_Classes.Table_Type.SH_Checkout
                EM = New SH_Checkout
            Case MVC_Classes.Table_Type.S_Cashier
                EM = New S_Cashier
            Case MVC_Classes.Table_Type.SH_Order_Return
                EM = New SH_Order_Return
            Case MVC_Classes.Table_Type.SH_Order_Change
                EM = New SH_Order_Change
            Case MVC_Classes.Table_Type.SH_Order_Faulty
                EM = New SH_Order_Faulty
            Case MVC_Classes.Table_Type.SH_NewPrice
                EM = New SH_NewPrice
            Case MVC_Classes.Table_Type.SH_NewPrice_Items
                EM = New SH_NewPrice_Items
            Case MVC_Classes.Table_Type.SH_Balance
                EM = New SH_Balance
            Case MVC_Classes.Table_Type.SH_DepositBank
                EM = New SH_DepositBank
            Case MVC_Classes.Table_Type.SH_Stock_Taking
                EM = New SH_Stock_Taking
            Case MVC_Classes.Table_Type.SH_Stock_Taking_Items
                EM = New SH_Stock_Taking_Items
            Case MVC_Classes.Table_Type.SMS_List_Send
                EM = New SMS_List_Send
            Case MVC_Classes.Table_Type.SMS_Send_OK
                EM = New SMS_Send_OK
            Case MVC_Classes.Table_Type.V_IN_Out
                EM = New V_IN_Out
            Case MVC_Classes.Table_Type.V_IN_Out_Center
                EM = New V_IN_Out_Center
            Case MVC_Classes.Table_Type.V_IN_Out_Center_List
                EM = New V_IN_Out_Center_List
            ' V_Mojodi is listed by name but, like any unlisted type, yields Nothing, so callers
            ' must check the result before use.
            Case MVC_Classes.Table_Type.V_Mojodi
                Return Nothing
            Case Else
                Return Nothing
        End Select
        ' Every assignment branch above stores a new object, so callers get Nothing only from the
        ' two Return Nothing branches.
        If IsNothing(EM) = True Then Return Nothing
        Return EM
    End Function

End Module

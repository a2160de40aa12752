''' <summary>
''' Holds one Boolean per access right, covering lists, checkout, bank, balance, returns, orders and
''' stock taking. Every flag starts False, so a new instance grants nothing until its properties are
''' set.
''' </summary>
Public Class Sub_Access_Class

    Property IS_List_Faktor As Boolean
    Property IS_List_Customer As Boolean
    Property IS_List_Product As Boolean
    Property IS_List_Input As Boolean
    Property IS_List_Return As Boolean
    Property IS_List_Kardex As Boolean
    Property IS_Checkout As Boolean
    Property IS_Bank As Boolean
    Property IS_Balance As Boolean
    Property IS_Off_Faulty As Boolean
    Property IS_Return As Boolean
    Property IS_Changhe As Boolean

    Property IS_Off_Order As Boolean
    Property IS_Bon As Boolean
    Property IS_Print_Order As Boolean
    Property IS_Order_SMS As Boolean
    Property IS_A_Control As Boolean
    Property IS_A_StockTaking As Boolean
    Property IS_A_Input As Boolean
    Property IS_A_Return As Boolean

End Class

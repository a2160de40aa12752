Imports ERP.Public
''' <summary>
''' Model for the stepped discount table. Each row holds a DiscountStep value for the amount range
''' OfAmount to ToAmount, and Code_D_Discount ties the row to its parent discount.
''' </summary>
Public Class D_Discount_Step
    Inherits MVC_Classes
    Public Sub New()
        Z_Name_Table = "D_Discount_Step"
        Z_Type = Table_Type.D_Discount_Step
        Z_Caption = "تخفیف پله ای"
        Z_Name_PK = "ID_Discount"
        ' Z_Name_Caption is a SQL expression, not plain text: a quoted literal joined to the
        ' trimmed Code_D_Discount, so the database builds each row's caption.
        Z_Name_Caption = "'تخفیف شماره ' + Ltrim(Code_D_Discount)"
        Z_Name_Form = "frm_W_Discount"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.World_Do
    End Sub

    Public Property ID_Discount As EMVC.V_Object = New EMVC.V_Object("ID_Discount", "کد", EMVC.V_Object.DataType.Int, 0, True, EMVC.V_Object.List_View_Type.Show)

    Public Property Code_D_Discount As EMVC.V_Object = New EMVC.V_Object("Code_D_Discount", "کد رسید", True, Noe_Child.D_Discount, EMVC.V_Object.List_View_Type.Show)

    Public Property OfAmount As EMVC.V_Object = New EMVC.V_Object("OfAmount", "از مبلغ", EMVC.V_Object.DataType.MobPol_4Num, 10, False, EMVC.V_Object.List_View_Type.Show)

    Public Property ToAmount As EMVC.V_Object = New EMVC.V_Object("ToAmount", "تا مبلغ", EMVC.V_Object.DataType.MobPol_4Num, 10, False, EMVC.V_Object.List_View_Type.Show)

    Public Property DiscountStep As EMVC.V_Object = New EMVC.V_Object("DiscountStep", "میزان تخفیف", EMVC.V_Object.DataType.MobPol_4Num, 10, False, EMVC.V_Object.List_View_Type.Show)

End Class

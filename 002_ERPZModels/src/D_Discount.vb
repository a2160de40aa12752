Imports ERP.Public
''' <summary>
''' Model for a discount document. Its products live in D_Discount_Sub and its amount steps in
''' D_Discount_Step, both joined on Code_D_Discount.
''' </summary>
Public Class D_Discount
    Inherits MVC_Classes
    ''' <summary>
    ''' Z_Name_PK names Code_D_Discount, the same column declared as the first property below.
    ''' </summary>
    Public Sub New()
        Z_Name_Table = "D_Discount"
        Z_Type = Table_Type.D_Discount
        ' The item table is linked through Z_Type_SUB, and D_Discount_Step is not named among
        ' these settings.
        Z_Type_SUB = Table_Type.D_Discount_Sub
        Z_Caption = "تخفیف"
        Z_Name_PK = "Code_D_Discount"
        ' Z_Name_Caption is an SQL expression, not fixed text. It joins the literal with the key,
        ' which Ltrim turns to text, so document 12 gets the caption 'تخفیف شماره 12'.
        Z_Name_Caption = "'تخفیف شماره ' + Ltrim(Code_D_Discount)"
        Z_Name_Form = "frm_W_Discount"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category.World_Do
    End Sub

    Public Property Code_D_Discount As EMVC.V_Object = New EMVC.V_Object("Code_D_Discount", "کد تخفیف", EMVC.V_Object.DataType.Int, 0, True, EMVC.V_Object.List_View_Type.Show)
    Public Property Status As EMVC.V_Object = New EMVC.V_Object("Status", "وضعیت", EMVC.V_Object.DataType.Status, 0, True, EMVC.V_Object.List_View_Type.Edit)
    Public Property Date_Create As EMVC.V_Object = New EMVC.V_Object("Date_Create", "تاریخ ثبت اولیه", EMVC.V_Object.DataType.DateTime, 0, True, EMVC.V_Object.List_View_Type.Edit)
    Public Property Date_Update As EMVC.V_Object = New EMVC.V_Object("Date_Update", "آخرین تغییرات", EMVC.V_Object.DataType.DateTime, 0, True, EMVC.V_Object.List_View_Type.Edit)
    ''' <summary>
    ''' Code_User uses the other V_Object constructor. It takes the linked table type S_User_Setting
    ''' and puts the data type last instead of third.
    ''' </summary>
    Public Property Code_User As EMVC.V_Object = New EMVC.V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, EMVC.V_Object.List_View_Type.Edit, False, EMVC.V_Object.DataType.Int)
End Class

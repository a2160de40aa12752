' Describes three database tables as models built on MVC_Classes: stock-taking headers, their
' counted items, and warehouse input items. Each class declares one V_Object per column, and its
' constructor records the table name, primary key, caption expression, form and category. Some
' columns are SQL expressions rather than stored fields, such as the product-name subquery and the
' quantity difference. SH_Stock_Taking_Items also builds an update statement that refills system
' quantities from V_Quantity for one stock taking.
Imports ERP.[Public].EMVC

''' <summary>
''' Class SH_Stock_Taking_Items
''' </summary>
Public Class SH_Stock_Taking_Items
    Inherits MVC_Classes

    Public Property ID_Taking As New V_Object("ID_Taking", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Normal)
    ''' <summary>
    ''' Constructed with a table type, so it points at the SH_Stock_Taking header; Code_Product
    ''' below is built the same way against P_Product.
    ''' </summary>
    Public Property Code_SH_Taking As New V_Object("Code_SH_Taking", "کد انبارگردانی", True, Table_Type.SH_Stock_Taking, V_Object.List_View_Type.Hidden, True, V_Object.DataType.BigInt)
    Public Property Serial As New V_Object("Serial", "سریال محصول", V_Object.DataType.NVarChar, 50, True, V_Object.List_View_Type.Normal)
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", False, Table_Type.P_Product, V_Object.List_View_Type.Normal, True, V_Object.DataType.BigInt)
    ''' <summary>
    ''' A correlated subquery that looks up the product name from P_Product, with Table_TMP as the
    ''' alias of the outer row. Property initializers run in declaration order, so Code_Product must
    ''' stay declared above this line, or its DB_Name is read from Nothing.
    ''' </summary>
    Public Property Name_Product As New V_Object("(Select " & New P_Product().Name_Product.DB_Name & " From " & New P_Product().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & ")", "نام محصول", V_Object.DataType.NVarChar, 50, True, V_Object.List_View_Type.DB_View)
    Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.Normal)
    Public Property Code_Size As New V_Object("Code_Size", "سایز", V_Object.DataType.Decimal, 0, False, V_Object.List_View_Type.Normal)
    Public Property Quantity As New V_Object("Quantity", "تعداد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Normal)
    Public Property Quantity_Sys As New V_Object("Quantity_Sys", "تعداد سیستم", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Normal)
    ''' <summary>
    ''' Computed in SQL as Quantity minus Quantity_Sys. For example, 8 counted against 10 in the
    ''' system gives -2. It depends on both properties above being initialized first.
    ''' </summary>
    Public Property DiffNumber As New V_Object(Quantity.DB_Name & " - " & Quantity_Sys.DB_Name & " ", "اختلاف", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.DB_View)
    ''' <summary>
    ''' Sets Quantity_Sys on each item of one stock taking to the summed Input minus the summed
    ''' OutPut in V_Quantity for the same product, color and size. The WHERE fragment comes from
    ''' Code_SH_Taking.DB_Name_Param, so the caller supplies the taking code. With inputs of 12 and
    ''' outputs of 5, the result is 7. If no V_Quantity row matches, isnull makes the result 0. A
    ''' NULL color or size never satisfies the equality, so such rows also get 0.
    ''' </summary>
    Public Function SQL_Quantity_Update() As String
        Return "Update SH_Stock_Taking_Items Set Quantity_Sys = (Select isnull(SUM(Input),0)-isnull(SUM(OutPut),0) From V_Quantity V 
        Where V.Code_Product = SH_Stock_Taking_Items.Code_Product 
        AND V.Code_P_Color = SH_Stock_Taking_Items.Code_P_Color  
        AND V.Code_Size = SH_Stock_Taking_Items.Code_Size  )
        Where " & Code_SH_Taking.DB_Name_Param(, " = ")
    End Function
    Public Sub New()
        MyBase.New()


        Me.Z_Type = [Public].EMVC.Table_Type.SH_Stock_Taking_Items
        Me.Z_Caption = "اقلام انبارگردانی"
        Me.Z_Name_Table = "SH_Stock_Taking_Items"
        Me.Z_Name_PK = "ID_Taking"
        ' A SQL expression: Ltrim turns the numeric Code_SH_Taking into text before it is joined
        ' to the label.
        Me.Z_Name_Caption = "'انبارگردانی شماره ' + Ltrim(Code_SH_Taking)"
        ' Items and headers name the same form, so both are edited together in
        ' frm_SH_Stock_Taking.
        Me.Z_Name_Form = "frm_SH_Stock_Taking"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = [Public].EMVC.Category.Warehouse_Sahamdari
    End Sub

End Class
''' <summary>
''' Class SH_Stock_Taking
''' </summary>
Public Class SH_Stock_Taking
    Inherits MVC_Classes

    Public Property Code_SH_Taking As New V_Object("Code_SH_Taking", "کد انبارگردانی", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Normal)
    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.NVarChar, 20000, False, V_Object.List_View_Type.Normal)
    Public Property Date_SH_Save As New V_Object("Date_SH_Save", "تاریخ ثبت", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Hidden)
    Public Property Date_SH_Taking As New V_Object("Date_SH_Taking", "تاریخ انبارگردانی", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Normal)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.Normal, True, V_Object.DataType.BigInt)
    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.tinyint, 0, True, V_Object.List_View_Type.Hidden)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Hidden)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Hidden)
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Normal, False, V_Object.DataType.BigInt)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.NVarChar, 50, True, V_Object.List_View_Type.Hidden)

    ''' <summary>
    ''' Metadata mirrors the items class. Here the key is Code_SH_Taking, which the items reference.
    ''' </summary>
    Sub New()
        MyBase.New()


        Me.Z_Type = [Public].EMVC.Table_Type.SH_Stock_Taking
        Me.Z_Caption = "رسید انبارگردانی"
        Me.Z_Name_Table = "SH_Stock_Taking"
        Me.Z_Name_PK = "Code_SH_Taking"
        Me.Z_Name_Caption = "'انبارگردانی شماره ' + Ltrim(Code_SH_Taking)"
        Me.Z_Name_Form = "frm_SH_Stock_Taking"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = [Public].EMVC.Category.Warehouse_Sahamdari
    End Sub

End Class
Public Class WS_Input_Items
    Inherits MVC_Classes

    Public Property ID_Input As New V_Object("ID_Input", "کد", V_Object.DataType.BigInt, 0, True, V_Object.List_View_Type.Normal)
    Public Property Code_WS_Input As New V_Object("Code_WS_Input", "کد رسید", True, Table_Type.WS_Input, V_Object.List_View_Type.Hidden, True, V_Object.DataType.BigInt)
    Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.Hidden, True, V_Object.DataType.BigInt)
    Public Property Name_Product As New V_Object("(Select " & New P_Product().Name_Product.DB_Name & " From " & New P_Product().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & ")", "نام محصول", V_Object.DataType.NVarChar, 50, True, V_Object.List_View_Type.DB_View)
    ''' <summary>
    ''' The quantity on the invoice and the quantity actually received are stored separately, so the
    ''' two can differ per row.
    ''' </summary>
    Public Property Num_Factor As New V_Object("Num_Factor", "تعداد در فاکتور", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Normal)
    Public Property Num_Recive As New V_Object("Num_Recive", "تعداد تحویلی", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Normal)
    Public Property Serial As New V_Object("Serial", "سریال محصول", V_Object.DataType.NVarChar, 50, False, V_Object.List_View_Type.Normal)
    Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.Normal)
    Public Property Code_Size As New V_Object("Code_Size", "سایز", V_Object.DataType.Decimal, 0, False, V_Object.List_View_Type.Normal)
    ''' <summary>
    ''' There is no explicit MyBase.New, so VB calls the parameterless base constructor implicitly
    ''' before these assignments.
    ''' </summary>
    Sub New()
        Me.Z_Name_Table = "WS_Input_Items"
        Me.Z_Type = [Public].EMVC.Table_Type.WS_Input_Items
        Me.Z_Caption = "اقلام ورود انبار"
        Me.Z_Name_PK = "ID_Input"
        Me.Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_WS_Input)"
        Me.Z_Name_Form = "frm_WS_Input"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = [Public].EMVC.Category.Warehouse_Sahamdari
    End Sub

End Class

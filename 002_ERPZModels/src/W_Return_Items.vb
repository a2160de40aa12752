''' <summary>
''' Describes the item rows of a return to the MVC_Classes base. Each row links to a W_Return header
''' through Code_W_Return and to a product through Code_Product. It records the invoiced and
''' delivered quantities plus optional serial, color and size values. Name_Product is a subquery
''' resolved per Table_TMP row. W_Return builds its Count_Items and Num_Items columns from this
''' class's table name and Code_W_Return column.
''' </summary>
Public Class W_Return_Items : Inherits MVC_Classes
	Public Sub New()
		Z_Name_Table = "W_Return_Items"
		Z_Type = Table_Type.W_Return_Items
		Z_Caption = "اقلام ورود انبار"
		Z_Name_PK = "ID_Return"
		' The caption uses the parent's Code_W_Return rather than ID_Return, so all items of one
		' return show the same caption.
		Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_W_Return)"

		' Item rows are edited through the same form as their header.
		Z_Name_Form = "frm_W_Return"
		IS_Identity = True
		IS_Editable = True
		Z_Category = Category.Warehouse
		Z_Name_TMP = "W_Return_Items_TMP"
	End Sub

	Public Property ID_Return As New V_Object("ID_Return", "کد", V_Object.DataType.Long, 0, True, V_Object.List_View_Type.True)
	''' <summary>
	''' W_Return's aggregate subqueries take this descriptor's DB_Name as the join column, so
	''' renaming it changes those queries too.
	''' </summary>
	Public Property Code_W_Return As New V_Object("Code_W_Return", "کد رسید", True, Table_Type.W_Return, V_Object.List_View_Type.Show_Code_And_Link, True, V_Object.DataType.Long)
	Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.True, True, V_Object.DataType.Long)
	Public Property Name_Product As New V_Object("(Select " & New P_Product().Name_Product.DB_Name & " From " & New P_Product().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & ")", "نام محصول", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Only_View)

	''' <summary>
	''' Only Num_Factor feeds W_Return.Num_Items; Num_Recive is not included in that total.
	''' </summary>
	Public Property Num_Factor As New V_Object("Num_Factor", "تعداد در فاکتور", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.True)
	Public Property Num_Recive As New V_Object("Num_Recive", "تعداد تحویلی", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.True)
	Public Property Serial As New V_Object("Serial", "سریال محصول", V_Object.DataType.String, 50, False, V_Object.List_View_Type.True)
	Public Property Code_P_Color As New V_Object("Code_P_Color", "کد رنگ", V_Object.DataType.Int, 0, False, V_Object.List_View_Type.True)
	Public Property Code_Size As New V_Object("Code_Size", "سایز", V_Object.DataType.Short, 0, False, V_Object.List_View_Type.True)

	Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Image, 0, False, V_Object.List_View_Type.Show_Code_And_Link)
End Class

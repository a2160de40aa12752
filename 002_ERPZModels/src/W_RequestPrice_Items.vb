''' <summary>
''' Describes the line-item table for price-change requests to the MVC_Classes base. The constructor
''' sets the table, key, caption expression, form and temp-table names. Each property is a V_Object
''' column descriptor. Stored columns hold the parent request link, the product, and the requested
''' and approved amounts. Name_Product and LastPrice are SQL subquery expressions evaluated per
''' Table_TMP row rather than stored values.
''' </summary>
Public Class W_RequestPrice_Items : Inherits MVC_Classes
	Public Sub New()
		Z_Name_Table = "W_RequestPrice_Items"
		Z_Type = Table_Type.W_RequestPrice_Items
		Z_Caption = "اقلام درخواست تغییر قیمت"
		Z_Name_PK = "ID_RequestPrice"
		' Z_Name_Caption is a SQL expression, not a literal, and Ltrim turns the numeric key into
		' text so it can be joined onto the quoted prefix.
		Z_Name_Caption = "'رسید شماره ' + Ltrim(ID_RequestPrice)"
		Z_Name_Form = "frm_W_RequestPrice"
		IS_Identity = True
		IS_Editable = True
		Z_Category = Category.Warehouse
		Z_Name_TMP = "W_RequestPrice_Items_TMP"
	End Sub

	Public Property ID_RequestPrice As New V_Object("ID_RequestPrice", "کد", V_Object.DataType.Long, 0, True, V_Object.List_View_Type.True)
	Public Property Code_W_RequestPrice As New V_Object("Code_W_RequestPrice", "کد رسید", True, Table_Type.W_RequestPrice, V_Object.List_View_Type.Show_Code_And_Link, True, V_Object.DataType.Long)
	Public Property Code_Product As New V_Object("Code_Product", "کد محصول", True, Table_Type.P_Product, V_Object.List_View_Type.True, True, V_Object.DataType.Long)
	''' <summary>
	''' Property initialisers run in declaration order, so Code_Product must stay above this line:
	''' Name_Product and LastPrice read Code_Product.DB_Name while being built.
	''' </summary>
	Public Property Name_Product As New V_Object("(Select " & New P_Product().Name_Product.DB_Name & " From " & New P_Product().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & ")", "نام محصول", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Only_View)
	''' <summary>
	''' Takes NewPrice from the SH_NewPrice_Items row with the highest ID_NewPrice for this product,
	''' which is the most recently inserted price. IsNull turns a product with no price row into 0
	''' instead of NULL.
	''' </summary>
	Public Property LastPrice As New V_Object("IsNull((Select TOP 1 " & "NewPrice" & " From " & "SH_NewPrice_Items" & " F2 Where " & Table_TMP & "." & Code_Product.DB_Name & "= F2." & Code_Product.DB_Name & " Order By " & "ID_NewPrice" & " Desc),0)", "آخرین قیمت", V_Object.DataType.Money, 10, True, V_Object.List_View_Type.Only_View)

	Public Property PriceReq As New V_Object("PriceReq", "مبلغ درخواستی", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.True)
	Public Property PriceOK As New V_Object("PriceOK", "مبلغ تایید شده", V_Object.DataType.Money, 0, False, V_Object.List_View_Type.True)
	Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Image, 0, False, V_Object.List_View_Type.Show_Code_And_Link)
End Class

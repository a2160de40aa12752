''' <summary>
''' Describes the header table for returns to the MVC_Classes base, whose constructor sets table,
''' key, caption and form names. Stored columns hold dates, the source and destination stores, the
''' warehouse, status and audit fields. Several read-only columns are SQL subqueries built from
''' other models' DB_Name and Z_Name_Table values. Name_Store, Name_Store_2 and Name_Warehouse
''' resolve names from the lookup tables. Count_Items and Num_Items aggregate W_Return_Items rows
''' that share this row's Code_W_Return. Status_Str turns the stored Status code into text.
''' </summary>
Public Class W_Return : Inherits MVC_Classes
	Public Sub New()
		Z_Type = Table_Type.W_Return
		Z_Caption = "برگشت از فروشگاه"
		Z_Name_Table = "W_Return"
		Z_Name_PK = "Code_W_Return"
		Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_W_Return)"
		Z_Name_Form = "frm_W_Return"
		IS_Identity = True
		IS_Editable = True
		Z_Category = Category.Warehouse
	End Sub
	Public Property Code_W_Return As New V_Object("Code_W_Return", "کد برگشت", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.True)
	Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, V_Object.List_View_Type.Show_Code_And_Link, True, V_Object.DataType.Long)
	Public Property Date_W_Return As New V_Object("Date_W_Return", "تاریخ", V_Object.DataType.Date, 0, True, V_Object.List_View_Type.True)
	Public Property DateClearance As New V_Object("DateClearance", "تاریخ ارسال", V_Object.DataType.Date, 0, False, V_Object.List_View_Type.Show_Code_And_Link)
	Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.Show_Code_And_Link, True, V_Object.DataType.Long)
	''' <summary>
	''' Correlated subquery: F2 is the store table, and the outer row is reached through Table_TMP,
	''' so the expression only works inside a query that uses that alias.
	''' </summary>
	Public Property Name_Store As New V_Object("(Select " & New S_Store().Name_Store.DB_Name & " From " & New S_Store().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Store.DB_Name & "= F2." & Code_Store.DB_Name & ")", "فروشگاه", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Only_View)
	Public Property Code_Store_2 As New V_Object("Code_Store_2", "کد فروشگاه مقصد", False, Table_Type.S_Store, V_Object.List_View_Type.Show_Code_And_Link, True, V_Object.DataType.Long)
	''' <summary>
	''' The destination store's Code_Store_2 is compared with the store table's Code_Store column,
	''' the same column Name_Store matches on.
	''' </summary>
	Public Property Name_Store_2 As New V_Object("(Select " & New S_Store().Name_Store.DB_Name & " From " & New S_Store().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_Store_2.DB_Name & "= F2." & Code_Store.DB_Name & ")", "فروشگاه مقصد", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Only_View)
	Public Property Code_WareHouse As New V_Object("Code_WareHouse", "انبار", True, Table_Type.S_Warehouse, V_Object.List_View_Type.Show_Code_And_Link, True, V_Object.DataType.Long)
	Public Property Name_Warehouse As New V_Object("(Select " & New S_Warehouse().Name_Warehouse.DB_Name & " From " & New S_Warehouse().Z_Name_Table & " F2 Where " & Table_TMP & "." & Code_WareHouse.DB_Name & "= F2." & Code_WareHouse.DB_Name & ")", "انبار", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Only_View)

	Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", V_Object.DataType.Image, 0, False, V_Object.List_View_Type.Show_Code_And_Link)

	''' <summary>
	''' Counts the item rows belonging to this return and casts the count to Money to fit the
	''' declared type; for example, three item rows give 3, and a return with none gives 0.
	''' </summary>
	Public Property Count_Items As New V_Object(String.Format("(Select Cast(Count(*) as Money) From {0} F2 Where F2.{1} = {2}.{1})", New W_Return_Items().Z_Name_Table, New W_Return_Items().Code_W_Return.DB_Name, Table_TMP), "تعداد اقلام", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Only_View)
	''' <summary>
	''' Adds up Num_Factor over this return's items, so quantities 2 and 5 give 7. Unlike Count, SQL
	''' Sum over no rows yields NULL, so an empty return shows no total rather than 0.
	''' </summary>
	Public Property Num_Items As New V_Object(String.Format("(Select Cast(Sum(Num_Factor)as Money) From {0} F2 Where F2.{1} = {2}.{1})", New W_Return_Items().Z_Name_Table, New W_Return_Items().Code_W_Return.DB_Name, Table_TMP), "تعداد کل", V_Object.DataType.Money, 0, True, V_Object.List_View_Type.Only_View)
	''' <summary>
	''' The CASE has no Else, so any Status other than 1, 2 or 3, including NULL, produces NULL
	''' text.
	''' </summary>
	Public Property Status_Str As New V_Object("Case Status When 1 Then 'در حال بررسی' When 2 then 'ارسال به مقصد' When 3 then 'دریافت شده' end", "وضعیت فعلی", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Only_View)


	Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", V_Object.DataType.String, 20000, False, V_Object.List_View_Type.True)

	''' <summary>
	''' Holds the stored code that Status_Str maps to display text.
	''' </summary>
	Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Status, 0, True, V_Object.List_View_Type.Show_Code_And_Link)
	Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Show_Code_And_Link)
	Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Show_Code_And_Link)
	''' <summary>
	''' Refers to S_User_Setting rather than a separate user table.
	''' </summary>
	Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Show_Code_And_Link, False, V_Object.DataType.Long)
	Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Show_Code_And_Link)

End Class

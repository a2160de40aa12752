''' <summary>
''' سینک اطلاعات
''' </summary>
Public Class S_Sync_Center
	Inherits MVC_Classes
	''' <summary>
	''' کد
	''' </summary>
	Public Property Code_Sync As V_Object
	''' <summary>
	''' توضیحات
	''' </summary>
	Public Property Description As V_Object
	''' <summary>
	''' کد فروشگاه
	''' </summary>
	Public Property Code_Store As V_Object
	''' <summary>
	''' وضعیت
	''' </summary>
	Public Property Status As V_Object
	''' <summary>
	''' آخرین تغییرات
	''' </summary>
	Public Property Date_Update As V_Object
	''' <summary>
	''' IP_Client
	''' </summary>
	Public Property IP_Client As V_Object
	''' <summary>
	''' GUID Sync
	''' </summary>
	Public Property GUID_Sync As V_Object
	''' <summary>
	''' Date Last Sync
	''' </summary>
	Public Property Date_Last_Sync As V_Object
	''' <summary>
	''' Date Create Sync
	''' </summary>
	Public Property Date_Create_Sync As V_Object
	''' <summary>
	''' Date Send Complete
	''' </summary>
	Public Property Date_Send_Complete As V_Object
	''' <summary>
	''' Date Sync Complete
	''' </summary>
	Public Property Date_Sync_Complete As V_Object
	''' <summary>
	''' Sync Duration
	''' </summary>
	Public Property Sync_Duration As V_Object
	''' <summary>
	''' Fields are created before the table metadata, and Date_Update and Date_Sync_Complete must
	''' exist before Sync_Duration, whose expression reads their DB_Name.
	''' </summary>
	Sub New()
		Me.Code_Sync = New V_Object("Code_Sync", "کد", V_Object.DataType.MLong, 0, True, V_Object.List_View_Type.Enabled)
		Me.Description = New V_Object("Description", "توضیحات", V_Object.DataType.MString, 100, False, V_Object.List_View_Type.Disabled)
		Me.Code_Store = New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.Disabled, False, V_Object.DataType.MLong)
		Me.Status = New V_Object("Status", "وضعیت", V_Object.DataType.MByte, 0, True, V_Object.List_View_Type.Disabled)
		Me.Date_Update = New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.MDate, 0, True, V_Object.List_View_Type.Disabled)
		Me.IP_Client = New V_Object("IP_Client", "IP_Client", V_Object.DataType.MString, 20, True, V_Object.List_View_Type.Disabled)
		Me.GUID_Sync = New V_Object("GUID_Sync", "GUID Sync", V_Object.DataType.MGUID, 0, True, V_Object.List_View_Type.Disabled)
		Me.Date_Last_Sync = New V_Object("Date_Last_Sync", "Date Last Sync", V_Object.DataType.MDate, 0, True, V_Object.List_View_Type.Disabled)
		' Like Description, Date_Create_Sync, Date_Send_Complete and Date_Sync_Complete pass False
		' in the fifth argument, unlike Date_Last_Sync and the other fields.
		Me.Date_Create_Sync = New V_Object("Date_Create_Sync", "Date Create Sync", V_Object.DataType.MDate, 0, False, V_Object.List_View_Type.Disabled)
		Me.Date_Send_Complete = New V_Object("Date_Send_Complete", "Date Send Complete", V_Object.DataType.MDate, 0, False, V_Object.List_View_Type.Disabled)
		Me.Date_Sync_Complete = New V_Object("Date_Sync_Complete", "Date Sync Complete", V_Object.DataType.MDate, 0, False, V_Object.List_View_Type.Disabled)
		' Sync_Duration is a computed SQL expression rather than a column: the milliseconds from
		' Date_Update to Date_Sync_Complete, cast to Money before dividing so the result keeps its
		' fraction instead of using integer division. Example: 10:00:00.000 to 10:00:02.500 gives
		' 2500, then 2.5 seconds; a NULL Date_Sync_Complete yields NULL.
		Me.Sync_Duration = New V_Object(String.Format("Cast(Datediff(MILLISECOND,{0} ,{1}) as Money) /1000",
															Date_Update.DB_Name,
															Date_Sync_Complete.DB_Name), "Sync Duration",
														False,
															Noe_Child.Child, V_Object.List_View_Type.Summary_Number)

		Me.Z_Type = Table_Type.S_Sync_Center
		Me.Z_Caption = "سینک اطلاعات"
		Me.Z_Name_Table = "S_Sync_Center"
		Me.Z_Name_PK = "Code_Sync"
		' The caption column is Description, so this table has no dedicated name column.
		Me.Z_Name_Caption = "Description"
		Me.Z_Name_Form = "Form_S_Sync_Center"
		Me.Z_Category = Category.Operation
		Me.IS_Identity = True
	End Sub
	''' <summary>
	''' Returns SQL text, not a date: the latest Date_Last_Sync among rows with Status 10 for the
	''' store matched by the condition from Code_Store.DB_Name_Param. MAX over no matching rows
	''' gives NULL, so Isnull substitutes a fixed fallback timestamp literal.
	''' </summary>
	Public Function Max_Date() As String
		' The query is built by concatenation: the Status column name is written directly rather
		' than taken from Status.DB_Name, and whatever DB_Name_Param returns for Nothing and " = "
		' is placed verbatim after AND.
		Return "Select Isnull(Max(" & Date_Last_Sync.DB_Name & "),'2018-01-01 00:00:00') From " & Z_Name_Table & " Where Status = 10 AND " & Code_Store.DB_Name_Param(Nothing, " = ")
	End Function
End Class

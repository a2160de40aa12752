''' <summary>
''' یادداشت مشتری
''' </summary>
Public Class S_Customer_Notes
	Inherits MVC_Classes
	''' <summary>
	''' کد
	''' </summary>
	Public Property Code_S_Customer_Notes As V_Object
	''' <summary>
	''' توضیحات
	''' </summary>
	Public Property Description As V_Object
	''' <summary>
	''' یادآوری
	''' </summary>
	Public Property IS_Alarm As V_Object
	''' <summary>
	''' تاریخ یادآوری
	''' </summary>
	Public Property Date_Alarm As V_Object
	''' <summary>
	''' کد مشتری
	''' </summary>
	Public Property Code_Customer As V_Object
	''' <summary>
	''' مشتری
	''' </summary>
	Public Property Name_Customer As V_Object
	''' <summary>
	''' NoteNEWID
	''' </summary>
	Public Property NoteNEWID As V_Object
	''' <summary>
	''' کد فروشگاه
	''' </summary>
	Public Property Code_Store As V_Object
	''' <summary>
	''' وضعیت
	''' </summary>
	Public Property Status As V_Object
	''' <summary>
	''' تاریخ ثبت اولیه
	''' </summary>
	Public Property Date_Create As V_Object
	''' <summary>
	''' آخرین تغییرات
	''' </summary>
	Public Property Date_Update As V_Object
	''' <summary>
	''' کد کاربر
	''' </summary>
	Public Property Code_User As V_Object
	''' <summary>
	''' Save_Setting
	''' </summary>
	Public Property Save_Setting As V_Object
	''' <summary>
	''' Each property gets a new V_Object holding its column name and Persian caption, and the
	''' table-level Z_ settings come last; the order of the field lines matters because
	''' Name_Customer reads Code_Customer, which must already be set.
	''' </summary>
	Sub New()
		Me.Code_S_Customer_Notes = New V_Object("Code_S_Customer_Notes", "کد", V_Object.DataType.MLong, 0, True, V_Object.List_View_Type.Enabled)
		' Description is the only text field here with a length of 2000; the other MString fields
		' use 50, and non-text types pass 0.
		Me.Description = New V_Object("Description", "توضیحات", V_Object.DataType.MString, 2000, True, V_Object.List_View_Type.Enabled)
		Me.IS_Alarm = New V_Object("IS_Alarm", "یادآوری", V_Object.DataType.MBolean, 0, True, V_Object.List_View_Type.Enabled)
		Me.Date_Alarm = New V_Object("Date_Alarm", "تاریخ یادآوری", V_Object.DataType.MDate, 0, False, V_Object.List_View_Type.Disabled)
		' This overload ties the column to Table_Type.S_Customer; Code_Store below does the same
		' with S_Store, while Code_User passes False rather than True in the sixth argument.
		Me.Code_Customer = New V_Object("Code_Customer", "کد مشتری", True, Table_Type.S_Customer, V_Object.List_View_Type.Disabled, True, V_Object.DataType.MLong)
		' Name_Customer is not a stored column: its name is a correlated subquery of the form
		' (Select <LastName column> From <S_Customer table> F2 Where <Table_TMP>.<Code_Customer
		' column>= F2.<Code_Customer column>), so the customer's last name is looked up per row;
		' if Code_Customer were assigned after this line, DB_Name would be read from Nothing. Two
		' S_Customer instances are built only to read the column and table names.
		Me.Name_Customer = New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})",
																 New S_Customer().LastName.DB_Name,
																 New S_Customer().Z_Name_Table, Table_TMP, Me.Code_Customer.DB_Name),
																   "مشتری", V_Object.DataType.MString, 50,
																   True, V_Object.List_View_Type.Summary_Number)
		Me.NoteNEWID = New V_Object("NoteNEWID", "NoteNEWID", V_Object.DataType.MGUID, 50, True, V_Object.List_View_Type.Disabled)
		Me.Code_Store = New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.Disabled, True, V_Object.DataType.MLong)
		Me.Status = New V_Object("Status", "وضعیت", V_Object.DataType.MByte, 0, True, V_Object.List_View_Type.Disabled)
		Me.Date_Create = New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.MDate, 0, True, V_Object.List_View_Type.Disabled)
		Me.Date_Update = New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.MDate, 0, True, V_Object.List_View_Type.Disabled)
		Me.Code_User = New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Disabled, False, V_Object.DataType.MLong)
		Me.Save_Setting = New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.MString, 50, True, V_Object.List_View_Type.Disabled)

		' Table-level metadata follows the fields; Z_Name_PK and Z_Name_Table name the
		' Code_S_Customer_Notes column and S_Customer_Notes table that the fields above describe.
		Me.Z_Type = Table_Type.S_Customer_Notes
		Me.Z_Caption = "یادداشت مشتری"
		Me.Z_Name_Table = "S_Customer_Notes"
		Me.Z_Name_PK = "Code_S_Customer_Notes"
		Me.Z_Name_Caption = "Name_S_Customer_Notes"
		Me.Z_Name_Form = "Form_S_Customer_Notes"
		Me.Z_Category = Category.Operation
		Me.IS_Identity = True
	End Sub
End Class

' Declares two table descriptors for the shared MVC_Classes model. Each constructor fills the base
' metadata: table type, caption, table name, key column, caption column, form name, category and
' identity flag. Each property is a V_Object that maps one column to its caption, data type,
' length and list-view visibility. S_Notification also points to the customer, store and user
' tables through Link-typed V_Objects. It shows the customer's name through a subquery built from
' S_Customer's own metadata.
Imports ERP.Public.EMVC
Public Class S_Version
    Inherits MVC_Classes
    Sub New()
        Me.Z_Type = Table_Type.S_Version
        Me.Z_Caption = "نسخه نرم افزار"
        Me.Z_Name_Table = "S_Version"
        Me.Z_Name_PK = "Code_Version"
        Me.Z_Name_Caption = "Name_Version"
        Me.Z_Name_Form = "Form_S_Version"
        Me.Z_Category = Category.Accounting_financial
        Me.IS_Identity = True
    End Sub
    ''' <summary>
    ''' Code_Version is the column named by Z_Name_PK, and Name_Version is the one named by
    ''' Z_Name_Caption, so renaming either property's DB name means updating the constructor too.
    ''' </summary>
    Public Property Code_Version As New V_Object("Code_Version", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.ListView_Show)
    Public Property Name_Version As New V_Object("Name_Version", "نسخه", V_Object.DataType.Str, 20, True, V_Object.List_View_Type.ListView_Show)
    Public Property ISCritical As New V_Object("ISCritical", "مهم", V_Object.DataType.Bool, 0, True, V_Object.List_View_Type.ListView_Show)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date_Time_With_UserName, 0, True, V_Object.List_View_Type.ListView_Hide)
End Class

Public Class S_Notification
    Inherits MVC_Classes

    Sub New()
        Me.Z_Type = Table_Type.S_Notification
        Me.Z_Caption = "یادداشت مشتری"
        Me.Z_Name_Table = "S_Notification"
        ' The key and caption column names set here must match the DB names of Code_S_Notification
        ' and Name_S_Notification-style properties exactly, since they are plain strings with no
        ' compile-time link.
        Me.Z_Name_PK = "Code_S_Notification"
        Me.Z_Name_Caption = "Name_S_Notification"
        Me.Z_Name_Form = "Form_S_Notification"
        Me.Z_Category = Category.Accounting_financial
        Me.IS_Identity = True
    End Sub
    Public Property Code_S_Notification As New V_Object("Code_S_Notification", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.ListView_Show)
    Public Property Description As New V_Object("Description", "توضیحات", V_Object.DataType.Str, 2000, True, V_Object.List_View_Type.ListView_Show)
    Public Property IS_Alarm As New V_Object("IS_Alarm", "یادآوری", V_Object.DataType.Bool, 0, True, V_Object.List_View_Type.ListView_Show)
    Public Property Date_Alarm As New V_Object("Date_Alarm", "تاریخ یادآوری", V_Object.DataType.Date_Time_With_UserName, 0, False, V_Object.List_View_Type.ListView_Hide)

    ''' <summary>
    ''' In this Link overload the Table_Type argument names the referenced table (S_Customer), and
    ''' the raw code stays hidden in lists while Name_Customer below turns it into readable text.
    ''' </summary>
    Public Property Code_Customer As New V_Object("Code_Customer", "کد مشتری", True, Table_Type.S_Customer, V_Object.List_View_Type.ListView_Hide, True, V_Object.DataType.Link)
    ''' <summary>
    ''' The column expression is a correlated subquery that selects S_Customer's LastName column
    ''' from the customer table aliased F2, where F2's Code_Customer equals the outer row's, with
    ''' the outer table aliased by Table_TMP. Code_Customer must stay declared above this line,
    ''' because initializers run in declaration order and a later one would still be Nothing here,
    ''' so reading DB_Name would throw.
    ''' </summary>
    Public Property Name_Customer As New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_Customer().LastName.DB_Name, New S_Customer().Z_Name_Table, Table_TMP, Code_Customer.DB_Name), "مشتری", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.ListView_Select)

    Public Property NoteNEWID As New V_Object("NoteNEWID", "NoteNEWID", V_Object.DataType.ByteArray, 50, True, V_Object.List_View_Type.ListView_Hide)

    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.ListView_Hide, True, V_Object.DataType.Link)

    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Bool_Status, 0, True, V_Object.List_View_Type.ListView_Hide)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.Date_Time_With_UserName, 0, True, V_Object.List_View_Type.ListView_Hide)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.Date_Time_With_UserName, 0, True, V_Object.List_View_Type.ListView_Hide)
    ''' <summary>
    ''' Code_User links to S_User_Setting rather than to a user table, and passes False in the sixth
    ''' argument where Code_Customer and Code_Store pass True.
    ''' </summary>
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, V_Object.List_View_Type.ListView_Hide, False, V_Object.DataType.Link)
    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.Str, 50, True, V_Object.List_View_Type.ListView_Hide)

End Class

Imports ERP.Public
Imports ERP.Public.EMVC
''' <summary>
''' Describes one record of the S_User_Log table for the shared model base. The constructor builds a
''' V_Object for each of the nine columns, giving each a column name, a display caption, a data type
''' and a size. It then fills the inherited Z_ fields that name the table, its key column, its
''' caption column, its form and its category.
''' </summary>
Public Class S_User_Log : Inherits MVC_Classes
    ''' <summary>
    ''' These numbers are what the LogType column stores, so renumbering or reordering them changes
    ''' the meaning of rows already saved.
    ''' </summary>
    Public Enum LogTypes
        Login = 0
        LogOut = 1
        Update = 2
        Delete = 3
    End Enum

    Public Property ID_Log As V_Object
    Public Property LogType As V_Object
    Public Property Code_User As V_Object
    Public Property Name_Version As V_Object
    Public Property IP_Log As V_Object
    Public Property PC_Name As V_Object
    Public Property Code_Data As V_Object
    Public Property Date_Update As V_Object
    Public Property ShortDescription As V_Object

    Public Sub New()

        ID_Log = New V_Object("ID_Log", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Main)
        ' Holds a LogTypes value from 0 to 3.
        LogType = New V_Object("LogType", "نوع", V_Object.DataType.More, 0, True, V_Object.List_View_Type.False_)
        ' Unlike the other columns, this one is built with a different overload whose arguments
        ' name Table_Type.S_User_Setting alongside the Code_Link data type.
        Code_User = New V_Object("Code_User", "کد کاربر", False, Table_Type.S_User_Setting, V_Object.List_View_Type.Main, False, V_Object.DataType.Code_Link)
        Name_Version = New V_Object("Name_Version", "نسخه", V_Object.DataType.String, 15, True, V_Object.List_View_Type.Main)
        ' The 16-character limit fits a dotted IPv4 address, which is at most 15 characters, but
        ' not a full-length IPv6 address.
        IP_Log = New V_Object("IP_Log", "آیپی", V_Object.DataType.String, 16, True, V_Object.List_View_Type.Main)
        PC_Name = New V_Object("PC_Name", "نام کامپیوتر", V_Object.DataType.String, 30, True, V_Object.List_View_Type.Main)
        Code_Data = New V_Object("Code_Data", "کد اطلاعات", V_Object.DataType.Code_Link, 0, False, V_Object.List_View_Type.Main)
        Date_Update = New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.False_)
        ShortDescription = New V_Object("ShortDescription", "توضیحات", V_Object.DataType.String, 50, False, V_Object.List_View_Type.False_)
        
        Z_Type = Table_Type.z_User_Log
        Z_Caption = "عملیات کاربران"
        Z_Name_Table = "S_User_Log"
        ' This string has to stay identical to the name passed to the ID_Log V_Object, because it
        ' names that column as the key.
        Z_Name_PK = "ID_Log"
        Z_Name_Caption = "ShortDescription"
        Z_Name_Form = "Form_S_User_Log"
        Z_Category = Category.Setting
        IS_Identity = True
    End Sub
End Class

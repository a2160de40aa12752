' Maps the sync error log table. The constructor declares one V_Object per column with its type,
' size and list setting, then the table metadata. SQL_Count_Error supplies a query over the same
' table that counts errors older than about a day.
Imports ERP.Public
Imports ERP.Public.EMVC
Public Class S_Sync_Errors : Inherits MVC_Classes
    Public Property ErrorID As V_Object
    Public Property LogType As V_Object
    Public Property ErrorNumber As V_Object
    Public Property ErrorState As V_Object
    Public Property ErrorSeverity As V_Object
    Public Property ErrorLine As V_Object
    Public Property ErrorMessage As V_Object
    Public Property ErrorDateTime As V_Object
    
    Public Sub New()

        ErrorID = New V_Object("ErrorID", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Main)
        ' The LogType property maps to the Sender column, which is also the column that
        ' Z_Name_Caption names below.
        LogType = New V_Object("Sender", "فرم", V_Object.DataType.String, 100, True, V_Object.List_View_Type.False_)
        ErrorNumber = New V_Object("ErrorNumber", "کد خطا", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Main)
        ErrorState = New V_Object("ErrorState", "وضعیت", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.False_)
        ErrorSeverity = New V_Object("ErrorSeverity", "شدت", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.False_)
        ErrorLine = New V_Object("ErrorLine", "خط", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.False_)
        ErrorMessage = New V_Object("ErrorMessage", "خطا", V_Object.DataType.String, 1000, False, V_Object.List_View_Type.Main)
        ErrorDateTime = New V_Object("ErrorDateTime", "زمان", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Main)
        
        Z_Type = Table_Type.z_sync_Error
        Z_Caption = "خطای سینک اطلاعات"
        Z_Name_Table = "S_Sync_Errors"
        Z_Name_PK = "ErrorID"
        Z_Name_Caption = "Sender"
        Z_Name_Form = "Form_S_Sync_Errors"
        Z_Category = Category.Setting
        IS_Identity = True
    End Sub

    ''' <summary>
    ''' Returns only the SQL text. The caller runs it and reads one scalar count. DATEDIFF counts
    ''' hour boundaries crossed going from ErrorDateTime to GETDATE().
    ''' </summary>
    Public Function SQL_Count_Error() As String
        ' For example, an error logged at 08:30 and checked at 09:10 the next day crosses 25 hour
        ' boundaries and is counted, though only 24h40m have passed. Checked at 08:59 instead, it
        ' crosses 24 boundaries and is not counted. The count covers the whole table with no other
        ' filter.
        Return "Select Count(*) from S_Sync_Errors Where DATEDIFF(Hour,ErrorDateTime,Getdate()) > 24"
    End Function
End Class

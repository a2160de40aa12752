' Maps the sync-run log table, with one V_Object per column plus the table metadata. Two SQL
' expressions stand in for a display column and for the row caption.
Imports ERP.Public
Imports ERP.Public.EMVC
Public Class S_Sync_OK : Inherits MVC_Classes
    Public Property SyncID As V_Object
    Public Property IS_Send As V_Object
    Public Property Send_Name As V_Object
    Public Property Code_Store As V_Object
    Public Property StartTime As V_Object
    Public Property SyncDateTime As V_Object
    
    Public Sub New()

        SyncID = New V_Object("SyncID", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.Main)
        IS_Send = New V_Object("IS_Send", "IS_Send", V_Object.DataType.Bit, 1, True, V_Object.List_View_Type.False_)
        ' A CASE expression is used as the column name. IS_Send 0 gives the first label, and any
        ' other value, NULL included, gives the second.
        Send_Name = New V_Object("Case IS_Send When 0 then 'دریافت' else 'ارسال' end", "نوع", V_Object.DataType.String, 10, True, V_Object.List_View_Type.Only_View)
        ' Links each sync run to a store by code through S_Store, shown in the main list.
        Code_Store = New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Main, False, V_Object.DataType.Code_Link)
        StartTime = New V_Object("StartTime", "زمان", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.Main)
        SyncDateTime = New V_Object("SyncDateTime", "اتمام", V_Object.DataType.DateTime, 0, True, V_Object.List_View_Type.False_)
        
        Z_Type = Table_Type.z_sync_OK
        Z_Caption = "سینک اطلاعات"
        Z_Name_Table = "S_Sync_OK"
        Z_Name_PK = "SyncID"
        ' Ltrim converts the integer SyncID to text so it can be appended to the literal prefix.
        ' For example, SyncID 42 gives the prefix followed by '42'.
        Z_Name_Caption = "'کد' + Ltrim(SyncID)"
        Z_Name_Form = "Form_S_Sync_OK"
        Z_Category = Category.Setting
        IS_Identity = True
    End Sub
End Class

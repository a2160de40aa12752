' Describes the customer turnover table to the shared model layer by filling inherited Z_ and IS_
' settings in the constructor and declaring one V_Object column descriptor per property. Each
' descriptor pairs a column name with a Persian caption, a data type, a length and list-view
' settings. Both the table settings and the column descriptors are built during construction, so
' an instance is complete once New returns.
Imports ERP.Public.EMVC

Public Class S_Customer_Turnover : Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = Table_Type.N0116_S_Customer_Turnover
        Me.Z_Caption = "تراکنش مشتری"
        Me.Z_Name_Table = "S_Customer_Turnover"
        Me.Z_Name_PK = "Code_Turnover"
        ' The caption is an SQL expression, not a column name: it joins the two name columns with
        ' one space, so FirstName X and LastName Y display as "X Y".
        Me.Z_Name_Caption = "FirstName + ' ' + LastName"
        Me.Z_Name_Form = "Form_S_Customer_Turnover"
        Me.Z_Category = Category.N0012_Customer_Total
        ' The key is flagged as identity-generated, and the table as not editable.
        Me.IS_Identity = True
        Me.IS_Editable = False
    End Sub

    Public Property Code_Turnover As V_Object = New V_Object("Code_Turnover", "کد", V_Object.DataType.Int, 0, True, V_Object.List_View_Type.All)
    Public Property Mobile As V_Object = New V_Object("Mobile", "همراه", V_Object.DataType.UnicodeStr, 11, False, V_Object.List_View_Type.All)
    Public Property Gender As V_Object = New V_Object("Gender", "جنسیت", V_Object.DataType.Byte, 1, True, V_Object.List_View_Type.Master)
    Public Property FirstName As V_Object = New V_Object("FirstName", "نام مشتری", V_Object.DataType.Varchar, 50, True, V_Object.List_View_Type.All)
    Public Property LastName As V_Object = New V_Object("LastName", "نام خانوادگی", V_Object.DataType.Varchar, 50, False, V_Object.List_View_Type.All)
    Public Property Year_Turnover As V_Object = New V_Object("Year_Turnover", "سال مالی", V_Object.DataType.Varchar, 4, True, V_Object.List_View_Type.All)
    Public Property Price_Turnover As V_Object = New V_Object("Price_Turnover", "مبلغ تراکنش", V_Object.DataType.Decimal, 0, True, V_Object.List_View_Type.All)
    Public Property OrderCount As V_Object = New V_Object("OrderCount", "تعداد فاکتور", V_Object.DataType.SmallInt, 0, True, V_Object.List_View_Type.All)
    Public Property LastOrder As V_Object = New V_Object("LastOrder", "آخرین فاکتور", V_Object.DataType.Char, 10, False, V_Object.List_View_Type.All)
    ''' <summary>
    ''' This column uses the overload that takes a Table_Type, tying Code_Store to the S_Store table
    ''' type; the storage type BigInt is passed last in this overload.
    ''' </summary>
    Public Property Code_Store As V_Object = New V_Object("Code_Store", "کد فروشگاه", True, Table_Type.S_Store, V_Object.List_View_Type.Master, True, V_Object.DataType.BigInt)
    ''' <summary>
    ''' Date_Update is declared with the Date_MiladiDateTimeR type and shown only in the Master list
    ''' view.
    ''' </summary>
    Public Property Date_Update As V_Object = New V_Object("Date_Update", "تاریخ آخرین تغییرات", V_Object.DataType.Date_MiladiDateTimeR, 0, True, V_Object.List_View_Type.Master)

End Class

' Describes the warehouse input receipt table for MVC_Classes. It defines plain columns,
' foreign-key columns linked through Table_Type, and calculated columns whose "names" are SQL
' subqueries. Each subquery correlates the outer row, aliased by Table_TMP, with an inner table
' aliased F2. The subqueries build their table and column names from freshly constructed
' W_Provider, S_Warehouse and W_Input_Items instances. They also read DB_Name from key properties
' declared earlier in this class. VB runs property initializers in declaration order, so each key
' column must stay above the calculated column that uses it.
Imports ERP.Public.EMVC.V_Object
Imports ERP.Public.EMVC
Imports ERP.Public.EMVC.Category
Imports ERP.Public.EMVC.Table_Type
Imports ERP.Public.EMVC.V_Object.DataType
Imports ERP.Public.EMVC.V_Object.List_View_Type


Public Class W_Input
    Inherits MVC_Classes
    Public Sub New()
        Me.Z_Type = New_Base_Information
        Me.Z_Caption = "رسید ورود انبار"
        Me.Z_Name_Table = "W_Input"
        Me.Z_Name_PK = "Code_W_Input"
        ' Unlike P_TaxCategory, the caption is an SQL expression rather than a column name. For a
        ' row whose Code_W_Input is 42, Ltrim turns the number into text, giving the quoted prefix
        ' followed by "42".
        Me.Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_W_Input)"
        Me.Z_Name_Form = "frm_W_Input"
        Me.IS_Identity = True
        Me.IS_Editable = True
        Me.Z_Category = Финансы
    End Sub


    Public Property Code_W_Input As New V_Object("Code_W_Input", "کد ورود انبار", Int, 0, True)

    Public Property ShortDescription As New V_Object("ShortDescription", "توضیحات کوتاه", vstring, 20000)

    Public Property Code_Picture As New V_Object("Code_Picture", "تصویر", False, Table_Type.S_Picture, _
                                                        List_View_Type.Non_Visible, True)

    ''' <summary>
    ''' The receipt date uses the Shamsi type, while the audit dates below use Datetime_miladi.
    ''' </summary>
    Public Property Date_W_Input As New V_Object("Date_W_Input", "تاریخ", Shamsi, 0, True)
    Public Property Code_Factor As New V_Object("Code_Factor", "شماره فاکتور", dbint2, 0, True)
    Public Property DateClearance As New V_Object("DateClearance", "تاریخ ترخیص", Shamsi, 0, False, _
                                                        List_View_Type.Non_Visible)
    Public Property CodeClearance As New V_Object("CodeClearance", "شماره بارنامه", vstring, 15, False, _
                                                        List_View_Type.Non_Visible)

    Public Property Code_Provider As New V_Object("Code_Provider", "تامین کننده", True, Table_Type.W_Provider, _
                                                        List_View_Type.Non_Visible, True)

    ''' <summary>
    ''' Correlated subquery that fetches the provider name for the outer row's Code_Provider. It
    ''' reads Code_Provider.DB_Name, so it needs Code_Provider initialized first, and it needs a
    ''' column of the same name in W_Provider's table. Two W_Provider objects are built only to read
    ''' names.
    ''' </summary>
    Public Property Name_Provider As New V_Object( _
            $"(Select {New W_Provider().Name_Provider.DB_Name} From {New W_Provider().Z_Name_Table} F2 Where {Table_TMP}.{Code_Provider.DB_Name}= F2.{Code_Provider.DB_Name})",
            "تامین کننده", vstring, 50, True, List_View_Type.Calculated)

    Public Property Code_User_Transferee As New V_Object("Code_User_Transferee", "تحویل گیرنده", False, Table_Type.S_User_Setting, _
                                                        List_View_Type.Non_Visible, True)

    Public Property Code_WareHouse As New V_Object("Code_WareHouse", "انبار", True, Table_Type.S_Warehouse, _
                                                        List_View_Type.Non_Visible, True)


    ''' <summary>
    ''' Same pattern as Name_Provider, joined on Code_WareHouse, which must be declared above this
    ''' line.
    ''' </summary>
    Public Property Name_Warehouse As New V_Object(
                                        $"(Select {New S_Warehouse().Name_Warehouse.DB_Name} From {New S_Warehouse().Z_Name_Table} F2 Where {Table_TMP}.{Code_WareHouse.DB_Name}= F2.{Code_WareHouse.DB_Name})",
                                         "انبار", vstring, 50, True, List_View_Type.Calculated)


    Public Property NEWID_Faktor As New V_Object("NEWID_Faktor", "NEWID_Faktor", dbbigint, 0, False, _
                                                        List_View_Type.Non_Visible)

    ''' <summary>
    ''' Counts the W_Input_Items rows whose Code_W_Input matches this receipt, cast to Money though
    ''' declared vstring. A receipt with no items yields 0.
    ''' </summary>
    Public Property Count_Items As New V_Object($"(Select Cast(Count(*) as Money) From {New W_Input_Items().Z_Name_Table} F2 Where F2.{New W_Input_Items().Code_W_Input.DB_Name} = {Table_TMP}.{New W_Input_Items().Code_W_Input.DB_Name})", "تعداد اقلام", vstring, 50, True, List_View_Type.Calculated)
    ''' <summary>
    ''' Sums Num_Factor, the one column name here written literally rather than taken from DB_Name.
    ''' Under SQL Sum semantics, a receipt with no items gives NULL rather than 0.
    ''' </summary>
    Public Property Num_Items As New V_Object($"(Select Cast(Sum(Num_Factor)as Money) From {New W_Input_Items().Z_Name_Table} F2 Where F2.{New W_Input_Items().Code_W_Input.DB_Name} = {Table_TMP}.{New W_Input_Items().Code_W_Input.DB_Name})", "تعداد کل", vstring, 50, True, List_View_Type.Calculated)

    'Status =========================================================================================================
    Public Property Status As New V_Object("Status", "وضعیت", StatusType, 0, True, _
                                                        List_View_Type.Non_Visible)

    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", Datetime_miladi, 0, True, _
                                                        List_View_Type.Non_Visible)


    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", Datetime_miladi, 0, True, _
                                                        List_View_Type.Non_Visible)
    ''' <summary>
    ''' Unlike the other audit columns and unlike P_TaxCategory, Code_User here is
    ''' List_View_Type.Visible.
    ''' </summary>
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, _
                                                       List_View_Type.Visible, False)


    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", vstring, 50, True, _
                                                        List_View_Type.Non_Visible)


End Class

' Describes the SH_Payment_Pos table for the MVC_Classes framework: each column is a V_Object
' property, and the constructor builds all of them, then sets the table's metadata (table name,
' key, caption expression, form and category). Each column built with a Table_Type argument points
' at another table's model, such as the order, POS terminal, user setting or store table.
Imports ERP.Public.EMVC
Imports ERP.Public.EMVC.V_Object.DataType
Imports ERP.Public.EMVC.V_Object.List_View_Type
Public Class SH_Payment_Pos
    Inherits MVC_Classes
#Region "Columns"

    Public Property Code_Payment_Pos As V_Object

    Public Property NEWID_Faktor As V_Object

    Public Property Date_SH_Payment_Pos As V_Object

    Public Property Price As V_Object

    Public Property Code_Reference As V_Object


    Public Property Code_Tracking As V_Object

    Public Property Code_Order As V_Object

    Public Property Code_POS As V_Object

    Public Property Name_SH_Payment_Pose As V_Object

    Public Property IS_Manual As V_Object

    Public Property Status As V_Object

    Public Property Date_Create As V_Object

    Public Property Date_Update As V_Object

    Public Property Code_User As V_Object
    Public Property Save_Setting As V_Object

    Public Property Code_Store As V_Object
#End Region
    Public Sub New()
        MyBase.New()
        Code_Payment_Pos = New V_Object("Code_Payment_Pos", "کد رسید پرداخت", _Int, 0, True, _Both)

        NEWID_Faktor = New V_Object("NEWID_Faktor", "NEWID_Faktor", _UniqueIdentifier, 0, False, _None)


        Date_SH_Payment_Pos = New V_Object("Date_SH_Payment_Pos", "تاریخ", _Date, 0, True, _Both)

        Price = New V_Object("Price", "مبلغ", _Money, 0, True, _Both)


        Code_Reference = New V_Object("Code_Reference", "شماره ارجاع", _Nvarchar_Max, 0, True, _Both)

        Code_Tracking = New V_Object("Code_Tracking", "کد رهگیری", _Nvarchar_Max, 0, False, _Both)

        Code_Order = New V_Object("Code_Order", "شماره فاکتور", False, Table_Type.SH_Order, _Both, True, _Nvarchar_Max)

        Code_POS = New V_Object("Code_POS", "کد POS", True, Table_Type.S_POS, _None, True, _Nvarchar_Max)

        ' This is not a stored column. Its database name is a correlated subquery that reads
        ' Name_POS from the S_POS table (aliased F2) by matching the Table_TMP alias to F2 on
        ' Code_POS. Code_POS must therefore be built before this line, since its DB_Name is read
        ' here.
        Name_SH_Payment_Pose = New V_Object(String.Format("(Select {0} From {1} F2 Where {2}.{3}= F2.{3})", New S_POS().Name_POS.DB_Name, New S_POS().Z_Name_Table, Table_TMP, Code_POS.DB_Name), "POS", _Nvarchar, 50, True, _List_View)

        IS_Manual = New V_Object("IS_Manual", "ثبت دستی", _Bool, 0, True, _Both)

        Status = New V_Object("Status", "وضعیت", V_Object.DataType._Status, 0, True, _None)

        Date_Create = New V_Object("Date_Create", "تاریخ ثبت اولیه", _DateTime, 0, True, _None)

        Date_Update = New V_Object("Date_Update", "آخرین تغییرات", _DateTime, 0, True, _None)

        Code_User = New V_Object("Code_User", "کد کاربر", True, Table_Type.S_User_Setting, _None, False, _Nvarchar_Max)

        Save_Setting = New V_Object("Save_Setting", "Save_Setting", _Nvarchar, 50, True, _None)

        Code_Store = New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, _Both, True, _Nvarchar_Max)

        Z_Type = Table_Type._Fact
        Z_Caption = "رسید پرداخت POS"
        Z_Name_Table = "SH_Payment_Pos"
        ' This must match the database name given to the Code_Payment_Pos column at the top of the
        ' constructor.
        Z_Name_PK = "Code_Payment_Pos"
        ' This is a SQL expression rather than a literal: it puts a fixed label in front of the
        ' trimmed key value to build each row's caption.
        Z_Name_Caption = "'رسید شماره ' + Ltrim(Code_Payment_Pos)"
        Z_Name_Form = "frm_SH_Payment_Pos"
        IS_Identity = True
        IS_Editable = True
        Z_Category = Category._SH_Factors
    End Sub
End Class

Imports Newtonsoft.Json

''' <summary>
''' Base for table models: a derived class exposes each column as a V_Object property. Every
''' reflective method below walks Me.GetType().GetProperties() and casts each property value to
''' V_Object. So a derived class must declare only V_Object-valued public properties, and each must
''' be set before these methods run.
''' </summary>
Public Class EMVC
    ''' <summary>
    ''' Several names share the values 10, 11 and 12, so a comparison or Select Case cannot tell,
    ''' for example, Saves from Setting or Sell from SHOP.
    ''' </summary>
    Public Enum Category
        xNot
        Setting = 10
        Anbar = 11
        SHOP = 12
        Basic_Struct = Setting
        Saves = Setting
        SMS_Setting = Setting
        Basic_System = Anbar
        Logistics = Anbar
        Warehouse_Sahamdari = Anbar
        Финансы = Anbar
        Stimolsof = Anbar
        Sell = SHOP
        Warranty = SHOP
    End Enum
    Public Enum Noe_Child
        xNot
    End Enum
    ''' <summary>
    ''' xNot is 0 and SMS_Panel is 1; the remaining members carry explicit codes. The SH_List
    ''' constructor of V_Object stores a plain Integer into a field of this type, so values outside
    ''' these members can also appear.
    ''' </summary>
    Public Enum Table_Type
        xNot
        SMS_Panel
        S_DiscountFaulty = 113
        S_Footer = 115
        P_TaxCategory_Enum = 133
        New_Base_Information = 151
        frm_W_Output_Items = 154
        frm_W_Transporter = 155
        frm_W_Transport = 156
        WS_Input_Items = 158
        SMS_List_Send = 170
        SMS_Send_OK = 171
        S_POS = 205
        Z_SH_Checkout = 210
        SH_Order_Change = 213
        SH_Order_Faulty = 214
        Z_SH_DepositBank = 218
        SH_Stock_Taking = 219
        SH_Stock_Taking_Items = 220
        V_IN_Out_Center_List = 234
    End Enum

    ''' <summary>
    ''' Describes one column: its database name, caption, kind, SQL parameter type and size, list
    ''' visibility and current Value. It can also hold the web control bound to the column.
    ''' </summary>
    Public Class V_Object
        ''' <summary>
        ''' The base kinds are numbered 0 (Varchar_) to 21 (Decimal_30_) and every alias reuses one
        ''' of those numbers. A Select Case on an alias therefore behaves exactly as on its base
        ''' kind, and ToString of a shared value may return any of the names that carry it.
        ''' </summary>
        Public Enum DataType
            Varchar_
            Int_
            Smallint_
            SL_Code
            Date_
            Tel_
            Bit_
            Tiny_
            Num_Text_
            Tree_
            GPS_
            SH_List
            Time_
            Real_
            Money_
            Image_
            SL_List_
            Mobile_
            Varbinary_
            BigInt_
            GUID_
            Decimal_30_
            ' Other names the table models and UC_TextBox use for the kinds above
            _Nvarchar = Varchar_
            _Nvarchar_Max = Varchar_
            DT_Text_NotNul = Varchar_
            MString = Varchar_
            NStr = Varchar_
            NVarChar = Varchar_
            NvarChar_or_MultiLanguage = Varchar_
            Str = Varchar_
            [String] = Varchar_
            STRING_100 = Varchar_
            Text = Varchar_
            Varchar = Varchar_
            vstring = Varchar_
            Z_Code_Eghtesadi = Varchar_
            Z_Password = Varchar_
            Z_Mail = Varchar_
            Z_Other = Varchar_
            _Int = Int_
            DT_ID_Item = Int_
            Int = Int_
            [Integer] = Int_
            Num_int = Int_
            Number = Int_
            Numeric = Int_
            dbint2 = Int_
            Z_Code = Int_
            [Short] = Smallint_
            SmallInt = Smallint_
            Guid_String = Smallint_
            Z_Zarib = Smallint_
            _Date = Date_
            [Date] = Date_
            Date_Persia = Date_
            Date_Shamsi = Date_
            DateTimeSh = Date_
            DateType = Date_
            Persian_Date = Date_
            Shamsi = Date_
            Varchar_Date = Date_
            [Char] = Date_
            Str_Tel = Tel_
            Tel = Tel_
            Z_Tel = Tel_
            _Bool = Bit_
            Bit = Bit_
            Bool = Bit_
            [Boolean] = Bit_
            Check = Bit_
            Confirm = Bit_
            DT_Bit_NotNull = Bit_
            MBolean = Bit_
            _Status = Tiny_
            Bool_Status = Tiny_
            [Byte] = Tiny_
            Combo_Box = Tiny_
            Fix_List = Tiny_
            MByte = Tiny_
            More = Tiny_
            MultiReference = Tiny_
            Status = Tiny_
            StatusType = Tiny_
            TinyInt = Tiny_
            Type = Tiny_
            Z_Wan_Mamad = Tiny_
            Real = Num_Text_
            Z_Barcode = Num_Text_
            _DateTime = Time_
            Date_Create_SQL = Time_
            Date_MiladiDateTimeR = Time_
            Date_Time = Time_
            Date_Time_With_UserName = Time_
            DateTime = Time_
            Datetime_miladi = Time_
            DateTmie_Miladi = Time_
            DT_DateTime_NotNull = Time_
            MDate = Time_
            Dbfloat = Real_
            Float = Real_
            Money_ND2 = Real_
            Z_ErtebathTahzilerClose = Real_
            _Money = Money_
            Currency = Money_
            Decimal_Number = Money_
            Money = Money_
            MobPol_4Num = Money_
            Z_Money = Money_
            Image = Image_
            Mobile = Mobile_
            Str_Number = Mobile_
            UnicodeStr = Mobile_
            Z_Mobile = Mobile_
            Binary = Varbinary_
            BigInt = BigInt_
            Code_Link = BigInt_
            dbbigint = BigInt_
            [Long] = BigInt_
            MLong = BigInt_
            NEWID_Number = BigInt_
            DT_ID_int_NotNul = BigInt_
            ForeignKey = BigInt_
            INT_FK = BigInt_
            Link = BigInt_
            List = BigInt_
            ListformID = BigInt_
            Numeric_Code = BigInt_
            Reference = BigInt_
            String_List = BigInt_
            Table_ID = BigInt_
            Z_Volume = BigInt_
            _UniqueIdentifier = GUID_
            ByteArray = GUID_
            Guid = GUID_
            MGUID = GUID_
            NEWID = GUID_
            UniqueIdentifier = GUID_
            [Decimal] = Decimal_30_
            Z_ErtebathTahzilerOpen = Decimal_30_
        End Enum
        ''' <summary>
        ''' The outer class acts on the base value, not the alias name. Only_View and Only_SMA
        ''' columns are left out of insert, update, merge, parameter and CREATE TABLE output.
        ''' SMA_SQL lists SMA_Report and Only_SMA columns, and SMA_Report lists everything except
        ''' Not_Report. For example, Hidden is Not_SMA and Dont_Show is SMA_Report.
        ''' </summary>
        Public Enum List_View_Type
            Not_SMA
            SMA_Report
            Report
            Not_Report
            Only_View
            Only_SMA
            ' Other names the table models use for the kinds above
            _Both = SMA_Report
            All = SMA_Report
            All_View = SMA_Report
            Always = SMA_Report
            Both = SMA_Report
            Columns = SMA_Report
            Display = SMA_Report
            Dont_Show = SMA_Report
            Enabled = SMA_Report
            First_Column = SMA_Report
            IS_VIEW = SMA_Report
            ListView_Show = SMA_Report
            Main = SMA_Report
            Normal = SMA_Report
            Show = SMA_Report
            Show_in_list = SMA_Report
            Show_Open_MS_Access = SMA_Report
            T_Update = SMA_Report
            [True] = SMA_Report
            Visible = SMA_Report
            DefaultCode = Not_SMA
            Disable_Edit = Not_SMA
            Disabled = Not_SMA
            Edit = Not_SMA
            Edit_View = Not_SMA
            False_ = Not_SMA
            Form = Not_SMA
            Hidden = Not_SMA
            Hide = Not_SMA
            Hide_Open_MS_Access = Not_SMA
            IS_VIEW_1 = Not_SMA
            Just_MVC = Not_SMA
            List = Not_SMA
            ListView_Hide = Not_SMA
            Master = Not_SMA
            Non_Visible = Not_SMA
            NoVisible = Not_SMA
            Show_Code_And_Link = Not_SMA
            Show_List_All = Not_SMA
            Show_List_Edit = Not_SMA
            T_List_View = Not_SMA
            Filter = Report
            Show_in_Search = Report
            _None = Not_Report
            Show_List_None = Not_Report
            _List_View = Only_SMA
            Add_Item_Full = Only_SMA
            Calculated = Only_SMA
            Column_New = Only_SMA
            CustomQ = Only_SMA
            DB_View = Only_SMA
            Display_Only = Only_SMA
            Link = Only_SMA
            ListView_Select = Only_SMA
            NoEdit = Only_SMA
            Out = Only_SMA
            Show_Calculate = Only_SMA
            Show_in_MVC = Only_SMA
            Show_in_Result = Only_SMA
            Show_List_All_AS_S = Only_SMA
            Sort_Search = Only_SMA
            Summary_Number = Only_SMA
            T_All_View = Only_SMA
            In_Visible = Only_View
            Non_Visualize = Only_View
            Sub_Query = Only_View
            Uniq_View = Only_View
        End Enum
        ''' <summary>
        ''' The bound control, typed Object and used late-bound by Set_Obj, L_Data and S_Data; it is
        ''' kept out of JSON output.
        ''' </summary>
        <Newtonsoft.Json.JsonIgnore()>
        Public Obj As Object

        ''' <summary>
        ''' Chosen by New_All from xDataType. It is used as the parameter type in Set_Param and
        ''' Save_To_Db and as the column type in Create_Table.
        ''' </summary>
        <Newtonsoft.Json.JsonIgnore()>
        Public Type As SqlDbType

        ''' <summary>
        ''' Can hold DBNull after Load_From_DB; the Value_* functions turn that into Nothing.
        ''' </summary>
        Public Value As Object
        Public IS_Required As Boolean
        Public DB_Name As String
        ''' <summary>
        ''' Serves as the parameter size and as the length of char-type columns in Create_Table;
        ''' New_All overwrites it for the fixed-size kinds.
        ''' </summary>
        Public Max_Len As Integer
        Public Noe_Childs As Noe_Child
        Public xDataType As DataType
        Public List_View As List_View_Type
        Public Caption As String
        Public Z_Type As Table_Type
        Public IS_Print As Boolean
        ''' <summary>
        ''' Wraps the text in single quotes and doubles any quote inside it, so O'Neil becomes
        ''' 'O''Neil'.
        ''' </summary>
        Private Function SQL_Text(Value As Object) As String
            Return "'" & Convert.ToString(Value).Replace("'", "''") & "'"
        End Function
        ''' <summary>
        ''' Numeric input is emitted bare and anything else is quoted by SQL_Text: 25 gives 25,
        ''' while 2a gives '2a'.
        ''' </summary>
        Private Function SQL_Num(Value As Object) As String
            If IsNumeric(Value) Then Return Convert.ToString(Value)
            Return SQL_Text(Value)
        End Function
        ''' <summary>
        ''' Name_Table is concatenated directly before DB_Name, so it must carry its own dot.
        ''' Example: Price as Money_, values 10 and 20, Name_Table "T.", default First_Char gives "
        ''' AND  T.Price Between 10 AND 20 ". Text-like kinds quote both bounds instead.
        ''' </summary>
        Public Function Set_RPT_Between(Value1 As Object, Value2 As Object, Optional First_Char As String = " AND ", Optional Name_Table As String = Nothing) As String
            Select Case xDataType
                Case DataType.Varchar_, DataType.Date_, DataType.Tel_, DataType.Num_Text_, DataType.Mobile_
                    Return " " & First_Char & " " & Name_Table & DB_Name & " Between " & SQL_Text(Value1) & " AND " & SQL_Text(Value2) & " "
                Case Else
                    Return " " & First_Char & " " & Name_Table & DB_Name & " Between " & SQL_Num(Value1) & " AND " & SQL_Num(Value2) & " "
            End Select
        End Function
        ''' <summary>
        ''' The value is always wrapped in % on both sides and quoted, whatever the column kind.
        ''' </summary>
        Public Function Set_RPT_Param_Like(Value As Object, Name_Table As String) As String
            Return " AND " & Name_Table & DB_Name & " Like " & SQL_Text("%" & Convert.ToString(Value) & "%")
        End Function
        ''' <summary>
        ''' Uses the same text-versus-number split as Set_RPT_Between, producing an equality test
        ''' prefixed by AND.
        ''' </summary>
        Public Function Set_RPT_Param(Value As Object, Name_Table As String) As String
            Select Case xDataType
                Case DataType.Varchar_, DataType.Date_, DataType.Tel_, DataType.Num_Text_, DataType.Mobile_
                    Return " AND " & Name_Table & DB_Name & " = " & SQL_Text(Value)
                Case Else
                    Return " AND " & Name_Table & DB_Name & " = " & SQL_Num(Value)
            End Select

        End Function
        ''' <summary>
        ''' Splits the value on commas and passes each piece through SQL_Num: "3,5,x" gives " AND
        ''' T.Code IN (3,5,'x')". A missing value is replaced by 00, so the clause is still
        ''' well-formed.
        ''' </summary>
        Public Function Set_RPT_Param_In(Value As Object, Name_Table As String) As String
            If Value = Nothing Then Value = "00"
            Return " AND " & Name_Table & DB_Name & " IN (" & String.Join(",", Convert.ToString(Value).Split(","c).Select(AddressOf SQL_Num)) & ")"

        End Function
        ''' <summary>
        ''' Example: DB_Name Price and Caption Cost give " ,Price as [Cost] ".
        ''' </summary>
        Public Function DB_Name_Cpation(Optional First_Char As String = ",") As String
            Return " " & First_Char & DB_Name & " as [" & Caption & "] "
        End Function
        ''' <summary>
        ''' Selects the column through dbo.Get_Child, aliased by Caption.
        ''' </summary>
        Public Function DB_Name_Child(Optional First_Char As String = ",") As String
            Return " " & First_Char & " dbo.Get_Child(" & DB_Name & ") as [" & Caption & "] "
        End Function
        ''' <summary>
        ''' Hour and minute are not zero-padded: 09:05 yields 9:5.
        ''' </summary>
        Public Function DB_Name_ToTime(Optional First_Char As String = ",") As String
            Return " " & First_Char & "LTRIM(DATEPART(hh, " & DB_Name & ")) + ':' + LTRIM(DATEPART(mi, " & DB_Name & ")) as [" & Caption & "] "
        End Function
        Public Function DB_Name_Param(Optional First_Char As String = Nothing, Optional Ex As String = " = ") As String
            Return " " & First_Char & " " & DB_Name & Ex & " @" & DB_Name
        End Function
        Public Function DB_Name_Table(Name_Table As String) As String
            Return Name_Table & "." & DB_Name
        End Function

        ''' <summary>
        ''' For Noe_Child columns. A name starting with List (case-sensitive) becomes SL_List_
        ''' (VarChar 200), and any other name becomes SL_Code (BigInt, length 14).
        ''' </summary>
        Public Sub New(DB_Name As String, Caption As String, xIS_Required As Boolean, Noe_ As Noe_Child, List_View As List_View_Type)
            Dim xDataType As DataType = DataType.SL_Code
            Noe_Childs = Noe_
            If DB_Name.StartsWith("List") Then xDataType = DataType.SL_List_
            New_All(DB_Name, Caption, xDataType, 0, xIS_Required, List_View, DataType.BigInt_)
        End Sub
        ''' <summary>
        ''' For columns that reference another table (SH_List). The parameter type is BigInt unless
        ''' xDataType_SH is Int_, which gives Int with length 8. Z_Type receives the Integer code of
        ''' the referenced table, and Create_Table later uses DB_Name to build the foreign key.
        ''' </summary>
        Public Sub New(DB_Name As String, Caption As String, xIS_Required As Boolean, Noe_List As Integer, Optional List_View As List_View_Type = List_View_Type.Not_SMA, Optional IS_Print As Boolean = False, Optional xDataType_SH As DataType = DataType.BigInt_)
            Z_Type = Noe_List
            Me.IS_Print = IS_Print
            New_All(DB_Name, Caption, DataType.SH_List, 0, xIS_Required, List_View, xDataType_SH)
        End Sub

        ''' <summary>
        ''' General constructor. It never passes xDataType_SH, so New_All receives BigInt_ for it.
        ''' </summary>
        Public Sub New(DB_Name As String, Caption As String, xDataType As DataType, Optional Max_Len As Integer = 0, Optional xIS_Required As Boolean = False, Optional List_View As List_View_Type = List_View_Type.SMA_Report)
            New_All(DB_Name, Caption, xDataType, Max_Len, xIS_Required, List_View)
        End Sub
        ''' <summary>
        ''' Lets callers pass the kind as a number; it is cast to DataType and forwarded.
        ''' </summary>
        Public Sub New(DB_Name As String, Caption As String, xDataType As Integer, Max_Len As Integer, xIS_Required As Boolean, List_View As List_View_Type)
            Me.New(DB_Name, Caption, CType(xDataType, DataType), Max_Len, xIS_Required, List_View)
        End Sub
        ''' <summary>
        ''' Copies the arguments, then derives Type and overrides Max_Len for kinds with a fixed
        ''' size. Kinds without an override, such as Varchar_, Time_ or Money_, keep the Max_Len
        ''' passed in, which is 0 by default.
        ''' </summary>
        Private Sub New_All(DB_Name As String, Caption As String, xDataType As DataType, Max_Len As Integer, xIS_Required As Boolean, List_View As List_View_Type, Optional xDataType_SH As DataType = DataType.BigInt_)
            Me.DB_Name = DB_Name
            Me.Caption = Caption
            Me.xDataType = xDataType
            Me.Max_Len = Max_Len
            IS_Required = xIS_Required

            Me.List_View = List_View
            Select Case xDataType
                ' Int_, SL_Code and SH_List share this branch. Because xDataType_SH defaults to
                ' BigInt_, an Int_ column built by the general constructor ends up as
                ' SqlDbType.BigInt with length 14; only a caller passing Int_ as xDataType_SH gets
                ' Int with 8.
                Case DataType.Int_, DataType.SL_Code, DataType.SH_List
                    If xDataType_SH <> DataType.Int_ Then
                        Type = SqlDbType.BigInt
                        Me.Max_Len = 14
                    Else
                        Type = SqlDbType.Int
                        Me.Max_Len = 8
                    End If

                Case DataType.Smallint_
                    Type = SqlDbType.SmallInt
                    Me.Max_Len = 5
                ' Date_ is stored as Char; a Max_Len of 0 becomes 10 and any other value is kept.
                Case DataType.Date_
                    Type = SqlDbType.Char
                    If Max_Len = 0 Then
                        Me.Max_Len = 10
                    Else
                        Me.Max_Len = Max_Len
                    End If
                Case DataType.Time_
                    Type = SqlDbType.DateTime
                Case DataType.Tel_, DataType.Mobile_
                    Type = SqlDbType.VarChar
                    Me.Max_Len = 11
                Case DataType.Bit_
                    Type = SqlDbType.Bit
                    Me.Max_Len = 1
                Case DataType.Tiny_
                    Type = SqlDbType.TinyInt
                    Me.Max_Len = 2
                Case DataType.Num_Text_
                    Type = SqlDbType.VarChar
                Case DataType.Varchar_
                    Type = SqlDbType.VarChar
                Case DataType.SL_List_
                    Me.Max_Len = 200
                    Type = SqlDbType.VarChar
                Case DataType.Tree_
                    Type = SqlDbType.Int
                Case DataType.GPS_
                    Type = SqlDbType.Udt
                Case DataType.Real_
                    Type = SqlDbType.Real
                Case DataType.Money_
                    Type = SqlDbType.Money
                Case DataType.Image_
                    Type = SqlDbType.Image
                Case DataType.Varbinary_
                    Type = SqlDbType.VarBinary
                Case DataType.BigInt_
                    Type = SqlDbType.BigInt
                    Me.Max_Len = 15
                Case DataType.GUID_
                    Type = SqlDbType.UniqueIdentifier
                Case DataType.Decimal_30_
                    Type = SqlDbType.Decimal
            End Select
        End Sub
        Public Sub Set_Value(Value As Object)
            Me.Value = Value
        End Sub
        ''' <summary>
        ''' Recognises the control by the type name that its ToString returns; any other control is
        ''' stored without changes. HtmlInputText gets MaxLength from Max_Len and a client keypress
        ''' handler chosen by kind.
        ''' </summary>
        Public Sub Set_Obj(Obj As Object)
            Me.Obj = Obj
            If Obj Is Nothing Then Return
            Select Case Obj.ToString

                Case "System.Web.UI.HtmlControls.HtmlInputText"
                    Obj.MaxLength = Max_Len

                    Select Case xDataType
                        Case DataType.Int_, DataType.Smallint_, DataType.Tel_, DataType.Tiny_, DataType.Num_Text_
                            Obj.Attributes.Add("onkeypress", "return RALVELIN_NumKEY_Txt(this,event)")

                        Case DataType.Date_
                            Obj.Attributes.Add("onkeypress", "return RALVELIN_Date_Txt(this,event)")
                    End Select

            End Select
        End Sub
        ''' <summary>
        ''' Maps DBNull to Nothing and returns anything else unchanged.
        ''' </summary>
        Public Function Value_NotNull()
            If IsDBNull(Value) Then
                Return Nothing
            Else
                Return Value
            End If

        End Function
        ''' <summary>
        ''' Also returns Nothing when Val gives 0, which covers a numeric zero as well as text that
        ''' does not start with a number.
        ''' </summary>
        Public Function Value_NullNothing()
            If IsDBNull(Value) Then
                Return Nothing
            Else
                If Val(Value) = 0 Then
                    Return Nothing
                Else
                    Return Value
                End If
            End If
        End Function

        ''' <summary>
        ''' Val reads the leading number, so "42abc" gives 42, and the result is parsed as Long.
        ''' </summary>
        Public Function Value_ValNotNull()
            If IsDBNull(Value) Then
                Return Nothing
            Else
                Return Long.Parse(Val(Value))
            End If
        End Function
        ''' <summary>
        ''' The return type is Decimal, so the Nothing returned for DBNull arrives as 0.
        ''' </summary>
        Public Function Value_Val() As Decimal
            If IsDBNull(Value) Then
                Return Nothing
            Else
                Return Val(Value)
            End If
        End Function
        ''' <summary>
        ''' Same idea as Value_ValNotNull, but the number from Val is parsed as Decimal.
        ''' </summary>
        Public Function Value_ValDNotNull()
            If IsDBNull(Value) Then
                Return Nothing
            Else
                Return Decimal.Parse(Val(Value))
            End If
        End Function
        ''' <summary>
        ''' xPA is used late-bound. Its Add receives the name prefixed with @, Type, the value, a
        ''' nullable flag that is the inverse of IS_Required, and Max_Len.
        ''' </summary>
        Public Sub Set_Param(xPA As Object, Value As Object)
            xPA.Add("@" & DB_Name, Type, Value, Not IS_Required, Max_Len)
        End Sub

    End Class
#Region "Object ID"
    ''' <summary>
    ''' Wraps a single Long in a Value property.
    ''' </summary>
    Public Class ID_Object
        Public Property Value As Long
        Public Sub New(Value As Long)
            Me.Value = Value
        End Sub
    End Class
#End Region
    ''' <summary>
    ''' Placeholder that column names may contain. The Select_SQL variants, SMA_SQL and SMA_Report
    ''' replace it with Z_Name_Table.
    ''' </summary>
    Public ReadOnly Table_TMP As String = "__TABLE__"

    Public Z_Type As Table_Type
    ''' <summary>
    ''' Key column name. It is used in the UPDATE, DELETE and MERGE conditions, in SMA_SQL's and
    ''' SMA_Report's PK &gt; 0 filter, and as the clustered key in Create_Table.
    ''' </summary>
    Public Z_Name_PK As String
    Public Z_Name_PK_Caption As String
    Public Z_Name_Table_Dot As String
    Public Z_Name_Caption As String
    Public Z_Caption As String
    Public Z_Category As Category
    Public Z_Name_Form As String
    ''' <summary>
    ''' Appended after "WHERE PK &gt; 0" by SMA_SQL and SMA_Report, so it must start with a
    ''' connector such as AND.
    ''' </summary>
    Public Z_SQL_Option As String
    ''' <summary>
    ''' When True, the column whose DB_Name equals the key name is left out of the insert, update,
    ''' parameter and merge lists, so the database assigns it.
    ''' </summary>
    Public IS_Identity As Boolean
    Public IS_SMS As Boolean
    Public IS_EMail As Boolean
    Public IS_Print As Boolean
    Public IS_VOIP As Boolean
    Public IS_Shobe_Filter As Boolean
    Public IS_UserList As Boolean = True

    Public Z_Type_SUB As EMVC.Table_Type
    Public Z_Name_PK_Tree As String
    Public Z_Name_PK_Tree_NG As String
    Public Z_Name_TMP As String
    Public Z_Bed_Price() As String
    Public Z_Bes_Price() As String
    Public IS_Editable As Boolean = True
    ''' <summary>
    ''' Target table for all generated SQL, and the name of the DataTable from Save_To_DataTable.
    ''' </summary>
    Public Z_Name_Table As String
    Public Function Get_Category(_Category As Category) As String
        Return Nothing
    End Function

    ''' <summary>
    ''' Maps DBNull to Nothing and passes any other value through.
    ''' </summary>
    Private Function Null_Load(Data As Object)
        If IsDBNull(Data) Then
            Return Nothing
        Else
            Return Data
        End If
    End Function
    ''' <summary>
    ''' Fills each V_Object's Value from a JSON array written by Serialize, matched by position.
    ''' When IS_Obj_Value is True, it also pushes the values into the bound controls. A missing
    ''' serialized string returns False without touching any object.
    ''' </summary>
    Public Function L_Data(xSerialize As String, IS_Obj_Value As Boolean) As Boolean
        If Null_Load(xSerialize) = Nothing Then Return False
        Dim vVar As Object = JsonConvert.DeserializeObject(xSerialize)
        Dim i As Integer
        Dim xObj As V_Object

        ' Element i of the array belongs to the i-th property, so the order of properties here
        ' must match the order used when Serialize wrote the array.
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()

            xObj = oField.GetValue(Me, Nothing)
            ' Each element is a JSON token read late-bound; its Value gives the raw number, string
            ' or Nothing for JSON null.
            xObj.Value = vVar(i).Value
            If (Not xObj.Obj Is Nothing) And IS_Obj_Value Then
                Select Case xObj.Obj.ToString
                    Case "System.Web.UI.WebControls.DropDownList"
                        If IsDBNull(xObj.Value) Then
                        Else
                            ' Under VB's comparison with Nothing, a value such as 0 counts as
                            ' Nothing and leaves the current selection untouched.
                            If xObj.Value <> Nothing Then
                                xObj.Obj.SelectedValue = xObj.Value
                            End If
                        End If

                    Case "System.Web.UI.HtmlControls.HtmlInputCheckBox"
                        If IsDBNull(xObj.Value) Then
                        Else
                            If xObj.Value <> Nothing Then
                                xObj.Obj.Checked = xObj.Value
                            End If
                        End If
                    Case Else
                        xObj.Obj.value = Null_Load(xObj.Value)
                End Select

            End If
            i = i + 1
        Next
        Return True
    End Function
    ''' <summary>
    ''' Pushes the Values already held by each V_Object into its bound control, with the same
    ''' per-control rules as the overload that reads JSON.
    ''' </summary>
    Public Function L_Data() As Boolean
        Dim i As Integer
        Dim xObj As V_Object

        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            xObj = oField.GetValue(Me, Nothing)
            If Not xObj.Obj Is Nothing Then
                Select Case xObj.Obj.ToString
                    Case "System.Web.UI.WebControls.DropDownList"
                        If IsDBNull(xObj.Value) Then
                        Else
                            If xObj.Value <> Nothing Then
                                xObj.Obj.SelectedValue = xObj.Value
                            End If
                        End If

                    Case "System.Web.UI.HtmlControls.HtmlInputCheckBox"
                        If IsDBNull(xObj.Value) Then
                        Else
                            If xObj.Value <> Nothing Then
                                xObj.Obj.Checked = xObj.Value
                            End If
                        End If
                    Case Else
                        xObj.Obj.value = Null_Load(xObj.Value)
                End Select
            End If
            i = i + 1
        Next
        Return True
    End Function
    ''' <summary>
    ''' The reverse of L_Data: reads each bound control back into Value. Columns without a control
    ''' keep their Value.
    ''' </summary>
    Public Function S_Data(ByRef Return_Error As String) As Boolean
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If Not xObj.Obj Is Nothing Then
                Select Case xObj.Obj.ToString

                    Case "System.Web.UI.HtmlControls.HtmlInputCheckBox"
                        ' A checkbox is stored as 1 or 0 rather than as a Boolean.
                        If xObj.Obj.Checked = True Then
                            xObj.Value = 1
                        Else
                            xObj.Value = 0
                        End If

                    Case "System.Web.UI.WebControls.DropDownList"
                        xObj.Value = xObj.Obj.SelectedValue
                    Case Else
                        ' Int_, Smallint_, SL_Code, Tiny_ and Money_ go through Val, so empty or
                        ' non-numeric text becomes 0. Varchar_ is trimmed, and every other kind,
                        ' including BigInt_ and SH_List, keeps the raw control text.
                        Select Case xObj.xDataType
                            Case EMVC.V_Object.DataType.Int_, EMVC.V_Object.DataType.Smallint_, EMVC.V_Object.DataType.SL_Code, EMVC.V_Object.DataType.Tiny_, EMVC.V_Object.DataType.Money_
                                xObj.Value = Val(xObj.Obj.value)
                            Case EMVC.V_Object.DataType.Varchar_
                                xObj.Value = Trim(xObj.Obj.value)
                            Case Else
                                xObj.Value = xObj.Obj.value
                        End Select
                End Select

            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Writes every Value into a positional JSON array sized to the property count; L_Data reads it
    ''' back by the same positions.
    ''' </summary>
    Public Function Serialize() As String
        Dim vVar(Me.GetType().GetProperties.Length - 1) As Object
        Dim i As Integer
        Dim xObj As V_Object
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            xObj = oField.GetValue(Me, Nothing)
            ' GPS_ values are written as null, so they come back as Nothing after a round trip.
            If xObj.xDataType = EMVC.V_Object.DataType.GPS_ Then

                vVar(i) = Nothing
            Else
                vVar(i) = xObj.Value
            End If
            i = i + 1
        Next

        Return JsonConvert.SerializeObject(vVar)
    End Function
    ''' <summary>
    ''' Adds one parameter per column written by Insert_SQL and Update_SQL, using the same skip
    ''' rules so each placeholder gets a matching parameter.
    ''' </summary>
    Public Sub Save_To_Db(ByRef xParam As Object, Z_Name_PK As String)
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            ' Here Z_Name_PK is the method's parameter, which hides the field of the same name;
            ' the caller decides which column counts as the identity key.
            If IS_Identity And xObj.DB_Name = Z_Name_PK Then Continue For
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For
            End Select
            xParam.Add("@" & xObj.DB_Name, xObj.Type, xObj.Value, Not xObj.IS_Required, xObj.Max_Len)
        Next
    End Sub
    ''' <summary>
    ''' Builds a one-row table with a String column per property, named by Caption. Two properties
    ''' with the same Caption would make Columns.Add throw.
    ''' </summary>
    Public Function Save_To_DataTable() As DataTable
        Dim tb As New DataTable(Z_Name_Table)
        Dim NewRows As DataRow = tb.NewRow
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Dim cl As New DataColumn(xObj.Caption, GetType(String))
            tb.Columns.Add(cl)
            NewRows(xObj.Caption) = xObj.Value
        Next
        tb.Rows.Add(NewRows)
        Return tb

    End Function
    Public Function Update_SQL(IS_Encrypt As Boolean) As String
        Dim xSql As String = ""
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If IS_Identity And xObj.DB_Name = Z_Name_PK Then Continue For
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For
            End Select
            xSql = xSql & "," & xObj.DB_Name & "=@" & xObj.DB_Name
        Next
        ' With IS_Encrypt, @STID is compared against dbo.HashCode of the key name and key value
        ' instead of the raw key.
        Return "UPDATE " & Z_Name_Table & " SET " & Mid(xSql, 2) & IIf(IS_Encrypt, " WHERE dbo.HashCode('" + Z_Name_PK + "'," + Z_Name_PK + ") = @STID ", " WHERE " & Z_Name_PK & " = @STID ")
    End Function
    Public Function Insert_SQL() As String
        Dim xSql As String = ""
        Dim xParam As String = ""
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If IS_Identity And xObj.DB_Name = Z_Name_PK Then Continue For
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For
            End Select
            xSql = xSql & "," & xObj.DB_Name
            xParam = xParam & ",@" & xObj.DB_Name
        Next
        Return "Insert into " & Z_Name_Table & " (" & Mid(xSql, 2) & ") Values (" & Mid(xParam, 2) & ")"
    End Function
    ''' <summary>
    ''' Comma list of writable columns, each prefixed by Per_STR: passing "F2." gives "F2.A,F2.B".
    ''' </summary>
    Public Function All_Filds(Optional Per_STR As String = Nothing) As String
        Dim xSql As String = Nothing
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If IS_Identity And xObj.DB_Name = Z_Name_PK Then Continue For
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For
            End Select
            xSql = xSql & "," & Per_STR & xObj.DB_Name
        Next
        Return Mid(xSql, 2)
    End Function
    Public Function All_Filds_Update(Optional First_STR As String = Nothing, Optional Per_STR As String = "@") As String
        Dim xSql As String = Nothing
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If IS_Identity And xObj.DB_Name = Z_Name_PK Then Continue For
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For
            End Select
            xSql = xSql & "," & First_STR & xObj.DB_Name & "=" & Per_STR & xObj.DB_Name
        Next
        Return Mid(xSql, 2)
    End Function
    ''' <summary>
    ''' Includes every property, even view-only ones. Each column is aliased by the property name,
    ''' which is the name Load_From_DB reads back.
    ''' </summary>
    Public Function Select_SQL() As String
        Dim xSql As String = ""
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            xSql = xSql & "," & xObj.DB_Name & " AS [" & oField.Name & "]"

        Next
        ' Resolves the table placeholder in column expressions after the whole list is built.
        xSql = xSql.Replace(Table_TMP, Z_Name_Table)
        Return "Select " & Mid(xSql, 2) & " From " & Z_Name_Table

    End Function
    ''' <summary>
    ''' Same as Select_SQL, but without Only_View and Only_SMA columns.
    ''' </summary>
    Public Function Select_SQL_Original() As String
        Dim xSql As String = ""
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For
            End Select
            xSql = xSql & "," & xObj.DB_Name & " AS [" & oField.Name & "]"
        Next
        xSql = xSql.Replace(Table_TMP, Z_Name_Table)

        Return "Select " & Mid(xSql, 2) & " From " & Z_Name_Table

    End Function
    ''' <summary>
    ''' Same as Select_SQL, but aliases columns by Caption for display.
    ''' </summary>
    Public Function Select_SQL_Caption() As String
        Dim xSql As String = ""
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            xSql = xSql & "," & xObj.DB_Name & " AS [" & xObj.Caption & "]"
        Next
        xSql = xSql.Replace(Table_TMP, Z_Name_Table)

        Return "Select " & Mid(xSql, 2) & " From " & Z_Name_Table

    End Function
    ''' <summary>
    ''' Unlike All_Filds, this keeps the identity key and skips only Only_View and Only_SMA columns.
    ''' </summary>
    Public Function ALL_Filds_Identity(Optional Per_String As String = Nothing) As String
        Dim xSql As String = ""
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For

            End Select
            xSql = xSql & " ," & Per_String & xObj.DB_Name

        Next
        ' The separator is " ,", so three characters are dropped to remove the leading one.
        Return Mid(xSql, 3)
    End Function
    Public Function Delete_SQL(Optional Not_Filter As Boolean = False) As String
        If Not_Filter Then
            Return "Delete From " & Z_Name_Table
        Else
            Return "Delete From " & Z_Name_Table & " Where " & Z_Name_PK & " = @STID"
        End If

    End Function
    ''' <summary>
    ''' A Code_Data of 0 means a new record and yields the INSERT; any other value yields the
    ''' UPDATE. SQL_Extra is appended to either statement.
    ''' </summary>
    Public Function Data_Save_SQL(Code_Data As Long, Optional SQL_Extra As String = Nothing, Optional IS_Encrypt As Boolean = False) As String
        Dim xSQL As String = ""
        If Code_Data = 0 Then
            xSQL = Insert_SQL() & SQL_Extra
        Else
            xSQL = Update_SQL(IS_Encrypt) & SQL_Extra
        End If
        Return xSQL
    End Function
    ''' <summary>
    ''' Synchronises the detail rows of one master record from Name_TMP into the table. Matching
    ''' rows are updated, new rows inserted, and target rows of that master that are missing from
    ''' the source are deleted. Optional_SQL goes into both WHEN clauses, so it should start with
    ''' AND.
    ''' </summary>
    Public Function Merg_SQL(Name_TMP As String, Name_Master_PK As String, Optional Optional_SQL As String = Nothing) As String
        Dim xSql As String = ""
        xSql = xSql & " MERGE INTO " & Z_Name_Table & " AS F1 "
        xSql = xSql & " USING " & Name_TMP & " AS F2 "
        ' Rows match on both the row key and the master key column.
        xSql = xSql & "   ON F2." & Z_Name_PK & " = F1." & Z_Name_PK & " AND F1." & Name_Master_PK & "= F2." & Name_Master_PK
        xSql = xSql & " WHEN MATCHED " & Optional_SQL & " THEN "
        xSql = xSql & " UPDATE SET "
        xSql = xSql & All_Filds_Update("", "F2.")
        xSql = xSql & " WHEN NOT MATCHED  " & Optional_SQL & " THEN "
        xSql = xSql & "   INSERT (" & All_Filds() & ") "
        xSql = xSql & "   VALUES (" & All_Filds("F2.") & ") "
        ' The delete is limited to rows whose master key equals @STID, so other masters' rows
        ' survive.
        xSql = xSql & " WHEN NOT MATCHED BY SOURCE AND F1." & Name_Master_PK & " = @STID THEN "
        xSql = xSql & "   DELETE ;"
        Return xSql
    End Function
    Public Function SQL_IS() As String
        Return "Select " & Z_Name_Caption & " From " & Z_Name_Table & " Where " & Z_Name_PK & " = @STID"
    End Function
    ''' <summary>
    ''' Builds the list query for a grid. It includes SMA_Report and Only_SMA columns, plus any
    ''' column whose upper-cased DB_Name is in Optional_Objects, so that list must hold upper-case
    ''' names. SL_Code columns show the related name from Sub_Child, and SL_List_ columns go through
    ''' dbo.Get_List_Full.
    ''' </summary>
    Public Function SMA_SQL(Optional TOP_SQL As String = Nothing, Optional IS_Select_First As Boolean = False, Optional Optional_Objects As List(Of String) = Nothing, Optional Optional_SQLs As String = Nothing, Optional IS_RowNumber As Boolean = False) As String
        Dim xSql As String = ""
        Dim Is_Optional_Object As Boolean
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            ' The flag is only recomputed when a list is given; without one it stays False for
            ' every column.
            If Optional_Objects IsNot Nothing Then
                Is_Optional_Object = Optional_Objects.Contains(xObj.DB_Name.ToUpper)
            End If

            If xObj.List_View = V_Object.List_View_Type.SMA_Report Or xObj.List_View = V_Object.List_View_Type.Only_SMA Or Is_Optional_Object Then
                Select Case xObj.xDataType
                    Case EMVC.V_Object.DataType.SL_Code
                        xSql = xSql & ",(Select Name_SC From Sub_Child Where ID_SC = " & xObj.DB_Name & ") AS [" & xObj.Caption & "]"
                    Case EMVC.V_Object.DataType.SL_List_
                        xSql = xSql & ",dbo.Get_List_Full(" & xObj.DB_Name & ") AS [" & xObj.Caption & "]"
                    Case Else
                        xSql = xSql & "," & xObj.DB_Name & " AS [" & xObj.Caption & "]"
                End Select
            End If
        Next
        xSql = xSql.Replace(Table_TMP, Z_Name_Table)
        ' Example: TOP_SQL "TOP 100 " with IS_RowNumber gives "Select TOP 100  ROW_NUMBER() over
        ' (Order BY ID) as [#], ... FROM T WHERE ID> 0 " followed by Z_SQL_Option and
        ' Optional_SQLs. IS_Select_First adds a constant bit column set to 0.
        Return "Select " & TOP_SQL & IIf(IS_RowNumber, " ROW_NUMBER() over (Order BY " + Z_Name_PK + ") as [#],", "") & IIf(IS_Select_First, " Cast(0 as bit) as [انتخاب],", "") & " " & Mid(xSql, 2) & " FROM " & Z_Name_Table & " WHERE " & Z_Name_PK & "> 0 " & Z_SQL_Option & Optional_SQLs
    End Function
    ''' <summary>
    ''' Report query: every column except Not_Report ones, or the one whose DB_Name exactly equals
    ''' Optional_Objects. SL_Code columns are resolved through dbo.Get_Child.
    ''' </summary>
    Public Function SMA_Report(Filter_SQL As String, Optional x_Name_Table As String = Nothing, Optional Optional_Objects As String = Nothing, Optional Optional_SQLs As String = Nothing) As String
        Dim xSql As String = ""

        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If xObj.List_View <> V_Object.List_View_Type.Not_Report Or xObj.DB_Name = Optional_Objects Then
                Select Case xObj.xDataType
                    Case EMVC.V_Object.DataType.SL_Code
                        xSql = xSql & ",dbo.Get_Child(" & xObj.DB_Name & ") AS [" & xObj.Caption & "]"
                    Case EMVC.V_Object.DataType.SL_List_
                        xSql = xSql & ",dbo.Get_List_Full(" & xObj.DB_Name & ") AS [" & xObj.Caption & "]"
                    Case Else
                        xSql = xSql & "," & xObj.DB_Name & " AS [" & xObj.Caption & "]"
                End Select
            End If
        Next
        xSql = xSql.Replace(Table_TMP, Z_Name_Table)
        If x_Name_Table = Nothing Then x_Name_Table = Z_Name_Table
        ' Optional_SQLs lands between the column list and FROM, so it should begin with a comma to
        ' add columns. x_Name_Table replaces only the FROM source, while the filter still uses
        ' Z_Name_PK.
        Return "Select " & Mid(xSql, 2) & Optional_SQLs & " FROM " & x_Name_Table & " WHERE " & Z_Name_PK & "> 0 " & Z_SQL_Option & Filter_SQL
    End Function
    ''' <summary>
    ''' Returns the V_Object of every property in property order.
    ''' </summary>
    Public Function List_Objects() As V_Object()
        Dim xList(Me.GetType().GetProperties.Length - 1) As V_Object
        Dim i As Integer
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            xList(i) = xObj
            i = i + 1
        Next
        Return xList
    End Function
    ''' <summary>
    ''' Fills a search combo once; if it already has items, nothing changes. It adds the captions of
    ''' SMA_Report and Only_SMA columns, plus the column whose upper-cased DB_Name equals
    ''' Optional_Objects.
    ''' </summary>
    Public Sub Fill_Find(ByRef CMB_Find As Object, Optional SelectedIndex As Integer = 1, Optional Optional_Objects As String = Nothing)
        If CMB_Find.Items.Count > 0 Then Exit Sub
        Dim Is_Optional_Object As Boolean

        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Is_Optional_Object = xObj.List_View = V_Object.List_View_Type.SMA_Report Or xObj.List_View = V_Object.List_View_Type.Only_SMA Or xObj.DB_Name.ToUpper = Optional_Objects
            If Is_Optional_Object Then
                CMB_Find.Items.Add(xObj.Caption)
            End If
        Next
        If CMB_Find.Items.Count > 0 Then
            ' The default index 1 is clamped to the last item: with a single caption,
            ' SelectedIndex becomes 0.
            If SelectedIndex >= CMB_Find.Items.Count Then SelectedIndex = CMB_Find.Items.Count - 1
            CMB_Find.SelectedIndex = SelectedIndex
        End If

    End Sub
    Public Function Find_SQL(Caption As String, ByRef xType As SqlDbType) As String
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If xObj.Caption = Caption Then
                Select Case xObj.xDataType
                    Case EMVC.V_Object.DataType.Varchar_, EMVC.V_Object.DataType.Date_, EMVC.V_Object.DataType.Tel_, EMVC.V_Object.DataType.Num_Text_, EMVC.V_Object.DataType.Mobile_
                        xType = xObj.Type
                        ' Text-like kinds use Like, so the caller puts any wildcards into the
                        ' @STID value.
                        Return " AND " & xObj.DB_Name & " Like @STID"
                    Case EMVC.V_Object.DataType.SL_Code
                        xType = SqlDbType.VarChar
                        Return " AND dbo.Get_Child(" & xObj.DB_Name & ") = @STID"
                    Case Else
                        xType = xObj.Type
                        Return " AND " & xObj.DB_Name & " = @STID"
                End Select
            End If
        Next
        Return Nothing

    End Function
    Public Function Find_SQL(Caption As String, ByRef xType As SqlDbType, Filter As String, Optional Prefix As String = " AND ", Optional STID As String = "@STID") As String

        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If xObj.Caption = Caption Then
                Select Case xObj.xDataType
                    Case EMVC.V_Object.DataType.SL_Code
                        xType = SqlDbType.VarChar
                        Return Prefix & " dbo.Get_Child(" & xObj.DB_Name & ") = " + STID
                    Case Else
                        xType = xObj.Type
                        Return String.Format(" {0} {1} {2} {3} ", Prefix, xObj.DB_Name, Filter, STID)
                End Select
            End If
        Next
        Return Nothing

    End Function
    ''' <summary>
    ''' Exact, case-sensitive match on DB_Name; returns Nothing when none matches.
    ''' </summary>
    Public Function Find_Caption_By_Name(Name_Object As String) As String
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            If xObj.DB_Name = Name_Object Then Return xObj.Caption
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Generates CREATE TABLE DDL for the writable columns, then ALTER TABLE statements for the
    ''' clustered primary key and foreign keys. The constraints come after the CREATE, since they
    ''' need the table to exist. Char-type columns get their Max_Len, for example VarChar(50), and
    ''' IS_Required gives Not Null.
    ''' </summary>
    Public Function Create_Table() As String
        Dim xStr As String = ""
        Dim xType As String
        Dim xNull As String
        Dim PK As String = "ALTER TABLE " & Z_Name_Table & " ADD CONSTRAINT PK_" & Z_Name_Table & " PRIMARY KEY CLUSTERED (" & Z_Name_PK & ") ON [PRIMARY]" & vbNewLine
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    Continue For
            End Select
            Select Case xObj.Type
                Case SqlDbType.Char, SqlDbType.NChar, SqlDbType.NVarChar, SqlDbType.VarChar
                    xType = xObj.Type.ToString & "(" & xObj.Max_Len & ")"
                Case Else
                    xType = xObj.Type.ToString
            End Select
            If xObj.IS_Required = True Then
                xNull = " Not Null "
            Else
                xNull = " Null "
            End If
            xStr = xStr & "," & xObj.DB_Name & "  " & xType & xNull & vbNewLine
            If xObj.xDataType = EMVC.V_Object.DataType.SL_Code Then
                ' SL_Code columns reference dbo.SUB_Child(ID_SC); the constraint name drops the
                ' Code_SL_ prefix from the column name.
                PK = PK & "ALTER TABLE " & Z_Name_Table & " ADD CONSTRAINT FK_" & Z_Name_Table & "_SUB_Child_" & xObj.DB_Name.Replace("Code_SL_", "") & " FOREIGN KEY (" & xObj.DB_Name & ") REFERENCES dbo.SUB_Child (ID_SC) ON UPDATE  NO ACTION ON DELETE  NO ACTION " & vbNewLine

            End If
            If xObj.xDataType = EMVC.V_Object.DataType.SH_List Then
                ' The referenced table is the column name minus Code_, with a key column of the
                ' same name: Code_Customer references Customer(Code_Customer).
                Dim Table As String = xObj.DB_Name.Replace("Code_", "")
                PK = PK & "ALTER TABLE " & Z_Name_Table & " ADD CONSTRAINT FK_" & Z_Name_Table & "_" & xObj.DB_Name & " FOREIGN KEY (" & xObj.DB_Name & ") REFERENCES " & Table & " (" & xObj.DB_Name & ") ON UPDATE  NO ACTION ON DELETE  NO ACTION " & vbNewLine
            End If
        Next
        ' Mid drops the comma before the first column definition.
        xStr = "Create Table " & Z_Name_Table & " (" & vbNewLine & Mid(xStr, 2) & vbNewLine & ")" & vbNewLine

        Return xStr & PK
    End Function
    ''' <summary>
    ''' Emits source lines such as ".Name.Set_Obj(Name)" for each property, meant to be pasted
    ''' inside a With block.
    ''' </summary>
    Public Function Create_Load_Object() As String
        Dim xStr As String = Nothing
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Dim Name_Obj As String = oField.Name
            xStr = xStr & "." & Name_Obj & ".Set_Obj(" & Name_Obj & ")" & vbNewLine
        Next
        Return xStr
    End Function
    ''' <summary>
    ''' Emits one Set_Param line per property, taking the member name from DB_Name and the value
    ''' from the control named after the property.
    ''' </summary>
    Public Function Create_Save_Params() As String
        Dim xStr As String = Nothing
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            xStr = xStr & "xCls_Object." & xObj.DB_Name & ".Set_Param(xPa, " & oField.Name & ".Value)" & vbNewLine
        Next
        Return xStr
    End Function
    ''' <summary>
    ''' Emits assignment lines that copy each control's Value into the member named by DB_Name.
    ''' </summary>
    Public Function Create_Save_Params_ERP() As String
        Dim xStr As String = Nothing
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            xStr = xStr & "." & xObj.DB_Name & ".value = " & oField.Name & ".Value" & vbNewLine
        Next
        Return xStr
    End Function
    ''' <summary>
    ''' Emits lines that load each control from the member named by DB_Name through Value_NotNull.
    ''' </summary>
    Public Function Create_Load_Params() As String
        Dim xStr As String = Nothing
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            xStr = xStr & oField.Name & ".Value = xCls_Object." & xObj.DB_Name & ".Value_NotNull" & vbNewLine
        Next
        Return xStr
    End Function
    ''' <summary>
    ''' Copies the first row of the table into each V_Object's Value and ignores further rows.
    ''' Column names must equal the property names, as Select_SQL aliases them, or the row lookup
    ''' throws.
    ''' </summary>
    Public Sub Load_From_DB(DBL As DataTable)
        If DBL Is Nothing Then Return
        If DBL.Rows.Count = 0 Then Return
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Select Case xObj.List_View
                Case V_Object.List_View_Type.Only_View
            End Select
            xObj.Set_Value(DBL.Rows(0)(oField.Name))
        Next
    End Sub
    ''' <summary>
    ''' Collects caption and value pairs of Tel_ and Mobile_ columns in property order; unused rows
    ''' stay Nothing.
    ''' </summary>
    Public Function Tel_List() As String(,)
        Dim xArr As String(,) = Nothing
        ' ReDim on an unassigned array just allocates 11 rows (indexes 0 to 10) of two strings
        ' each.
        ReDim Preserve xArr(10, 1)
        Dim i As Integer
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Select Case xObj.xDataType
                Case V_Object.DataType.Tel_
                    xArr(i, 0) = xObj.Caption
                    xArr(i, 1) = xObj.Value_NotNull
                    i = i + 1
                Case V_Object.DataType.Mobile_
                    xArr(i, 0) = xObj.Caption
                    xArr(i, 1) = xObj.Value_NotNull
                    i = i + 1
            End Select
        Next
        Return xArr
    End Function
    Public Function Set_SMS_List(ByRef _SMS_List As Object) As Boolean
        Dim xSQl As String = ""
        For Each oField As Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim xObj As V_Object = oField.GetValue(Me, Nothing)
            Select Case xObj.List_View
                Case V_Object.List_View_Type.SMA_Report
                    Select Case xObj.xDataType
                        Case V_Object.DataType.SL_Code
                            ' Code and list columns map to their lookup function rather than the
                            ' raw column and, like view-only columns, pass an extra " " argument.
                            _SMS_List.Add("@" & xObj.Caption.Replace(" ", "_") & "@", "dbo.Get_Child(" & xObj.DB_Name & ")", xObj.Caption, " ")
                        Case V_Object.DataType.SL_List_
                            _SMS_List.Add("@" & xObj.Caption.Replace(" ", "_") & "@", "dbo.Get_List_Full(" & xObj.DB_Name & ")", xObj.Caption, " ")
                        Case Else
                            _SMS_List.Add("@" & xObj.Caption.Replace(" ", "_") & "@", xObj.DB_Name, xObj.Caption)
                    End Select

                Case V_Object.List_View_Type.Only_View, V_Object.List_View_Type.Only_SMA
                    ' Only_View and Only_SMA columns map to the raw column; columns of any other
                    ' visibility are skipped.
                    _SMS_List.Add("@" & xObj.Caption.Replace(" ", "_") & "@", xObj.DB_Name, xObj.Caption, " ")
                Case Else
                    Continue For
            End Select
        Next
        Return True
    End Function
End Class

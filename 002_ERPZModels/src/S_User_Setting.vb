Imports ERP.Public.EMVC
Imports System.Security.Cryptography
Public Class S_User_Setting : Inherits MVC_Classes
    ''' <summary>
    ''' Metadata for the user entity. The caption is an SQL expression, so Name_User "A" and
    ''' Fame_User "B" display as "A B". SMS, e-mail and VOIP flags are set True and printing is set
    ''' False.
    ''' </summary>
    Public Sub New()
        Z_Type = Table_Type.S_User
        Z_Caption = "کاربران"
        Z_Name_Table = "S_User_Setting"
        Z_Name_PK = "Code_User"
        Z_Name_Caption = "Name_User + ' ' + Fame_User"
        Z_Name_Form = "Form_S_User_Setting"
        IS_Identity = False
        Z_Category = Category.SETTING
        IS_SMS = True
        IS_EMail = True
        IS_Print = False
        IS_VOIP = True

    End Sub
    Public Property Code_User As New V_Object("Code_User", "کد کاربر", V_Object.DataType.Int, , True)
    Public Property GUID_User As New V_Object("GUID_User", "شناسه کاربر", V_Object.DataType.GUID, , , V_Object.List_View_Type.Show_List_All)
    Public Property User_Name As New V_Object("User_Name", "نام ورود", V_Object.DataType.String, 50, True)
    Public Property Name_User As New V_Object("Name_User", "نام کاربر", V_Object.DataType.String, 50, )
    Public Property Fame_User As New V_Object("Fame_User", "نام خانوادگی", V_Object.DataType.String, 50, True)
    Public Property Internal_User As New V_Object("Internal_User", "داخلی", V_Object.DataType.Char, , )
    Public Property Email_User As New V_Object("Email_User", "آدرس ایمیل", V_Object.DataType.String, 50, , V_Object.List_View_Type.Show_List_All)
    Public Property Mobile_User As New V_Object("Mobile_User", "همراه", V_Object.DataType.Mobile, , )
    Public Property Pic_User As New V_Object("Pic_User", "تصویر", V_Object.DataType.Image, , , V_Object.List_View_Type.Show_List_All)
    ''' <summary>
    ''' Pass and ID_S are hidden from lists with Show_List_None. They are the two columns that
    ''' Get_Hash and Get_SQL_Hash combine.
    ''' </summary>
    Public Property Pass As New V_Object("Pass", "Pass", V_Object.DataType.String, 250, True, V_Object.List_View_Type.Show_List_None)
    Public Property ID_S As New V_Object("ID_S", "ID_S", V_Object.DataType.String, 400, True, V_Object.List_View_Type.Show_List_None)

    Public Property En_C As New V_Object("En_C", "En_C", V_Object.DataType.String, 10000, True, V_Object.List_View_Type.Show_List_None)
    Public Property En_A As New V_Object("En_A", "En_A", V_Object.DataType.String, 10000, True, V_Object.List_View_Type.Show_List_None)

    Public Property PLW As New V_Object("PLW", "PLW", V_Object.DataType.String, 500, True, V_Object.List_View_Type.Show_List_None)
    Public Property LVU As New V_Object("LVU", "LVU", V_Object.DataType.String, 200, True, V_Object.List_View_Type.Show_List_None)
    Public Property Code_Cashier As New V_Object("Code_Cashier", "کد صندوق", False, Table_Type.S_Cashier, V_Object.List_View_Type.Show_List_Edit, False, V_Object.DataType.String_List)
    Public Property Level_U As New V_Object("Level_U", "Level_U", V_Object.DataType.Tinyint, , True, V_Object.List_View_Type.Show_List_None)
    ''' <summary>
    ''' The column expression is an SQL CASE over Level_U.DB_Name, so Level_U must be declared above
    ''' this line, because initializers run in declaration order. Values 1 to 6 map to a label, and
    ''' any other value yields NULL because the CASE has no ELSE.
    ''' </summary>
    Public Property Name_Level As New V_Object(String.Format(" Case {0} When 1 then 'مدیر سیستم' when 2 then 'کاربر اداری' when 3 then 'مدیر شعبه' when 4 then 'مدیر صندوق' when 5 then 'صندوقدار' when 6 then 'کاربر ساده'  END ", Level_U.DB_Name), "نوع کاربر", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Show_List_All_AS_S)
    Public Property Status As New V_Object("Status", "وضعیت", V_Object.DataType.Tinyint, , True, V_Object.List_View_Type.Show_List_All)
    ''' <summary>
    ''' Refers back to this same entity type, linking a user row to another user row.
    ''' </summary>
    Public Property Code_User_Save As New V_Object("Code_User_Save", "کد کاربر ذخیره کننده", True, Table_Type.S_User_Setting, V_Object.List_View_Type.Show_List_All, False, V_Object.DataType.String_List)
    Public Property Code_Store As New V_Object("Code_Store", "کد فروشگاه", False, Table_Type.S_Store, V_Object.List_View_Type.Show_List_All, False, V_Object.DataType.String_List)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.DATE_Time, , True, V_Object.List_View_Type.Show_List_All)
    Public Property Date_Create As New V_Object("Date_Create", "تاریخ ثبت اولیه", V_Object.DataType.DATE_Time, , True, V_Object.List_View_Type.Show_List_All)

    Public Property Save_Setting As New V_Object("Save_Setting", "Save_Setting", V_Object.DataType.String, 50, True, V_Object.List_View_Type.Show_List_All)


    ''' <summary>
    ''' Returns Code_User followed by Pass. When IS_New is True, Pass is first replaced with a fresh
    ''' uppercase GUID, so Code_User 12 gives "12" plus that GUID. When IS_New is False, the
    ''' existing Pass is kept.
    ''' </summary>
    Public Function User_Hash(ByVal IS_New As Boolean) As String
        Dim Code_Hash As String = Guid.NewGuid().ToString.ToUpper()
        If IS_New Then Pass.Value = Code_Hash
        Return Code_User.Value & Pass.Value
    End Function
    Public Function New_GUID() As String

        ' Guid.ToString uses the hyphenated 36-character form, which is then upper-cased.
        Return Guid.NewGuid().ToString.ToUpper()
    End Function

    ''' <summary>
    ''' Computes SHA1 over Pass followed by the argument and returns it as 40 uppercase hex
    ''' characters. This is the client-side counterpart of the condition built by Get_SQL_Hash.
    ''' </summary>
    Public Function Get_Hash(String_provider As String) As String
        Dim shaM As New SHA1CryptoServiceProvider()

        ' ASCII encoding turns any non-ASCII character into "?" before hashing, so such inputs
        ' hash the same as the "?" text.
        Dim DATA As Byte() = shaM.ComputeHash(System.Text.Encoding.ASCII.GetBytes(Pass.Value & String_provider))
        shaM.Dispose()
        Dim sb As New System.Text.StringBuilder()
        For Each b As Byte In DATA
            ' "x2" pads each byte to two digits, so 10 becomes "0a". The final ToUpper turns it
            ' into "0A", matching the UPPER on the SQL side.
            sb.Append(b.ToString("x2").ToLower())
        Next
        Return (sb.ToString()).ToUpper
    End Function
    ''' <summary>
    ''' Builds a WHERE fragment starting with " AND ", so it must follow an existing condition. The
    ''' caller must bind a parameter named "@" plus ID_S.DB_Name.
    ''' </summary>
    Public Function Get_SQL_Hash() As String
        ' fn_varbintohexstr returns text starting with "0x", so SUBSTRING from position 3 drops
        ' that prefix. The row matches when the ID_S column equals the uppercase SHA1 hex of its
        ' Pass column plus the bound parameter.
        Return " AND UPPER(SUBSTRING(master.dbo.fn_varbintohexstr(HashBytes('SHA1'," & Pass.DB_Name & " + @" & ID_S.DB_Name & ")),3,500)) = " & ID_S.DB_Name & " "
    End Function

End Class

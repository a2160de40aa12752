Imports ERP.Public
Imports ERP.Z_Models
Imports Xunit

Public Class ModelsTests
    ''' <summary>Takes the parameters that Save_To_Db adds, as the data layer's parameter collection would.</summary>
    Private Class Param_Recorder
        Public Names As New List(Of String)
        Public Items As New Dictionary(Of String, Object())
        Public Sub Add(Name As String, Type As SqlDbType, Value As Object, IS_Null As Boolean, Len As Integer)
            Names.Add(Name)
            ' Stored as one Object() so a test can compare all four arguments in a single
            ' Assert.Equal against an array literal.
            Items(Name) = {Type, Value, IS_Null, Len}
        End Sub
    End Class

    <Fact>
    Public Sub Load_Class_Gives_The_Model_Of_Each_Listed_Type()
        Assert.IsType(Of S_City)(Load_Class(MVC_Classes.Table_Type.S_City))
        Assert.IsType(Of D_Discount)(Load_Class(MVC_Classes.Table_Type.D_Discount))
        ' The temporary-table member maps to the SH_Order_Items model, which is why the loop below
        ' skips it when comparing Z_Type.
        Assert.IsType(Of SH_Order_Items)(Load_Class(MVC_Classes.Table_Type.SH_Order_Items_TMP))
        Dim Listed As Integer = 0
        ' Distinct collapses enum members that share a value, so each value is counted once toward
        ' the total checked below.
        For Each T As MVC_Classes.Table_Type In [Enum].GetValues(GetType(MVC_Classes.Table_Type)).Cast(Of MVC_Classes.Table_Type)().Distinct()
            Dim Model As EMVC = Load_Class(T)
            ' Types with no model are skipped rather than failing; Load_Class gives Nothing for
            ' them, as for the three checked after the loop.
            If Model Is Nothing OrElse T = MVC_Classes.Table_Type.SH_Order_Items_TMP Then Continue For
            ' Each model must report the same Table_Type it was loaded by.
            Assert.Equal(CInt(T), CInt(Model.Z_Type))
            Listed += 1
        Next
        ' Pins the number of mapped types, so adding or removing a model in Load_Class changes
        ' this count.
        Assert.Equal(63, Listed)
        Assert.Null(Load_Class(MVC_Classes.Table_Type.xNot))
        Assert.Null(Load_Class(MVC_Classes.Table_Type.V_Mojodi))
        Assert.Null(Load_Class(MVC_Classes.Table_Type.P_Discount))
    End Sub

    <Fact>
    Public Sub Insert_Update_And_Data_Save_Leave_Out_Identity_And_Computed_Columns()
        ' The identity key ID_NewPrice and the lookup column Name_Product appear in neither the
        ' INSERT list nor the SET list below.
        Dim Model As EMVC = Load_Class(MVC_Classes.Table_Type.SH_NewPrice_Items)
        Dim Insert As String = "Insert into SH_NewPrice_Items (Code_NewPrice,Code_Product,NewPrice,NEWID_Faktor) Values (@Code_NewPrice,@Code_Product,@NewPrice,@NEWID_Faktor)"
        Dim Update As String = "UPDATE SH_NewPrice_Items SET Code_NewPrice=@Code_NewPrice,Code_Product=@Code_Product,NewPrice=@NewPrice,NEWID_Faktor=@NEWID_Faktor"
        Assert.Equal(Insert, Model.Insert_SQL())
        ' The flag chooses between matching the key directly and matching dbo.HashCode of the key
        ' against @STID.
        Assert.Equal(Update & " WHERE ID_NewPrice = @STID ", Model.Update_SQL(False))
        Assert.Equal(Update & " WHERE dbo.HashCode('ID_NewPrice',ID_NewPrice) = @STID ", Model.Update_SQL(True))
        ' An ID of 0 means a new row: Data_Save_SQL returns the INSERT with the given suffix
        ' appended, here a query for the new identity.
        Assert.Equal(Insert & ";Select @@IDENTITY", Model.Data_Save_SQL(0, ";Select @@IDENTITY"))
        ' Any other ID gives the UPDATE, and a True third argument picks the hashed-key form, as
        ' Update_SQL(True) does.
        Assert.Equal(Update & " WHERE ID_NewPrice = @STID ", Model.Data_Save_SQL(12))
        Assert.Equal(Update & " WHERE dbo.HashCode('ID_NewPrice',ID_NewPrice) = @STID ", Model.Data_Save_SQL(12, Nothing, True))
        ' Without identity the key is written too
        Assert.StartsWith("Insert into S_Setting_Shop (Code_S_Setting_Shop,IS_P_UNIQ,", Load_Class(MVC_Classes.Table_Type.S_Setting_Shop).Insert_SQL())
    End Sub

    <Fact>
    Public Sub Select_SQLs_Alias_The_Columns()
        Dim Model As EMVC = Load_Class(MVC_Classes.Table_Type.SH_NewPrice_Items)
        ' Select_SQL aliases each column to its own name and brings in lookup columns as
        ' correlated subqueries, such as Name_Product from P_Product.
        Dim xSelect As String = Model.Select_SQL()
        Assert.StartsWith("Select ID_NewPrice AS [ID_NewPrice],Code_NewPrice AS [Code_NewPrice],Code_Product AS [Code_Product],(Select Name_Product From P_Product F2 Where SH_NewPrice_Items.Code_Product= F2.Code_Product) AS [Name_Product],", xSelect)
        Assert.EndsWith(",NewPrice AS [NewPrice],NEWID_Faktor AS [NEWID_Faktor] From SH_NewPrice_Items", xSelect)
        ' The Table_TMP name must not leak into the SELECT.
        Assert.DoesNotContain(Model.Table_TMP, xSelect)
        ' Select_SQL_Original keeps only the table's own columns, with no lookup subqueries.
        Assert.Equal("Select ID_NewPrice AS [ID_NewPrice],Code_NewPrice AS [Code_NewPrice],Code_Product AS [Code_Product],NewPrice AS [NewPrice],NEWID_Faktor AS [NEWID_Faktor] From SH_NewPrice_Items", Model.Select_SQL_Original())
        ' Select_SQL_Caption aliases columns by caption instead; NEWID_Faktor's caption is its own
        ' name.
        Dim Caption As String = Model.Select_SQL_Caption()
        Assert.StartsWith("Select ID_NewPrice AS [کد],Code_NewPrice AS [کد قیمت گذاری],", Caption)
        Assert.EndsWith(",NewPrice AS [قیمت جدید],NEWID_Faktor AS [NEWID_Faktor] From SH_NewPrice_Items", Caption)
    End Sub

    <Fact>
    Public Sub SMA_SQL_Lists_The_Shown_Columns_And_Fill_Find_Their_Captions()
        Dim Model As EMVC = Load_Class(MVC_Classes.Table_Type.SH_NewPrice_Items)
        ' With no arguments, SMA_SQL lists only the display columns, aliased by caption, and keeps
        ' only rows with a positive key.
        Dim Plain As String = Model.SMA_SQL()
        Assert.StartsWith("Select  ID_NewPrice AS [کد],Code_Product AS [کد محصول],(Select Name_Product From P_Product F2 Where SH_NewPrice_Items.Code_Product= F2.Code_Product) AS [نام محصول],IsNull(", Plain)
        Assert.EndsWith(",NewPrice AS [قیمت جدید] FROM SH_NewPrice_Items WHERE ID_NewPrice> 0 ", Plain)
        ' Code_NewPrice is not a display column of this model, so it is absent.
        Assert.DoesNotContain("Code_NewPrice AS", Plain)
        ' The list names extra columns to add, and "NEWID_FAKTOR" still finds NEWID_Faktor, so the
        ' match ignores case. The two True flags add a row number ordered by the key and a bit
        ' column for selection. The extra condition follows the positive-key filter.
        Dim Full As String = Model.SMA_SQL("TOP 10 ", True, New List(Of String) From {"NEWID_FAKTOR"}, " AND Code_Product = 3", True)
        Assert.StartsWith("Select TOP 10  ROW_NUMBER() over (Order BY ID_NewPrice) as [#], Cast(0 as bit) as [انتخاب], ID_NewPrice AS [کد],", Full)
        Assert.EndsWith(",NewPrice AS [قیمت جدید],NEWID_Faktor AS [NEWID_Faktor] FROM SH_NewPrice_Items WHERE ID_NewPrice> 0  AND Code_Product = 3", Full)

        Dim Cmb As New System.Windows.Forms.ComboBox
        ' Fill_Find puts the captions of the display columns into the combo and selects the second
        ' one.
        Model.Fill_Find(Cmb)
        Assert.Equal({"کد", "کد محصول", "نام محصول", "آخرین قیمت", "قیمت جدید"}, Cmb.Items.Cast(Of String)().ToArray())
        Assert.Equal(1, Cmb.SelectedIndex)
        ' A second call still leaves 5 items, so Fill_Find does not pile items onto earlier ones,
        ' and the extra column name adds no caption here.
        Model.Fill_Find(Cmb, 0, "NEWID_FAKTOR")
        Assert.Equal(5, Cmb.Items.Count)
        ' Find_Caption_By_Name turns a column name into its caption.
        Assert.Equal("دسته بندی اصلی", New D_Discount_Sub().Find_Caption_By_Name("Code_P_Category"))
    End Sub

    <Fact>
    Public Sub SMA_Report_Leaves_Out_Only_Not_Report_Columns()
        ' SMA_Report lists every column except those marked as not for reports, aliased by
        ' caption. It then adds the positive-key filter and the caller's condition.
        Dim Model As EMVC = Load_Class(MVC_Classes.Table_Type.S_User_Setting)
        Dim Report As String = Model.SMA_Report(" AND Status = 1")
        Assert.StartsWith("Select Code_User AS [کد کاربر],GUID_User AS [شناسه کاربر],User_Name AS [نام ورود],", Report)
        Assert.Contains(",Code_Cashier AS [کد صندوق],", Report)
        ' A column defined by a CASE expression keeps that expression, aliased by caption.
        Assert.Contains(" END  AS [نوع کاربر],", Report)
        Assert.EndsWith(" FROM S_User_Setting WHERE Code_User> 0  AND Status = 1", Report)
        ' Each of these columns must stay out of the default report.
        For Each Secret As String In {"Pass", "ID_S", "En_C", "En_A", "PLW", "LVU"}
            Assert.DoesNotContain("," & Secret & " AS", Report)
        Next
        ' The second argument replaces the FROM table, and the third names a left-out column to
        ' put back, aliased by its own name.
        Assert.Contains(",Pass AS [Pass]", Model.SMA_Report("", "V_Users", "Pass"))
        Assert.Contains(" FROM V_Users WHERE", Model.SMA_Report("", "V_Users", "Pass"))
    End Sub

    <Fact>
    Public Sub Find_SQL_Quotes_Text_Uses_Get_Child_For_SL_Code_Else_Equals()
        Dim Model As New S_City
        Dim xType As SqlDbType
        ' Find_SQL looks a column up by its caption. A text column gets Like, and VarChar is
        ' reported through the ByRef type.
        Assert.Equal(" AND Name_S_City Like @STID", Model.Find_SQL("نام شهر", xType))
        Assert.Equal(SqlDbType.VarChar, xType)
        ' Code columns compare with = and report BigInt.
        Assert.Equal(" AND Code_S_Country = @STID", Model.Find_SQL("کد کشور", xType))
        Assert.Equal(SqlDbType.BigInt, xType)
        Assert.Equal(" AND Status = @STID", Model.Find_SQL("وضعیت", xType))
        Assert.Equal(SqlDbType.Bit, xType)
        ' A caption that no column has gives Nothing.
        Assert.Null(Model.Find_SQL("نیست", xType))
        ' The operator, joining word and parameter name can all be replaced. The joining word gets
        ' a space added on each side, so " OR " becomes "  OR  ".
        Assert.Equal("  OR  Name_EN Like @Name ", Model.Find_SQL("نام انگلیسی", xType, "Like", " OR ", "@Name"))
        ' Replacing Code_S_Country's object shows that the builders read the properties on each
        ' call; from here on they render Code_SL_Region.
        Model.Code_S_Country = New EMVC.V_Object("Code_SL_Region", "منطقه", True, EMVC.Noe_Child.xNot, EMVC.V_Object.List_View_Type.SMA_Report)
        ' This column is searched through dbo.Get_Child and compared as VarChar.
        Assert.Equal(" AND dbo.Get_Child(Code_SL_Region) = @STID", Model.Find_SQL("منطقه", xType))
        Assert.Equal(SqlDbType.VarChar, xType)
        ' Passing "=" explicitly adds a second space before dbo.
        Assert.Equal(" AND  dbo.Get_Child(Code_SL_Region) = @STID", Model.Find_SQL("منطقه", xType, "="))
        ' The report shows the dbo.Get_Child value, while SMA_SQL looks the name up in Sub_Child.
        Assert.Contains(",dbo.Get_Child(Code_SL_Region) AS [منطقه]", Model.SMA_Report(""))
        Assert.Contains(",(Select Name_SC From Sub_Child Where ID_SC = Code_SL_Region) AS [منطقه]", Model.SMA_SQL())
    End Sub

    <Fact>
    Public Sub Delete_SQL_IS_And_Merg_SQL()
        Dim Model As EMVC = Load_Class(MVC_Classes.Table_Type.D_Discount_Step)
        ' Delete_SQL deletes by the key ID_Discount; with True it has no WHERE and removes every
        ' row of the table.
        Assert.Equal("Delete From D_Discount_Step Where ID_Discount = @STID", Model.Delete_SQL())
        Assert.Equal("Delete From D_Discount_Step", Model.Delete_SQL(True))
        ' SQL_IS selects a text naming the row, built from Code_D_Discount, for the key @STID.
        Assert.Equal("Select 'تخفیف شماره ' + Ltrim(Code_D_Discount) From D_Discount_Step Where ID_Discount = @STID", Model.SQL_IS())
        ' Merg_SQL syncs the table from the given source table. Rows match on the key plus the
        ' given column. Matches are updated, and new rows are inserted without the key. Target
        ' rows of parent @STID that the source lacks are deleted, and rows of other parents are
        ' left alone.
        Assert.Equal(" MERGE INTO D_Discount_Step AS F1  USING #Steps AS F2    ON F2.ID_Discount = F1.ID_Discount AND F1.Code_D_Discount= F2.Code_D_Discount" &
                     " WHEN MATCHED  THEN  UPDATE SET Code_D_Discount=F2.Code_D_Discount,OfAmount=F2.OfAmount,ToAmount=F2.ToAmount,DiscountStep=F2.DiscountStep" &
                     " WHEN NOT MATCHED   THEN    INSERT (Code_D_Discount,OfAmount,ToAmount,DiscountStep)    VALUES (F2.Code_D_Discount,F2.OfAmount,F2.ToAmount,F2.DiscountStep) " &
                     " WHEN NOT MATCHED BY SOURCE AND F1.Code_D_Discount = @STID THEN    DELETE ;", Model.Merg_SQL("#Steps", "Code_D_Discount"))
        ' Lookup subquery columns never enter the MERGE lists.
        Assert.DoesNotContain("(Select", Load_Class(MVC_Classes.Table_Type.W_Return).Merg_SQL("#R", "Code_W_Return"))
    End Sub

    <Fact>
    Public Sub Create_Table_Gives_Types_Lengths_Nulls_And_Keys()
        ' Create_Table maps each column to its SQL type, length and nullability. It then adds a
        ' clustered primary key on Code_S_City and a foreign key from Code_S_Country to S_Country.
        Assert.Equal("Create Table S_City (" & vbNewLine &
                     "Code_S_City  BigInt Not Null " & vbNewLine &
                     ",Name_S_City  VarChar(100) Not Null " & vbNewLine &
                     ",Name_EN  VarChar(5) Not Null " & vbNewLine &
                     ",ThreeLetterIsoCode  VarChar(5) Null " & vbNewLine &
                     ",Code_S_Country  BigInt Not Null " & vbNewLine &
                     ",Status  Bit Not Null " & vbNewLine &
                     ",Date_Update  DateTime Not Null " & vbNewLine & vbNewLine & ")" & vbNewLine &
                     "ALTER TABLE S_City ADD CONSTRAINT PK_S_City PRIMARY KEY CLUSTERED (Code_S_City) ON [PRIMARY]" & vbNewLine &
                     "ALTER TABLE S_City ADD CONSTRAINT FK_S_City_Code_S_Country FOREIGN KEY (Code_S_Country) REFERENCES S_Country (Code_S_Country) ON UPDATE  NO ACTION ON DELETE  NO ACTION " & vbNewLine,
                     Load_Class(MVC_Classes.Table_Type.S_City).Create_Table())
        ' Columns built from subqueries or CASE expressions cannot be created as table columns, so
        ' W_Return's must be left out.
        Dim Return_Table As String = Load_Class(MVC_Classes.Table_Type.W_Return).Create_Table()
        Assert.DoesNotContain("(Select", Return_Table)
        Assert.DoesNotContain("Case Status", Return_Table)
    End Sub

    <Fact>
    Public Sub Save_To_Db_Adds_One_Parameter_Per_Stored_Column()
        Dim Model As EMVC = Load_Class(MVC_Classes.Table_Type.SH_NewPrice_Items)
        ' Only NewPrice is set, so the recorded values show how a set column and an unset column
        ' are passed.
        CType(Model, SH_NewPrice_Items).NewPrice.Value = 125000
        Dim Params As New Param_Recorder
        Model.Save_To_Db(Params, Model.Z_Name_PK)
        ' Neither the key ID_NewPrice nor the lookup Name_Product gets a parameter, and the order
        ' follows the property order.
        Assert.Equal({"@Code_NewPrice", "@Code_Product", "@NewPrice", "@NEWID_Faktor"}, Params.Names.ToArray())
        ' The set price is recorded as Money with IS_Null True and length 0.
        Assert.Equal(New Object() {SqlDbType.Money, 125000, True, 0}, Params.Items("@NewPrice"))
        ' Code_Product is unset, so its value is Nothing, with IS_Null False and length 8.
        Assert.Equal(New Object() {SqlDbType.Int, Nothing, False, 8}, Params.Items("@Code_Product"))
    End Sub

    <Fact>
    Public Sub Load_From_DB_Reads_The_First_Row_By_Property_Name()
        Dim Model As New S_City
        ' Columns are named after the model's properties, which Load_From_DB matches by name.
        Dim Table As New DataTable
        For Each Name As String In {"Code_S_City", "Name_S_City", "Name_EN", "ThreeLetterIsoCode", "Code_S_Country", "Status", "Date_Update"}
            Table.Columns.Add(Name, GetType(Object))
        Next
        ' An empty table leaves every value Nothing rather than failing.
        Model.Load_From_DB(Table)
        Assert.Null(Model.Name_S_City.Value)
        Table.Rows.Add(7, "تهران", "THR", DBNull.Value, 1, True, New Date(2024, 3, 20))
        ' Only the first row is read, so this second row must not win.
        Table.Rows.Add(8, "قم", "QOM", "QOM", 1, True, New Date(2024, 3, 21))
        Model.Load_From_DB(Table)
        Assert.Equal(7, Model.Code_S_City.Value)
        Assert.Equal("تهران", Model.Name_S_City.Value)
        ' A DBNull in the row comes back as Nothing through Value_NotNull.
        Assert.Null(Model.ThreeLetterIsoCode.Value_NotNull())
        Assert.Equal(New Date(2024, 3, 20), Model.Date_Update.Value)
    End Sub

    <Fact>
    Public Sub Serialize_And_L_Data_Round_Trip()
        Dim Model As New S_City
        Model.Code_S_City.Value = 7
        Model.Name_S_City.Value = "تهران"
        Model.Status.Value = True
        ' Serialize writes the values as a JSON array in property order, with null for unset
        ' values and no names.
        Dim Json As String = Model.Serialize()
        Assert.Equal("[7,""تهران"",null,null,null,true,null]", Json)
        Dim Back As New S_City
        ' L_Data fills the properties by position from the array and returns True.
        Assert.True(Back.L_Data(Json, False))
        Assert.Equal(7, CInt(Back.Code_S_City.Value))
        Assert.Equal("تهران", CStr(Back.Name_S_City.Value))
        Assert.True(CBool(Back.Status.Value))
        ' JSON integers come back as Long, not the Integer assigned earlier.
        Assert.IsType(Of Long)(Back.Code_S_City.Value)
        ' Reading back and writing again gives the same text.
        Assert.Equal(Json, Back.Serialize())
        ' No text gives False without throwing.
        Assert.False(New S_City().L_Data(Nothing, False))
    End Sub

    <Fact>
    Public Sub Save_To_DataTable_Gives_One_Row_By_Caption()
        Dim Model As New S_City
        Model.Name_S_City.Value = "تهران"
        Model.Code_S_Country.Value = 1
        ' Save_To_DataTable gives one row in a table named after the model, with columns named by
        ' caption.
        Dim Table As DataTable = Model.Save_To_DataTable()
        Assert.Equal("S_City", Table.TableName)
        Assert.Equal(7, Table.Columns.Count)
        Assert.Equal(1, Table.Rows.Count)
        Assert.Equal("تهران", Table.Rows(0)("نام شهر"))
        ' The Integer 1 comes back as the string "1".
        Assert.Equal("1", Table.Rows(0)("کد کشور"))
        ' Unset values become DBNull.
        Assert.Equal(DBNull.Value, Table.Rows(0)("نام انگلیسی"))
    End Sub

    <Fact>
    Public Sub Tel_List_Holds_The_Phone_And_Mobile_Columns()
        Dim Model As New S_Store
        Model.Mobile_Store.Value = "09121234567"
        Model.Tel1_Store.Value = "02188776655"
        Model.Fax_Store.Value = DBNull.Value
        ' Tel_List returns rows of {caption, value}: the mobile first, then the phones, then the
        ' fax.
        Dim List As String(,) = Model.Tel_List()
        Assert.Equal({"همراه", "09121234567"}, {List(0, 0), List(0, 1)})
        Assert.Equal({"تلفن", "02188776655"}, {List(1, 0), List(1, 1)})
        ' The second phone keeps its row and caption even though it is unset.
        Assert.Equal("تلفن 2", List(2, 0))
        ' A DBNull value is given as Nothing.
        Assert.Equal({"فکس", Nothing}, {List(3, 0), List(3, 1)})
        ' Rows past the listed columns stay empty.
        Assert.Null(List(4, 0))
    End Sub

    <Fact>
    Public Sub Set_SMS_List_Adds_The_Listed_Columns_To_Magic_SMS()
        Dim Magic As New ERP.SMS.SMS.Magic_SMS(MVC_Classes.Table_Type.SH_NewPrice_Items, "قیمت", "SH_NewPrice_Items", "ID_NewPrice", System.Drawing.Color.Red)
        ' Set_SMS_List adds its entries to Magic.List_Magic and returns True.
        Assert.True(Load_Class(MVC_Classes.Table_Type.SH_NewPrice_Items).Set_SMS_List(Magic))
        ' Each Magic_Name is the caption with spaces turned into underscores, between @ signs. Two
        ' entries that are not display columns appear among them.
        Assert.Equal({"@کد@", "@کد_محصول@", "@نام_محصول@", "@تاریخ@", "@آخرین_قیمت@", "@کاربر@", "@قیمت_جدید@"}, Magic.List_Magic.Select(Function(M) M.Magic_Name).ToArray())
        ' Stored columns carry the table name with a trailing dot, ready to prefix the column.
        Assert.Equal({"SH_NewPrice_Items.", "Code_Product", "کد محصول"}, {Magic.List_Magic(1).Table_Name, Magic.List_Magic(1).Column_Name, Magic.List_Magic(1).Caption})
        ' A subquery column has a single space as its table name and the subquery itself as its
        ' column.
        Assert.Equal(" ", Magic.List_Magic(2).Table_Name)
        Assert.StartsWith("(Select Name_Product From P_Product", Magic.List_Magic(2).Column_Name)
    End Sub

    <Fact>
    Public Sub Set_RPT_Helpers_Quote_Text_Columns_Only()
        Dim Model As New S_City
        ' Set_RPT_Param puts the prefix before the column, quotes text values and leaves numbers
        ' bare.
        Assert.Equal(" AND S_City.Name_S_City = 'تهران'", Model.Name_S_City.Set_RPT_Param("تهران", "S_City."))
        Assert.Equal(" AND S_City.Code_S_Country = 3", Model.Code_S_Country.Set_RPT_Param(3, "S_City."))
        ' Between pads the joining word with spaces and ends with a space; the word defaults to
        ' AND.
        Assert.Equal("  AND  S_City.Name_EN Between 'A' AND 'M' ", Model.Name_EN.Set_RPT_Between("A", "M", , "S_City."))
        Assert.Equal("  OR  Code_S_City Between 1 AND 9 ", Model.Code_S_City.Set_RPT_Between(1, 9, " OR "))
        ' Like wraps the value in % signs.
        Assert.Equal(" AND C.Name_S_City Like '%هر%'", Model.Name_S_City.Set_RPT_Param_Like("هر", "C."))
        ' A quote inside text is doubled, so the value stays one SQL literal.
        Assert.Equal(" AND C.Name_EN = 'Ma''arif'", Model.Name_EN.Set_RPT_Param("Ma'arif", "C."))
        Assert.Equal(" AND C.Code_S_Country IN (1,2)", Model.Code_S_Country.Set_RPT_Param_In("1,2", "C."))
        ' No list gives IN (00), which the SQL still parses.
        Assert.Equal(" AND C.Code_S_Country IN (00)", Model.Code_S_Country.Set_RPT_Param_In(Nothing, "C."))
        ' Text lists are split on commas, and each item is quoted.
        Assert.Equal(" AND C.Name_EN IN ('Tehran','Karaj')", Model.Name_EN.Set_RPT_Param_In("Tehran,Karaj", "C."))
    End Sub

    <Fact>
    Public Sub Get_Category_Captions_For_Each_Category()
        Dim Model As MVC_Classes = New S_City
        Assert.Equal("تنظیمات", Model.Get_Category(MVC_Classes.Category.Setting))
        Assert.Equal("انبارداری", Model.Get_Category(MVC_Classes.Category.Anbar))
        Assert.Equal("فروشگاه", Model.Get_Category(MVC_Classes.Category.SHOP))
        Assert.Equal("بدون دسته بندی", Model.Get_Category(MVC_Classes.Category.Other))
        ' A value outside the enum falls back to the same caption as Other.
        Assert.Equal("بدون دسته بندی", Model.Get_Category(CType(99, MVC_Classes.Category)))
    End Sub
End Class

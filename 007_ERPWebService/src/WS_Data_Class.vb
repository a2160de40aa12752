Imports ERP.Data
Imports ERP.Public

''' <summary>
''' Wraps one shared DataBase instance, E_Data, so that callers can load, list, look up, save,
''' delete and sync rows for EMVC entity objects. Most methods build SQL text from the object's
''' table, key and caption names plus any caller clause, then pass it with a parameter collection to
''' Open_Data_Table, Find_Data, SQL_ExecuteNonquery or Table_To_SQL. WS_First_Load sets the database
''' directory and opens the connection through E_Data, which every later call reuses. The TMP
''' methods copy, stamp, change and delete rows in the object's work table, and WS_Data_TMP_Save
''' then merges that table back into the main one. WS_Data_Get_Sync_Center exports rows as tagged
''' tables, and WS_Data_Table_To_SQL writes incoming tables back.
''' </summary>
Public Class WS_Data_Class
    ''' <summary>
    ''' Every method in the class goes through this one instance, so a directory set or connection
    ''' opened by WS_First_Load applies to all later calls on the same object.
    ''' </summary>
    Public E_Data As New DataBase
    ''' <summary>
    ''' Holds one sync entry. Fields declared with Dim in a Structure are Public, and Set_New fills
    ''' every field except Data_Sync.
    ''' </summary>
    Public Structure Sync_Class 'Checked & Change & Create
        Dim Code_Sync As Long
        Dim Type_Sync As EMVC.Table_Type
        Dim Name_Sync As String
        Dim Matn_Sync As String
        Dim Data_Sync As DataTable
        Dim IS_Ident As Integer 'Zero is false
        ''' <summary>
        ''' Code_Sync arrives as a String but is stored in a Long field, so VB converts it on
        ''' assignment and throws InvalidCastException when the text is not numeric.
        ''' </summary>
        Public Sub Set_New(ByVal Code_Sync As String, ByVal Type_Sync As EMVC.Table_Type, ByVal Name_Sync As String, ByVal Matn_Sync As String, ByVal IS_Ident As Integer)
            Me.Code_Sync = Code_Sync
            Me.Type_Sync = Type_Sync
            Me.Name_Sync = Name_Sync
            Me.Matn_Sync = Matn_Sync
            Me.IS_Ident = IS_Ident
        End Sub
    End Structure
    Public Function WS_First_Load(Optional ByVal Dir_Sys As String = Nothing) As Boolean
        ' Dir_Sys must be set before Database_Open runs. Passing nothing stores Nothing.
        E_Data.Dir_Sys = Dir_Sys
        Return E_Data.Database_Open(Nothing, "First_Load")
    End Function
    Public Function WS_Data_Table_Open_Class_Caption(ByRef xCls_Object As EMVC, ByRef Data_Table As DataTable, Optional ByVal Code_Data As Double = Nothing, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As Boolean
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        ' A Double equal to Nothing is 0, so Code_Data 0 adds no key filter. The filter is added
        ' only when xPA.Params is Nothing. Otherwise the caller's parameters and Optional_SQL are
        ' used unchanged.
        If Not Code_Data = Nothing AndAlso xPA.Params Is Nothing Then
            xPA.Add("@" & xCls_Object.Z_Name_PK, SqlDbType.BigInt, Code_Data)
            ' The key clause goes in front of any caller clause. For example, if Z_Name_PK is
            ' "Code" and Optional_SQL is " And X = 1", the text becomes " Where Code = @Code And X
            ' = 1".
            Optional_SQL = " Where " & xCls_Object.Z_Name_PK & " = @" & xCls_Object.Z_Name_PK & Optional_SQL
        End If

        ' In a Boolean function Return Nothing gives False, so a failed open reports False and an
        ' empty result still reports True.
        If Not E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, xCls_Object.Select_SQL_Caption & Optional_SQL, xPA) Then Return Nothing

        If Data_Table.Rows.Count = 0 Then Return True

        Return True
    End Function
    Public Function WS_Data_Table_Open_Class(ByRef xCls_Object As EMVC, ByRef Data_Table As DataTable, Optional ByVal Code_Data As Double = Nothing, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing, Optional ByVal IS_Original As Boolean = False) As Boolean
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        ' Applies the same key-filter rule as the caption query: a non-zero Code_Data adds the
        ' filter only when xPA.Params is Nothing.
        If Not Code_Data = Nothing AndAlso xPA.Params Is Nothing Then
            xPA.Add("@" & xCls_Object.Z_Name_PK, SqlDbType.BigInt, Code_Data)
            Optional_SQL = " Where " & xCls_Object.Z_Name_PK & " = @" & xCls_Object.Z_Name_PK & Optional_SQL
        End If

        ' IS_Original picks Select_SQL_Original over Select_SQL. Both results are tagged with the
        ' caption name for E_Data.
        If IS_Original Then
            If Not E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, xCls_Object.Select_SQL_Original & Optional_SQL, xPA) Then Return Nothing
        Else
            If Not E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, xCls_Object.Select_SQL & Optional_SQL, xPA) Then Return Nothing
        End If

        If Data_Table.Rows.Count = 0 Then Return True

        Return True
    End Function
    ''' <summary>
    ''' Loads one record into the object itself. When the open fails, the function ends without a
    ''' Return and so gives False, and Load_From_DB is not called.
    ''' </summary>
    Public Function WS_Data_Table_Open_Class(ByRef xCls_Object As EMVC, ByVal Code_Data As Double, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As Boolean
        Dim Data_Table As New DataTable
        If WS_Data_Table_Open_Class(xCls_Object, Data_Table, Code_Data, xPA, Optional_SQL, False) Then
            xCls_Object.Load_From_DB(Data_Table)
            Return True
        End If
    End Function
    Public Function WS_Data_Table_Save_Class(ByRef xCls_Object As EMVC, ByVal Code_Data As Double, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByRef ID_IDENTITY As Double = Nothing, Optional ByRef ErrorObject As SqlClient.SqlException = Nothing) As Boolean
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        xPA.Add("@STID", SqlDbType.BigInt, Code_Data)
        xCls_Object.Save_To_Db(xPA, xCls_Object.Z_Name_PK)

        ' Data_Save_SQL(Code_Data) supplies the statement. ID_IDENTITY and ErrorObject are ByRef,
        ' so they pass back whatever SQL_ExecuteNonquery sets.
        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, xCls_Object.Data_Save_SQL(Code_Data), xPA, ID_IDENTITY, ErrorObject)
    End Function
    Public Function WS_Data_Data_PR(ByVal Name_PR As String, ByVal xPA As Data_ParametrCollection, Optional ByRef ID_IDENTITY As Double = Nothing) As Boolean
        ' The procedure name serves as both the statement text and the form name given to E_Data.
        Return E_Data.SQL_ExecuteNonquery(Name_PR, Name_PR, xPA, ID_IDENTITY)
    End Function
    Public Function WS_Data_Data_PR(ByVal Form_Name As String, ByRef Data_Table As DataTable, ByVal QueryString As String, ByVal Params As Data_ParametrCollection, Optional ByRef ErrorObject As Exception = Nothing) As Boolean
        Return E_Data.Open_Data_Table(Form_Name, Data_Table, QueryString, Params, ErrorObject)
    End Function
    Public Function WS_Data_Data_PR(ByVal Form_Name As String, ByVal QueryString As String, ByRef DBS As DataSet, ByVal xPA As Data_ParametrCollection, Optional ByRef ErrorObject As Exception = Nothing) As Boolean
        Return E_Data.Open_Data_Table(Form_Name, QueryString, DBS, xPA, ErrorObject)
    End Function
    ''' <summary>
    ''' Returns False at once when no object is given. SQL_Order is appended after the text built by
    ''' SMA_SQL, so it must be a complete clause, such as " Order By X".
    ''' </summary>
    Public Function WS_Data_Table_List_Class(ByRef xCls_Object As EMVC, ByRef Data_Table As DataTable, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing, Optional ByVal SQL_Order As String = Nothing, Optional ByVal SQL_Top_Select As String = Nothing, Optional ByVal Optional_Objects As List(Of String) = Nothing, Optional ByVal IS_Multi_Select As Boolean = False, Optional ByVal IS_RowNumber As Boolean = False) As Boolean
        If xCls_Object Is Nothing Then Return Nothing
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        Dim SQL_Serch As String = xCls_Object.SMA_SQL(SQL_Top_Select, IS_Multi_Select, Optional_Objects, Optional_SQL, IS_RowNumber) & SQL_Order
        ' Swaps the object's TMP table name for its main table name everywhere in the built text,
        ' so the list reads the main table.
        SQL_Serch = SQL_Serch.Replace(xCls_Object.Table_TMP, xCls_Object.Z_Name_Table)

        Return E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, SQL_Serch, xPA)
    End Function
    Public Function WS_Data_List_Name(ByVal xCls_Object As EMVC, ByVal Find_Name As String, ByRef Data_Table As DataTable) As Boolean
        Dim xPA_Search As New Data_ParametrCollection
        ' Wraps the search text for a contains match. For example, "ab" becomes "%ab%", which
        ' matches any caption containing "ab".
        xPA_Search.Add("@x_Name_Name", SqlDbType.VarChar, "%" & Find_Name & "%")
        ' Trims leading spaces on both the returned caption and the compared caption, and returns
        ' at most 10 rows.
        Dim SQL_Search As String = String.Format("Select Top 10 ltrim({0}) From {1} Where ltrim({2}) Like @x_Name_Name ", xCls_Object.Z_Name_Caption, xCls_Object.Z_Name_Table, xCls_Object.Z_Name_Caption)

        Return E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, SQL_Search, xPA_Search)
    End Function
    ''' <summary>
    ''' Result must already be a list. Rows are appended to it, and it is not cleared first.
    ''' </summary>
    Public Function WS_Data_List_Name(ByVal xCls_Object As EMVC, ByVal X_Find_Data As EMVC.V_Object, ByVal Find_Data As Object, ByRef Result As List(Of String), Optional ByVal SQL_Optional As String = Nothing) As Boolean
        Dim Data_Table As New DataTable
        Dim xPA_Search As New Data_ParametrCollection
        X_Find_Data.Set_Param(xPA_Search, Find_Data)
        ' Set_Param has already put the value into xPA_Search. DB_Name_Param then writes the
        ' matching " Where column = @param" text, and SQL_Optional follows it.
        Dim SQL_Search As String = String.Format("Select ltrim({0}) From {1} ", xCls_Object.Z_Name_Caption, xCls_Object.Z_Name_Table) & X_Find_Data.DB_Name_Param(" Where ", " = ") & SQL_Optional
        If E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, SQL_Search, xPA_Search) Then
            For i As Integer = 0 To Data_Table.Rows.Count - 1
                ' Only the first column, the trimmed caption, is kept from each row.
                Result.Add(Data_Table.Rows(i)(0))
            Next
            ' A failed open ends without a Return, so it gives False and leaves Result untouched.
            Return True
        End If
    End Function
    Public Function WS_Data_Table_List_SQL(ByVal Name_Caption As String, ByRef Data_Table As DataTable, ByVal SQL_Command As String, Optional ByVal xPA As Data_ParametrCollection = Nothing) As Boolean
        If xPA Is Nothing Then xPA = New Data_ParametrCollection

        Return E_Data.Open_Data_Table(Name_Caption, Data_Table, SQL_Command, xPA)
    End Function
    ''' <summary>
    ''' Returns the caption of the row whose key is Code_Data, as Find_Data gives it. Code_Data 0
    ''' adds no key filter, so the caller's clause alone picks the row.
    ''' </summary>
    Public Function WS_Data_Name_Find(ByVal xCls_Object As EMVC, ByVal Code_Data As Double, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As String
        If xPA Is Nothing Then xPA = New Data_ParametrCollection()
        If Not Code_Data = Nothing AndAlso xPA.Params Is Nothing Then
            xPA.Add("@" & xCls_Object.Z_Name_PK, SqlDbType.BigInt, Code_Data)
            Optional_SQL = " Where " & xCls_Object.Z_Name_PK & " = @" & xCls_Object.Z_Name_PK & Optional_SQL
        End If

        Dim SQL_Search As String = "Select " & xCls_Object.Z_Name_Caption & " From " & xCls_Object.Z_Name_Table & Optional_SQL

        Return E_Data.Find_Data(xCls_Object.Z_Caption, SQL_Search, xPA)
    End Function
    Public Function WS_Data_Find_Data(ByVal xCls_Object As EMVC, ByVal X_Data As Object, ByVal X_Find_Data As EMVC.V_Object, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing, Optional ByVal IS_Return_Name As Boolean = True) As String
        If xPA Is Nothing Then xPA = New Data_ParametrCollection()
        ' The filter from X_Find_Data is built only when X_Data is not equal to Nothing and the
        ' caller passed no prepared parameters.
        If X_Data <> Nothing AndAlso xPA.Params Is Nothing Then
            X_Find_Data.Set_Param(xPA, X_Data)
            Optional_SQL = X_Find_Data.DB_Name_Param(" Where ", " = ") & Optional_SQL
        End If
        Dim SQL_Search As String
        ' IS_Return_Name chooses between returning the caption column and the key column of the
        ' matched row.
        If IS_Return_Name Then
            SQL_Search = "Select " & xCls_Object.Z_Name_Caption & " From " & xCls_Object.Z_Name_Table & Optional_SQL
        Else
            SQL_Search = "Select " & xCls_Object.Z_Name_PK & " From " & xCls_Object.Z_Name_Table & Optional_SQL
        End If

        Return E_Data.Find_Data(xCls_Object.Z_Caption, SQL_Search, xPA)
    End Function
    ''' <summary>
    ''' Same lookup as the String overload, but any column can be returned. When Return_Data is
    ''' Nothing the key column is returned, otherwise its DB_Name.
    ''' </summary>
    Public Function WS_Data_Find_Data(ByVal xCls_Object As EMVC, ByVal X_Data As Object, ByVal X_Find_Data As EMVC.V_Object, ByVal xPA As Data_ParametrCollection, ByVal Optional_SQL As String, ByVal Return_Data As EMVC.V_Object) As Object
        If xPA Is Nothing Then xPA = New Data_ParametrCollection()
        If X_Data <> Nothing AndAlso xPA.Params Is Nothing Then
            X_Find_Data.Set_Param(xPA, X_Data)
            Optional_SQL = X_Find_Data.DB_Name_Param(" Where ", " = ") & Optional_SQL
        End If
        Dim SQL_Search As String
        If Return_Data Is Nothing Then
            SQL_Search = "Select " & xCls_Object.Z_Name_PK & " From " & xCls_Object.Z_Name_Table & Optional_SQL
        Else
            SQL_Search = "Select " & Return_Data.DB_Name & " From " & xCls_Object.Z_Name_Table & Optional_SQL
        End If

        Return E_Data.Find_Data(xCls_Object.Z_Caption, SQL_Search, xPA)
    End Function
    Public Function WS_Data_Find_Data_PR(ByVal PR_Name As String, ByVal xPA As Data_ParametrCollection, ByRef Results As List(Of Object)) As Object
        If xPA Is Nothing Then xPA = New Data_ParametrCollection()

        ' Results is passed by reference to Find_Data so the procedure's extra values reach the
        ' caller.
        Return E_Data.Find_Data(PR_Name, PR_Name, xPA, Results)
    End Function
    ''' <summary>
    ''' Looks up a key by exact caption. Name_Data is trimmed for the parameter, so " Ab " matches
    ''' "Ab", and on return Name_Data is rewritten from the lookup.
    ''' </summary>
    Public Function WS_Data_Code_Find(ByVal xCls_Object As EMVC, ByRef Name_Data As String, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As String
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        If Not Name_Data = Nothing AndAlso xPA.Params Is Nothing Then
            xPA.Add("@xNAME", SqlDbType.VarChar, Trim(Name_Data))
            Optional_SQL = " Where " & xCls_Object.Z_Name_Caption & " = @xNAME " & Optional_SQL
        End If

        ' Selects the key and the caption together, so one call gives both the code and the stored
        ' name.
        Dim SQL_Serch As String = "Select " & xCls_Object.Z_Name_PK & "," & xCls_Object.Z_Name_Caption & " From " & xCls_Object.Z_Name_Table & Optional_SQL
        Dim Results As List(Of Object) = Nothing
        ' Val turns the first returned value into a number. For example, "42" gives 42, and text
        ' that does not start with a digit gives 0.
        Dim Result As Double = Val(E_Data.Find_Data(xCls_Object.Z_Caption, SQL_Serch, xPA, Results))
        ' Name_Data becomes Results(0) when that entry is non-empty, and Nothing otherwise. The
        ' numeric Result goes back as a String.
        If Not Results Is Nothing AndAlso Not String.IsNullOrEmpty(Results(0)) Then
            Name_Data = Results(0)
        Else
            Name_Data = Nothing
        End If
        Return Result
    End Function
    Public Function WS_Data_Max(ByVal xCls_Object As EMVC, Optional ByVal Name_PK As String = Nothing, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As Double
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        ' When no column is named, the object's key column is used.
        If Name_PK = Nothing Then Name_PK = xCls_Object.Z_Name_PK

        ' Gives the next free number. If the largest value is 41 the result is 42, and an empty
        ' table gives 0 + 1 = 1.
        Dim SQL_Main As String = "Select Isnull(Max(" & Name_PK & "),0) + 1 From " & xCls_Object.Z_Name_Table & Optional_SQL

        Return E_Data.Find_Data(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_TMP_Insert(ByVal xCls_Object As EMVC, ByVal Column_Name As String, ByVal GUID_Value As Object, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As Boolean
        Dim Table_TMP As String = xCls_Object.Z_Name_TMP
        ' The column list is inserted as is, but in the Select list Column_Name is replaced with
        ' GUID_Value. Every copied row is therefore stamped with that value, which is spliced in
        ' as SQL text, so a string value needs its own quotes.
        Dim SQL_Main As String = " Insert Into " & Table_TMP & "(" & xCls_Object.All_Filds & ") Select " & xCls_Object.All_Filds().Replace(Column_Name, GUID_Value) & " From " & xCls_Object.Z_Name_Table & Optional_SQL
        If xPA Is Nothing Then xPA = New Data_ParametrCollection

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_TMP_Delete(ByVal xCls_Object As EMVC, ByVal Value As Object, ByVal Column_Name As String, ByVal Type_Column As SqlDbType, ByVal Optional_SQL As String) As Boolean
        Dim Table_TMP As String = xCls_Object.Z_Name_TMP
        ' Deletes only from the object's TMP table, matching Column_Name against a parameter of
        ' the same name and type.
        Dim SQL_Main As String = String.Format("Delete From {0} Where {1} = @{1} ", Table_TMP, Column_Name) & Optional_SQL
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@" & Column_Name, Type_Column, Value)

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_TMP_Copy(ByVal xCls_Object As EMVC, ByVal Value As Object, ByVal Column_Name As String, ByVal Type_Column As SqlDbType, ByVal Optional_SQL As String) As Boolean
        Dim Table_TMP As String = xCls_Object.Z_Name_TMP
        ' Both column lists come from All_Filds, so each main-table column lands in the TMP column
        ' of the same name.
        Dim SQL_Main As String = String.Format("Insert into {0} ({1}) Select {2} From {3} Where {4} = @{5} ", Table_TMP, xCls_Object.All_Filds, xCls_Object.All_Filds, xCls_Object.Z_Name_Table, Column_Name, Column_Name) & Optional_SQL
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@" & Column_Name, Type_Column, Value)

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_TMP_Update(ByVal xCls_Object As EMVC, ByVal Column_Name As String, ByVal Optional_SQL As String, ByVal xPA As Data_ParametrCollection) As Boolean
        ' This overload expects xPA to already hold @Column_Name. Only the SQL text is built here.
        Dim SQL_Main As String = String.Format("Update {0} SET {1} = @{1} ", xCls_Object.Z_Name_Table, Column_Name) & Optional_SQL
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_TMP_Update(ByVal xCls_Object As EMVC, ByVal Column_Name As String, ByVal Column_Value As String, ByVal Optional_SQL As String, Optional ByVal xPA As Data_ParametrCollection = Nothing) As Boolean
        ' Column_Value is placed into the statement as a raw SQL expression. For example, "0"
        ' gives "SET Col = 0".
        Dim SQL_Main As String = String.Format("Update {0} SET {1} = {2} ", xCls_Object.Z_Name_Table, Column_Name, Column_Value) & Optional_SQL

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_TMP_Save(ByVal xCls_Object_TMP As EMVC, ByVal xCls_Object As EMVC, ByVal Code_Data As Double, ByVal Name_Master_PK As String, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As Boolean
        ' Merg_SQL builds the statement that merges the TMP table named by xCls_Object_TMP into
        ' the main table, keyed on Name_Master_PK.
        Dim SQL_Main As String = xCls_Object.Merg_SQL(xCls_Object_TMP.Z_Name_Table, Name_Master_PK, Optional_SQL)
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        ' @STID is added after the text is built, and it supplies the master key the merge
        ' statement refers to.
        xPA.Add("@STID", SqlDbType.BigInt, Code_Data)

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_Delete(ByVal xCls_Object As EMVC, ByVal Code_Data As Double, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As Boolean
        If xPA Is Nothing Then xPA = New Data_ParametrCollection()
        ' With Code_Data 0 and no prepared parameters, the statement has no key filter, so only
        ' Optional_SQL limits which rows are deleted.
        If Not Code_Data = Nothing AndAlso xPA.Params Is Nothing Then
            xPA.Add("@" & xCls_Object.Z_Name_PK, SqlDbType.BigInt, Code_Data)
            Optional_SQL = " Where " & xCls_Object.Z_Name_PK & " = @" & xCls_Object.Z_Name_PK & Optional_SQL
        End If

        Dim SQL_Main As String = "Delete From " & xCls_Object.Z_Name_Table & Optional_SQL

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    ''' <summary>
    ''' SQL_SP_String is run as given, with only the key parameter, so the procedure text must refer
    ''' to @ plus the object's key name.
    ''' </summary>
    Public Function WS_Data_Load_SP(ByRef xCls_Object As EMVC, ByVal SQL_SP_String As String, ByVal Code_Data As Long) As Boolean
        Dim SQL_Search As String = SQL_SP_String
        Dim xPA_Search As New Data_ParametrCollection
        Dim Data_Table As New DataTable

        If xPA_Search Is Nothing Then xPA_Search = New Data_ParametrCollection
        xPA_Search.Add("@" & xCls_Object.Z_Name_PK, SqlDbType.BigInt, Code_Data)

        If Not E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, SQL_Search, xPA_Search) Then Return False
        ' An empty result gives False, and Load_From_DB is not called, so the object keeps its
        ' previous values.
        If Data_Table.Rows.Count = 0 Then Return Nothing

        xCls_Object.Load_From_DB(Data_Table)
        Return True
    End Function
    Public Function WS_Data_Save_SP(ByVal xCls_Object As EMVC, ByVal Code_Data As Long, ByVal SQL_SP_String As String, ByRef ID_IDENTITY As Double) As Boolean
        Dim SQL_Save As String = SQL_SP_String
        Dim xPA_Save As New Data_ParametrCollection
        ' Save_To_Db fills the parameter list from the object's own fields, and Code_Data is not
        ' added to it.
        xCls_Object.Save_To_Db(xPA_Save, xCls_Object.Z_Name_PK)

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Save, xPA_Save, ID_IDENTITY)
    End Function
    Public Function WS_Data_Get_Sync_Center(ByVal xCls_Object As EMVC, ByVal Date_Last As Date, ByVal Code_Store As Long, ByVal Filter_SQL As String) As DataTable
        Dim Data_Table As New DataTable()
        Dim xPA As New Data_ParametrCollection
        ' Filter_SQL must refer to @Date_Update and @Code_Store for these values to limit the
        ' export.
        xPA.Add("@Date_Update", SqlDbType.DateTime, Date_Last)
        xPA.Add("@Code_Store", SqlDbType.Int, Code_Store)

        Dim SQL_Main As String = "Select " & xCls_Object.ALL_Filds_Identity & " From " & xCls_Object.Z_Name_Table & Filter_SQL

        If Not E_Data.Open_Data_Table(xCls_Object.Z_Name_Caption, Data_Table, SQL_Main, xPA) Then Return Nothing
        ' Tags the table with its numeric type and name. For example, type 3 and table "Goods"
        ' give "3#Goods", which tells a receiver where the rows belong.
        Data_Table.TableName = CInt(xCls_Object.Z_Type) & "#" & xCls_Object.Z_Name_Table

        Return Data_Table
    End Function
    Public Function WS_Data_Table_To_SQL(ByVal xCls_Object As EMVC, ByVal MyTable As DataTable, ByVal IS_Date_Check As Boolean, Optional ByVal IS_Ident As Boolean = True, Optional ByVal IS_Delete As Boolean = True, Optional ByVal Column2 As String = Nothing, Optional ByVal Code_Shobe As Long = Nothing) As Boolean
        ' Uses the columns with identity prefixed by "T2." and the form name "Sync_Center_" plus
        ' the table name. The flags and Code_Shobe are passed through to Table_To_SQL.
        Return E_Data.Table_To_SQL("Sync_Center_" & xCls_Object.Z_Name_Table, xCls_Object.Z_Name_Table, MyTable, xCls_Object.ALL_Filds_Identity("T2."), IS_Date_Check, , IS_Ident, IS_Delete, , Column2, Code_Shobe)
    End Function
    Public Function WS_Data_Table_To_SQL(ByVal Form_Name As String, ByVal TableName As String, ByRef MyTable As DataTable, Optional ByRef Error_Back As String = Nothing) As Boolean
        Return E_Data.Table_To_SQL(Form_Name, TableName, MyTable, Error_Back)
    End Function
    Public Function WS_Data_Update_Request(ByVal xCls_Object As EMVC, ByVal Code_Data As Double, ByVal X_Data As Object, ByVal X_Find_Data As EMVC.V_Object, Optional ByVal xPA As Data_ParametrCollection = Nothing, Optional ByVal Optional_SQL As String = Nothing) As Boolean
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        xPA.Add("@STID", SqlDbType.BigInt, Code_Data)
        X_Find_Data.Set_Param(xPA, X_Data)

        Dim SQL_Main As String = String.Format("Update {0} Set {1} Where {2} = @STID " & Optional_SQL, xCls_Object.Z_Name_Table, X_Find_Data.DB_Name_Param(, " = "), xCls_Object.Z_Name_PK)

        Return E_Data.SQL_ExecuteNonquery(xCls_Object.Z_Caption, SQL_Main, xPA)
    End Function
    Public Function WS_Data_GetDateTime() As Date
        Dim xPA As New Data_ParametrCollection
        xPA.Add("@ME", SqlDbType.Int, 1)
        Dim SQL_Serch As String = "Select Getdate() as MeDate"
        ' Returns the database server's current time, not the local clock.
        Return E_Data.Find_Data("First_Load", SQL_Serch, xPA)
    End Function
    Public Function WS_Data_PR_List_Tablet(ByVal Last_Check As String, ByRef Data_Table As DataTable) As Boolean
        Dim xPA As New Data_ParametrCollection
        If xPA Is Nothing Then xPA = New Data_ParametrCollection
        xPA.Add("@Last_Check", SqlDbType.VarChar, Last_Check)

        ' Calls the procedure PR_List_Tablet with Last_Check as its only parameter.
        If Not E_Data.Open_Data_Table("PR_List_Tablet", Data_Table, "PR_List_Tablet @Last_Check", xPA) Then Return Nothing
        ' No rows gives False, the same result as a failed open.
        If Data_Table.Rows.Count = 0 Then Return Nothing

        Return True
    End Function
    Public Function WS_SQL_Fill_Adaptor(ByVal Form_Name As String, ByRef Rpt_Dataset As DataSet, ByVal QueryString As String, ByVal Z_Caption As String) As Boolean
        Return E_Data.SQL_Fill_Adaptor(Form_Name, Rpt_Dataset, QueryString, Z_Caption)
    End Function
    Public Function WS_Check_First(ByVal DatabaseName As String, ByRef Encript_DB_Pass As String) As Integer
        ' The stored password value is copied into the ByRef argument before Check_First runs, so
        ' the caller receives it whatever the check returns.
        Encript_DB_Pass = E_Data.Encript_DB_Pass
        Return E_Data.Check_First(DatabaseName)
    End Function
    Public Function WS_AttachDatabase(ByVal Data_File As String, ByVal Log_File As String) As Boolean
        Return E_Data.AttachDatabase(Data_File, Log_File)
    End Function
    Public Function WS_BackUp_Data(ByVal sDBFile As String, ByVal sBakDir As String) As Boolean
        Return E_Data.BackUp_Data(sDBFile, sBakDir)
    End Function
End Class

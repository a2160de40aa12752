' Holds a user's code, name, level, store and cashier plus a list of per-form access records, and
' flattens that list into a DataTable. Z_To_Table writes one row per form. For each form whose ID
' exceeds 99 it also writes five permission rows whose IDs add 1000 through 5000 to the form ID.
' The last column of those permission rows holds the parent form ID, linking them back to their
' form.
Imports ERP.[Public]
Public Class Public_Users

    Public Property Code_User
    Public Property Name_User
    Public Property Level_User As Enum_Level_User
    Public Property Code_Store As Long
    Public Property Code_Cashier As Long
    Public Property Z_Form_Access As New List(Of Form_Access)

    Public Enum Enum_Level_User
        Level1 = 1
        Level2 = 2
        Level3 = 3
        Level4 = 4
        Level5 = 5
        Level6 = 6
    End Enum
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Code_Cashier is not assigned here and keeps its default of 0.
    ''' </summary>
    Public Sub New(Code_User As Long, Name_User As String, Level_User As Enum_Level_User, Code_Store As Long)
        Me.Code_User = Code_User
        Me.Name_User = Name_User
        Me.Level_User = Level_User
        Me.Code_Store = Code_Store
    End Sub

    ''' <summary>
    ''' The IS_ flags are not set by this constructor and start as False.
    ''' </summary>
    Public Structure Form_Access
        Public ID As Integer
        Public Name As String
        Public Caption As String
        Public Category As EMVC.Category
        Public IS_New As Boolean
        Public IS_Edit As Boolean
        Public IS_Delete As Boolean
        Public IS_List As Boolean
        Public IS_Print As Boolean
        Public IS_Enabled As Boolean
        Public Sub New(ID As Integer, Name As String, Caption As String, Category As EMVC.Category)
            Me.ID = ID
            Me.Name = Name
            Me.Caption = Caption
            Me.Category = Category
        End Sub
    End Structure
    Public Function Z_To_Table() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("...", GetType(Boolean))
        dt.Columns.Add("Fild1", GetType(Long))
        dt.Columns.Add("Fild2", GetType(String))
        dt.Columns.Add("Fild3", GetType(Long))
        For i As Integer = 0 To Z_Form_Access.Count - 1
            ' Fild3 holds the form's category on a form row but the parent form ID on a permission
            ' row.
            dt.Rows.Add(0, Z_Form_Access(i).ID, Z_Form_Access(i).Caption, Z_Form_Access(i).Category)
            ' Example: form ID 120 adds rows 1120, 2120, 3120, 4120 and 5120, each with Fild3 =
            ' 120; form ID 99 adds none.
            If Z_Form_Access(i).ID > 99 Then
                dt.Rows.Add(0, 1000 + Z_Form_Access(i).ID, "اجازه مشاهده", Z_Form_Access(i).ID)
                dt.Rows.Add(0, 2000 + Z_Form_Access(i).ID, "اجازه ایجاد", Z_Form_Access(i).ID)
                dt.Rows.Add(0, 3000 + Z_Form_Access(i).ID, "اجازه اصلاح", Z_Form_Access(i).ID)
                dt.Rows.Add(0, 4000 + Z_Form_Access(i).ID, "اجازه حذف", Z_Form_Access(i).ID)
                dt.Rows.Add(0, 5000 + Z_Form_Access(i).ID, "اجازه چاپ", Z_Form_Access(i).ID)
            End If
        Next
        Return dt
    End Function

    Public Z_ENC_Acces() As String
End Class

' Describes the picture table and adds two builders of stored-procedure command text. The
' constructor sets the inherited table metadata. SP_Picture_Save and SP_Picture_Load read DB_Name
' from this instance's column descriptors, so their output follows whatever those descriptors
' report.
Imports ERP.Public.EMVC
Public Class S_Picture
    Inherits MVC_Classes

    Public Property Code_S_Picture As New V_Object("Code_S_Picture", "کد", V_Object.DataType.Numeric, 0, False, V_Object.List_View_Type.Show)
    Public Property PictureData As New V_Object("PictureData", "PictureData", V_Object.DataType.Binary, 20000, False, V_Object.List_View_Type.Hide)
    Public Property Name_S_Picture As New V_Object("Name_S_Picture", "نام سئو", 0, 100, False, V_Object.List_View_Type.Show)
    Public Property MimeType As New V_Object("MimeType", "نوع فایل", 0, 20, False, V_Object.List_View_Type.Show)
    Public Property TitleAttribute As New V_Object("TitleAttribute", "تیتر", 0, 200, False, V_Object.List_View_Type.Show)
    Public Property AltAttribute As New V_Object("AltAttribute", "توضیحات", 0, 20000, False, V_Object.List_View_Type.Show)
    Public Property Date_Update As New V_Object("Date_Update", "آخرین تغییرات", V_Object.DataType.date_time, 0, True, V_Object.List_View_Type.Hide)

    Sub New()
        Me.Z_Type = Table_Type.S_Picture
        Me.Z_Caption = "تصاویر"


        Me.Z_Name_Table = "S_Picture"
        Me.Z_Name_PK = "Code_S_Picture"
        Me.Z_Name_Caption = "Name_S_Picture"
        Me.Z_Name_Form = "frm_S_Picture"
        Me.Z_Category = Category.Constants
        Me.IS_Identity = True
    End Sub


    ''' <summary>
    ''' The placeholders are passed by position, so the order of concatenation decides which value
    ''' reaches which procedure argument. Date_Update is not part of the call. The spaces before
    ''' some commas do not change how T-SQL parses it.
    ''' </summary>
    Function SP_Picture_Save() As String
        Return "dbo.SP_Picture_Save @" & Code_S_Picture.DB_Name & ",@" & PictureData.DB_Name & " ,@" & Name_S_Picture.DB_Name & " ,@" & MimeType.DB_Name & " ,@" & TitleAttribute.DB_Name & ",@" & AltAttribute.DB_Name & " "
    End Function

    Function SP_Picture_Load() As String
        Return "dbo.SP_Picture_Load @" & Code_S_Picture.DB_Name & ""
    End Function

End Class

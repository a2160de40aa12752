' Appends error records to a main log, by default Error\Error.Log under the application folder,
' and to a companion log whose name has "_List" before ".Log". It also turns SQL error numbers or
' messages into Persian messages for the user. The constructor sets Dir_Error and DirectoryName,
' and the writers read these fields later. Each writer opens VB file number 99, writes, and closes
' it before the next open. Write failures are swallowed rather than raised.
Imports System.IO

Public Class Public_Error

    ''' <summary>
    ''' Full path of the main log; the list log path is derived from it by replacing ".Log".
    ''' </summary>
    Public Dir_Error As String

    Public Structure ErrObject
        Dim Number As String
        Dim Description As String
        Dim Source As String
        Dim Time As String
        Dim UserName As String
        Dim ComputerName As String
        Dim Sender As String
        Dim Objects As String
    End Structure

    ''' <summary>
    ''' The icon and the buttons of frm_MsgBox: OkOnly* show one button, YesNo* three.
    ''' </summary>
    Public Enum Msg_Type
        OkOnlyInfo
        OkOnlyExcl
        OkOnlyCrit
        YesNoInfo
        YesNoExcl
        YesNoCrit
    End Enum

    Public Enum MSG_Button_Type
        TAID_Enseraf
        YES_NO
    End Enum

    ''' <summary>
    ''' Folder of Dir_Error; Save_Log writes its files here.
    ''' </summary>
    Public DirectoryName As String
    Sub New(Optional Dir_Error As String = Nothing)
        ' In VB a string compared with = Nothing also matches "", so an empty argument also gets
        ' the default path.
        If Dir_Error = Nothing Then
            Dir_Error = My.Application.Info.DirectoryPath & "\Error\Error.Log"
        End If
        Me.Dir_Error = Dir_Error
        ' From here on, failures to resolve or create the folder are ignored, which can leave
        ' DirectoryName unset.
        On Error Resume Next
        DirectoryName = System.IO.Path.GetDirectoryName(Dir_Error)
        If Not Directory.Exists(DirectoryName) Then
            MkDir(DirectoryName)
        End If
    End Sub

    Public Sub Error_Log(ByVal ErrObJ As Microsoft.VisualBasic.ErrObject, ByVal Form_Name As String, ByVal Err_Sender As String)
        Try

            ' WriteLine writes one comma-separated record per call with strings quoted, so each
            ' error becomes one line in each file.
            FileOpen(99, Dir_Error, OpenMode.Append)

            WriteLine(99, ErrObJ.Number, ErrObJ.Description, ErrObJ.Source, Now, My.Computer.Name, Form_Name, Err_Sender)

            FileClose(99)


            ' Replace is case-sensitive by default and replaces every ".Log" in the path, so
            ' Error\Error.Log becomes Error\Error_List.Log. A path without that exact text makes
            ' both writes go to the same file.
            FileOpen(99, Replace(Dir_Error, ".Log", "_List.Log"), OpenMode.Append)

            WriteLine(99, ErrObJ.Number, ErrObJ.Description, ErrObJ.Source, Now, My.Computer.Name, Form_Name, Err_Sender)

            FileClose(99)

        Catch ex As Exception

        End Try
    End Sub

    Public Sub Save_Log(ByVal File_Name As String, StringLog As String)
        Try

            ' Writes to File_Name inside DirectoryName, not to Dir_Error, as a single quoted
            ' string record.
            FileOpen(99, DirectoryName & "\" & File_Name, OpenMode.Append)

            WriteLine(99, StringLog)

            FileClose(99)

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The main log keeps ToString, which includes type, message and stack trace, while the list
    ''' log keeps only Message, so _List.Log holds the short form.
    ''' </summary>
    Public Sub Error_Log(ByVal ErrObJ As Exception, ByVal Form_Name As String, ByVal Err_Sender As String)
        Try

            FileOpen(99, Dir_Error, OpenMode.Append)

            WriteLine(99, ErrObJ.ToString, ErrObJ.Source, Now, My.Computer.Name, Form_Name, Err_Sender)

            FileClose(99)

            FileOpen(99, Replace(Dir_Error, ".Log", "_List.Log"), OpenMode.Append)

            WriteLine(99, ErrObJ.Message, ErrObJ.Source, Now, My.Computer.Name, Form_Name, Err_Sender)

            FileClose(99)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A SqlException argument binds here rather than to the Exception overload because it is the
    ''' more specific type. With Resume Next, each later line still runs after a failed one.
    ''' </summary>
    Public Sub Error_Log(ByVal ErrObJ As System.Data.SqlClient.SqlException, ByVal Form_Name As String, ByVal Err_Sender As String)
        On Error Resume Next


        FileOpen(99, Dir_Error, OpenMode.Append)

        WriteLine(99, ErrObJ.ToString, ErrObJ.Source, Now, My.Computer.Name, Form_Name, Err_Sender)

        FileClose(99)

        FileOpen(99, Replace(Dir_Error, ".Log", "_List.Log"), OpenMode.Append)

        WriteLine(99, ErrObJ.Message, ErrObJ.Source, Now, My.Computer.Name, Form_Name, Err_Sender)

        FileClose(99)

    End Sub

    ''' <summary>
    ''' Writes a free-text entry to Name_File &amp; ".Log" in Dir_Error's folder; here the first
    ''' argument is the form name, unlike the other overloads.
    ''' </summary>
    Public Sub Error_Log(ByVal Form_Name As String, Name_File As String, Error_Text As String)
        On Error Resume Next

        Dim m_File As String = New IO.FileInfo(Dir_Error).Directory.FullName + "\" + Name_File + ".Log"

        FileOpen(99, m_File, OpenMode.Append)

        WriteLine(99, Error_Text, Now, My.Computer.Name, Form_Name)

        FileClose(99)

    End Sub


    ''' <summary>
    ''' OpenMode.Output truncates both files, leaving one "Clear Error" record with the time and
    ''' computer name in each.
    ''' </summary>
    Public Sub Error_File_Clear()
        Try

            FileOpen(99, Dir_Error, OpenMode.Output)

            WriteLine(99, "Clear Error ", Now, My.Computer.Name)

            FileClose(99)


            FileOpen(99, Replace(Dir_Error, ".Log", "_List.Log"), OpenMode.Output)

            WriteLine(99, "Clear Error ", Now, My.Computer.Name)

            FileClose(99)

        Catch ex As Exception

        End Try
    End Sub

    Public Function Mdl_ErrorList(errNum As String, ErrDescription As String) As String
        Mdl_ErrorList = ""
        Dim iLEFT As Integer = 20
        Select Case errNum
            Case 5, 0
                ' Both sides are cut to iLEFT characters, so "Violation of PRIMARY KEY constraint
                ' 'PK_x'" matches as "Violation of PRIMARY". If no prefix matches, the result
                ' stays "" rather than the Case Else text.
                Select Case Left(ErrDescription, iLEFT)
                    Case Left("The DELETE statement conflicted with the REFERENCE constraint ", iLEFT)
                        Mdl_ErrorList = "اين داده مورد استفاده قرار گرفته و قابل پاك كردن نمي باشد."
                    Case Left("Violation of PRIMARY KEY constraint", iLEFT)
                        Mdl_ErrorList = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."
                    Case Left("UPDATE statement conflicted with COLUMN REFERENCE constrain", iLEFT)
                        Mdl_ErrorList = "اين داده مورد استفاده قرار گرفته و كد قابل اصلاح نمي باشد."
                    Case Left("A transport-level error has occurred when sending the request to the server", iLEFT), Left("An error has occurred while establishing a connection to the server.  When connecting to SQL Server", iLEFT), Left("The connection is broken and recovery is not possible.", iLEFT)
                        Mdl_ErrorList = "اتصال به سرور قطع شده است."
                    Case Left("SQL Server has been paused. No new connections will be allowed", iLEFT)
                        Mdl_ErrorList = "سرويس دهنده سرور در حالت توقف قرار دارد."
                    Case Left("Cannot bind to the property or column Sotoh on the DataSource Parameter(name) ", iLEFT)
                        Mdl_ErrorList = "سرويس دهنده سرور در حالت توقف قرار دارد، جدول غير قابل رسم است."
                    Case Left("ExecuteNonQuery requires an open and available Connection. The connection's current state is closed", iLEFT)
                        Mdl_ErrorList = "سرويس دهنده سرور در حالت توقف قرار دارد."
                    Case Left("Fill: expected a non-empty string for the SourceTable name.", iLEFT)
                        Mdl_ErrorList = "اطلاعات ناقص مورد قبول نمي باشد."
                    Case Left("Violation of UNIQUE KEY constraint ", iLEFT)
                        Mdl_ErrorList = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."
                    Case Left("Cannot open database requested in login ", iLEFT)
                        Mdl_ErrorList = "بانك اطلاعاتي مورد نظر شما وجود ندارد."
                    Case Left("Login failed for user", iLEFT)
                        Mdl_ErrorList = "نام كاربري و يا كلمه عبور بانك اطلاعاتي اشتباه است"
                    Case Left("Cannot insert duplicate key row in object", iLEFT)
                        Mdl_ErrorList = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."
                End Select

            ' 2627 and 2601 are SQL Server's duplicate-key errors and share the message of the
            ' duplicate-key prefixes above; 547 shares the column-reference update message.
            Case 2627, 2601
                Mdl_ErrorList = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."
            Case 547
                Mdl_ErrorList = "اين داده مورد استفاده قرار گرفته و كد قابل اصلاح نمي باشد."
            Case 4060
                Mdl_ErrorList = "بانك اطلاعاتي مورد نظر شما وجود ندارد."
            ' Grouped with 18456, SQL Server's login failure, under the same message as the "Login
            ' failed for user" prefix.
            Case 18401, 18451, 18456, 18461, 40697, 18470
                Mdl_ErrorList = "نام كاربري و يا كلمه عبور بانك اطلاعاتي اشتباه است"
            ' 5120 is SQL Server's failure to open a database file; the two message lines are
            ' joined by vbCrLf.
            Case 5120
                Mdl_ErrorList = "دسترسی کاربر وارد شده به فایلهای بانک اطلاعاتی مجاز نمی باشد" & vbCrLf & "لطفا دسترسی کامل کاربر ویندوز را برای فایلهای دیتابیس قرار دهید"
            Case Else
                Mdl_ErrorList = "خطاي ناشناخته، لطفا به واحد پشتيباني نرم افزار اطلاع دهيد"
        End Select

    End Function

End Class

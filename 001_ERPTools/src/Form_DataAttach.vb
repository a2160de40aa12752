''' <summary>
''' Collects the data (.MDF) and log (.LDF) file paths for a named database. The constructor fills
''' in default paths under the application's Data folder and shows the form modally. When the form
''' loads, a path box turns red if its file is missing. Confirming stores the box values in fields
''' and sets the dialog result, which ends the modal loop so the constructor can pass the paths out
''' through its ByRef parameters.
''' </summary>
Public Class Form_DataAttach
    Private Dir_file = My.Application.Info.DirectoryPath & "\Data"
    Private Data_File As String
    Private Log_File As String
    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Public Overloads Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Dispose()
    End Sub

    ''' <summary>
    ''' The dialog runs inside the constructor, so the ByRef arguments are written only when the
    ''' user confirms; on cancel they keep the caller's values.
    ''' </summary>
    Sub New(ByVal DataBaseName As String, ByRef Data_File As String, ByRef Log_File As String)
        InitializeComponent()

        txt_Database.Value = DataBaseName
        txt_Server.Value = My.Computer.Name & "\" & "Sytetia"
        ' For a database named Sales, the defaults are <app>\Data\Sales_Data.MDF and
        ' <app>\Data\Sales_Log.LDF.
        txt_Data.Value = String.Format("{0}\{1}_Data.MDF", Dir_file, DataBaseName)
        txt_Log.Value = String.Format("{0}\{1}_Log.LDF", Dir_file, DataBaseName)
        If Me.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
            ' Here the bare names are the ByRef parameters, and Me. reads the fields that
            ' CmdSave_Click set.
            Data_File = Me.Data_File
            Log_File = Me.Log_File
            Dispose()
        End If
    End Sub
    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        L_Data()
    End Sub

    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' Permissions are changed only when the Windows option is checked, and only for files that
        ' already exist.
        If CHB_IS_Windows.Checked Then
            If IO.File.Exists(txt_Data.Value) Then
                ERP.[Public].Public_Main.PM_Folder_Permision(txt_Data.Value)
            End If
            If IO.File.Exists(txt_Log.Value) Then
                ERP.[Public].Public_Main.PM_Folder_Permision(txt_Log.Value)
            End If
        End If

        IS_Save = True
        Data_File = txt_Data.Value
        Log_File = txt_Log.Value
        ' Setting a result on a modal form closes it and returns control to ShowDialog in the
        ' constructor.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Function L_Data() As Boolean
        ' The colors are set once, at load, so a path chosen later with a browse button does not
        ' recolor its box.
        If Not My.Computer.FileSystem.FileExists(txt_Data.Value) Then
            txt_Data.BackColor = Color.Red
        Else
            txt_Data.BackColor = Color.White
        End If

        If Not My.Computer.FileSystem.FileExists(txt_Log.Value) Then
            txt_Log.BackColor = Color.Red
        Else
            txt_Log.BackColor = Color.White
        End If
        Return True
    End Function

    Private Sub cmd_Data_Click(sender As Object, e As EventArgs) Handles cmd_Data.Click
        ' Any error jumps to the empty label, so the click ends silently and the path stays as it
        ' was.
        On Error GoTo EL_Error
        Dim myFile As New OpenFileDialog
        myFile.CheckFileExists = True
        myFile.CheckPathExists = True
        myFile.DefaultExt = ".MDF"
        myFile.Filter = "SQL Server Data File | *.MDF"
        myFile.Title = "اتصال بانک اطلاعاتی"
        ' The file dialog opens at the current path, and CheckFileExists lets it return only an
        ' existing file.
        myFile.FileName = txt_Data.Value
        Dim result As DialogResult = myFile.ShowDialog
        If (result = System.Windows.Forms.DialogResult.OK) Then
            Dim fileName As String = System.IO.Path.GetFileName(myFile.FileName)
            Dim direName As String = System.IO.Path.GetDirectoryName(myFile.FileName)
            txt_Data.Value = myFile.FileName

        End If
        Exit Sub
EL_Error:
    End Sub


    Private Sub cmd_Log_Click(sender As Object, e As EventArgs) Handles cmd_Log.Click
        On Error GoTo EL_Error
        Dim myFile As New OpenFileDialog
        myFile.CheckFileExists = True
        myFile.CheckPathExists = True
        myFile.DefaultExt = ".LDF"
        myFile.Filter = "SQL Server Log File | *.LDF"
        myFile.Title = "اتصال بانک اطلاعاتی"
        myFile.FileName = txt_Log.Value
        Dim result As DialogResult = myFile.ShowDialog
        If (result = System.Windows.Forms.DialogResult.OK) Then
            Dim fileName As String = System.IO.Path.GetFileName(myFile.FileName)
            Dim direName As String = System.IO.Path.GetDirectoryName(myFile.FileName)
            txt_Log.Value = myFile.FileName

        End If
        Exit Sub
EL_Error:
    End Sub

End Class

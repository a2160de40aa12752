''' <summary>
''' Lets the user pick the file path for a database backup, defaulting to "&lt;db_FileName&gt;.bak"
''' in the application startup folder. The constructor fills in that default and shows the form
''' modally. cmdOpen fills the path box from a save-file dialog. CmdSave creates any missing folder,
''' sets IS_Save and stores the path in the Back_Dir field. The caller's ByRef variable is updated
''' only if the dialog ends with Yes.
''' </summary>
Public Class Form_BackUP
    Private CMD As New SaveFileDialog
    Private Back_Dir As String
    Private db_FileName As String

    Private Sub frmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Public Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Me.Dispose()
    End Sub

    Sub New(ByRef Back_Dir As String, ByVal db_FileName As String)
        Me.Back_Dir = Back_Dir
        Me.db_FileName = db_FileName
        Me.InitializeComponent()
        ' For db_FileName "Acc" this gives StartupPath\Acc.bak.
        Me.txt_Dir.Value = Application.StartupPath + "\" + db_FileName + ".bak"
        If Me.ShowDialog = Windows.Forms.DialogResult.Yes Then
            ' Assigns the ByRef parameter, which shadows the field, so the caller's variable
            ' receives the path.
            Back_Dir = Me.txt_Dir.Value
        End If
    End Sub

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        Dim FName, Dir_Path As String

        FName = System.IO.Path.GetFileName(txt_Dir.Value)
        ' GetDirectoryName is skipped for an empty box; an empty or Nothing result means no folder
        ' is created.
        Dir_Path = If(String.IsNullOrEmpty(txt_Dir.Value), "", System.IO.Path.GetDirectoryName(txt_Dir.Value))

        If Not String.IsNullOrEmpty(Dir_Path) AndAlso Not My.Computer.FileSystem.DirectoryExists(Dir_Path) Then
            My.Computer.FileSystem.CreateDirectory(Dir_Path)
        End If
        IS_Save = True
        Back_Dir = Me.txt_Dir.Value
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        ' Any error here is swallowed and leaves the path box unchanged.
        On Error GoTo ErrorHandler
        Dim Dir_file As Object = db_FileName & ".bak"

        Dim dr As DialogResult

        CMD.CreatePrompt = False
        ' The target need not exist yet, since it is where the backup will be written; an existing
        ' file triggers the overwrite prompt.
        CMD.CheckFileExists = False
        CMD.CheckPathExists = True
        CMD.OverwritePrompt = True
        CMD.FileName = (Application.StartupPath & "\") & Dir_file
        CMD.Filter = "Sytetia BackUp File|*.bak"
        CMD.Title = "پشتيبانگيري از اطلاعات"

        dr = CMD.ShowDialog
        If dr = DialogResult.OK Then
            txt_Dir.Value = CMD.FileName
        End If

        Exit Sub
ErrorHandler:
    End Sub
End Class

''' <summary>
''' Edits the database connection settings (server, user, password, database) kept as one
''' comma-separated line in Web_Server_Setting.ini beside the executable. The constructor sets
''' default values, then Load replaces them from the file if it exists. Save writes the line back
''' with the password encrypted, sets IS_Save and closes with Yes. The key passed to the constructor
''' is used both to decrypt and to encrypt, so both must use the same key.
''' </summary>
Public Class Form_DataOpen

    Dim Dir_file
    Dim Encript_DB_Pass As String

    Private Sub frmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Public Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Me.Dispose()
    End Sub

    Sub New(ByVal DataBaseName As String, ByVal Encript_DB_Pass As String)
        ' Must be set before Load, because L_Data reads this path.
        Me.Dir_file = My.Application.Info.DirectoryPath & "\Web_Server_Setting.ini"
        Me.InitializeComponent()
        Me.Encript_DB_Pass = Encript_DB_Pass

        Me.txt_Database.Value = DataBaseName
        Me.txt_Server.Value = My.Computer.Name & "\Sytetia"
        Me.txt_User.Value = "sa"
        Me.txt_Pass.Value = "YOUR_DB_PASSWORD"
    End Sub

    Private Sub Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call L_Data()
    End Sub

    Public Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        Dim Pass_Encript As String = ERP.Public.Public_Main.PM_EncryptStr(txt_Pass.Value, Me.Encript_DB_Pass)

        ' Output mode replaces the file; WriteLine quotes each string and separates them with
        ' commas.
        FileOpen(50, Dir_file, OpenMode.Output)
        WriteLine(50, txt_Server.Value.Trim, txt_User.Value.Trim, Pass_Encript, txt_Database.Value.Trim)
        FileClose(50)
        IS_Save = True
        ' Setting DialogResult closes the modal form, which runs frmClosing and disposes it.
        Me.DialogResult = DialogResult.Yes

    End Sub

    Private Sub L_Data()
        Dim Server As String = Nothing

        If IO.File.Exists(Dir_file) Then

            FileOpen(100, Dir_file, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            ' Only the last line is kept, with its quotes removed.
            Do While Not EOF(100)
                Server = Replace(LineInput(100), """", "")
            Loop
            FileClose(100)

            Dim str() As String
            ' Expects exactly four fields with no commas inside any value.
            str = Split(Server, ",")

            txt_Server.Value = str(0)
            txt_User.Value = str(1)
            txt_Pass.Value = ERP.Public.Public_Main.PM_DecryptStr(str(2), Me.Encript_DB_Pass)
            txt_Database.Value = str(3)
        End If
    End Sub

End Class

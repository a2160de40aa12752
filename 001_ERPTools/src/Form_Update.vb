Imports ERP.[Public]

Public Class Form_Update

  Private Soft_Name As String
  Private Soft_Version As String
  Private Soft_Date As String
  ''' <summary>
  ''' Declared WithEvents so the Handles clauses below follow whichever Downloader is assigned here.
  ''' Download_File assigns a new instance, and CmdExit_Click clears it, which stops its events
  ''' reaching this form.
  ''' </summary>
  Private WithEvents _Downloader As Downloader
  Private WSDL_Update As New WSDL_Update.Check_Update
  Private Down_Link As String
  Private Down_File As String
  ''' <summary>
  ''' Ends with a backslash, so Download_File can append the file name directly.
  ''' </summary>
  Private File_Dir As String = My.Application.Info.DirectoryPath + "\Update\"

#Region "متود ها"
  Private Sub frmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    Me.Dispose()
  End Sub
  Public Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
    ' Sets the cancel flag before dropping the reference, so the downloader running in the
    ' background can see it.
    If _Downloader IsNot Nothing Then
      _Downloader.Download_Cancel = True
      _Downloader = Nothing
    End If
    Me.Dispose()
  End Sub
  Public Sub New(Soft_Name As String, Soft_Version As String, Soft_Date As String)
    MyBase.New()
    Me.Soft_Name = Soft_Name
    Me.Soft_Version = Soft_Version
    Me.Soft_Date = Soft_Date
    ' This call is required by the designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.
  End Sub
  Private Sub Frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    TextBox1.Value = Soft_Date
    TXTVersion.Value = Soft_Version
  End Sub
  ''' <summary>
  ''' Does nothing unless a ping to the host of the update service URL succeeds. Get_Version
  ''' receives the program name and Down_Link. CmdUpdate_Click later downloads from Down_Link.
  ''' </summary>
  Public Sub Load_Version()
    Dim Add As New Uri(WSDL_Update.Url)
    If Not Public_Main.CheckForInternetConnection_Ping(Add.Host) Then
      Return
    End If
    TXT_Server.Value = WSDL_Update.Get_Version(Soft_Name, Down_Link)
    CmdUpdate.Visible = True
    ' Version_Format turns each version text into a value that can be compared. The server box
    ' turns red only when the server version is the greater one.
    If Public_Main.Version_Format(TXT_Server.Value) > Public_Main.Version_Format(TXTVersion.Value) Then
      TXT_Server.BackColor = Color.Red
    End If
  End Sub

  Public Sub CmdUpdate_Click(sender As Object, e As EventArgs) Handles CmdUpdate.Click
    CmdUpdate.Visible = False
    Download_File(Down_Link)
  End Sub

  Private Sub _Downloader_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained
    ProgressBar1.Value = 0
    ' The progress bar is scaled in bytes, so the amount reported later can be assigned directly
    ' as its value.
    ProgressBar1.Maximum = CInt(iFileSize)
    lblSize.Text = "Size: " + Downloader.FormatFileSize(CInt(iFileSize))
  End Sub

  Private Sub _Downloader_FileDownloadComplete() Handles _Downloader.FileDownloadComplete
    ProgressBar1.Value = ProgressBar1.Maximum
    MessageBox.Show("دانلود فایل کامل شد")
    CmdUpdate.Visible = False
    cmd_Install.Visible = True
  End Sub

  Private Sub _Downloader_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged
    ProgressBar1.Value = CInt(iNewProgress)
    lblProgress.Text = Downloader.FormatFileSize(iNewProgress) + " of " + Downloader.FormatFileSize(ProgressBar1.Maximum) + " downloaded"
    ' Lets the form repaint and respond to clicks while progress events keep arriving.
    Application.DoEvents()
  End Sub

  Private Sub _Downloader_FileDownloadFailed(ByVal Error_Description As String) Handles _Downloader.FileDownloadFailed
    MessageBox.Show("دانلود با خطا روبرو شد: " & Chr(13) & Chr(10) & Error_Description, "خطا", MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Sub
  Private Function Download_File(URL As String) As Boolean
    ' Down_Link is still Nothing if Load_Version never got a link, for example when the ping
    ' failed.
    If URL = Nothing Then
      MsgBox("مسیر دانلود صحیح نمی باشد")
      Return False
    End If
    _Downloader = New Downloader
    ' Each version gets its own file. For example, server version 1.2.3 and a URL file name of
    ' setup.exe give Update\1_2_3__setup.exe.
    Down_File = File_Dir + TXT_Server.Value.Replace(".", "_") + "__" + _Downloader.GetFileNameFromURL(URL)
    If My.Computer.FileSystem.DirectoryExists(File_Dir) = False Then
      My.Computer.FileSystem.CreateDirectory(File_Dir)
    End If
    If My.Computer.FileSystem.FileExists(Down_File) Then
      If MessageBox.Show(Down_File & Chr(13) & Chr(10) + "وجود دارد, فایل جدید جایگزین شود؟", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
        Return False
      End If
    End If
    lblFile.Text = _Downloader.GetFileNameFromURL(URL)
    _Downloader.DownloadFileWithProgress(URL, Down_File)
    Return True
  End Function
#End Region

  Private Sub Cmd_Check_Click(sender As Object, e As EventArgs) Handles Cmd_Check.Click
    Load_Version()
  End Sub

  Private Sub cmd_Install_Click(sender As Object, e As EventArgs) Handles cmd_Install.Click
    Try
      ' Explorer opens the downloaded file. If that throws, the Catch shows the message and opens
      ' the Update folder instead. Both paths set IS_Save before closing.
      Shell("explorer """ + Down_File + """", AppWinStyle.NormalFocus)
      IS_Save = True
      Me.Close()
    Catch ex As Exception
      MessageBox.Show(ex.Message)
      Shell("explorer """ + File_Dir + """", AppWinStyle.NormalFocus)
      IS_Save = True
      Me.Close()
    End Try
  End Sub

End Class

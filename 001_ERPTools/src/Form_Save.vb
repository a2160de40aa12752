''' <summary>
''' Two save commands, each a button plus a menu item, raise Z_Save: the first asks to close
''' afterwards and the second asks to stay open. S_Data_Public raises Z_S_Data to get a new id and a
''' success flag. On success it sets IS_Save, then either closes with DialogResult.Yes or stores the
''' id and raises Z_L_Data.
''' </summary>
<System.ComponentModel.DefaultEvent("Z_Load")>
Public Class Form_Save
    Inherits ERP_Form
    ''' <summary>
    ''' Zero means no key yet; the first successful stay-open save takes the id returned through
    ''' Z_S_Data.
    ''' </summary>
    Public Code_Data As Double
    Public Event Z_Save(ByVal IS_Close As Boolean)
    Public Event Z_L_Data()
    Public Event Z_S_Data(ByRef ID_IDENTITY As Double, ByRef Result As Boolean)
    Sub New()
        InitializeComponent()
    End Sub
    Private Sub Form_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Me.CmdSave.Left = Me.GroupBox1.Width - Me.CmdSave.Width - 7
    End Sub
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click, TM_Save.Click
        Set_Enable_Save()
        ' Syncing the menu items first means a menu click is refused whenever its button is
        ' disabled or hidden.
        If sender.Enabled = False Then Exit Sub
        RaiseEvent Z_Save(True)
    End Sub
    Private Sub TM_Exit_Click(sender As Object, e As EventArgs) Handles TM_Exit.Click
        Me.Dispose()
    End Sub
    Private Sub CmdSave2_Click(sender As Object, e As EventArgs) Handles CmdSave2.Click, TM_Save2.Click
        Set_Enable_Save()
        If sender.Enabled = False Then Exit Sub
        ' The balloon tells of this save only; IS_Save keeps telling the caller of any save.
        Dim Saved_Before As Boolean = IS_Save : IS_Save = False
        RaiseEvent Z_Save(False)
        ' This is true only if a Z_Save handler set IS_Save during this raise, for example through
        ' S_Data_Public.
        If IS_Save = True Then
            Call PM_EmptyError(CmdSave2, "", "ذخیره با موفقیت انجام شد", 2500, ToolTipIcon.Info)
        End If
        IS_Save = IS_Save Or Saved_Before
    End Sub
    Function S_Data_Public(ByVal IS_Close As Boolean) As Boolean
        Dim ID_IDENTITY As Double, Result As Boolean
        RaiseEvent Z_S_Data(ID_IDENTITY, Result)
        If Result = True Then
            IS_Save = True
            If IS_Close = True Then
                Me.DialogResult = DialogResult.Yes
                Me.Close()
            Else
                ' An existing key is never replaced, so later saves keep the first id.
                If Code_Data = 0 Then Code_Data = ID_IDENTITY
                RaiseEvent Z_L_Data()
            End If
        End If
        Return Result
    End Function
    Private Sub Set_Enable_Save()
        TM_Save.Enabled = CmdSave.Enabled
        TM_Save2.Enabled = CmdSave2.Enabled
        TM_Save.Visible = CmdSave.Visible
        TM_Save2.Visible = CmdSave2.Visible
        ' A hidden button keeps its menu item disabled even when the button itself is enabled.
        If CmdSave.Visible = False Then TM_Save.Enabled = False
        If CmdSave2.Visible = False Then TM_Save2.Enabled = False
    End Sub
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Set_Enable_Save()
    End Sub
End Class

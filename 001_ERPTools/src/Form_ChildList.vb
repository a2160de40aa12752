' Lists child records supplied by the shared UC_SubChild in the MSH grid and lets the user pick,
' add, edit or delete one. SMA fills the grid through UC_SubChild1 and is rerun after each
' successful save or delete. Picking a row writes its code back to UC_SubChild1.Code and closes
' the form with DialogResult.Yes.
Imports System.ComponentModel

Public Class Form_ChildList

    Private UC_SubChild1 As UC_SubChild

    ''' <summary>
    ''' The shared control is stored before InitializeComponent, because Form_Load calls SMA, which
    ''' needs it.
    ''' </summary>
    Public Sub New(ByRef UC_SubChild1 As UC_SubChild)
        Me.UC_SubChild1 = UC_SubChild1
        InitializeComponent()
    End Sub

    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        SMA()
        If MSH.RowCount > 0 Then
            MSH.Grid.Focus()
            MSH.Grid.Select()
        End If
    End Sub

    Private Sub Form_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        If MSH.RowCount > 0 Then
            MSH.Grid.Focus()
            MSH.Grid.Select()
        End If
    End Sub

    ''' <summary>
    ''' Fills the grid from UC_SubChild1, then sets its column widths.
    ''' </summary>
    Private Sub SMA()
        UC_SubChild1.SMA(MSH)
        MSH.Z_Resize_Grid("100,400", "")
    End Sub

#Region ">>>Control"

    Private Sub CmdSelect_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelect.Click
        ' Double-click and Z_Keylost also route here, so a disabled or hidden Select button blocks
        ' them too.
        If sender.Enabled = False Or sender.Visible = False Then Exit Sub
        If MSH.RowCount <= 0 Then Exit Sub
        ' Column 0 holds the record code; Val turns text such as "12" into 12.
        UC_SubChild1.Code = Val(MSH.CurrentValue(0))
        Me.DialogResult = DialogResult.Yes
    End Sub

    Private Sub CmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click, TMI_Delete.Click
        If cmdDelete.Enabled = False Or cmdDelete.Visible = False Then Exit Sub
        If MSH.RowCount < 1 Then Exit Sub
        ' A code of 0 or less is not treated as a stored record and is skipped.
        If MSH.CurrentValue(0) > 0 Then
            If UC_SubChild1.Delete_Data_By_Code(MSH.CurrentValue(0), MSH.CurrentValue(1)) = True Then SMA()
        End If
    End Sub

    Private Sub CmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click, TMI_New.Click
        If cmdNew.Enabled = False Or cmdNew.Visible = False Then Exit Sub
        Dim ISave As Boolean
        ' Code 0 and Nothing open the editor for a new record; the grid reloads only if ISave
        ' comes back True.
        Dim FChildEdit As New Form_ChildEdit(UC_SubChild1, 0, 0, Nothing, ISave)
        FChildEdit.Dispose()
        If ISave = True Then SMA()
    End Sub

    Private Sub CmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click, TMI_Edit.Click
        If cmdEdit.Enabled = False Or cmdEdit.Visible = False Then Exit Sub
        If MSH.RowCount < 1 Then Exit Sub
        Dim ISave As Boolean
        If MSH.CurrentValue(0) > 0 Then
            Dim FChildEdit As New Form_ChildEdit(UC_SubChild1, MSH.CurrentValue(0), MSH.CurrentValue(0), MSH.CurrentValue(1), ISave)
            FChildEdit.Dispose()
            If ISave = True Then SMA()
        End If
    End Sub

    Private Sub MSH_DoubleClick(sender As Object, e As System.EventArgs) Handles MSH.DoubleClick
        CmdSelect_Click(cmdSelect, Nothing)
    End Sub

    Private Sub MSH_Z_Keylost(Sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MSH.Z_Keylost
        CmdSelect_Click(cmdSelect, Nothing)
    End Sub

    ''' <summary>
    ''' Menu items copy the button visibility, and their handlers recheck the buttons.
    ''' </summary>
    Private Sub CMS_MSH_Opening(sender As Object, e As CancelEventArgs) Handles CMS_MSH.Opening
        TMI_Delete.Visible = cmdDelete.Visible
        TMI_Edit.Visible = cmdEdit.Visible
        TMI_New.Visible = cmdNew.Visible
    End Sub

#End Region

End Class

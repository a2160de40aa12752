' Lets the user tick several rows in the MSH grid, which the passed UC_SubChild_Multi fills, and
' hands the ticked values back to that control. SMA fills the grid through the control, sizes the
' columns and re-ticks the rows in List_Selected. It runs on load and again after each successful
' new, edit or delete. Select, double-click and the grid's Z_Keylost all go through
' CmdSelect_Click, which stores the picks and sets DialogResult Yes.
Imports System.ComponentModel
Public Class Form_ChildList_Multi
    Private UC_SubChild1 As UC_SubChild_Multi
    Public Sub New(ByRef UC_SubChild1 As UC_SubChild_Multi)
        ' This call is required by the designer.
        Me.UC_SubChild1 = UC_SubChild1
        InitializeComponent()
        ' The title is the control's caption with every colon removed, so "Items:" becomes
        ' "Items".
        Me.Text = UC_SubChild1.Caption.Replace(":", "")
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SMA()
        ' Focus goes to the grid only when it has rows, and the same check runs on each
        ' activation.
        If MSH.RowCount > 0 Then
            MSH.Grid.Focus()
            MSH.Grid.Select()
        End If

    End Sub
    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If MSH.RowCount > 0 Then
            MSH.Grid.Focus()
            MSH.Grid.Select()
        End If
    End Sub

    Private Sub SMA()
        UC_SubChild1.SMA(MSH)
        MSH.Z_Resize_Grid("50,100,300", "")

        ' When List_Selected is set, reopening the form restores the earlier picks.
        If UC_SubChild1.List_Selected IsNot Nothing Then
            MSH.SetCheckInGrid(UC_SubChild1.List_Selected)
        End If
    End Sub
    Private Sub CmdSelect_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelect.Click
        ' sender is read late-bound, and the double-click and key handlers pass cmdSelect, so a
        ' hidden or disabled Select button also blocks those routes.
        If (sender.Enabled = False) Or (sender.Visible = False) Then Exit Sub
        ' With no rows, nothing is written and DialogResult is left unchanged.
        If MSH.RowCount > 0 Then
            UC_SubChild1.List_Selected = MSH.GetCheckedInGrid(1)
            UC_SubChild1.List_Name = MSH.GetCheckedInGrid_Str(2)
            IS_Save = True
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

    Private Sub CmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click, TMI_Delete.Click
        If cmdDelete.Enabled = False Or cmdDelete.Visible = False Then Exit Sub
        If MSH.RowCount < 1 Then Exit Sub
        ' Rows with a column-1 value of zero or less are never deleted, and the grid is refilled
        ' only when the delete returns True.
        If MSH.CurrentValue(1) > 0 Then

            If UC_SubChild1.Delete_Data_By_Code(MSH.CurrentValue(1), MSH.CurrentValue(2)) = True Then
                SMA()
            End If
        End If

    End Sub


    Private Sub CmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click, TMI_New.Click
        If cmdNew.Enabled = False Or cmdNew.Visible = False Then Exit Sub
        Dim F_ChildEdit As Form_ChildEdit
        Dim Is_Use As Boolean
        ' Code 0 requests a new record, and the grid is refilled only if Is_Use is True after the
        ' edit form is disposed.
        F_ChildEdit = New Form_ChildEdit(UC_SubChild1, 0, , , Is_Use)
        F_ChildEdit.Dispose()
        If Is_Use Then
            SMA()
        End If
    End Sub

    Private Sub CmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click, TMI_Edit.Click
        If cmdEdit.Enabled = False Or cmdEdit.Visible = False Then Exit Sub
        If MSH.RowCount < 1 Then Exit Sub
        If MSH.CurrentValue(1) > 0 Then
            Dim F_ChildEdit As Form_ChildEdit
            Dim Is_Use As Boolean
            F_ChildEdit = New Form_ChildEdit(UC_SubChild1, MSH.CurrentValue(1), MSH.CurrentValue(1), MSH.CurrentValue(2), Is_Use)
            F_ChildEdit.Dispose()
            If Is_Use Then
                SMA()
            End If
        End If
    End Sub

    Private Sub MSH_DoubleClick(sender As Object, e As EventArgs) Handles MSH.DoubleClick
        CmdSelect_Click(cmdSelect, Nothing)
    End Sub

    Private Sub MSH_Z_Keylost(Sender As Object, e As KeyPressEventArgs) Handles MSH.Z_Keylost
        CmdSelect_Click(cmdSelect, Nothing)
    End Sub

    Private Sub CMS_MSH_Opening(sender As Object, e As CancelEventArgs) Handles CMS_MSH.Opening
        ' Each time the menu opens, its items copy the buttons' visibility, so they match the
        ' visibility checks in the click handlers.
        TMI_Delete.Visible = cmdDelete.Visible
        TMI_Edit.Visible = cmdEdit.Visible
        TMI_New.Visible = cmdNew.Visible
    End Sub
End Class

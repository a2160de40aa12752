''' <summary>
''' Helpers of the input controls: a balloon on a control, a digits-only key filter and the
''' switch of the keyboard language.
''' </summary>
Public Module Public_MDLS
    Public Enum Zen_Noe_Lang
        z_English
        z_Farsi
    End Enum

    Private Balloon As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Shows Msg in a balloon under ctl for ms milliseconds; an empty Msg says that the field
    ''' named Caption is empty, e.g. "نام: خالی است".
    ''' </summary>
    Public Sub PM_EmptyError(ByVal ctl As System.Windows.Forms.Control, ByVal Caption As String, ByVal Msg As String, ByVal ms As Integer, ByVal Icon As System.Windows.Forms.ToolTipIcon)
        If Msg = "" Then Msg = Caption & " خالی است"
        If Balloon Is Nothing Then Balloon = New System.Windows.Forms.ToolTip With {.IsBalloon = True}
        Balloon.ToolTipIcon = Icon
        Balloon.Show(Msg, ctl, 0, ctl.Height, ms)
    End Sub

    ''' <summary>
    ''' KeyPress filter: lets through the digits 0-9, control keys and the characters in ExtraChars.
    ''' </summary>
    Public Sub MDL_Num_Adad(ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal ExtraChars As String)
        If Char.IsControl(e.KeyChar) Then Exit Sub
        If Not ("0123456789" & ExtraChars).Contains(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Makes the first installed input language of that kind the current one; without one,
    ''' the input language stays.
    ''' </summary>
    Public Sub Mdl_Chang_Lang(ByVal Lang As Zen_Noe_Lang)
        Dim Name As String = If(Lang = Zen_Noe_Lang.z_English, "en", "fa")
        For Each Input_Lang As System.Windows.Forms.InputLanguage In System.Windows.Forms.InputLanguage.InstalledInputLanguages
            If Input_Lang.Culture.TwoLetterISOLanguageName = Name Then
                System.Windows.Forms.InputLanguage.CurrentInputLanguage = Input_Lang
                Exit For
            End If
        Next
    End Sub
End Module

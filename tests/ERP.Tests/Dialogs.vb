''' <summary>Drives the modal dialogs that the forms tests open, as a user would.</summary>
Public Module Dialogs
    ''' <summary>
    ''' Runs Act once on the first shown form of type T, from the message loop of a modal dialog.
    ''' </summary>
    Public Sub When_Open(Of T As System.Windows.Forms.Form)(ByVal Act As Action(Of T), Optional ByVal Which As Func(Of T, Boolean) = Nothing)
        Dim Tm As New Timer With {.Interval = 50}
        AddHandler Tm.Tick, Sub()
                                For Each Open As System.Windows.Forms.Form In Application.OpenForms
                                    If TypeOf Open Is T AndAlso Open.Visible AndAlso (Which Is Nothing OrElse Which(Open)) Then
                                        Tm.Dispose()
                                        Act(CType(Open, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        Tm.Start()
    End Sub
End Module

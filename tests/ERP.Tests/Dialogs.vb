''' <summary>Drives the modal dialogs that the forms tests open, as a user would.</summary>
Public Module Dialogs
    Sub New()
        ' A fault inside a dialog fails the test instead of opening the error dialog.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
    End Sub

    ''' <summary>
    ''' Runs Act once on the first shown form of type T, from the message loop of a modal dialog.
    ''' </summary>
    Public Sub When_Open(Of T As System.Windows.Forms.Form)(ByVal Act As Action(Of T), Optional ByVal Which As Func(Of T, Boolean) = Nothing)
        Dim Tm As New Timer With {.Interval = 50}, Deadline As Date = Now.AddSeconds(20)
        AddHandler Tm.Tick, Sub()
                                ' None within 20 s: a dialog the test does not expect holds its modal call, so the test fails instead of hanging.
                                If Now > Deadline Then Tm.Dispose() : Throw New TimeoutException("no " & GetType(T).Name & " to act on")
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

    Public Function Ctl(Of C As Control)(ByVal Parent As Control, ByVal Name As String) As C
        Return CType(Parent.Controls.Find(Name, True)(0), C)
    End Function
End Module

Imports RALVELIN.POS
Imports Xunit

Public Class PosTests
    Private ReadOnly Pos As New RALVELIN_Pos
    ''' <summary>
    ''' Both terminal events land in one queue in arrival order, so a test reads them back in the
    ''' order they fired.
    ''' </summary>
    Private ReadOnly Events As New BlockingCollection(Of (Kind As String, Result As PosResult))

    Public Sub New()
        AddHandler Pos.CardSwiped, Sub(r) Events.Add(("swiped", r))
        AddHandler Pos.PosResultReceived, Sub(r) Events.Add(("result", r))
    End Sub

    ' The terminal answers on a thread of its own: waits for its next event.
    Private Function NextEvent() As (Kind As String, Result As PosResult)
        Dim e As (Kind As String, Result As PosResult)
        ' Five seconds are allowed per event, and a missing event fails the assert instead of
        ' blocking.
        Assert.True(Events.TryTake(e, 5000), "no event from the terminal")
        Return e
    End Function

    <Fact>
    Public Sub Purchase_Swipes_And_Approves_With_The_Settings_Of_Each_Call()
        Pos.Port_COM = "COM3"
        Pos.ValidTerminalID = "T1"
        ' One purchase fires CardSwiped, then PosResultReceived.
        Pos.Purchase(150000)
        Dim Swiped = NextEvent(), Received = NextEvent()
        Assert.Equal(("swiped", "T1"), (Swiped.Kind, Swiped.Result.TerminalId))
        Assert.Equal("result", Received.Kind)
        ' The result event carries the same object that is stored as Last_PosResult.
        Assert.Same(Received.Result, Pos.Last_PosResult)
        Assert.Equal(("00", "150000", "T1"), (Received.Result.ResponseCode, Received.Result.AffectiveAmount, Received.Result.TerminalId))

        ' The second purchase runs with LanIP instead of a port and with a new terminal ID, which
        ' its events must carry.
        Pos.Port_COM = Nothing
        Pos.LanIP = "127.0.0.1"
        Pos.ValidTerminalID = "T2"
        Pos.Purchase(2000)
        Swiped = NextEvent()
        Received = NextEvent()
        Assert.Equal(("swiped", "T2"), (Swiped.Kind, Swiped.Result.TerminalId))
        Assert.Equal(("00", "2000", "T2"), (Received.Result.ResponseCode, Received.Result.AffectiveAmount, Received.Result.TerminalId))
        Assert.Same(Received.Result, Pos.Last_PosResult)
    End Sub
End Class

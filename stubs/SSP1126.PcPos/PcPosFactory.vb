' Stands in for the Saman PC-POS SDK (SSP1126.PcPos): the card terminal, answering each purchase from its input.
Imports SSP1126.PcPos.Infrastructure

Namespace BaseClasses
    Public Class PcPosFactory
        Public Event PosResultReceived(result As PosResult)
        Public Event CardSwiped(result As PosResult)

        ' Trace numbers go on across factories, so each purchase gets a new one.
        Private Shared LastTrace As Integer
        Private ComPort As String
        Private LanAddress As String

        Public Sub SetCom(port As String)
            ComPort = port
            LanAddress = Nothing
        End Sub

        Public Sub SetLan(address As String)
            LanAddress = address
            ComPort = Nothing
        End Sub

        ' Persian answers on a task of their own are the only choices there are; the terminal answers at
        ' once, within any timeout.
        Public Sub Initialization(language As ResponseLanguage, timeout As Integer, asyncType As AsyncType)
        End Sub

        Public Sub PcStarterPurchase(amount As String, terminalId As String, additionalData As String, referenceData As String, options As Object)
            Task.Run(Sub() Answer(amount, terminalId))
        End Sub

        Private Sub Answer(amount As String, terminalId As String)
            Dim Result As New PosResult With {.Id = Guid.NewGuid(), .CreatedDateTime = Date.Now, .TerminalId = terminalId}
            If String.IsNullOrWhiteSpace(ComPort) AndAlso String.IsNullOrWhiteSpace(LanAddress) Then
                Result.ResponseCode = "91"
                Result.ResponseDescription = "ارتباط با پایانه برقرار نیست"
                RaiseEvent PosResultReceived(Result)
                Return
            End If
            RaiseEvent CardSwiped(Result)
            Dim Value As Long
            If Long.TryParse(amount, Value) AndAlso Value > 0 Then
                Dim Trace As String = Interlocked.Increment(LastTrace).ToString("D6")
                Result.ResponseCode = "00"
                Result.ResponseDescription = "تراکنش موفق"
                Result.AffectiveAmount = amount
                Result.TraceNumber = Trace
                Result.RRN = Date.Now.ToString("yyMMdd") & Trace
            Else
                Result.ResponseCode = "13"
                Result.ResponseDescription = "مبلغ نامعتبر"
            End If
            RaiseEvent PosResultReceived(Result)
        End Sub
    End Class
End Namespace

' Bridges the SSP1126 PcPos library to this program's own result type and events. On each
' purchase, SAMAN_POS builds a PcPosFactory, picks COM or LAN, initializes it and starts the
' purchase. The library's callbacks are copied into a PosResult, stored in the shared
' Last_PosResult field and then re-raised through ALL_POS.
Imports SSP1126.PcPos.BaseClasses
Imports SSP1126.PcPos.Infrastructure

Public Class PosResult
    Public Property AffectiveAmount As String

    Public Property CardNumberMask As String

    Public Property CreatedDateTime As Date

    Public Property Id As Guid

    Public Property PayId As String

    Public Property ResponseCode As String

    Public Property ResponseDescription As String

    Public Property RRN As String

    Public Property SerialId As String

    Public Property TerminalId As String

    Public Property TraceNumber As String

End Class
''' <summary>
''' Subclasses raise these events only through the two methods below, because in VB an event can be
''' raised only by the class that declares it.
''' </summary>
Public Class ALL_POS
    Public Event PosResultReceived(PosResult As PosResult)

    Public Event CardSwiped(PosResult As PosResult)

    Public Property Time_Out As Integer = 30

    Public Last_PosResult As PosResult
    Public Property ValidTerminalID As String
    Public Property LanIP As String
    Public Property Port_COM As String

    Public Sub Event_PosResultReceived(Last_PosResult As PosResult)
        RaiseEvent PosResultReceived(Last_PosResult)
    End Sub
    Public Sub Event_CardSwiped(Last_PosResult As PosResult)
        RaiseEvent CardSwiped(Last_PosResult)
    End Sub

End Class
Public Class SAMAN_POS : Inherits ALL_POS
    Dim SAMAN As PcPosFactory

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Must run before PcStarterPurchase, since SAMAN is Nothing until here. Each call replaces the
    ''' factory with a new one and attaches both handlers to it.
    ''' </summary>
    Public Sub Initialization()
        SAMAN = New PcPosFactory()
        AddHandler SAMAN.PosResultReceived, AddressOf SAMAN_PosResultReceived

        AddHandler SAMAN.CardSwiped, AddressOf SAMAN_CardSwiped


        If ValidTerminalID = Nothing Then ValidTerminalID = String.Empty
        ' VB compares Nothing as an empty string, so a LanIP that is Nothing, empty or only spaces
        ' selects the COM port; for example, " " goes to SetCom.
        If Trim(LanIP) = Nothing Then
            SAMAN.SetCom(Port_COM)
        Else
            SAMAN.SetLan(LanIP) 'LAN
        End If


        SAMAN.Initialization(ResponseLanguage.Persian, Time_Out, AsyncType.Tasked)
    End Sub

    Public Sub Purchase(Price As Double, Optional AdditionalData As String = Nothing, Optional ReferenceData As String = Nothing)

        Initialization()
        ' Waits 100 ms after initializing before starting the purchase.
        System.Threading.Thread.Sleep(100)
        ' A blank or missing terminal ID sends String.Empty. CStr formats Price using the current
        ' culture, so 15000 becomes "15000".
        If Trim(ValidTerminalID) = Nothing Then

            SAMAN.PcStarterPurchase(CStr(Price), String.Empty, AdditionalData, ReferenceData, Nothing)
        Else
            SAMAN.PcStarterPurchase(CStr(Price), ValidTerminalID, AdditionalData, ReferenceData, Nothing)
        End If


    End Sub

    Private Sub SAMAN_PosResultReceived(result As SSP1126.PcPos.Infrastructure.PosResult)

        Fill_PosResult_SAMAN(result)
        Event_PosResultReceived(Last_PosResult)
    End Sub
    Private Sub SAMAN_CardSwiped(result As SSP1126.PcPos.Infrastructure.PosResult)
        Fill_PosResult_SAMAN(result)
        Event_CardSwiped(Last_PosResult)
    End Sub

    ''' <summary>
    ''' Assigns a new object rather than changing the old one, so a result already passed to earlier
    ''' handlers is left as it was.
    ''' </summary>
    Private Sub Fill_PosResult_SAMAN(result As SSP1126.PcPos.Infrastructure.PosResult)

        Last_PosResult = New PosResult With {
            .ResponseCode = result.ResponseCode,
            .ResponseDescription = result.ResponseDescription,
            .RRN = result.RRN,
            .TraceNumber = result.TraceNumber,
            .CardNumberMask = result.CardNumberMask,
            .AffectiveAmount = result.AffectiveAmount,
            .Id = result.Id,
            .CreatedDateTime = result.CreatedDateTime,
            .PayId = result.PayId,
            .SerialId = result.SerialId,
            .TerminalId = result.TerminalId
        }

    End Sub

End Class

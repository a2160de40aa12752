''' <summary>
''' Gives callers one front for a card terminal. Settings are kept here, and on each Purchase,
''' Initialization copies them onto the inner SAMAN_POS before the purchase is forwarded to it.
''' Pos_Type defaults to SAMAN, the enum's only and zero member, so a new instance routes there
''' unless changed. Results and card swipes from SAMAN_POS are stored in Last_PosResult before being
''' re-raised, so the field already holds what handlers receive.
''' </summary>
Public Class RALVELIN_Pos

    Public Event PosResultReceived(PosResult As PosResult)

    Public Event CardSwiped(PosResult As PosResult)

    Public Property Time_Out As Integer = 30

    Public Last_PosResult As PosResult
    Public Property ValidTerminalID As String
    Public Property LanIP As String
    Public Property Port_COM As String
    Public Enum Pos_Type_Enum
        SAMAN
    End Enum
    Public Property Pos_Type As Pos_Type_Enum


    Dim WithEvents MyPOS_Saman As New SAMAN_POS
    Public Sub Purchase(Price As Double, Optional AdditionalData As String = Nothing, Optional ReferenceData As String = Nothing)

        Initialization()

        If Pos_Type = RALVELIN_Pos.Pos_Type_Enum.SAMAN Then
            MyPOS_Saman.Purchase(Price, AdditionalData, ReferenceData)
        End If

    End Sub

    Public Sub Initialization()


        If Pos_Type = RALVELIN_Pos.Pos_Type_Enum.SAMAN Then
            MyPOS_Saman.LanIP = LanIP
            MyPOS_Saman.Port_COM = Port_COM
            MyPOS_Saman.Time_Out = Time_Out
            MyPOS_Saman.ValidTerminalID = ValidTerminalID
        End If
    End Sub


    Public Sub Event_PosResultReceived(Last_PosResult As PosResult) Handles MyPOS_Saman.PosResultReceived
        Me.Last_PosResult = Last_PosResult
        RaiseEvent PosResultReceived(Last_PosResult)
    End Sub
    Public Sub Event_CardSwiped(Last_PosResult As PosResult) Handles MyPOS_Saman.CardSwiped
        Me.Last_PosResult = Last_PosResult
        RaiseEvent CardSwiped(Last_PosResult)

    End Sub
End Class

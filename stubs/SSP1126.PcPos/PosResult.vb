' Stands in for the Saman PC-POS SDK (SSP1126.PcPos): a terminal's answer and the choices its caller makes.
Namespace Infrastructure
    Public Enum ResponseLanguage
        Persian
    End Enum

    Public Enum AsyncType
        Tasked
    End Enum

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
End Namespace

''' <summary>
''' The parameters of one SQL command; Params stays Nothing until the first Add.
''' </summary>
Public Class Data_ParametrCollection
    ''' <summary>
    ''' Callers must check for Nothing before iterating Params, since the list is only created
    ''' inside Add.
    ''' </summary>
    Public Params As List(Of Data_Parametr)

    ''' <summary>
    ''' Items keep the order in which they were added, and duplicate names are added again without
    ''' any check.
    ''' </summary>
    Public Sub Add(ByVal ParametrName As String, ByVal DataType As SqlDbType, ByVal Value As Object, Optional ByVal IS_Nullable As Boolean = False, Optional ByVal Size As Integer = 0)
        If Params Is Nothing Then Params = New List(Of Data_Parametr)
        Params.Add(New Data_Parametr With {.ParametrName = ParametrName, .DataType = DataType, .Value = Value, .IS_Nullable = IS_Nullable, .Size = Size})
    End Sub
End Class

Public Class Data_Parametr
    Public ParametrName As String
    Public DataType As SqlDbType
    Public Value As Object
    Public IS_Nullable As Boolean
    Public Size As Integer

    Public Function To_SQL_Paramter() As SqlClient.SqlParameter
        Dim Param As New SqlClient.SqlParameter(ParametrName, DataType)
        ' Size 0 leaves the provider's default size, while for example NVarChar with 50 sets a
        ' size of 50.
        If Size > 0 Then Param.Size = Size
        Param.IsNullable = IS_Nullable
        ' A Nothing value becomes DBNull.Value, so the command sends SQL NULL for it.
        Param.Value = If(Value Is Nothing, DBNull.Value, Value)
        Return Param
    End Function
End Class

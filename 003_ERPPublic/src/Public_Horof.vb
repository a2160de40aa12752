''' <summary>
''' Writes a whole number out in Persian words, alone or as an amount in rials.
''' </summary>
Public Class Public_Horof
    ''' <summary>
    ''' Rial and Real share the value 1, so passing either one makes ConvertNumber append the rial
    ''' word.
    ''' </summary>
    Public Enum Exchange
        None = 0
        Rial = 1
        Real = 1
    End Enum

    Private ReadOnly Yekan() As String = {"", "یک", "دو", "سه", "چهار", "پنج", "شش", "هفت", "هشت", "نه", "ده", "یازده", "دوازده", "سیزده", "چهارده", "پانزده", "شانزده", "هفده", "هجده", "نوزده"}
    Private ReadOnly Dahgan() As String = {"", "", "بیست", "سی", "چهل", "پنجاه", "شصت", "هفتاد", "هشتاد", "نود"}
    Private ReadOnly Sadgan() As String = {"", "یکصد", "دویست", "سیصد", "چهارصد", "پانصد", "ششصد", "هفتصد", "هشتصد", "نهصد"}
    Private ReadOnly Mertabe() As String = {"", " هزار", " میلیون", " میلیارد", " تریلیون", " کوادریلیون", " کوینتیلیون"}

    ''' <summary>
    ''' The number is cut into groups of three digits from the right. Each non-zero group is spelled
    ''' by Three_To_Text and given its scale word from Mertabe by position. For 1250, the groups 250
    ''' and 1 give "یک هزار و دویست و پنجاه". For 1000005, the empty thousands group is skipped,
    ''' giving "یک میلیون و پنج".
    ''' </summary>
    Public Function ConvertNumber(ByVal Number As Long, Optional ByVal Rial As Exchange = Exchange.None) As String
        Dim Text As String
        If Number = 0 Then
            Text = "صفر"
        Else
            ' A Decimal copy of the absolute value keeps Long.MinValue from overflowing. A Long
            ' has at most seven groups, which matches the seven Mertabe entries.
            Dim Parts As New List(Of String), Rest As Decimal = Math.Abs(CDec(Number)), Level As Integer = 0
            Do While Rest > 0
                Dim Three As Integer = CInt(Rest Mod 1000)
                If Three > 0 Then Parts.Insert(0, Three_To_Text(Three) & Mertabe(Level))
                Rest = Decimal.Truncate(Rest / 1000)
                Level += 1
            Loop
            Text = String.Join(" و ", Parts)
            If Number < 0 Then Text = "منفی " & Text
        End If
        If Rial = Exchange.Rial Then Text &= " ریال"
        Return Text
    End Function

    Private Function Three_To_Text(ByVal Number As Integer) As String
        Dim Parts As New List(Of String)
        If Number >= 100 Then Parts.Add(Sadgan(Number \ 100))
        Number = Number Mod 100
        ' Below 20, the remainder is looked up in Yekan as a whole, so 115 gives "یکصد و پانزده".
        If Number >= 20 Then
            Parts.Add(Dahgan(Number \ 10))
            Number = Number Mod 10
        End If
        If Number > 0 Then Parts.Add(Yekan(Number))
        Return String.Join(" و ", Parts)
    End Function
End Class

' Formats dates as year/month/day strings in the Persian solar or Hijri calendar, turns such
' Persian strings back into a Date, shifts them by days or months, and spells them out with month
' names for printed text. Pdate and Hdate are shared calendar instances. The Persian helpers all
' read through Pdate, while the two-argument Mdl_Date_Load sets Hdate.HijriAdjustment before
' reading. Input strings are split on "/" and must be in year, month, day order.
Imports System.Globalization

Public Class Public_Date
    Public MeDate As String, HijriAdjustment As Integer = -2, Pdate As New System.Globalization.PersianCalendar, Hdate As New System.Globalization.HijriCalendar

    Sub New()
        MeDate = Mdl_Date_Load(Now)
    End Sub
    Function Mdl_Date_Load(ByVal thisDate As Date) As String
        Dim y, m, d As Object
        y = Pdate.GetYear(thisDate)
        m = Pdate.GetMonth(thisDate)
        d = Pdate.GetDayOfMonth(thisDate)

        ' Pads month and day to two digits, so month 3 and day 7 end as .../03/07, while the year
        ' is left as GetYear returns it.
        If m.ToString.Length = 1 Then m = "0" & m
        If d.ToString.Length = 1 Then d = "0" & d
        Mdl_Date_Load = y & "/" & m & "/" & d


    End Function
    Function Mdl_Date_Load(ByVal thisDate As Date, ByVal HijriAdj As Long) As String
        Dim y, m, d As Object
        ' The adjustment is stored on the shared Hdate, so it stays in effect for later Hdate
        ' reads until it is set again.
        Hdate.HijriAdjustment = HijriAdj
        y = Hdate.GetYear(thisDate)
        m = Hdate.GetMonth(thisDate)
        d = Hdate.GetDayOfMonth(thisDate)

        If m.ToString.Length = 1 Then m = "0" & m
        If d.ToString.Length = 1 Then d = "0" & d
        Mdl_Date_Load = y & "/" & m & "/" & d


    End Function
    ''' <summary>
    ''' Day and year pass through Public_Horof.ConvertNumber, the month becomes its Persian name
    ''' plus the month suffix via Mdl_Date_Mah(m, True), and the year gets a fixed prefix label.
    ''' </summary>
    Function Mdl_Date_sale(Optional ByVal thisDate As Date = #12:00:00 AM#, Optional Date_Fa As String = "") As String
        Dim d As String = Nothing, m As String = Nothing, y As String = Nothing

        ' The default #12:00:00 AM# equals the zero Date, so omitting thisDate makes the method
        ' parse Date_Fa instead: for example, "12/5/0" gives y=12, m=5, d=0.
        If thisDate <> Nothing Then
            d = Pdate.GetDayOfMonth(thisDate)
            m = Pdate.GetMonth(thisDate)
            y = Pdate.GetYear(thisDate)
        Else
            Dim iDate() As String = Split(Date_Fa, "/")
            If iDate.Length > 0 Then y = Val(iDate(0))
            If iDate.Length > 1 Then m = Val(iDate(1))
            If iDate.Length > 2 Then d = Val(iDate(2))
        End If
        Dim xHorof As New ERP.Public.Public_Horof
        ' A part whose value is 0 or missing becomes Nothing and drops out, so the example above
        ' yields only the month name and the year.
        If Val(d) > 0 Then d = " " & xHorof.ConvertNumber(d, Public_Horof.Exchange.None) Else d = Nothing
        If Val(m) > 0 Then m = Mdl_Date_Mah(m, True) Else m = Nothing
        If Val(y) > 0 Then y = " سال " & xHorof.ConvertNumber(y, Public_Horof.Exchange.None) Else y = Nothing
        Mdl_Date_sale = "" & d & " " & m & y
    End Function


    ''' <summary>
    ''' Maps 1-12 to Persian solar month names; any other value gives an empty name, still followed
    ''' by the suffix when is_Mah is True.
    ''' </summary>
    Function Mdl_Date_Mah(ByVal Mah As Integer, ByVal is_Mah As Boolean) As Object
        Dim Msg As String = ""
        Select Case Mah
            Case 1 : Msg = "فروردين"
            Case 2 : Msg = "ارديبهشت"
            Case 3 : Msg = "خرداد"
            Case 4 : Msg = "تير"
            Case 5 : Msg = "مرداد"
            Case 6 : Msg = "شهريور"
            Case 7 : Msg = "مهر"
            Case 8 : Msg = "آبان"
            Case 9 : Msg = "آذر"
            Case 10 : Msg = "دي"
            Case 11 : Msg = "بهمن"
            Case 12 : Msg = "اسفند"
        End Select
        If is_Mah = True Then Msg &= " ماه"
        Return Msg
    End Function

    Function Mdl_Date_Mah(ByVal Mah As Integer) As Object
        Dim Msg As String = ""
        Select Case Mah
            Case 1 : Msg = "محرم"
            Case 2 : Msg = "صفر"
            Case 3 : Msg = "ربیع الاول"
            Case 4 : Msg = "ربیع الثانی"
            Case 5 : Msg = "جمادی الاول"
            Case 6 : Msg = "جمادی الثانی"
            Case 7 : Msg = "رجب"
            Case 8 : Msg = "شعبان"
            Case 9 : Msg = "رمضان"
            Case 10 : Msg = "شوال"
            Case 11 : Msg = "ذیقعده"
            Case 12 : Msg = "ذیحجه"
        End Select
        Return Msg
    End Function

    ''' <summary>
    ''' Converts a Persian date plus an H:M time to a Gregorian Date through Pdate. xTime needs at
    ''' least one colon because mTime(1) is read. Hours above 23 or minutes above 59 are reset to 0,
    ''' and seconds and milliseconds are fixed at 1.
    ''' </summary>
    Function Mdl_Date_To_Miladi(ByVal xDate As String, ByVal xTime As String) As Date
        Dim mDate() As Object = Split(xDate, "/")
        Dim mTime() As Object = Split(xTime, ":")
        If Val(mTime(0)) > 23 Then mTime(0) = "0"
        If Val(mTime(1)) > 59 Then mTime(1) = "0"
        Dim tmpDate As Date = Pdate.ToDateTime(mDate(0), mDate(1), mDate(2), Val(mTime(0)), Val(mTime(1)), 1, 1)
        Return tmpDate
    End Function

    ''' <summary>
    ''' Adds days by converting to a Gregorian Date and back, so month and year rollover follow the
    ''' Persian calendar; a negative dAdd moves backward.
    ''' </summary>
    Function Mdl_Date_Add(ByVal xDate As String, ByVal dAdd As Long) As String
        Dim yy, mm, dd As Object
        Dim mDate() As Object = Split(xDate, "/")
        Dim tmpDate As Date = Pdate.ToDateTime(mDate(0), mDate(1), mDate(2), 1, 1, 1, 1)
        tmpDate = DateAdd(DateInterval.Day, dAdd, tmpDate)
        yy = Pdate.GetYear(tmpDate)
        mm = Pdate.GetMonth(tmpDate)
        dd = Pdate.GetDayOfMonth(tmpDate)

        If mm.ToString.Length = 1 Then mm = "0" & mm
        If dd.ToString.Length = 1 Then dd = "0" & dd
        Mdl_Date_Add = yy & "/" & mm & "/" & dd
    End Function


    ''' <summary>
    ''' Shifts only the month number: 11 plus 3 gives 14, which becomes month 2 of the next year,
    ''' and the two identical checks cover additions up to 24 months. Day 31 is cut to 30 for months
    ''' 7-12 and day 30 to 29 for month 12; the result is not zero-padded.
    ''' </summary>
    Function Mdl_Date_Add_Mah(ByVal xDate As String, ByVal dAdd As Long) As String
        Dim yy As Long, mm As Long, dd As Long
        Dim mDate() As String = Split(xDate, "/")
        yy = mDate(0)
        mm = mDate(1) + dAdd
        dd = mDate(2)
        If mm > 12 Then mm = mm - 12 : yy = yy + 1
        If mm > 12 Then mm = mm - 12 : yy = yy + 1
        If (mm > 6) And (dd = 31) Then dd = 30
        If (mm = 12) And (dd = 30) Then dd = 29

        Mdl_Date_Add_Mah = yy & "/" & mm & "/" & dd
    End Function

End Class

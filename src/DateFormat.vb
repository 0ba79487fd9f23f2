''' <summary>
''' Builds a date from year, month and day numbers, optionally shifts it by some days or moves it to
''' the month's last day, and formats it as text, defaulting to "yyyy-MM-dd" for an empty format.
''' </summary>
Public Class DateFormat
    Public Function PGetDate(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iDay As Integer, ByVal sDateFormat As String) As String
        Dim dtstr As DateTime
        If sDateFormat = "" Then sDateFormat = "yyyy-MM-dd"
        ' Month 3 and day 5 add 305 to year times 10000, giving an eight-digit number for
        ' four-digit years that ParseExact reads back; an impossible day or month, or a year below
        ' 1000, throws FormatException.
        dtstr = Date.ParseExact(iYear * 10000 + iMonth * 100 + iDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
        PGetDate = dtstr.ToString(sDateFormat)
    End Function
    Public Function PGetDate(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iDay As Integer, ByVal iAddDays As Integer, ByVal sDateFormat As String) As String
        Dim dtstr As DateTime
        If sDateFormat = "" Then sDateFormat = "yyyy-MM-dd"
        dtstr = Date.ParseExact(iYear * 10000 + iMonth * 100 + iDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
        dtstr = dtstr.AddDays(iAddDays)
        PGetDate = dtstr.ToString(sDateFormat)
    End Function
    Public Function PLastDateInMonth(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal sDateFormat As String) As String
        Dim iDay As Integer
        Dim dtstr As DateTime
        If sDateFormat = "" Then sDateFormat = "yyyy-MM-dd"
        ' DaysInMonth handles leap years, so month 2 gives 28 or 29, and it throws for a month
        ' outside 1 to 12.
        iDay = System.DateTime.DaysInMonth(iYear, iMonth)
        dtstr = Date.ParseExact(iYear * 10000 + iMonth * 100 + iDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
        PLastDateInMonth = dtstr.ToString(sDateFormat)
    End Function
    Public Function PLastDateInMonth(ByVal iYear As Integer, ByVal iMonth As Integer, ByVal iAddDays As Integer, ByVal sDateFormat As String) As String
        Dim iDay As Integer
        Dim dtstr As DateTime
        If sDateFormat = "" Then sDateFormat = "yyyy-MM-dd"
        iDay = System.DateTime.DaysInMonth(iYear, iMonth)
        dtstr = Date.ParseExact(iYear * 10000 + iMonth * 100 + iDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
        ' An iAddDays of 1 gives the first day of the next month.
        dtstr = dtstr.AddDays(iAddDays)
        PLastDateInMonth = dtstr.ToString(sDateFormat)
    End Function

End Class

''' <summary>
''' xUnit tests pinning down what Converter returns: day-first and year-first date text, month and
''' weekday names in Portuguese or English, and a Portuguese date in words. Results that depend on
''' the clock are compared with Now, formatted in the invariant culture.
''' </summary>
Public Class ConverterTests

    Private ReadOnly conv As New Converter
    Private ReadOnly invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    ' The clock may tick during a call, so the text must match the time read just before or just after it.
    Private Sub AssertNow(ByVal read As Func(Of String), ByVal format As String)
        Dim before As Date = Now
        Dim text As String = read()
        Dim after As Date = Now
        Assert.Contains(text, {before.ToString(format, invariant), after.ToString(format, invariant)})
    End Sub

    <Fact>
    Public Sub NowAsTextIsTodayDayFirstWithTheTime()
        AssertNow(AddressOf conv.GetDateTimeNow, "dd/MM/yyyy HH:mm:ss")
    End Sub

    <Fact>
    Public Sub DatabaseFormIsYearFirstAndNeedsThreeParts()
        ' The parts are reordered and day and month padded to two digits, but the year is kept as
        ' given, so 9/7/123 becomes 123.07.09.
        Assert.Equal("123.07.09", conv.ConvertToDB("9/7/123"))
        Assert.Equal("2026.12.16", conv.ConvertToDB("16/12/2026"))
        AssertNow(AddressOf conv.GetDateTimeNowToDB, "yyyy.MM.dd HH:mm:ss")
        ' With only two parts there is no year to read, so the call throws.
        Assert.Throws(Of IndexOutOfRangeException)(Function() conv.ConvertToDB("16/12"))
    End Sub

    <Fact>
    Public Sub MonthNameInEitherLanguageOrNothing()
        Assert.Equal("March", conv.GetMonthName(3, "EN"))
        Assert.Equal("Março", conv.GetMonthName(3))
        ' Month 0 falls back to the name of the current month.
        Assert.Equal(Now.ToString("MMMM", invariant), conv.GetMonthName(0, "EN"))
        Assert.Null(conv.GetMonthName(13))
        ' The language code is case-sensitive, so lower-case en yields Nothing, as month 13 does.
        Assert.Null(conv.GetMonthName(3, "en"))
    End Sub

    <Fact>
    Public Sub WeekDayOfADateOrOfToday()
        Assert.Equal("Wednesday", conv.GetWeekDay("16/12/2026", "EN"))
        Assert.Equal("Quarta-feira", conv.GetWeekDay("16/12/2026", "PT"))
        ' An empty date stands for today.
        Assert.Equal(Now.ToString("dddd", invariant), conv.GetWeekDay("", "EN"))
    End Sub

    <Fact>
    Public Sub DateInWordsIsPortuguese()
        ' Comparing as Object means the result need not be typed String for the assertion to hold.
        Assert.Equal(Of Object)("Terça-feira, 9 de Julho de 2024", conv.GetDateInWords("9/7/2024"))
    End Sub

End Class

''' <summary>
''' Formats the current date and time as zero-padded text and reorders day-first date strings into a
''' year-first form. Each clock part is read from Now on its own call, padded to two digits and
''' joined into "dd/mm/yyyy" and "hh:mm:ss" strings. ConvertToDB turns a day/month/year string into
''' year.month.day. GetWeekDay and GetDateInWords take the day-first form, use the current date when
''' given an empty string, and pass the text through ConvertToDB before casting it to Date. Month
''' and weekday names come from fixed tables chosen by the language argument "PT" or "EN", and no
''' state is kept between calls.
''' </summary>
Public Class Converter

    Public Function GetDayNow() As String
        ' Day(Now) is an Integer implicitly turned into its decimal text, so a single-digit day
        ' such as 7 has length 1 and becomes "07"; two-digit days pass unchanged.
        Dim temp As String = Day(Now)

        If temp.Length < 2 Then
            temp = "0" & temp
        End If

        Return temp
    End Function

    Public Function GetMonthNow() As String
        ' Same padding as the day: month 3 becomes "03", month 11 stays "11".
        Dim temp As String = Month(Now)

        If temp.Length < 2 Then
            temp = "0" & temp
        End If

        Return temp
    End Function
    Public Function GetYearNow() As String
        ' The year is returned as plain decimal text with no padding.
        Return Year(Now)
    End Function
    Public Function GetDateNow() As String
        ' Both day and month are two digits wide here, and this "/"-separated layout is the one
        ' ConvertToDB, GetWeekDay and GetDateInWords split apart.
        Return GetDayNow() & "/" & GetMonthNow() & "/" & GetYearNow()
    End Function
    Public Function ConvertToDB(ByVal Data As String) As String
        ' Expects day, month and year separated by "/"; fewer than three parts makes temp(1) or
        ' temp(2) throw IndexOutOfRangeException, and any parts after the third are ignored.
        Dim temp() = Split(Data, "/")
        Dim Ano As String
        Dim Dia As String = temp(0)
        Dim Mes As String = temp(1)
        Ano = temp(2)
        ' Padding lets unpadded input work too: day "5" and month "3" come out as "05" and "03",
        ' while the year part is copied exactly as given.
        If Dia.Length < 2 Then
            Dia = "0" & Dia
        End If
        If Mes.Length < 2 Then
            Mes = "0" & Mes
        End If

        Return Ano & "." & Mes & "." & Dia

    End Function
    Public Function GetMonthName(Optional ByVal Mes As Integer = 0, Optional ByVal language As String = "PT") As String
        Dim strMonth As String
        Dim intMonth As Integer

        ' The default of 0 selects the month from the clock; any other value is used as the month
        ' number directly.
        If Mes = 0 Then
            intMonth = Month(Now)
        Else
            intMonth = Mes
        End If

        ' The month number picks the case and the language string picks between the Portuguese
        ' ("PT") and English ("EN") name.
        Select Case intMonth

            Case 1
                If language = "PT" Then
                    strMonth = "Janeiro"
                ElseIf language = "EN" Then
                    strMonth = "January"
                End If

            Case 2
                If language = "PT" Then
                    strMonth = "Fevereiro"
                ElseIf language = "EN" Then
                    strMonth = "February"
                End If

            Case 3
                If language = "PT" Then
                    strMonth = "Março"
                ElseIf language = "EN" Then
                    strMonth = "March"
                End If

            Case 4
                If language = "PT" Then
                    strMonth = "Abril"
                ElseIf language = "EN" Then
                    strMonth = "April"
                End If

            Case 5
                If language = "PT" Then
                    strMonth = "Maio"
                ElseIf language = "EN" Then
                    strMonth = "May"
                End If

            Case 6
                If language = "PT" Then
                    strMonth = "Junho"
                ElseIf language = "EN" Then
                    strMonth = "June"
                End If

            Case 7
                If language = "PT" Then
                    strMonth = "Julho"
                ElseIf language = "EN" Then
                    strMonth = "July"
                End If

            Case 8
                If language = "PT" Then
                    strMonth = "Agosto"
                ElseIf language = "EN" Then
                    strMonth = "August"
                End If

            Case 9
                If language = "PT" Then
                    strMonth = "Setembro"
                ElseIf language = "EN" Then
                    strMonth = "September"
                End If

            Case 10
                If language = "PT" Then
                    strMonth = "Outubro"
                ElseIf language = "EN" Then
                    strMonth = "October"
                End If

            Case 11
                If language = "PT" Then
                    strMonth = "Novembro"
                ElseIf language = "EN" Then
                    strMonth = "November"
                End If

            Case 12
                If language = "PT" Then
                    strMonth = "Dezembro"
                ElseIf language = "EN" Then
                    strMonth = "December"
                End If

        End Select

        Return strMonth

    End Function

    Public Function GetWeekDay(Optional ByVal Data As String = "", Optional ByVal language As String = "PT") As String
        Dim intWeekDay As Integer

        ' An empty string stands for today, taken from GetDateNow in the same day-first layout the
        ' rest of the method expects.
        If Data = "" Then
            Data = GetDateNow()
        End If

        ' The day-first text is reordered by ConvertToDB and the result cast to Date; with
        ' FirstDayOfWeek.Sunday, Weekday returns 1 for Sunday up to 7 for Saturday, which is the
        ' numbering the cases below use.
        intWeekDay = Weekday(CType(ConvertToDB(Data), Date), FirstDayOfWeek.Sunday)

        Dim strDayOfWeek As String

        Select Case intWeekDay
            Case 1
                If language = "PT" Then
                    strDayOfWeek = "Domingo"
                ElseIf language = "EN" Then
                    strDayOfWeek = "Sunday"
                End If

            Case 2
                If language = "PT" Then
                    strDayOfWeek = "Segunda-feira"
                ElseIf language = "EN" Then
                    strDayOfWeek = "Monday"
                End If

            Case 3
                If language = "PT" Then
                    strDayOfWeek = "Terça-feira"
                ElseIf language = "EN" Then
                    strDayOfWeek = "Tuesday"
                End If

            Case 4
                If language = "PT" Then
                    strDayOfWeek = "Quarta-feira"
                ElseIf language = "EN" Then
                    strDayOfWeek = "Wednesday"
                End If

            Case 5
                If language = "PT" Then
                    strDayOfWeek = "Quinta-feira"
                ElseIf language = "EN" Then
                    strDayOfWeek = "Thursday"
                End If

            Case 6
                If language = "PT" Then
                    strDayOfWeek = "Sexta-feira"
                ElseIf language = "EN" Then
                    strDayOfWeek = "Friday"
                End If

            Case 7
                If language = "PT" Then
                    strDayOfWeek = "Sábado"
                ElseIf language = "EN" Then
                    strDayOfWeek = "Saturday"
                End If
        End Select

        Return strDayOfWeek
    End Function

    ''' <summary>
    ''' Builds the Portuguese long form "weekday, day de month de year", because GetWeekDay and
    ''' GetMonthName are both called with their default language.
    ''' </summary>
    Public Function GetDateInWords(Optional ByVal Data As String = "")
        Dim Ano As String
        Dim Dia As String
        Dim Mes As String
        Dim DataTemp As String

        If Data = "" Then
            DataTemp = GetDateNow()
        Else
            DataTemp = Data
        End If

        ' Splits the same way as ConvertToDB, but the day is shown as written, so a day of "5"
        ' stays unpadded, while the month text is converted to an Integer for the name lookup.
        Dim temp() = Split(DataTemp, "/")
        Dia = temp(0)
        Mes = temp(1)
        Ano = temp(2)

        ' DataTemp rather than the original argument goes to GetWeekDay, so the weekday, day,
        ' month and year all come from the same date string.
        Return GetWeekDay(DataTemp) & ", " & Dia & " de " & GetMonthName(CType(Mes, Integer)) & " de " & Ano

    End Function

    Public Function GetHourNow() As String
        ' Hour(Now) gives 0 to 23, padded like the day, so 9 becomes "09".
        Dim temp As String = Hour(Now)

        If temp.Length < 2 Then
            temp = "0" & temp
        End If

        Return temp
    End Function
    Public Function GetMinuteNow() As String
        Dim temp As String = Minute(Now)

        If temp.Length < 2 Then
            temp = "0" & temp
        End If

        Return temp
    End Function

    Public Function GetSecondNow() As String
        Dim temp As String = Second(Now)

        If temp.Length < 2 Then
            temp = "0" & temp
        End If

        Return temp
    End Function

    Public Function GetTimeNow() As String
        ' Hour, minute and second each read Now on a separate call before being joined with
        ' colons.
        Return GetHourNow() & ":" & GetMinuteNow() & ":" & GetSecondNow()
    End Function

    Public Function GetDateTimeNow() As String
        ' Joins the day-first date and the padded time with one space, giving "dd/mm/yyyy
        ' hh:mm:ss".
        Return GetDateNow() & " " & GetTimeNow()
    End Function

    ''' <summary>
    ''' Builds the year-first form with the time, for example "2026.12.16 08:05:03".
    ''' </summary>
    Public Function GetDateTimeNowToDB() As String
        ' GetDateNow already pads day and month, so ConvertToDB only reorders the parts here
        ' before the time is appended.
        Return ConvertToDB(GetDateNow()) & " " & GetTimeNow()
    End Function
End Class

''' <summary>
''' Command-line demonstration that prints the current time and a day/month/year argument converted
''' several ways, then the outcome of an extension check on a file name. Arguments are read by
''' position, so running it with fewer than five makes the indexing fail.
''' </summary>
Module Program

    ' dotnet run --project example -- <day/month/year> <PT|EN> <file name> <allowed extensions> <forbidden extensions>
    Sub Main(ByVal args() As String)
        Dim conv As New Converter
        Dim upload As New UploadSecurity

        Console.WriteLine("Now:            " & conv.GetDateTimeNow())
        Console.WriteLine("Now for DB:     " & conv.GetDateTimeNowToDB())
        Console.WriteLine("Date for DB:    " & conv.ConvertToDB(args(0)))
        ' The month number is the second slash-separated part of the first argument, so 16/12/2026
        ' gives 12.
        Console.WriteLine("Month:          " & conv.GetMonthName(CInt(Split(args(0), "/")(1)), args(1)))
        Console.WriteLine("Weekday:        " & conv.GetWeekDay(args(0), args(1)))
        Console.WriteLine("In words:       " & conv.GetDateInWords(args(0)))

        ' Valid and ErrorDescription are printed only after this call, the same order the tests
        ' use.
        upload.ValidateFileExtension(args(2), args(3), args(4))
        Console.WriteLine("Valid:          " & upload.Valid)
        Console.WriteLine("Error:          " & upload.ErrorDescription)
    End Sub

End Module

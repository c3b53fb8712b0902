''' <summary>
''' Checks a file name's extension against comma-separated lists of allowed and forbidden
''' extensions, leaving the outcome in Valid and a message in ErrorDescription for the caller to
''' read after calling ValidateFileExtension. The name is upper-cased and each list entry is trimmed
''' and upper-cased, so matching ignores case and is a plain suffix comparison. The allowed list is
''' checked first; the forbidden list runs only when no allowed list was given or an allowed entry
''' matched.
''' </summary>
Public Class UploadSecurity

    Private lStrErrorDescription As String
    Private lBlnValid As Boolean

    Public Property ErrorDescription() As String
        Get
            Return lStrErrorDescription
        End Get
        Set(ByVal Value As String)
            lStrErrorDescription = Value
        End Set
    End Property

    Public Property Valid() As Boolean
        Get
            Return lBlnValid
        End Get
        Set(ByVal Value As Boolean)
            lBlnValid = Value
        End Set
    End Property

    ''' <summary>
    ''' Retorna se uma determinada extensão é válida.
    ''' </summary>
    ''' <param name="FileName">Nome do arquivo</param>
    ''' <param name="ExtensionsAllowed">Extensões válidas</param>
    ''' <param name="ExtensionsForbbiden">Extensões proibidas</param>
    Sub ValidateFileExtension(ByVal FileName As String, Optional ByVal ExtensionsAllowed As String = "", Optional ByVal ExtensionsForbbiden As String = "")

        Dim lTmpArray As Array
        Dim I As Integer
        Dim lTmpValid As Boolean
        Dim lTmpLen As Integer
        Dim lTmpFileName As String
        Dim lTmpExtension As String

        Try

            ' Concatenating with "" turns Nothing into an empty string before TrimEnd; trailing
            ' spaces and dots are dropped, so "report.pdf. " becomes "REPORT.PDF".
            lTmpFileName = UCase(("" & FileName).TrimEnd(New Char() {" "c, "."c}))

            lTmpValid = False

            'Extensões válidas
            If ExtensionsAllowed <> "" Then
                lTmpArray = Split(ExtensionsAllowed, ",")
                For I = 0 To UBound(lTmpArray)
                    lTmpExtension = UCase(Trim("" & lTmpArray(I)))
                    lTmpLen = Len(lTmpExtension)
                    ' Compares the last Len(entry) characters, e.g. with "doc, pdf" the name
                    ' "REPORT.PDF" fails "DOC", which sets a message, then matches "PDF", which
                    ' clears it and stops the loop.
                    If Right(lTmpFileName, lTmpLen) <> lTmpExtension Then
                        lTmpValid = False
                        ErrorDescription = "Extensão " & Right(lTmpFileName, lTmpLen) & " não permitida."
                    Else
                        lTmpValid = True
                        ErrorDescription = ""
                        Exit For
                    End If
                Next
            End If

            'Extensões inválidas
            If ExtensionsForbbiden <> "" And (ExtensionsAllowed = "" Or lTmpValid) Then
                lTmpArray = Split(ExtensionsForbbiden, ",")
                For I = 0 To UBound(lTmpArray)
                    lTmpExtension = UCase(Trim("" & lTmpArray(I)))
                    lTmpLen = Len(lTmpExtension)
                    If Right(lTmpFileName, lTmpLen) = lTmpExtension Then
                        lTmpValid = False
                        ErrorDescription = "Extensão " & lTmpExtension & " não permitida."
                        Exit For
                    Else
                        lTmpValid = True
                        ErrorDescription = ""
                    End If
                Next
            End If

            ' With both lists empty, lTmpValid is still False at this point.
            Valid = lTmpValid

            If ExtensionsForbbiden = "" And ExtensionsAllowed = "" Then
                ErrorDescription = "É necessário informar as extensões permitidas e/ou as extensões proibidas."
            End If
            ' Nothing also equals "" in VB, so a missing name overrides any earlier result.
            If FileName = "" Then
                Valid = False
                ErrorDescription = "É necessário informar o nome do arquivo."
            End If

        Catch ex As Exception

            ErrorDescription = ex.Message

        End Try

    End Sub

End Class

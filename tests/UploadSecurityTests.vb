''' <summary>
''' xUnit tests for ValidateFileExtension, each building a fresh UploadSecurity through Check and
''' reading Valid and ErrorDescription afterwards. They cover comma lists of allowed and forbidden
''' extensions, tolerance of case and spaces, the order in which the two lists apply, and the
''' messages for missing input.
''' </summary>
Public Class UploadSecurityTests

    Private Function Check(ByVal fileName As String, ByVal allowed As String, ByVal forbidden As String) As UploadSecurity
        Dim upload As New UploadSecurity
        upload.ValidateFileExtension(fileName, allowed, forbidden)
        Return upload
    End Function

    <Fact>
    Public Sub AllowedListDecidesValidity()
        Dim upload = Check("foto.jpg", "jpg,gif", "")
        Assert.True(upload.Valid)
        Assert.Equal("", upload.ErrorDescription)
        upload = Check("foto.png", "jpg,gif", "")
        Assert.False(upload.Valid)
        Assert.Equal("Extensão PNG não permitida.", upload.ErrorDescription)
        ' Matching ignores letter case and spaces after commas in the list.
        Assert.True(Check("FOTO.GIF", "jpg, gif", "").Valid)
    End Sub

    <Fact>
    Public Sub ForbiddenExtensionMatchesUpperCasedTrimmedName()
        ' Trailing spaces and a lone dot after the name are ignored, so the extension reported is
        ' EXE.
        Dim upload = Check("virus.exe . ", "", "exe, bat")
        Assert.False(upload.Valid)
        Assert.Equal("Extensão EXE não permitida.", upload.ErrorDescription)
        Assert.True(Check("foto.jpg", "", "exe, bat").Valid)
        Assert.Equal("Extensão BAT não permitida.", Check("virus.bat", "", "exe, bat").ErrorDescription)
    End Sub

    <Fact>
    Public Sub ForbiddenListCheckedOnlyWhenAllowedListEmptyOrPassed()
        ' Passing the allowed list still leads to the forbidden one, so a name on both lists is
        ' rejected.
        Assert.False(Check("foto.jpg", "jpg", "jpg").Valid)
        Dim upload = Check("foto.png", "jpg", "exe")
        Assert.False(upload.Valid)
        ' When the allowed list fails, the message names the file's own extension rather than
        ' anything from the forbidden list.
        Assert.Equal("Extensão PNG não permitida.", upload.ErrorDescription)
    End Sub

    <Fact>
    Public Sub MissingListsOrFileNameAreReported()
        ' Both lists empty is an error even for an ordinary file name.
        Assert.Equal("É necessário informar as extensões permitidas e/ou as extensões proibidas.", Check("foto.jpg", "", "").ErrorDescription)
        Dim upload = Check("", "jpg", "")
        Assert.False(upload.Valid)
        Assert.Equal("É necessário informar o nome do arquivo.", upload.ErrorDescription)
    End Sub

End Class

''' <summary>
''' Checks the text helpers the page scraping uses. StrFrom and StrUntil cut the string passed to
''' them in place and report whether the phrase was found; URLEncode and URLDecode turn address
''' escapes to and from plain text.
''' </summary>
Public Class GlobalFunctionsTests

    <Fact>
    Public Sub StrFromAndStrUntilCutThePageAsTheTitleIsTaken()
        Dim page As String = "<html><head><title>YouTube- My Song</title></head>"
        ' StrFrom keeps only the text after "<title>", and StrUntil then keeps only what comes
        ' before "</title>".
        Assert.True(StrFrom(page, "<title>"))
        Assert.True(StrUntil(page, "</title>"))
        Assert.Equal("YouTube- My Song", page)

        ' A phrase that is not there leaves the text as it was.
        Assert.False(StrFrom(page, "fmt_url_map"))
        Assert.False(StrUntil(page, "|"))
        Assert.Equal("YouTube- My Song", page)
    End Sub

    <Fact>
    Public Sub URLEncodeEncodesOnlyTheSpaces()
        ' Only spaces change: True makes them "+", False makes them "%20"; "|", "/" and "&" stay
        ' as they are.
        Assert.Equal("|Lacking+features/a&b", URLEncode("|Lacking features/a&b", True))
        Assert.Equal("a%20b", URLEncode("a b", False))
    End Sub

    <Fact>
    Public Sub URLDecodeDecodesHexAndPlusAndKeepsATrailingPercent()
        ' %7C gives "|", %3A ":", %2F "/", %2C ",", and "+" gives a space; a final "%" with no hex
        ' digits after it is kept.
        Assert.Equal("34|http://host/v 1,5|x%", URLDecode("34%7Chttp%3A%2F%2Fhost%2Fv+1%2C5%7Cx%"))
    End Sub
End Class

Imports System.Text
Imports Bradanex.Util

''' <summary>ComUtil's public functions, with results worked out by hand.</summary>
Public Class ComUtilTests

    <Fact>
    Public Sub JapaneseEraIsWrittenWithWideOrNarrowYears()
        ' 2003 is Heisei 15. With wide digits the year is padded to three places with a full-width
        ' space. 1990, Heisei 2, pads to two places with a narrow space. 1926-12-30 falls in
        ' Showa's first year, which is written 元年 instead of a number.
        Assert.Equal("平成　１５年", ComUtil.GetJpEra(New DateTime(2003, 6, 1), 3, False))
        Assert.Equal("平成 2年", ComUtil.GetJpEra(New DateTime(1990, 1, 1), 2, True))
        Assert.Equal("昭和元年", ComUtil.GetJpEra(New DateTime(1926, 12, 30), 2, True))
    End Sub

    <Fact>
    Public Sub RegexStringsMatchCaseAndWidthAsAsked()
        ' With both flags False, each letter matches either case in either width. The digit 1
        ' matches only its two widths.
        Assert.Equal("(A|Ａ|a|ａ)(B|Ｂ|b|ｂ)(１|1)", ComUtil.MakeRegexStr("Ab1", False, False))
        ' With the first flag True, the letters keep only their own case in both widths. The dot
        ' is escaped so that it matches a literal dot.
        Assert.Equal("(a|ａ)(．|\.)(b|ｂ)", ComUtil.MakeRegexStr("a.b", True, False))
        Assert.Equal("(A|a)(B|b)", ComUtil.MakeRegexStr("Ab", False, True))
        ' Both flags True gives Nothing instead of a pattern.
        Assert.Null(ComUtil.MakeRegexStr("Ab", True, True))
    End Sub

    <Fact>
    Public Sub EncodingIsGuessedFromTheBytes()
        Assert.Same(Encoding.UTF8, ComUtil.GetCode(Encoding.UTF8.GetBytes("日本語のテキスト")))
        Assert.Equal(932, ComUtil.GetCode(Encoding.GetEncoding(932).GetBytes("日本語のテキスト")).CodePage)
        ' The zero high bytes of "abc" in UTF-16LE lead to Encoding.Unicode. Pure ASCII bytes give
        ' Nothing, because no encoding is chosen.
        Assert.Same(Encoding.Unicode, ComUtil.GetCode(Encoding.Unicode.GetBytes("abc")))
        Assert.Null(ComUtil.GetCode(Encoding.ASCII.GetBytes("abc")))
    End Sub

    <Fact>
    Public Sub DigitsLineEndsAndCommasAreReplaced()
        Assert.Equal("Ａ123", ComUtil.ZenNumToHanNum("Ａ１２３"))
        Assert.Equal("a１０", ComUtil.HanNumToZenNum("a10"))
        Dim coded As String = ComUtil.NewLineCodeToACode("a" & vbCrLf & "b" & vbLf & "c" & vbCr)
        ' CRLF, LF and a lone CR each become ChrW(7), except the trailing CR, which is dropped:
        ' the result ends at c.
        Assert.Equal("a" & ChrW(7) & "b" & ChrW(7) & "c", coded)
        ' Going back, each ChrW(7) becomes the platform's newline, so a round trip can change the
        ' original CRLF, LF and CR.
        Assert.Equal("a" & Environment.NewLine & "b" & Environment.NewLine & "c", ComUtil.ACodeToNewLineCode(coded))
        Assert.Equal("x,y", ComUtil.VCodeToComma(ComUtil.CommaToVCode("x,y")))
        ' A comma becomes a vertical tab, and VCodeToComma reverses it.
        Assert.Equal("x" & vbVerticalTab & "y", ComUtil.CommaToVCode("x,y"))
    End Sub

    <Fact>
    Public Sub LargestFontIsReturnedInItsOwnStyle()
        Dim fonts As Font() = {New Font(FontFamily.GenericSansSerif, 10), New Font(FontFamily.GenericSansSerif, 14, FontStyle.Italic), New Font(FontFamily.GenericSansSerif, 12)}
        Dim largest As Font = ComUtil.GetMaxEmSizeFont(fonts)
        ' The 14-point font wins over the 10- and 12-point ones and keeps its Italic style. An
        ' empty array gives Nothing.
        Assert.Equal(14, largest.Size)
        Assert.Equal(FontStyle.Italic, largest.Style)
        Assert.Null(ComUtil.GetMaxEmSizeFont(New Font() {}))
    End Sub

    <Fact>
    Public Sub HashesAndFileNamesAndSubstrings()
        ' An uppercase hex digest of the password and salt. SHA1 gives 40 hex digits, and the MD5
        ' check compares 32.
        Assert.Equal("2B111E60ADDD77CFBCFE93EE32DF28563BFFF2D8", ComUtil.MakeHashPassword("pw", "salt", "SHA1"))
        Assert.True(ComUtil.CheckHashPassword("pw", "salt", "MD5", "5559E1F87D70131A0E90FEF2701F4E2B"))
        Assert.Equal("file.txt", ComUtil.ExtractFileName("C:\dir\file.txt"))
        ' Both backslash and slash count as folder separators.
        Assert.Equal("b.csv", ComUtil.ExtractFileName("/a/b.csv"))
        ' Only the part after the last dot is returned, without the dot.
        Assert.Equal("gz", ComUtil.ExtractFileExt("b.tar.gz"))
        ' The text between the first b and the next e after it, searching from index 0. The
        ' overload below takes a start index and a length.
        Assert.Equal("cd", ComUtil.GetSubstring("abcdef", "b", "e", 0))
        Assert.Equal("ab", ComUtil.GetSubstring("abcdef", 0, 2))
    End Sub

End Class

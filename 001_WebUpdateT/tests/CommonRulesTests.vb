Imports Xunit
Imports WebUpdateT

' The rules of mdlCommon that the start path and the update grid rest on.
Public Class CommonRulesTests

    ''' <summary>
    ''' The expected results show that the URL stops at the next space, a URL ending the text is
    ''' taken whole, and text with no URL gives an empty string.
    ''' </summary>
    <Fact>
    Public Sub GetURL_TakesTheFirstUrlUpToTheNextSpace()
        Assert.Equal("https://x.example/a?b=1", GetURL("詳しくは https://x.example/a?b=1 を参照"))
        Assert.Equal("http://x.example/end", GetURL("see http://x.example/end"))
        Assert.Equal("", GetURL("URLなし"))
    End Sub

    <Fact>
    Public Sub GetYearByFileName_ReadsTheYearLetterOfBothNameForms()
        Assert.Equal(2017, GetYearByFileName("T001234a.txt"))
        Assert.Equal(2016, GetYearByFileName("xxxS001234.pdf"))
        Assert.Equal(2006, GetYearByFileName("G01"))
        Assert.Equal(0, GetYearByFileName("Z0012345.pdf"))
    End Sub

    <Fact>
    Public Sub IsUserRegistDone_CountsTheTrialAndRefusesAnyKey()
        strctMySubject.sSerialKey = "1234-5678-9012-3456"
        strctMySubject.sRegKey = "ANYKEY"
        ' The extra hour keeps the remaining time above 20 whole days, so the milliseconds between
        ' this Now and the one inside the function cannot drop the count to 19.
        strctMySubject.dtInstallDate = Now.AddDays(-10).AddHours(1)
        Assert.False(IsUserRegistDone())
        Assert.Equal(20, pb_nWebUpdateInfo)
        ' Forty days ago gives -10, which is clamped to 0.
        strctMySubject.dtInstallDate = Now.AddDays(-40)
        Assert.False(IsUserRegistDone())
        Assert.Equal(0, pb_nWebUpdateInfo)
    End Sub

End Class

' The tests share the session values of ModBaiscData, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DateDifferenceTests
    Private Function Parts(ByVal D1 As Date, ByVal D2 As Date) As String
        Dim D As New DateDifference(D1, D2, "")
        Return D.Years & "," & D.Months & "," & D.Days
    End Function

    <Fact>
    Public Sub GivesTheSameDifferenceInEitherOrder()
        Assert.Equal("3,3,5", Parts(#1/15/2020#, #4/20/2023#))
        Assert.Equal("3,3,5", Parts(#4/20/2023#, #1/15/2020#))
    End Sub

    <Fact>
    Public Sub BorrowsTheLengthOfTheFirstMonthForDays()
        ' From 31 January to 1 March 2021, days 1 − 31 = −30 are negative, so one of the 2 months
        ' is borrowed and January's 31 days added: 1 month, 1 day.
        Assert.Equal("0,1,1", Parts(#1/31/2021#, #3/1/2021#))
    End Sub

    <Fact>
    Public Sub BorrowsAYearWhenMonthsWrapPastDecember()
        ' Months 2 − 11 = −9 borrow a year (3 months); days 5 − 10 = −5 borrow November's 30 days,
        ' leaving 2 months and 25 days.
        Assert.Equal("0,2,25", Parts(#11/10/2020#, #2/5/2021#))
    End Sub

    <Fact>
    Public Sub FebruaryHas29DaysInALeapYearAnd28Otherwise()
        ' Days 10 − 20 = −10, plus February's length: 29 in 2020 gives 19, 28 in 2021 gives 18.
        Assert.Equal("0,0,19", Parts(#2/20/2020#, #3/10/2020#))
        Assert.Equal("0,0,18", Parts(#2/20/2021#, #3/10/2021#))
    End Sub

    <Fact>
    Public Sub ToStringGivesTheSentenceInTheSessionLanguageOrOnePart()
        Dim Basic As New ClsBasicData
        Basic.Setvalues("", "1", "1", "2024", "ar-Sa", "1")
        ' Type "A" gives the whole sentence in currentLanguage; "Y", "M" and "D" give only that
        ' number.
        Assert.Equal("1 سنوات , 2 أشهر , 3 أيام ", New DateDifference(#1/1/2020#, #3/4/2021#, "A").ToString)
        Basic.Setvalues("", "1", "1", "2024", "en-Us", "1")
        Assert.Equal("1 Year(s), 2 month(s), 3 day(s)", New DateDifference(#1/1/2020#, #3/4/2021#, "A").ToString)
        Assert.Equal("1", New DateDifference(#1/1/2020#, #3/4/2021#, "Y").ToString)
        Assert.Equal("2", New DateDifference(#1/1/2020#, #3/4/2021#, "M").ToString)
        Assert.Equal("3", New DateDifference(#1/1/2020#, #3/4/2021#, "D").ToString)
    End Sub
End Class

Public Class ClsClassesTests
    <Fact>
    Public Sub GetDateHGivesTheUmmAlQuraDate()
        Assert.Equal("1445/09/01", New ClsClasses().GetDate(#3/11/2024#, "H"))
    End Sub
End Class

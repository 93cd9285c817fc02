' Checks the shared helpers of LCDLL.Class1. These cover date text and its blank cases, rounding
' of money half away from zero, display widths that count CJK characters as two, SQL escaping, and
' PrintReport reading only the current user's rows of a report table.
Imports System.Globalization
Imports System.Threading
Imports Xunit
Imports LCDLL.Class1

Public Class Class1Tests

    <Fact>
    Public Sub StDatFormatsDatesAndGivesBlankForNoDate()
        Assert.Equal("2026/03/05", StDat(New Date(2026, 3, 5, 14, 0, 0)))
        Assert.Equal("2026/03/05", StDat("2026/3/5"))
        Assert.Equal("", StDat(""))
        Assert.Equal("", StDat(DBNull.Value))
        Assert.Equal("", StDat(Nothing))
        ' 31 February cannot be parsed, so it gives the same blank result as no date at all.
        Assert.Equal("", StDat("2026/02/31"))
        Dim old = Thread.CurrentThread.CurrentCulture
        Try
            ' Under en-GB, CStr writes the date day first ("05/03/2026"). StDat must still read it
            ' as 5 March and not as 3 May.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
            Assert.Equal("2026/03/05", StDat(CStr(New Date(2026, 3, 5))))
        Finally
            Thread.CurrentThread.CurrentCulture = old
        End Try
        ' SysTim(n) returns n characters, and the 4-character form is the first 4 of the
        ' 6-character one.
        Assert.Equal(6, SysTim(6).Length)
        Assert.Equal(SysTim(6).Substring(0, 4), SysTim(4))
    End Sub

    <Fact>
    Public Sub MoneyRoundsHalfAwayFromZeroAndTakesBlankAsZero()
        ' 2.5 → 3 shows the rounding is half away from zero; rounding to even would give 2.
        Assert.Equal(18L, UnMnyW(18.075))
        Assert.Equal(3L, UnMnyW("2.5"))
        Assert.Equal(0L, UnMnyW(DBNull.Value))
        Assert.Equal(0L, UnMnyW(""))
        Assert.Equal(1.24D, UnMnyC("1.235", 2))
        Assert.Equal(1234.5D, UnMnyC("1,234.5", 2))
        Assert.Equal(0D, UnMnyC(DBNull.Value, 2))
        ' UnMnyUP rounds up at the 4th place, so the remaining 0.00001 lifts 1.2345 to 1.2346.
        Assert.Equal(1.2346D, UnMnyUP(1.23451D, 4))
        Assert.Equal("1,235", ToMnyW(1234.5D))
    End Sub

    <Fact>
    Public Sub WidthsCountCjkAsTwo()
        ' A and B count 1 each and 公 and 司 count 2 each: 1 + 1 + 2 + 2 = 6.
        Assert.Equal(6, LenW("AB公司"))
        ' Width 5 fits A, B and 公 (4 columns). 司 would make 6, so it is dropped and one space pads
        ' the result to 5.
        Assert.Equal("AB公 ", FixLenW("AB公司", 5))
        Assert.Equal("A001 ", FixLenW("A001", 5))
        ' A fixed-width id followed by a name can be cut back to the id with Left at the same
        ' width.
        Assert.Equal("A001", Trim(Strings.Left(FixLenW("A001", 5) & " 名稱", 5)))
        Assert.Equal("it''s a \\", FixSQL("it's a \"))
    End Sub

    <Fact>
    Public Sub PrintReportReadsNamedTableOrTheOneWithoutLastLetter()
        Sql("tmp", "delete from b20tmp")
        ' Two rows are inserted, one owned by LogUsr through @p0 and one by "other"; the report
        ' must show only LogUsr's row.
        Sql("tmp", "insert into b20tmp(usr,id,notes) values(@p0,'R1','mine'),('other','R2','theirs')", LogUsr)
        tMax = 0
        ' With tMax = 0, the single TmpAry entry becomes the report's param0.
        TmpAry = {"title"}
        PrintReport("B20")
        Dim text = Report("B20")
        Assert.Contains("param0: title", text)
        Assert.Contains("mine", text)
        Assert.DoesNotContain("theirs", text)
        ' No table matches "B20X", so PrintReport falls back to b20tmp, the name without its last
        ' letter.
        PrintReport("B20X")
        Assert.Contains("mine", Report("B20X"))
    End Sub
End Class

Imports Xunit
Imports ZenginAdd

''' <summary>The shared date, string and CSV helpers of the program's modules.</summary>
Public Class HelperTests
    <Fact>
    Public Sub JapaneseDatesNameTheCurrentEra()
        ' 2026 is year 8 of Reiwa, which began in 2019: 2026 − 2018 = 8.
        Dim day As New Date(2026, 12, 15)
        Assert.Equal("令和8年12月15日", basNetKyoutuu.ConvertDate_Wareki("2026/12/15", 1))
        ' Form 3 gives the era letter and a two-digit year; form 2 of the month helper leaves the
        ' year unpadded.
        Assert.Equal("R08/12/15", basNetKyoutuu.CovertData_YYYYMMDD_Wareki("20261215", 3))
        Assert.Equal("令和8年12月15日", basNetKyoutuu.Convert_Date_Wareki(day, 1))
        Assert.Equal("R8/12", basNetKyoutuu.Convert_Date_WarekiMonth(day, 2))
        ' The first digit picks the era and the rest is YYMMDD: 5, then 08, 12, 15.
        Assert.Equal("令和08年12月15日", basNetKyoutuu.ConvertDate_Receden("5081215", 1))
        Assert.Equal("令和08年12月15日", day.ToString(basNetKyoutuu.FormatJPCalendar(day, 1)))
        Assert.Equal("20261215", basNetKyoutuu.Convert_Data_in_String("20261215", 2))
    End Sub

    <Fact>
    Public Sub StringHelpersTakeShortInput()
        ' Counts past the end give the rest of the string; counts are in bytes, so あ takes two and
        ' MidB from byte 3 starts at あ.
        Assert.Equal("ABあ", basVBString.WAKO_LeftB("ABあ", 10))
        Assert.Equal("あい", basVBString.WAKO_MidB("ABあい", 3, 10))
        Assert.Equal("ABあ", basVBString.WAKO_RightB("ABあ", 10))
        Assert.Equal("1,234", basNetKyoutuu.Convert_Numeric_Format("1,234", "#,##0"))
        Assert.Equal(" YAMADA", basNetKyoutuu.Convert_Romaji("やまだ"))
    End Sub

    <Fact>
    Public Sub CsvLoadingTakesOneColumnAndShowsTheGridAfterAnError()
        Dim file = IO.Path.GetTempFileName()
        Dim grid As New DataGridView()
        IO.File.WriteAllText(file, "名前" & vbCrLf & "A" & vbCrLf & "B" & vbCrLf)
        ' The header row is skipped, so two rows load.
        Assert.Equal(2, basDataGridView2CSVFile.CSV2DGV3(file, grid, True))
        ' The unclosed quote fails the load, which returns 0 yet leaves the grid visible.
        IO.File.WriteAllText(file, "a,b" & vbCrLf & "c,""d" & vbCrLf)
        Assert.Equal(0, basDataGridView2CSVFile.CSV2DGV2(file, grid))
        Assert.True(grid.Visible)
        IO.File.Delete(file)
    End Sub
End Class

''' <summary>The rules that the costs rest on, read from the rows that Export Results writes.</summary>
Public Class RulesTests

    <Fact>
    Public Sub Tiers_FollowTheMonthsRunningTotal_AtEachScheduleDRate_AndANewMonthStartsAgain()
        ' Running totals: 50 to 300, 305, 306, 397, 398, 497, 596, 611, 612, 711, 745, 746; then 1 in February.
        Dim kWh As Double() = {50, 50, 50, 50, 50, 50, 5, 1, 91, 1, 99, 99, 15, 1, 99, 34, 1}
        ' The hour is each kWh's position, so all seventeen readings fall on one day; 00.00 pads
        ' values like 5 to 05.00.
        Dim lines = kWh.Select(Function(k, h) String.Format("2024-01-15 {0:00}:00:00,{1}", h, k.ToString("00.00", Globalization.CultureInfo.InvariantCulture)))
        Using frm As Form1 = StartForm1()
            Dim rows As String()() = ExportRows(frm, WriteData(lines.Concat({"2024-02-01 00:00:00,1.000"}).ToArray())).Skip(1).ToArray()
            ' The Schedule-D tier is taken from the running total including the hour: 305 is tier
            ' 1, 306 tier 2, 398 tier 3, 612 tier 4 and 746 tier 5; February restarts at 1.
            Assert.Equal({1, 1, 1, 1, 1, 1, 1, 2, 2, 3, 3, 3, 3, 4, 4, 4, 5, 1}, rows.Select(Function(r) CInt(r(3))))
            ' TEV moves to tier 2 only at 398.
            Assert.Equal({1, 1, 1, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 2, 2, 2, 1}, rows.Select(Function(r) CInt(r(5))))
            Dim rateD As Double() = {0, 0.13, 0.16, 0.26, 0.29, 0.33}
            ' Each hour is costed whole at its tier's rate, rounded to four places, e.g. 91 kWh at
            ' tier 2 is 91 × 0.16 = 14.56.
            Assert.Equal(rows.Select(Function(r) Math.Round(CDec(CDbl(r(1)) * rateD(CInt(r(3)))), 4)), rows.Select(Function(r) CDec(r(2))))
        End Using
    End Sub

    <Fact>
    Public Sub HoursAndSeasons_PickTheTevRate()
        ' January and July: a day of 1 kWh hours at tier 1, four hours of 99 kWh, a day at tier 2.
        Dim lines As New List(Of String)
        For Each m As Integer In {1, 7}
            For Each d As Integer In {1, 2, 3}
                ' Day 2's four 99 kWh hours lift the month from 24 to 420 kWh, so day 3 runs at
                ' tier 2.
                For h As Integer = 0 To If(d = 2, 3, 23)
                    lines.Add(String.Format("2024-{0:00}-{1:00} {2:00}:00:00,{3}", m, d, h, If(d = 2, "99.00", "1.000")))
                Next
            Next
            ' May 31 and October 1 are expected to be Winter, and June 1 and September 30 Summer.
            lines.AddRange(If(m = 1, {"2024-05-31 12:00:00,1.000", "2024-06-01 12:00:00,1.000"}, {"2024-09-30 12:00:00,1.000", "2024-10-01 12:00:00,1.000"}))
        Next
        Dim timeOfDay As String() = Enumerable.Repeat("SuperOffPeak", 6).Concat(Enumerable.Repeat("OffPeak", 4)) _
            .Concat(Enumerable.Repeat("OnPeak", 8)).Concat(Enumerable.Repeat("OffPeak", 6)).ToArray()
        ' TEV rate for tier 1 winter, tier 1 summer, tier 2 winter, tier 2 summer.
        Dim rates As New Dictionary(Of String, Decimal()) From {
            {"SuperOffPeak", {0.12D, 0.12D, 0.18D, 0.18D}}, {"OnPeak", {0.14D, 0.28D, 0.28D, 0.61D}}, {"OffPeak", {0.13D, 0.14D, 0.25D, 0.28D}}}
        Using frm As Form1 = StartForm1()
            Dim rows As String()() = ExportRows(frm, WriteData(lines.ToArray())).Skip(1).ToArray()
            Dim seasons = rows.Where(Function(r) {5, 6, 9, 10}.Contains(CDate(r(0)).Month)).Select(Function(r) r(7))
            Assert.Equal({"Winter", "Summer", "Summer", "Winter"}, seasons)
            For Each r As String() In rows.Where(Function(x) {1, 7}.Contains(CDate(x(0)).Month) AndAlso CDate(x(0)).Day <> 2)
                Dim dt As Date = CDate(r(0))
                Dim iTier As Integer = If(dt.Day = 1, 1, 2)
                Assert.Equal({timeOfDay(dt.Hour), If(dt.Month = 7, "Summer", "Winter"), CStr(iTier)}, {r(6), r(7), r(5)})
                ' The rate index is 2 × (tier - 1), plus 1 in summer: July 3 at 14:00 is OnPeak at
                ' tier 2, index 3, so its 1 kWh costs 0.61.
                Assert.Equal(rates(r(6))(2 * (iTier - 1) + If(dt.Month = 7, 1, 0)), CDec(r(4)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Reading_TakesTheWholeKwhField_SkipsAnUnreadableDate_AndAMissingFileWarnsAndKeepsTheData()
        Using frm As Form1 = StartForm1()
            ' 0.5 and 1.23456 are read whole, a time without seconds still reads, and month 13 is
            ' skipped without a dialog, since none is answered here.
            ParseTextFile(frm, WriteData("2024-03-01 00:00:00,0.5", "2024-03-01 01:00:00,1.23456", "2024-03-01 02:00,0.500", "2024-13-45 03:00:00,0.700"))
            Assert.Equal({0.5, 1.23456, 0.5}, frm.Chart1.Series(0).Points.Select(Function(p) p.YValues(0)))
            Assert.Equal(Cursors.Default, frm.Cursor)
            Dim dates As String() = GridRow(frm, 0)
            Assert.Equal({"Mar-2024", "Total", "Average"}, dates)
            Using d As New Dialogs()
                ' A missing file warns once and leaves the last load's months and points in place.
                ParseTextFile(frm, Path.Combine(Path.GetTempPath(), "no-such-file.csv"))
                Assert.Contains("File not found", Assert.Single(d.Texts))
            End Using
            Assert.Equal(dates, GridRow(frm, 0))
            Assert.Equal(3, frm.Chart1.Series(0).Points.Count)
        End Using
    End Sub

End Class

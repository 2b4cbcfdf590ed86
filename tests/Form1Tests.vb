''' <summary>One test for each job of the main window, worked through its own controls.</summary>
Public Class Form1Tests

    ' Two months: January costs less under TEV than under Schedule-D, February more.
    Private ReadOnly twoMonths As String() = {"2024-01-15 03:00:00,10.00", "2024-01-15 12:00:00,2.000", "2024-02-01 12:00:00,10.00"}

    ''' <summary>
    ''' Deleting the sample makes the unlicensed start write it anew; the licence notice is expected
    ''' to be the only dialog at start.
    ''' </summary>
    <Fact>
    Public Sub Start_Unlicensed_ShowsTheNoticeThenLoadsTheSample()
        If File.Exists(appDataFile) Then File.Delete(appDataFile)
        Dim notice As List(Of String) = Nothing
        Using frm As Form1 = StartForm1(notice)
            Assert.Contains("This product is not licensed.", Assert.Single(notice))
            ' The sample covers last year, so the row lists its twelve months in the current
            ' culture, then Total and Average.
            Dim months = Enumerable.Range(1, 12).Select(Function(m) New Date(Now.Year - 1, m, 1).ToString("MMM-yyyy"))
            Assert.Equal(months.Concat({"Total", "Average"}), GridRow(frm, 0))
            Assert.Equal(File.ReadAllLines(appDataFile).Length, frm.Chart1.Series(0).Points.Count)
            ' One line per hour of the year gives 8760 points, or 8784 in a leap year.
            Assert.InRange(frm.Chart1.Series(0).Points.Count, 365 * 24, 366 * 24)
            Assert.Equal(12, frm.Chart2.Series(0).Points.Count)
            Assert.Equal(12, frm.Chart2.Series(1).Points.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LoadFile_IsRefusedWithoutLicence_AndAFileGivesItsMonthsAndCosts()
        Using frm As Form1 = StartForm1()
            Using d As New Dialogs()
                ' Unlicensed, the button shows only the licence notice and loads nothing, so the
                ' sample's 14 columns stay.
                frm.btnBrowse.PerformClick()
                Assert.Contains("This product is not licensed.", Assert.Single(d.Texts))
            End Using
            Assert.Equal(14, frm.gridResults.ColumnCount)

            ParseTextFile(frm, WriteData(twoMonths))
            Assert.Equal({"Jan-2024", "Feb-2024", "Total", "Average"}, GridRow(frm, 0))
            ' Row 1 is Schedule-D at tier 1's 0.13: January's 12 kWh costs 1.56 and February's 10
            ' kWh 1.30; Average is Total over the two months.
            Assert.Equal({1.56, 1.3, 2.86, 1.43}.Select(Function(c) FormatCurrency(c, 2)), GridRow(frm, 1))
            ' Row 2 is TEV: January's 10 kWh SuperOffPeak at 0.12 plus 2 kWh OnPeak at 0.14 is
            ' 1.48; February's 10 kWh OnPeak is 1.40.
            Assert.Equal({1.48, 1.4, 2.88, 1.44}.Select(Function(c) FormatCurrency(c, 2)), GridRow(frm, 2))
            ' Row 3 is row 2 minus row 1, e.g. 1.48 - 1.56 = -0.08.
            Assert.Equal({-0.08, 0.1, 0.02, 0.01}.Select(Function(c) FormatCurrency(c, 2)), GridRow(frm, 3))
            Dim colours = frm.gridResults.Rows(3).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Style.BackColor)
            ' Only the negative difference, where TEV is cheaper, is expected to be green.
            Assert.Equal({Color.Green, Color.Red, Color.Red, Color.Red}, colours)
        End Using
    End Sub

    <Fact>
    Public Sub Refresh_Unlicensed_ReloadsTheSampleNotTheNamedFile()
        Using frm As Form1 = StartForm1()
            Dim sFile As String = WriteData(twoMonths)
            ParseTextFile(frm, sFile)
            frm.txtFileName.Text = sFile
            Using d As New Dialogs()
                ' Unlicensed, Refresh is expected to ignore the named file and reload the sample
                ' without any dialog.
                frm.btnRefresh.PerformClick()
                Assert.Empty(d.Texts)
            End Using
            Assert.Equal(14, frm.gridResults.ColumnCount)
            Assert.Equal(File.ReadAllLines(appDataFile).Length, frm.Chart1.Series(0).Points.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Options_AddEvAndSolarChangeTheHours_AndAnUncheckedScheduleStaysZero()
        ' One summer day, 1 kWh each hour.
        Dim sFile As String = WriteData(Enumerable.Range(0, 24).Select(Function(h) String.Format("2024-07-01 {0:00}:00:00,1.000", h)).ToArray())
        Using frm As Form1 = StartForm1()
            Dim hourly = Function() frm.Chart1.Series(0).Points.Select(Function(p) Math.Round(p.YValues(0), 6)).ToArray()

            frm.chkAddEV.Checked = True
            ParseTextFile(frm, sFile)
            ' With the EV box checked, hours 0 to 5 carry 3.52 kWh on top of the file's 1 kWh.
            Assert.Equal(Enumerable.Range(0, 24).Select(Function(h) If(h <= 5, 4.52, 1.0)), hourly())

            frm.chkAddEV.Checked = False
            frm.chkSolar.Checked = True
            ParseTextFile(frm, sFile)
            ' 4.0 kWh of solar: ramping up by 0.2 of it from hour 6, down by 0.125 of it to hour 20,
            ' never more than the full 4.0 (hours 11 and 12).
            Dim solar As Double() = {0, 0, 0, 0, 0, 0, 0.8, 1.6, 2.4, 3.2, 4, 4, 4, 3.5, 3, 2.5, 2, 1.5, 1, 0.5, 0, 0, 0, 0}
            Assert.Equal(solar.Select(Function(s) Math.Round(1 - s, 6)), hourly())

            frm.chkSolar.Checked = False
            frm.chkScheduleD.Checked = False
            ParseTextFile(frm, sFile)
            ' Clearing Schedule-D zeroes only row 1's cost; the next step does the same for TEV
            ' and row 2.
            Assert.Equal(FormatCurrency(0, 2), GridRow(frm, 1)(0))
            Assert.NotEqual(FormatCurrency(0, 2), GridRow(frm, 2)(0))

            frm.chkScheduleD.Checked = True
            frm.chkScheduleTEV.Checked = False
            ParseTextFile(frm, sFile)
            Assert.NotEqual(FormatCurrency(0, 2), GridRow(frm, 1)(0))
            Assert.Equal(FormatCurrency(0, 2), GridRow(frm, 2)(0))
        End Using
    End Sub

    <Fact>
    Public Sub ExportResults_WritesTheNamedFileBesideTheData_AndNothingWithoutAName()
        Using frm As Form1 = StartForm1()
            Dim sFile As String = WriteData(twoMonths)
            Dim rows As String()() = ExportRows(frm, sFile)
            ' Each exported line ends with a tab, hence the empty last field.
            Assert.Equal({"DateTime", "kWh", "Cost-D", "Tier-D", "Cost-TEV", "Tier-TEV", "TimeOfDay", "Season", ""}, rows(0))
            Assert.Equal(4, rows.Length)
            ' The 10 kWh hour costs 10 × 0.13 = 1.3 under Schedule-D and 10 × 0.12 = 1.2 under
            ' TEV; dates and decimals use the current culture.
            Assert.Equal({New Date(2024, 1, 15, 3, 0, 0).ToString, "10", CStr(1.3D), "1", CStr(1.2D), "1", "SuperOffPeak", "Winter", ""}, rows(1))

            File.Delete(Path.Combine(Path.GetDirectoryName(sFile), "out.txt"))
            ' Export stays checked from ExportRows, but these Dialogs press OK without typing a
            ' name, so no out.txt is expected beside data.csv.
            Using d As New Dialogs()
                ParseTextFile(frm, sFile)
                Assert.StartsWith("Export Data", Assert.Single(d.Texts))
            End Using
            Assert.Equal({sFile}, Directory.GetFiles(Path.GetDirectoryName(sFile)))
        End Using
    End Sub

    <Fact>
    Public Sub MalformedLine_NoEndsBeforeTheSummary_YesReadsOn()
        Dim sFile As String = WriteData("2024-01-15 00:00:00,1.000", "2024-01-15 01:00:00,""1.000""x", "2024-02-15 02:00:00,1.000")
        For Each answer As DialogResult In {DialogResult.No, DialogResult.Yes}
            Using frm As Form1 = StartForm1()
                ' Only the continue-parsing question gets the answer under test; every other
                ' dialog gets OK.
                Using d As New Dialogs(Sub(f) f.DialogResult = If(Dialogs.TextOf(f).Contains("continue parsing"), answer, DialogResult.OK))
                    ParseTextFile(frm, sFile)
                    Assert.Equal(2, d.Texts.Count)
                    ' The malformed line has a quoted kWh followed by an x.
                    Assert.Contains("Line 2", d.Texts(1))
                End Using
                If answer = DialogResult.No Then
                    Assert.Equal(1, frm.Chart1.Series(0).Points.Count)
                    Assert.Empty(frm.Chart2.Series(0).Points)
                    Assert.Equal(1, frm.gridResults.ColumnCount)
                Else
                    Assert.Equal(2, frm.Chart1.Series(0).Points.Count)
                    Assert.Equal({"Jan-2024", "Feb-2024", "Total", "Average"}, GridRow(frm, 0))
                End If
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Resize_ChartsShareTheWidthBesideTheLeftPanel_AndTheGridSitsBelow()
        Using frm As Form1 = StartForm1()
            frm.Size = New Size(1200, 700)
            Assert.Equal(frm.panLeft.Width + 5, frm.Chart1.Left)
            ' If panLeft were 200 wide, each chart would be (1200 - 200) / 2 - 15 = 485 wide.
            Assert.Equal(CInt((1200 - frm.panLeft.Width) / 2 - 15), frm.Chart1.Width)
            Assert.Equal(CInt((700 - frm.panTop.Height) * 0.75), frm.Chart1.Height)
            Assert.Equal(New Rectangle(frm.Chart1.Right + 5, frm.Chart1.Top, frm.Chart1.Width, frm.Chart1.Height), frm.Chart2.Bounds)
            ' The grid starts 5 pixels below the charts, spans both, and ends at 660, which is 40
            ' short of the form's height.
            Assert.Equal(New Rectangle(frm.Chart1.Left, frm.Chart1.Bottom + 5, frm.Chart2.Right - frm.Chart1.Left, 700 - frm.Chart1.Bottom - 45), frm.gridResults.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAndSupport_OpensTheSupportAddressInTheBrowser()
        Dim sLog As String = Path.Combine(Path.GetTempPath(), "browser.log")
        File.Delete(sLog)
        Using frm As Form1 = StartForm1()
            Raise(frm.linkSupport, "OnClick", EventArgs.Empty)
        End Using
        ' The browser runs as a separate process, so the test polls for up to 10 seconds for the
        ' log that the browser command is expected to leave.
        Dim waited As Stopwatch = Stopwatch.StartNew()
        While Not File.Exists(sLog) AndAlso waited.Elapsed.TotalSeconds < 10
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal("http://www.veldeno.com", File.ReadAllText(sLog).Trim())
    End Sub

    <Fact>
    Public Sub ProgramInfo_DoubleClickShowsTheVersion()
        Using frm As Form1 = StartForm1()
            Using d As New Dialogs()
                ' Double-clicking picRefresh is expected to show one dialog with all four version
                ' parts.
                Raise(frm.picRefresh, "OnDoubleClick", EventArgs.Empty)
                Dim v As Version = GetType(Form1).Assembly.GetName().Version
                Assert.Contains(String.Format("Major={0}, Minor={1}, Build={2}, Revision={3}", v.Major, v.Minor, v.Build, v.Revision), Assert.Single(d.Texts))
            End Using
        End Using
    End Sub

End Class

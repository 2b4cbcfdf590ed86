' Reads an hourly electricity usage file, prices each reading under two rate schedules, and shows
' the monthly costs in two charts and a summary grid. The browse, refresh and load handlers all
' lead into ParseTextFile. It reads the file row by row and keeps a running monthly kWh total to
' pick a pricing tier. For each row it calls GetTimeOfDayUse, GetSeason, GetSolarKwh and
' GetCostAtTier to adjust and price the reading. Monthly results build up in a string matrix that
' is copied into the charts and grid once the file ends. A tab-separated report of every row can
' optionally be exported next to the input file.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class Form1

    ''' <summary>
    ''' Season used to choose summer or winter prices on the time-of-use schedule, and to choose the
    ''' solar ramp rates; GetSeason sets it from the month.
    ''' </summary>
    Private Enum TimeOfYearRate
        Winter
        Summer
    End Enum

    ''' <summary>
    ''' Hour band of a reading, as decided by GetTimeOfDayUse; it picks the price row on the
    ''' time-of-use schedule and gates the extra EV kWh.
    ''' </summary>
    Private Enum TimeOfDayUse
        OnPeak
        OffPeak
        SuperOffPeak
    End Enum

    Private Enum ChargeType
        Generation
        Delivery
    End Enum

    ''' <summary>
    ''' The two rate schedules priced in GetCostAtTier; every dated row is priced under both,
    ''' whichever checkboxes are ticked.
    ''' </summary>
    Private Enum ScheduleName
        ScheduleD
        ScheduleTOU_D_TEV
    End Enum

    ''' <summary>
    ''' Clears both charts and rebuilds the grid from scratch, so calling it again on the same file
    ''' replaces the earlier results instead of adding to them.
    ''' </summary>
    Private Sub ParseTextFile(ByVal sFileName As String)
        If File.Exists(sFileName) = False Then
            MessageBox.Show("File not found:" & vbCrLf & "[" & sFileName & "]", "Load File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Chart1.Series(0).Points.Clear()
        Chart2.Series(0).Points.Clear()
        Chart2.Series(1).Points.Clear()
        gridResults.ColumnCount = 1
        ' The grid width left over after the row headers is split into 13 equal columns, with a
        ' floor of 50 pixels; for example, a width of 1000, X of 200 and headers of 90 give 710 /
        ' 13, which rounds to 55.
        Dim iColWidth As Integer = CInt((Me.Width - gridResults.Location.X - gridResults.RowHeadersWidth) / 13)
        If iColWidth < 50 Then iColWidth = 50

        Using objReader As New TextFieldParser(sFileName, System.Text.Encoding.UTF8)
        With objReader
            .TextFieldType = FieldType.Delimited
            ' Commas and tabs are both accepted, so the same parser reads CSV exports and
            ' tab-separated text.
            .Delimiters = New String() {",", vbTab} ' set parser to delimited file, column separated by commas or tabs
            Dim dtRowDate As Date = Now
            Dim dRowKwh As Double = 0
            Dim sOutp As String = ""
            Dim iPrevMonthNum As Integer = 0
            Dim cDCost As Decimal = 0, cTCost As Decimal = 0
            Dim iTierD As Integer = 0, iTierTEV As Integer = 0
            Dim dHourTotal As Double = 0
            ' vCost holds one column per month: row 0 is the label, row 1 the D total and row 2
            ' the TEV total, all as strings. Column 0 is never filled, and every later loop starts
            ' at 1.
            Dim vCost(2, 0) As String, vMonthTotal_D As Decimal = 0, vMonthTotal_TOUD_TEV As Decimal = 0

            ' The report always starts with this header line, and each priced row adds one
            ' tab-separated line below it.
            sOutp = "DateTime" & vbTab & "kWh" & vbTab & "Cost-D" & vbTab & "Tier-D" & vbTab & "Cost-TEV" & vbTab & "Tier-TEV" & vbTab & "TimeOfDay" & vbTab & "Season" & vbTab & vbCrLf

            While .EndOfData = False

                Try
                    Me.Cursor = Cursors.WaitCursor
                    ' The date is reset to Nothing and the kWh to zero for every row, so a row
                    ' that fails either parse is skipped by the test below.
                    dtRowDate = Nothing
                    dRowKwh = 0
                    Dim currentRow As String() ' containing current row record
                    currentRow = .ReadFields ' read one row from the file

                    If currentRow.Length > 1 Then ' check to make sure there's at least two columns in an acceptable row
                        ' Because the field must be longer than 7 characters, the Substring(7, 1)
                        ' check below can always run without going past the end of the string.
                        If currentRow(0).Length > 7 Then ' check to see if this is a valid row, must have Date and Time
                            ' A row counts as dated only when the first field has '-' at positions
                            ' 4 and 7, as in yyyy-mm-dd, and its first 19 characters (or fewer)
                            ' read as a date and time. An undated row is skipped.
                            If currentRow(0).Substring(4, 1) = "-" And currentRow(0).Substring(7, 1) = "-" And IsDate(Mid(currentRow(0), 1, 19)) Then
                                dtRowDate = CDate(Mid(currentRow(0), 1, 19)) ' grab yyyy-mm-dd hh:mm:ss column
                            End If
                            ' The whole kWh field is read. A field that is not a number leaves the
                            ' reading at zero, and the row is skipped.
                            If Len(Trim(currentRow(1))) > 0 Then
                                If IsNumeric(currentRow(1)) Then
                                    dRowKwh = CDbl(currentRow(1)) ' grab numerical column
                                End If
                            End If
                        End If
                    End If

                    '----------------------------------------------
                    ' If we have a dated row with a valid kWh reading, process the row data
                    If dRowKwh > 0 And dtRowDate <> Nothing Then

                        ' Check to see if we should add extra EV kWh
                        If chkAddEV.Checked Then
                            ' Make sure to add only greater than 12am, less than 6am
                            If Len(Trim(txtEVkwh.Text)) > 0 Then
                                If IsNumeric(Trim(txtEVkwh.Text)) Then
                                    If GetTimeOfDayUse(dtRowDate) = TimeOfDayUse.SuperOffPeak Then
                                        ' The text box value is converted to a number implicitly;
                                        ' it is only added in hours 0 to 5, the super-off-peak
                                        ' band.
                                        dRowKwh = dRowKwh + txtEVkwh.Text
                                    End If
                                End If
                            End If
                        End If

                        If chkSolar.Checked Then
                            If Len(Trim(txtSolarKwh.Text)) > 0 Then
                                If IsNumeric(Trim(txtSolarKwh.Text)) Then
                                    ' Subtracts the estimated solar output for this hour and
                                    ' season. This happens after the dRowKwh > 0 test, so the
                                    ' reading can become negative; that lowers the running total
                                    ' and gives the row a negative cost.
                                    dRowKwh = dRowKwh - GetSolarKwh(txtSolarKwh.Text, dtRowDate.Hour, GetSeason(dtRowDate))
                                End If
                            End If
                        End If

                        ' Handle new month's data, if there is - then reset the month totals
                        If dtRowDate.Month <> iPrevMonthNum Then
                            dHourTotal = 0
                            vMonthTotal_D = 0
                            vMonthTotal_TOUD_TEV = 0
                            iTierD = 1
                            iTierTEV = 1
                            ' ReDim Preserve can only grow the last dimension, which is why months
                            ' are stored along the second index of vCost.
                            ReDim Preserve vCost(2, UBound(vCost, 2) + 1) ' expand cost matrix for each new month
                            ' Label in month-abbreviation, hyphen, year form; it is used as the
                            ' chart X value and as the grid header row.
                            vCost(0, UBound(vCost, 2)) = dtRowDate.ToString("MMM") & "-" & dtRowDate.Year.ToString
                            vCost(1, UBound(vCost, 2)) = "0"
                            vCost(2, UBound(vCost, 2)) = "0"
                        End If

                        ' calculate the running monthly total
                        dHourTotal = dHourTotal + dRowKwh

                        ' The time-of-use schedule has two tiers that split at a running monthly
                        ' total of 397 kWh.
                        If dHourTotal <= 397.0 Then
                            iTierTEV = 1
                        Else
                            iTierTEV = 2
                        End If

                        ' Schedule D has five tiers with cut points at 305, 397, 611 and 745 kWh.
                        ' The tier comes from the total after this row is added, so a row that
                        ' moves the total from 300 to 310 kWh is priced entirely at tier 2.
                        If dHourTotal <= 305.0 Then
                            iTierD = 1
                        ElseIf dHourTotal <= 397.0 Then
                            iTierD = 2
                        ElseIf dHourTotal <= 611.0 Then
                            iTierD = 3
                        ElseIf dHourTotal <= 745.0 Then
                            iTierD = 4
                        Else
                            iTierD = 5
                        End If
                        ' figure out base cost of this tier, let's start with 'D' schedule
                        cDCost = GetCostAtTier(dRowKwh, iTierD, GetTimeOfDayUse(dtRowDate), GetSeason(dtRowDate), ScheduleName.ScheduleD)
                        ' The Double returned by GetCostAtTier is stored as a Decimal and added to
                        ' the month's running total.
                        vMonthTotal_D = vMonthTotal_D + cDCost
                        ' The month total is saved only while the schedule's checkbox is ticked;
                        ' otherwise the month keeps "0", and the chart and grid show zero for that
                        ' schedule.
                        If chkScheduleD.Checked Then vCost(1, UBound(vCost, 2)) = CStr(vMonthTotal_D)

                        cTCost = GetCostAtTier(dRowKwh, iTierTEV, GetTimeOfDayUse(dtRowDate), GetSeason(dtRowDate), ScheduleName.ScheduleTOU_D_TEV)
                        vMonthTotal_TOUD_TEV = vMonthTotal_TOUD_TEV + cTCost
                        If chkScheduleTEV.Checked Then vCost(2, UBound(vCost, 2)) = CStr(vMonthTotal_TOUD_TEV)

                        ' Each priced row becomes its own point, and several hourly points can
                        ' share the same date label.
                        Chart1.Series(0).Points.AddXY(dtRowDate.ToString("MM/dd/yyyy"), dRowKwh)

                        ' generate the output report
                        sOutp = sOutp & dtRowDate.ToString & vbTab & dRowKwh.ToString & vbTab & _
                            CStr(cDCost) & vbTab & CStr(iTierD) & vbTab & CStr(cTCost) & vbTab & CStr(iTierTEV) & vbTab & _
                            GetTimeOfDayUse(dtRowDate).ToString & vbTab & GetSeason(dtRowDate).ToString & vbTab & vbCrLf

                        iPrevMonthNum = dtRowDate.Month
                    End If

                Catch ex As MalformedLineException
                    Me.Cursor = Cursors.Default
                    MsgBox("Line " & ex.Message & " is invalid.  Skipping")
                    ' Exit Sub from inside the Using block still disposes the parser.
                    If MessageBox.Show("Line " & ex.Message & " is invalid.  Do you wish to continue parsing the file?", "File Parsing Error", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
                End Try

            End While

            ' refresh the chart2 data set
            If UBound(vCost, 2) > 0 Then
                gridResults.ColumnCount = UBound(vCost, 2) + 2
                Dim iC As Integer = 0, sMonthTotal_D As Double = 0, sMonthTotal_TOUD_TEV As Double = 0
                For iC = 1 To UBound(vCost, 2)
                    Chart2.Series(0).Points.AddXY(vCost(0, iC), vCost(1, iC))
                    Chart2.Series(1).Points.AddXY(vCost(0, iC), vCost(2, iC))

                    ' Matrix column iC maps to grid column iC - 1, because matrix column 0 is
                    ' empty.
                    gridResults.Columns(iC - 1).Width = iColWidth
                    gridResults.Rows(0).Cells(iC - 1).Value = vCost(0, iC)
                    gridResults.Rows(0).Cells(iC - 1).Style.BackColor = Color.Gainsboro
                    gridResults.Rows(1).Cells(iC - 1).Value = FormatCurrency(vCost(1, iC), 2)
                    gridResults.Rows(2).Cells(iC - 1).Value = FormatCurrency(vCost(2, iC), 2)
                    ' The difference is TEV minus D, so a negative value means the time-of-use
                    ' schedule would have cost less that month.
                    gridResults.Rows(3).Cells(iC - 1).Value = FormatCurrency(CDbl(vCost(2, iC)) - CDbl(vCost(1, iC)), 2)
                    ' The formatted currency string is compared to zero through implicit
                    ' conversion: green marks a saving, red marks no saving.
                    If gridResults.Rows(3).Cells(iC - 1).Value < 0 Then
                        gridResults.Rows(3).Cells(iC - 1).Style.BackColor = Color.Green
                    Else
                        gridResults.Rows(3).Cells(iC - 1).Style.BackColor = Color.Red
                    End If
                    ' The month totals are stored as strings and turned back into numbers here to
                    ' build the grand totals.
                    sMonthTotal_D = sMonthTotal_D + vCost(1, iC)
                    sMonthTotal_TOUD_TEV = sMonthTotal_TOUD_TEV + vCost(2, iC)
                Next
                gridResults.Columns(gridResults.ColumnCount - 2).Width = iColWidth
                gridResults.Rows(0).Cells(gridResults.ColumnCount - 2).Value = "Total"
                gridResults.Rows(0).Cells(gridResults.ColumnCount - 2).Style.BackColor = Color.SteelBlue
                gridResults.Rows(1).Cells(gridResults.ColumnCount - 2).Value = FormatCurrency(sMonthTotal_D, 2)
                gridResults.Rows(2).Cells(gridResults.ColumnCount - 2).Value = FormatCurrency(sMonthTotal_TOUD_TEV, 2)
                gridResults.Rows(3).Cells(gridResults.ColumnCount - 2).Value = FormatCurrency(sMonthTotal_TOUD_TEV - sMonthTotal_D, 2)
                If gridResults.Rows(3).Cells(gridResults.ColumnCount - 2).Value < 0 Then
                    gridResults.Rows(3).Cells(gridResults.ColumnCount - 2).Style.BackColor = Color.Green
                Else
                    gridResults.Rows(3).Cells(gridResults.ColumnCount - 2).Style.BackColor = Color.Red
                End If

                gridResults.Columns(gridResults.ColumnCount - 1).Width = iColWidth
                gridResults.Rows(0).Cells(gridResults.ColumnCount - 1).Value = "Average"
                gridResults.Rows(0).Cells(gridResults.ColumnCount - 1).Style.BackColor = Color.SteelBlue
                ' ColumnCount - 2 equals the number of months. For example, three months costing
                ' 90, 120 and 150 total 360, which gives an average of 120.
                gridResults.Rows(1).Cells(gridResults.ColumnCount - 1).Value = FormatCurrency(sMonthTotal_D / (gridResults.ColumnCount - 2), 2)
                gridResults.Rows(2).Cells(gridResults.ColumnCount - 1).Value = FormatCurrency(sMonthTotal_TOUD_TEV / (gridResults.ColumnCount - 2), 2)
                gridResults.Rows(3).Cells(gridResults.ColumnCount - 1).Value = FormatCurrency((sMonthTotal_TOUD_TEV - sMonthTotal_D) / (gridResults.ColumnCount - 2), 2)
                If gridResults.Rows(3).Cells(gridResults.ColumnCount - 1).Value < 0 Then
                    gridResults.Rows(3).Cells(gridResults.ColumnCount - 1).Style.BackColor = Color.Green
                Else
                    gridResults.Rows(3).Cells(gridResults.ColumnCount - 1).Style.BackColor = Color.Red
                End If
            End If
            Me.Cursor = Cursors.Default

            ' The user-entered name gets a .txt extension, and the file is written to the folder
            ' of the source file, overwriting any file already there.
            If chkExport.Checked = True Then
                Dim sFN As String = ""
                sFN = InputBox("Please specify the file name:", "Export Data")
                If Len(Trim(sFN)) > 0 Then
                    If Len(Trim(sOutp)) > 0 Then
                        sFN = Path.GetDirectoryName(sFileName) & "\" & sFN & ".txt"
                        File.WriteAllText(sFN, sOutp)
                    Else
                        MsgBox("Warning! The build file is empty or contains no data. Nothing to do.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                End If
            End If

        End With ' objReader
        End Using

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        ' A data file can be chosen only when CheckLicense("") returns True; otherwise only a
        ' warning is shown.
        If CheckLicense("") = True Then
            Dim myDialog As New OpenFileDialog
            With myDialog
                .Title = "Choose Data File"
                .Filter = "Data Files (*.txt;*.csv)|*.txt;*.csv"

                ' A file that is picked is parsed right away, and Refresh is enabled so the same
                ' path can be parsed again later.
                If DialogResult.Cancel <> myDialog.ShowDialog Then
                    txtFileName.Text = myDialog.FileName
                    ParseTextFile(myDialog.FileName)
                    btnRefresh.Enabled = True
                End If
            End With
        Else
            MessageBox.Show("This product is not licensed." & vbCrLf & _
            "Please click the [About/Register] link to obtain a valid license key.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The two charts sit side by side, each about half the width to the right of the left panel
    ''' and three quarters of the height below the top panel, with the grid across both under them.
    ''' A width of 1000 and a panel of 200 give charts 385 pixels wide.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' resize charts & main grid to fit current screen
        Dim cW As Integer = Me.Width - panLeft.Width
        Dim cH As Integer = Me.Height - panTop.Height

        Chart1.Left = Me.panLeft.Width + 5
        Chart1.Top = Me.panTop.Height + 5
        Chart1.Width = CInt((cW / 2) - 15)
        Chart1.Height = CInt(cH * 0.75)

        Chart2.Left = Chart1.Left + Chart1.Width + 5
        Chart2.Top = Chart1.Top
        Chart2.Width = Chart1.Width
        Chart2.Height = Chart1.Height

        gridResults.Left = Chart1.Left
        gridResults.Top = Chart1.Top + Chart1.Height + 5
        gridResults.Width = Chart1.Width + 5 + Chart2.Width
        gridResults.Height = Me.Height - gridResults.Top - 40

        ' The support link and logo are anchored near the bottom of the left panel, with the logo
        ' placed just above the link.
        linkSupport.Top = panLeft.Height - linkSupport.Height - 30
        picLogo.Top = linkSupport.Top - picLogo.Height - 7

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gridResults.ColumnCount = 0
        ' Five rows are made but only four are labelled: the month label, the two schedule costs
        ' and their difference.
        gridResults.RowCount = 5

        gridResults.ColumnHeadersVisible = False

        gridResults.RowHeadersWidth = 100
        gridResults.Rows(0).HeaderCell.Value = "Date"
        gridResults.Rows(1).HeaderCell.Value = "Cost-D"
        gridResults.Rows(2).HeaderCell.Value = "Cost-TEV"
        gridResults.Rows(3).HeaderCell.Value = "TEV-vs-D"
        gridResults.RowHeadersVisible = True
        gridResults.AllowUserToAddRows = False
        gridResults.AllowUserToDeleteRows = False
        gridResults.RowHeadersWidth = 90

        ' Setting the size here also raises Resize, so the charts and grid are laid out before the
        ' first load.
        Me.Width = 1000
        Me.Height = 620

        ' check for updates before launching the app
        ' if new version is found then simply exit
        If rbCheckForUpdate() = True Then End

        ' check for current license, if no license then we show the sample file
        If CheckLicense("") = False Then
            MessageBox.Show("This product is not licensed." & vbCrLf & _
            "Please click the [About/Register] link to obtain a valid license key." & vbCrLf & vbCrLf & _
                            "Please wait while the sample data file is loaded...", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Without a license, a sample file is written and parsed from appDataFile, so the
            ' charts are not empty on first launch.
            CreateSampleDataFile()
            ParseTextFile(appDataFile)
            btnRefresh.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Months 6 through 9 count as summer, and every other month counts as winter.
    ''' </summary>
    Private Function isSummer(ByVal xDate As Date) As Boolean
        ' check month - June, July, Aug, Sep are summer months (6-9)
        If xDate.Month >= 6 And xDate.Month <= 9 Then
            isSummer = True
        Else
            isSummer = False
        End If
    End Function

    ''' <summary>
    ''' Hours 0 through 5 are super-off-peak.
    ''' </summary>
    Private Function isSuperOffPeak(ByVal xTime As Date) As Boolean
        ' time ranges - 12am to 5:59AM super off-peak
        ' 12am = hd=0  5:59 = hd=5 
        If xTime.Hour >= 0 And xTime.Hour < 6 Then
            isSuperOffPeak = True
        Else
            isSuperOffPeak = False
        End If
    End Function

    ''' <summary>
    ''' Hours 10 through 17 are on-peak.
    ''' </summary>
    Private Function isOnPeak(ByVal xTime As Date) As Boolean
        ' 10am = hd=10  5:59 = hd=17 
        If xTime.Hour >= 10 And xTime.Hour < 18 Then
            isOnPeak = True
        Else
            isOnPeak = False
        End If
    End Function

    ''' <summary>
    ''' Whatever is neither super-off-peak nor on-peak, that is hours 6 to 9 and 18 to 23, falls to
    ''' off-peak.
    ''' </summary>
    Private Function GetTimeOfDayUse(ByVal xDate As Date) As TimeOfDayUse
        ' given a time element, check against the rate schedule and offpeak/high peak and return time of use
        If isSuperOffPeak(xDate) = True Then Return TimeOfDayUse.SuperOffPeak
        If isOnPeak(xDate) = True Then Return TimeOfDayUse.OnPeak
        Return TimeOfDayUse.OffPeak

    End Function

    Private Function GetSeason(ByVal xDate As Date) As TimeOfYearRate
        ' given a date element, check to see if its Summer or Winter
        If isSummer(xDate) Then Return TimeOfYearRate.Summer
        Return TimeOfYearRate.Winter
    End Function

    ''' <summary>
    ''' The time-of-use schedule takes precedence whenever its checkbox is ticked, even if D is also
    ''' ticked.
    ''' </summary>
    Private Function GetScheduleName() As ScheduleName
        If chkScheduleTEV.Checked Then Return ScheduleName.ScheduleTOU_D_TEV
        Return ScheduleName.ScheduleD
    End Function

    ''' <summary>
    ''' Returns kWh times a per-kWh rate. Schedule D looks only at the tier, from 1 to 5, and any
    ''' higher tier uses the tier-5 rate. The time-of-use schedule treats tier 1 as low and any
    ''' other tier as high, then chooses by hour band and season. For example, 2 kWh on-peak in
    ''' summer at the high tier gives 2 × 0.61 = 1.22, and 10 kWh at D tier 3 gives 2.60. A schedule
    ''' value not listed leaves the cost at 0.
    ''' </summary>
    Private Function GetCostAtTier(ByVal dKwh As Double, ByVal iTier As Integer, _
                                    ByVal eTimeOfUse As TimeOfDayUse, ByVal eTimeOfYear As TimeOfYearRate, _
                                    ByVal eSchedule As ScheduleName) As Double
        ' Figure out the cost at the current tier
        Dim cCostAtTier As Double = 0
        Select Case eSchedule
            Case ScheduleName.ScheduleD
                ' Schedule-D has single rate so Tier-TOU would not apply. Just select the
                ' tier directly and calculate the total
                Select Case iTier
                    Case 1
                        cCostAtTier = dKwh * 0.13  ' tier1
                    Case 2
                        cCostAtTier = dKwh * 0.16  ' tier2
                    Case 3
                        cCostAtTier = dKwh * 0.26  ' tier3
                    Case 4
                        cCostAtTier = dKwh * 0.29  ' tier4
                    Case Else
                        cCostAtTier = dKwh * 0.33  ' tier5
                End Select
            Case ScheduleName.ScheduleTOU_D_TEV
                ' time-of-day useage Schedule-TEV
                Select Case eTimeOfUse
                    ' The super-off-peak prices are the same in summer and winter; only the tier
                    ' changes the rate.
                    Case TimeOfDayUse.SuperOffPeak
                        If iTier = 1 Then  ' LOW TIER
                            If eTimeOfYear = TimeOfYearRate.Summer Then
                                cCostAtTier = dKwh * 0.12  ' tier1 summer
                            Else
                                cCostAtTier = dKwh * 0.12  ' tier1 winter
                            End If
                        Else ' HIGH TIER
                            If eTimeOfYear = TimeOfYearRate.Summer Then
                                cCostAtTier = dKwh * 0.18  ' tier2 summer
                            Else
                                cCostAtTier = dKwh * 0.18  ' tier2 winter
                            End If
                        End If
                    Case TimeOfDayUse.OnPeak
                        If iTier = 1 Then  ' LOW TIER
                            If eTimeOfYear = TimeOfYearRate.Summer Then
                                cCostAtTier = dKwh * 0.28  ' tier1 summer
                            Else
                                cCostAtTier = dKwh * 0.14  ' tier1 winter
                            End If
                        Else ' HIGH TIER
                            If eTimeOfYear = TimeOfYearRate.Summer Then
                                cCostAtTier = dKwh * 0.61  ' tier2 summer
                            Else
                                cCostAtTier = dKwh * 0.28  ' tier2 winter
                            End If
                        End If
                    Case Else  ' must be OffPeak
                        If iTier = 1 Then  ' LOW TIER
                            If eTimeOfYear = TimeOfYearRate.Summer Then
                                cCostAtTier = dKwh * 0.14  ' tier1 summer
                            Else
                                cCostAtTier = dKwh * 0.13  ' tier1 winter
                            End If
                        Else ' HIGH TIER
                            If eTimeOfYear = TimeOfYearRate.Summer Then
                                cCostAtTier = dKwh * 0.28  ' tier2 summer
                            Else
                                cCostAtTier = dKwh * 0.25  ' tier2 winter
                            End If
                        End If
                End Select
        End Select
        Return cCostAtTier

    End Function

    ''' <summary>
    ''' Estimates solar output as a fraction of the peak kWh entered, rising from hour 6 through 11
    ''' and falling from hour 12 to zero at hour 20; all other hours get nothing. For example,
    ''' summer hour 9 gives (9 - 5) × 0.2 = 0.8 of the peak, summer hour 11 gives 1.2, which is
    ''' capped to 1, and winter hour 12 gives 8 × 0.006 = 0.048.
    ''' </summary>
    Private Function GetSolarKwh(ByVal dSolarKwh As Double, ByVal iHourOfDay As Integer, ByVal eTimeOfYear As TimeOfYearRate) As Double
        Dim dSolarFraction As Double = 0
        Dim dSolarCurrIncrement As Double = 0.2, dSolarCurrDecrement As Double = 0.125
        If eTimeOfYear = TimeOfYearRate.Summer Then
            dSolarCurrIncrement = 0.2
            dSolarCurrDecrement = 0.125
        Else
            dSolarCurrIncrement = 0.125
            dSolarCurrDecrement = 0.006
        End If
        If iHourOfDay >= 6 And iHourOfDay <= 11 Then
            ' morning hour rampup
            dSolarFraction = (iHourOfDay - 5) * dSolarCurrIncrement
        ElseIf iHourOfDay >= 12 And iHourOfDay <= 20 Then
            ' afternoon hour rampdown
            dSolarFraction = (20 - iHourOfDay) * dSolarCurrDecrement
        End If
        If dSolarFraction > 1 Then dSolarFraction = 1
        Return dSolarKwh * dSolarFraction
    End Function

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        If CheckLicense("") = True Then
            ' A missing or blank path disables Refresh, so the user has to browse again before
            ' reparsing.
            If Len(Trim(txtFileName.Text)) > 0 Then
                If File.Exists(Trim(txtFileName.Text)) = True Then
                    ParseTextFile(txtFileName.Text)
                Else
                    MessageBox.Show("File does not exist, please use the Browse button.", "Refresh Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    btnRefresh.Enabled = False
                End If
            Else
                MessageBox.Show("File location not specified, please use the Browse button.", "Refresh Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                btnRefresh.Enabled = False
            End If
        Else
            ' Without a license, Refresh rebuilds the sample file and parses it again instead of
            ' the chosen file.
            CreateSampleDataFile()
            ParseTextFile(appDataFile)
        End If

    End Sub

    Private Sub linkSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkSupport.Click
        ' Opens the support web page through rbLaunchBrowser.
        rbLaunchBrowser("http://www.veldeno.com")
    End Sub

    Private Sub picRefresh_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRefresh.DoubleClick

        ' Double-clicking the refresh image shows the four parts of the application's version
        ' number.
        MessageBox.Show("Application Info:" & vbCrLf & _
                        "Major=" & My.Application.Info.Version.Major.ToString & _
                        ", Minor=" & My.Application.Info.Version.Minor.ToString & _
                        ", Build=" & My.Application.Info.Version.Build.ToString & _
                        ", Revision=" & My.Application.Info.Version.Revision.ToString)

    End Sub

    Private Sub linkLicense_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkLicense.LinkClicked
        ' Shows frmLic as a modal dialog, so the main form waits until it is closed.
        frmLic.ShowDialog()
    End Sub

End Class

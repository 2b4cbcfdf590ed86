Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports Microsoft.Win32

Module Module1

    ' The sample data file that the trial loads, in the user's application data folder.
    Public appDataFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "EvSolarCalc", "SampleData.txt")

    ''' <summary>
    ''' Writes one year of hourly readings to appDataFile, as "yyyy-MM-dd HH:mm:ss,0.452". Usage peaks
    ''' at 19:00 each day and in mid-July each year.
    ''' </summary>
    Public Sub CreateSampleDataFile()
        Directory.CreateDirectory(Path.GetDirectoryName(appDataFile))
        Dim dtHour As New Date(Now.Year - 1, 1, 1)
        Using objWriter As New StreamWriter(appDataFile)
            While dtHour.Year = Now.Year - 1
                Dim dDaily As Double = 0.5 + 0.4 * Math.Cos(2 * Math.PI * (dtHour.Hour - 19) / 24)
                Dim dSeasonal As Double = 1 + 0.4 * Math.Cos(2 * Math.PI * (dtHour.DayOfYear - 196) / 365)
                objWriter.WriteLine(dtHour.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "," & _
                    (dDaily * dSeasonal).ToString("0.000", CultureInfo.InvariantCulture))
                dtHour = dtHour.AddHours(1)
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Reads value sName of the program's key, under LocalMachine when bLocalMachine is True, else
    ''' under CurrentUser. Returns sDefault where there is none.
    ''' </summary>
    Public Function RegistryReadSetting(ByVal sName As String, ByVal sDefault As String, ByVal bLocalMachine As Boolean) As String
        Dim objHive As RegistryKey = If(bLocalMachine, Registry.LocalMachine, Registry.CurrentUser)
        Using objKey As RegistryKey = objHive.OpenSubKey("Software\" & My.Application.Info.ProductName)
            If objKey Is Nothing Then Return sDefault
            Return CStr(objKey.GetValue(sName, sDefault))
        End Using
    End Function

    ''' <summary>
    ''' Checks sLicense, or the key saved under "License" when sLicense is empty, with the licence
    ''' server. A confirmed key is saved under "License".
    ''' </summary>
    Public Function CheckLicense(ByVal sLicense As String) As Boolean
        If sLicense = "" Then sLicense = RegistryReadSetting("License", "", False)
        If sLicense = "" OrElse ConfirmLicense(sLicense) = False Then Return False
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\" & My.Application.Info.ProductName)
            objKey.SetValue("License", sLicense)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Reads the newest version number from the UpdateUrl setting. When it is newer than this
    ''' program, tells the user and returns True. No answer, or no version, returns False.
    ''' </summary>
    Public Function rbCheckForUpdate() As Boolean
        Try
            Dim sVersion As String = New Net.WebClient().DownloadString(ConfigurationManager.AppSettings("UpdateUrl")).Trim
            If New Version(sVersion) > My.Application.Info.Version Then
                MessageBox.Show("A new version of this program is available: " & sVersion & vbCrLf & _
                    "Please install it before you go on.", "Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Sub rbLaunchBrowser(ByVal sUrl As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", sUrl)
        Else
            Process.Start(sUrl)
        End If
    End Sub

End Module

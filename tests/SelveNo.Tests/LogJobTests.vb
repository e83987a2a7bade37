Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Xunit

''' <summary>
''' Each test starts the shared form through StartForm and closes it in Finally through CloseForm.
''' The INI file, Log.csv and the copied log are then removed even when an assertion fails, so the
''' next test again sees a first start.
''' </summary>
Public Class LogJobTests
    ' two_flights.log: flight 1 follows a GPS line with time 0, flight 2 a GPS line with week 0
    ' and a GPS reference one hour later, so each rule of the report changes its text when broken.
    Private Const Flight1 As String =
        "GpsDate     = 2019/12/29" & vbCrLf &
        "Takeoff     = 00:05:07" & vbCrLf &
        "Landing     = 00:06:07" & vbCrLf &
        "FlyTime     = 00:01:00" & vbCrLf &
        "Latitude    = 45.4642035" & vbCrLf &
        "Longitude   = 9.1899817" & vbCrLf &
        "Lat. Long.  = 45°27'51""N 09°11'24""E" & vbCrLf & vbCrLf
    ''' <summary>
    ''' Each flight block ends with a blank line, so Flight1 followed by Flight2 is exactly the
    ''' report body between the length line and the closing hint.
    ''' </summary>
    Private Const Flight2 As String =
        "GpsDate     = 2019/12/29" & vbCrLf &
        "Takeoff     = 01:00:10" & vbCrLf &
        "Landing     = 01:01:40" & vbCrLf &
        "FlyTime     = 00:01:30" & vbCrLf &
        "Latitude    = -22.9068467" & vbCrLf &
        "Longitude   = -43.1728965" & vbCrLf &
        "Lat. Long.  = 22°54'25""S 43°10'22""W" & vbCrLf & vbCrLf

    <Fact>
    Public Sub OpenLogFileReportsEachFlightWithPointDecimalsUnderItalianCulture()
        ' The thread culture is saved and switched to Italian, which writes decimals with a comma,
        ' so the assertion shows that coordinates come out with points whatever the culture; the
        ' Finally block restores the saved culture.
        Dim userCulture = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Dim f = StartForm()
        Try
            ClickOpenLogFile(f, "two_flights.log")
            ' The whole report is compared: length line, blank line, both flight blocks and the
            ' hint, so any added, missing or reordered line fails.
            Assert.Equal("File length = 11 lines" & vbCrLf & vbCrLf & Flight1 & Flight2 &
                         "If the file contains multiple flights you can open Google Maps with specific coordinates " &
                         "doing a double-click on latitude or longitude lines.", f.txt_LogList.Text)
            ' And evaluates all three operands; every one of the three controls must be enabled
            ' after a successful open.
            Assert.True(f.btn_AppendToLogCsv.Enabled And f.btn_GoogleMap.Enabled And f.cmb_MapType.Enabled)
        Finally
            CloseForm()
            Thread.CurrentThread.CurrentCulture = userCulture
        End Try
    End Sub

    <Fact>
    Public Sub StopBeforeTheFirstStartOfAnOpenedLogIsNoFlight()
        ' The log begins with a stop and ends with a start. Opened after two_flights.log and then
        ' again, a start kept from the file before would time its first stop.
        Dim f = StartForm()
        ' The extra log goes into LogFolder beside two_flights.log, since the dialog is answered
        ' with a bare file name. It is deleted in Finally because CloseForm removes only its own
        ' files.
        Dim midFlightLog = Path.Combine(LogFolder, "mid_flight.log")
        Try
            File.WriteAllLines(midFlightLog, {"GPS, 1000000, 3, 300000, 2086", "EV, 5000000, 11",
                                              "ORGN, 6000000, 0, 45.4642035, 9.1899817, 120",
                                              "EV, 10000000, 10", "EV, 70000000, 11", "EV, 80000000, 10"})
            ClickOpenLogFile(f, "two_flights.log")
            ' Opening the same log a second time checks that nothing kept from the first opening
            ' changes the report.
            For Each opening In {1, 2}
                ClickOpenLogFile(f, "mid_flight.log")
                ' The hint text follows straight after the one flight block, so the report holds
                ' exactly one flight, with both times two seconds later than in Flight1.
                Assert.StartsWith("File length = 6 lines" & vbCrLf & vbCrLf &
                                  Flight1.Replace("00:05:07", "00:05:09").Replace("00:06:07", "00:06:09") & "If the file",
                                  f.txt_LogList.Text)
            Next
        Finally
            CloseForm()
            File.Delete(midFlightLog)
        End Try
    End Sub

    <Fact>
    Public Sub CancelledOpenFileDialogChangesNothing()
        Dim f = StartForm()
        Try
            ClickOpenLogFile(f, "two_flights.log")
            ' The report is captured and the append button disabled by hand, so a cancelled dialog
            ' that reran the report or re-enabled the button fails an assertion.
            Dim report = f.txt_LogList.Text
            f.btn_AppendToLogCsv.Enabled = False
            ClickOpenLogFile(f, Nothing)
            Assert.Equal(report, f.txt_LogList.Text)
            Assert.False(f.btn_AppendToLogCsv.Enabled)
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub AppendToLogCsvWritesHeaderOnceThenOneRowPerFlight()
        Dim f = StartForm()
        Try
            ' These two texts are set before opening, and each CSV row carries them.
            f.txt_Annotations.Text = "calm wind"
            f.txt_MissionType.Text = "survey"
            ClickOpenLogFile(f, "two_flights.log")
            f.btn_AppendToLogCsv.PerformClick()
            ' The button turns off after appending and needs a new open before the same flights
            ' can be appended again.
            Assert.False(f.btn_AppendToLogCsv.Enabled)
            ClickOpenLogFile(f, "two_flights.log")
            f.btn_AppendToLogCsv.PerformClick()

            Dim bytes = File.ReadAllBytes(LogCsv)
            ' FF FE is the UTF-16 little-endian byte order mark, so the rest is decoded with
            ' Encoding.Unicode.
            Assert.Equal({&HFF, &HFE}, bytes.Take(2).Select(Function(b) CInt(b)))
            Dim lines = Encoding.Unicode.GetString(bytes, 2, bytes.Length - 2).Split({vbCrLf}, StringSplitOptions.None)
            ' Splitting on CRLF leaves an empty last piece because the file ends with a line
            ' break. The header is checked only at index 1 although the button was pressed twice.
            Assert.Equal(9, lines.Length)
            Assert.StartsWith("ENG: Date" & vbTab & "UAV type" & vbTab & "UAV serial" & vbTab, lines(1))
            ' UAV type and serial are the values of a first start, as no INI file exists.
            Dim row1 = "2019/12/29" & vbTab & "Multirotor" & vbTab & "UAV-0001" & vbTab &
                       "45°27'51""N 09°11'24""E" & vbTab & "00:05:07" & vbTab & "45°27'51""N 09°11'24""E" & vbTab &
                       "00:06:07" & vbTab & "Red baron" & vbTab & "calm wind" & vbTab & "survey" & vbTab & "00:01:00"
            Assert.Equal(row1, lines(4))
            Assert.Equal(row1, lines(6))
            Assert.StartsWith("2019/12/29" & vbTab & "Multirotor" & vbTab & "UAV-0001" & vbTab & "22°54'25""S", lines(7))
            Assert.Equal("", lines(8))
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub LogTypeBoxListsApmAndKeepsThePick()
        Dim f = StartForm()
        Try
            ' AprLogType is cleared first, so its value after the drop-down closes must come from
            ' the pick.
            f.AprLogType = ""
            f.cmb_LogType.DroppedDown = True
            Assert.Equal({"APM"}, f.cmb_LogType.Items.Cast(Of String))
            f.cmb_LogType.SelectedIndex = 0
            f.cmb_LogType.DroppedDown = False
            Assert.Equal("APM", f.AprLogType)
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingSavesSettingsThatTheNextStartRestores()
        Dim f = StartForm()
        Try
            f.Bounds = New Drawing.Rectangle(40, 30, 620, 470)
            f.AprLogType = "APM"
            f.GoogleMapType = "Earth 50m"
            f.txt_AprType.Text = "Hexacopter"
            f.txt_AprFrame.Text = "UAV-0042"
            f.txt_PilotName.Text = "Ada"
            f.txt_Annotations.Text = "gusts"
            f.txt_MissionType.Text = "inspection"
            ' Closing the form is what writes the INI file.
            f.Close()
            Assert.True(File.Exists(IniFile))

            ' The closed default instance is replaced by a new form, which reads the INI file when
            ' shown.
            Dim restarted = SelveNo.My.MyProject.Forms.Form1
            restarted.Show()
            Assert.Equal(New Drawing.Rectangle(40, 30, 620, 470), restarted.Bounds)
            Assert.Equal("APM", restarted.AprLogType)
            Assert.Equal("Earth 50m", restarted.GoogleMapType)
            Assert.Equal({"Hexacopter", "UAV-0042", "Ada", "gusts", "inspection"},
                         {restarted.txt_AprType.Text, restarted.txt_AprFrame.Text, restarted.txt_PilotName.Text,
                          restarted.txt_Annotations.Text, restarted.txt_MissionType.Text})
        Finally
            ' CloseForm closes the restarted form and deletes the INI file, so later tests again
            ' start without one.
            CloseForm()
        End Try
    End Sub
End Class

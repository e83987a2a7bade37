''' <summary>
''' Reads a flight log line by line and turns motor start and stop events into one report block per
''' flight, with date, takeoff and landing times, duration and origin coordinates. The module fields
''' carry state between lines: the first valid GPS line fixes a time reference, ORGN lines set the
''' coordinates, and a stop event after a start computes the times from that reference. Each
''' completed flight is added to the on-screen text and buffered as a tab-separated row, which
''' AppendToLogCsv later adds to a shared log file.
''' </summary>
Module Module_UavLogReader

    ''' <summary>
    ''' Input file, the line being decoded and the report text built for the form, with InCounter
    ''' counting the lines read.
    ''' </summary>
    Dim InFileName, InString, OutString As String
    Dim InCounter As Integer

    Dim Started As Boolean

    Dim GpsWeek1980 As UInt32
    Dim GpsTimeMS As ULong
    Dim GpsDateTime As DateTime
    Dim GpsDateString As String

    ''' <summary>
    ''' Log timestamp of the GPS line used as time reference, matched to GpsDateTime. Event
    ''' timestamps are measured against it.
    ''' </summary>
    Dim MicrosecGpsTime As ULong
    Dim MicrosecFlyStart As ULong
    Dim MicrosecFlyStop As ULong
    Dim MicrosecFly As ULong
    Dim FlyTime As String

    Dim TakeOffTime As DateTime
    Dim TakeoffTimeString As String

    Dim LandingTime As DateTime
    Dim LandingTimeString As String

    Friend Latitude, Longitude As Double
    Dim LatLong As String

    ''' <summary>
    ''' Fixed output path shared by every opened log, so rows from different logs collect in one
    ''' file.
    ''' </summary>
    Dim OutFileName As String = Application.StartupPath & "\LogFiles\Log.csv"
    Dim LogCsvString As String = ""
    ''' <summary>
    ''' Fields are separated by a tab despite the .csv extension. InitLogCsv uses the same separator
    ''' for its header.
    ''' </summary>
    Dim FieldSeparator As String = vbTab

    ' =========================================================================================================
    '   OPEN LOG FILE
    ' =========================================================================================================
    Friend Sub OpenLogFile()

        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.InitialDirectory = Application.StartupPath & "\LogFiles\"
        OpenFileDialog1.Filter = "All files (*.*)|*.*|log files (*.log)|*.log"
        OpenFileDialog1.ShowDialog()

        InFileName = OpenFileDialog1.FileName

        ' A cancelled dialog leaves FileName empty, so nothing is reset or read.
        If Not System.IO.File.Exists(InFileName) Then Exit Sub

        ' Empty string and variables
        GpsDateString = Nothing
        ' GpsDateString is Nothing again, so the first valid GPS line of the new file sets the
        ' time reference. Started is cleared, so a stop needs a start of this file; coordinates
        ' and GPS times keep earlier values.
        Started = False
        ' LogCsvString is cleared, so a later AppendToLogCsv writes only the flights of this file.
        LogCsvString = ""
        OutString = ""
        InCounter = 0

        ' Text to indicate that we are working
        Form1.txt_LogList.Text = vbCrLf & " Working..."
        ' Refresh paints the message at once, because the file is read on the UI thread and the
        ' form cannot repaint until reading ends.
        Form1.txt_LogList.Refresh()


        '--- Read a file... text is automatically converted from ANSI or UNICODE
        Dim fp As IO.StreamReader = New System.IO.StreamReader(InFileName)
        Try
            While Not fp.EndOfStream
                InString = fp.ReadLine
                InCounter += 1
                ' Lines are decoded in file order. A stop event can only be given real times once
                ' a GPS line with a nonzero week and time has set the reference.
                DecodeFileLine(InString)
            End While
        Finally
            ' Closed when a line fails to decode too, so the log file is not left locked.
            fp.Close()
        End Try

        '--- Write text to screen
        Form1.txt_LogList.Text = "File length = " & InCounter.ToString & " lines" & vbCrLf & vbCrLf
        ' OutString holds one block per completed flight, and stays empty when no start and stop
        ' pair was found.
        Form1.txt_LogList.Text &= OutString
        Form1.txt_LogList.Text &= "If the file contains multiple flights you can "
        Form1.txt_LogList.Text &= "open Google Maps with specific coordinates doing "
        Form1.txt_LogList.Text &= "a double-click on latitude or longitude lines."

        '--- Enable other buttons
        Form1.btn_AppendToLogCsv.Enabled = True
        Form1.btn_GoogleMap.Enabled = True
        Form1.cmb_MapType.Enabled = True

    End Sub

    ' ======================================================================================
    ' DECODE FILE LINE
    '-------------------------------------------------------------------------------------------
    ' GPS, 322, RCvrStatus=30, TimeMS=338100, Week=1633
    ' https://ardupilot.org/copter/docs/logmessages.html
    ' ======================================================================================
    Private Sub DecodeFileLine(ByVal line As String)
        ' A line with no comma has a single field and is ignored. Field 1 is taken as the
        ' timestamp in microseconds, as the event and GPS branches use it.
        Dim c() As String = Split(line, ",")
        If c.Length > 1 Then
            Dim name As String = c(0).Trim

            ' ------------------------------------------------------------------------------------------------
            ' Event of 10 "Motors started"
            ' ------------------------------------------------------------------------------------------------
            If name = "EV" Then
                If c.Length > 2 Then
                    If c(2).Trim = "10" Then
                        ' Mark as "Motors Started"
                        Started = True
                        ' Record the time
                        MicrosecFlyStart = CULng(Val(c(1)))
                    End If
                    ' A stop counts only after a start; one with an earlier timestamp than that
                    ' start throws OverflowException, since the subtraction is ULong.
                    If c(2).Trim = "11" AndAlso Started Then
                        ' Mark as "Motors Stopped"
                        Started = False
                        ' Complete the time and make a one row report
                        MicrosecFlyStop = CULng(Val(c(1)))
                        ' Duration in microseconds between the start and stop events.
                        MicrosecFly = MicrosecFlyStop - MicrosecFlyStart
                        ' Calculate takeoff and landing times
                        TakeOffTime = GpsDateTime.AddMilliseconds(CDbl((CDec(MicrosecFlyStart) - MicrosecGpsTime) / 1000))
                        TakeoffTimeString = TimeOnlyToString(TakeOffTime)
                        LandingTime = GpsDateTime.AddMilliseconds(CDbl((CDec(MicrosecFlyStop) - MicrosecGpsTime) / 1000))
                        LandingTimeString = TimeOnlyToString(LandingTime)

                        ' Example: 125500000 µs become 125500 ms, whose TimeSpan text
                        ' "00:02:05.5000000" is cut to "00:02:05".
                        FlyTime = TimeSpanToString(Microseconds_ToTimeSpan(MicrosecFly))
                        SingleSectionCompleted()
                        ' Clearing the date lets the next valid GPS line set a fresh reference for
                        ' a later flight in the same file.
                        GpsDateString = Nothing
                    End If
                End If

                ' ------------------------------------------------------------------------------------------------
                ' Origin coordinates
                ' ------------------------------------------------------------------------------------------------
            ElseIf name = "ORGN" Then
                ' Fields 3 and 4 hold latitude and longitude. Val reads a point as the decimal
                ' separator. A later ORGN line overwrites these, so the report shows the last
                ' origin seen before the stop.
                Latitude = Val(c(3))
                Longitude = Val(c(4))
                LatLong = ConvertLatLong(Latitude, Longitude)

                ' ------------------------------------------------------------------------------------------------
                ' Time References
                ' -------------------------------------------------------------------------------------------------
            ElseIf name = "GPS" AndAlso GpsDateString Is Nothing Then ' Do it just once, and ignore changes
                ' Per the sample line, field 3 is TimeMS and field 4 is the GPS week.
                MicrosecGpsTime = CULng(Val(c(1)))
                GpsWeek1980 = CUInt(Val(c(4)))
                GpsTimeMS = CULng(Val(c(3)))
                ' If either value is zero, the date stays Nothing, so the next GPS line is tried
                ' as the reference.
                If GpsWeek1980 > 0 And GpsTimeMS > 0 Then
                    GpsDateTime = CalcGpsDate(GpsWeek1980, GpsTimeMS)
                    GpsDateString = DateOnlyToString(GpsDateTime)
                End If
            End If
        End If

    End Sub

    '---------------------------------------------------------------------- print single section values
    Private Sub SingleSectionCompleted()
        ' With no valid GPS line before the stop, the date is empty and the times are counted from
        ' the default DateTime.
        OutString &= "GpsDate     = " & GpsDateString & vbCrLf
        OutString &= "Takeoff     = " & TakeoffTimeString & vbCrLf
        OutString &= "Landing     = " & LandingTimeString & vbCrLf
        OutString &= "FlyTime     = " & FlyTime & vbCrLf
        OutString &= "Latitude    = " & Latitude.ToString(GCI) & vbCrLf
        OutString &= "Longitude   = " & Longitude.ToString(GCI) & vbCrLf
        OutString &= "Lat. Long.  = " & LatLong & vbCrLf & vbCrLf
        ' The row is built at the moment the flight is decoded, so later edits to the form fields
        ' do not change buffered rows.
        WriteNewLineToLogCsvString()                  ' memorize values to LogCsvString for later AppendToLogCsv()
    End Sub

    ' --------------------------------------------------------------------------------------------------------------------
    Private Sub WriteNewLineToLogCsvString()
        Dim s As String = ""
        s &= GpsDateString & FieldSeparator           ' 1
        s &= Form1.txt_AprType.Text & FieldSeparator  ' 2
        s &= Form1.txt_AprFrame.Text & FieldSeparator  ' 3
        ' The same origin text fills both the takeoff (4) and landing (6) coordinates, because
        ' only ORGN coordinates are tracked.
        s &= LatLong & FieldSeparator                 ' 4
        s &= TakeoffTimeString & FieldSeparator       ' 5
        s &= LatLong & FieldSeparator                 ' 6
        s &= LandingTimeString & FieldSeparator       ' 7
        s &= Form1.txt_PilotName.Text & FieldSeparator            ' 8
        s &= Form1.txt_Annotations.Text & FieldSeparator          ' 9
        s &= Form1.txt_MissionType.Text & FieldSeparator          '10
        s &= FlyTime & vbCrLf                         '11

        LogCsvString &= s
    End Sub

    '----------------------------------------------------------------------------------------------------
    ' MAKE NEW Log.csv
    '----------------------------------------------------------------------------------------------------
    Private Sub InitLogCsv()
        Dim s As String = ""
        s &= "---------------------------------------------------------------------------------------------------------------------------------------------------------------------"
        s &= vbCrLf
        s &= "ENG: Date, UAV type, UAV serial, Takeoff coordinates, Takeoff time, Landing coordinates, Landing time, Pilot name, Annotations, Mission type, Fly time"
        s &= vbCrLf
        s &= "ITA: Data, Tipo UAV, Sigla UAV, Coordinate decollo, Ora Decollo, Coordinate atterraggio, Ora Atterraggio, Nome Pilota, Annotazioni, Tipo Missione, Minuti Volo"
        s &= vbCrLf
        s &= "---------------------------------------------------------------------------------------------------------------------------------------------------------------------"
        s &= vbCrLf
        ' The header names become tab-separated, to match the data rows.
        s = s.Replace(", ", FieldSeparator)

        ' Append is False, so any existing file is replaced, written in UTF-16 like the appended
        ' rows.
        Dim FW As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(OutFileName, False, System.Text.Encoding.Unicode)
        FW.Write(s)
        FW.Close()
    End Sub

    ' =========================================================================================================
    ' APPEND TO Log.csv
    ' =========================================================================================================
    Friend Sub AppendToLogCsv()
        ' The header is written only when the file does not exist yet.
        If Not System.IO.File.Exists(OutFileName) Then InitLogCsv()
        Dim FW As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(OutFileName, True, System.Text.Encoding.Unicode)
        ' LogCsvString is not cleared here, so each call writes every row buffered from the
        ' current log file.
        FW.Write(LogCsvString)
        FW.Close()
    End Sub


End Module

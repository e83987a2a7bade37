''' <summary>
''' Main window of the log viewer: it keeps the chosen log type and map style as strings, which are
''' defaulted after Load_INI at start-up and handed to Save_INI on close. Buttons pass work to
''' OpenLogFile, AppendToLogCsv and OpenGoogleMap, and open the LogFiles folder. The two combo boxes
''' show their full lists only while dropped down; closing one stores the pick and collapses the
''' list again. Double-clicking a "Latitude" line in the log text reads it and the next line into
''' the shared Latitude and Longitude, then opens a map there.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Log type sent to the log reader; the drop-down offers only "APM".
    ''' </summary>
    Friend AprLogType As String
    ''' <summary>
    ''' Map style passed unchanged to OpenGoogleMap; the drop-down offers ten texts.
    ''' </summary>
    Friend GoogleMapType As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--------------------------------------------------------------------------------------------
        ' Setup initial form values
        '--------------------------------------------------------------------------------------------
        Text = AppTitleAndVersion("Pribevel UavPilotLog ")
        ' Settings load first, so the defaults below only fill values that are still empty.
        Load_INI()
        If Me.AprLogType = "" Then
            Me.AprLogType = "APM"
        End If

        If Me.GoogleMapType = "" Then
            Me.GoogleMapType = "Map with marker"
        End If

        ' The combos are set up after the defaults, so the log combo shows the final type.
        InitComboLogType()
        InitComboMapType()

        Me.Refresh()
        Me.Opacity = 1
    End Sub

    '----------------------------------------------
    ' Save settings on close
    '----------------------------------------------
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Save_INI()
    End Sub


    '----------------------------------------------
    'Open log file
    '----------------------------------------------
    Private Sub btn_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Open.Click
        OpenLogFile()
    End Sub

    '----------------------------------------------
    'Append to log.csv
    '----------------------------------------------
    Private Sub btn_AppendToLogCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AppendToLogCsv.Click
        ' The button is disabled before the append runs, and this form never enables it again.
        Me.btn_AppendToLogCsv.Enabled = False
        AppendToLogCsv()
    End Sub

    '----------------------------------------------
    ' Open log folder
    '----------------------------------------------
    Private Sub btn_OpenLogFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OpenLogFolder.Click
        ' Quoted, with the last backslash doubled, the path arrives whole: Windows and Mono both
        ' read "\\" before the closing quote as one backslash, and Mono reads a lone one as an escape.
        Process.Start("explorer.exe", """" & Application.StartupPath & "\LogFiles\\""")
    End Sub

    '----------------------------------------------
    ' Open google map
    '----------------------------------------------
    Private Sub btn_GoogleMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GoogleMap.Click
        ' Uses whatever Latitude and Longitude last held, such as a pair read by a double-click on
        ' the log text.
        OpenGoogleMap(Latitude, Longitude, Me.GoogleMapType)
    End Sub

    '--------------------------------------------------------------------------------------------
    ' Combos
    '--------------------------------------------------------------------------------------------
    Private Sub cmb_LogType_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_LogType.DropDown
        ' The list is rebuilt on every opening and shows the stored type as its text.
        With Me.cmb_LogType.Items
            .Clear()
            .Add("APM")
        End With
        Me.cmb_LogType.Text = Me.AprLogType
    End Sub

    Private Sub cmb_LogType_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_LogType.DropDownClosed
        ' SelectedItem is Nothing when the list closes without a pick; the stored value then stays
        ' as it was.
        If (Me.cmb_LogType.SelectedItem IsNot Nothing) Then
            Me.AprLogType = Me.cmb_LogType.SelectedItem.ToString()
        End If
        InitComboLogType()
    End Sub

    Private Sub InitComboLogType()
        With Me.cmb_LogType.Items
            .Clear()
            .Add("APM")
        End With
        Me.cmb_LogType.Text = Me.AprLogType
        ' Focus moves away, so the combo never keeps focus after it is set up or closed.
        Me.btn_Open.Focus()
    End Sub

    Private Sub cmb_MapType_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_MapType.DropDown
        With Me.cmb_MapType.Items
            .Clear()
            .Add("Earth with marker")
            .Add("Earth 500m")
            .Add("Earth 200m")
            .Add("Earth 100m")
            .Add("Earth 50m")
            .Add("Map with marker")
            .Add("Map 500m")
            .Add("Map 200m")
            .Add("Map 100m")
            .Add("Map 50m")
        End With
        ' The stored style is visible only while the list is open.
        Me.cmb_MapType.Text = Me.GoogleMapType
    End Sub

    Private Sub cmb_MapType_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_MapType.DropDownClosed
        If (Me.cmb_MapType.SelectedItem IsNot Nothing) Then
            Me.GoogleMapType = Me.cmb_MapType.SelectedItem.ToString()
        End If
        InitComboMapType()
    End Sub

    Private Sub InitComboMapType()
        With Me.cmb_MapType.Items
            .Clear()
            ' When closed, the combo holds only the "Type" placeholder instead of the chosen
            ' style.
            .Add("Type")
        End With
        Me.cmb_MapType.Text = "Type"
        Me.btn_GoogleMap.Focus()
    End Sub

    '**************************************************************************************
    '     Check for Latitude Longitude pairs
    '**************************************************************************************
    Private Sub txt_LogList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_LogList.DoubleClick
        txt_LogList_LatLongLinesToGoogleMaps()
    End Sub

    Private Sub txt_LogList_LatLongLinesToGoogleMaps()
        Dim i As Integer
        For i = 0 To txt_LogList.Lines.Length - 1
            Dim myline As String
            myline = Me.txt_LogList.Lines(i)
            If myline.StartsWith("Latitude") Then
                Dim FirstCharInLineCurrent As Integer = txt_LogList.GetFirstCharIndexFromLine(i)
                ' This is the caret's offset from the start of this line; only a Latitude line
                ' starting 0 to 59 characters before the caret matches. For example, a line start
                ' of 100 and a caret at 105 give col 5.
                Dim col As Integer = txt_LogList.SelectionStart - FirstCharInLineCurrent
                If col >= 0 And col < 60 Then
                    ' Dropping the first 14 characters leaves the number; Val reads its leading
                    ' digits and gives 0 if there are none.
                    Latitude = Val(myline.Remove(0, 14))
                    ' Longitude is taken from the line below, so a Latitude line that is the last
                    ' line goes out of range.
                    myline = Me.txt_LogList.Lines(i + 1)
                    Longitude = Val(myline.Remove(0, 14))
                    Me.txt_LogList.Cursor = Cursors.WaitCursor
                    Me.TextBox_SelectAllLine(Me.txt_LogList)
                    OpenGoogleMap(Latitude, Longitude, Me.GoogleMapType)
                    Me.txt_LogList.Cursor = Cursors.Default
                    ' Only the first matching pair is used.
                    Exit For
                End If
            End If
        Next
    End Sub

    Private Sub TextBox_SelectAllLine(ByRef tbox As TextBox)
        If tbox.Lines.Length = 0 Then Exit Sub
        Dim sel_begin As Integer = tbox.SelectionStart
        ' The line breaks before the caret give its line; Mono's GetLineFromCharIndex counts lines
        ' from 1, so it would select the line below.
        Dim LineFirst As Integer = UBound(Split(tbox.Text.Substring(0, sel_begin), vbLf))
        Dim FirstCharInLine As Integer = tbox.GetFirstCharIndexFromLine(LineFirst)
        ' Lines holds no line-break characters, so only the visible text is selected.
        Dim StrLen As Integer = tbox.Lines(LineFirst).Length
        tbox.Select(FirstCharInLine, StrLen)    'Select(Start, Length)
    End Sub

End Class

Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' RecordStubCalls runs before StartForm, so STUB_LOG is already set when the form starts anything,
''' and each calls(n) waits up to ten seconds for n recorded lines.
''' </summary>
Public Class MapJobTests
    <Fact>
    Public Sub MapTypeBoxListsTenTypesAndKeepsThePick()
        Dim f = StartForm()
        Try
            ClickOpenLogFile(f, "two_flights.log")
            f.cmb_MapType.DroppedDown = True
            Assert.Equal(10, f.cmb_MapType.Items.Count)
            f.cmb_MapType.SelectedItem = "Earth 100m"
            f.cmb_MapType.DroppedDown = False
            Assert.Equal("Earth 100m", f.GoogleMapType)
            ' The box shows "Type" again after the pick, while GoogleMapType keeps the chosen
            ' type.
            Assert.Equal("Type", f.cmb_MapType.Text)
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub GoogleMapButtonOpensTheLastFlightsPlace()
        Dim calls = RecordStubCalls()
        Dim f = StartForm()
        Try
            ClickOpenLogFile(f, "two_flights.log")
            f.btn_GoogleMap.PerformClick()
            ' The place is that of flight 2, the last flight in the log.
            Assert.Equal({"https://www.google.com/maps/place/-22.9068467,-43.1728965"}, calls(1))
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub OpenGoogleMapCentresEarthTypesAtTheirRangeAndOpensNothingForAnUnknownType()
        Dim calls = RecordStubCalls()
        SelveNo.OpenGoogleMap(45.5, 9.25, "Street view")
        SelveNo.OpenGoogleMap(45.5, 9.25, "Earth 100m")
        ' "Street view" records nothing, so the one line is the Earth call: centre with point
        ' decimals and the range as 100m.
        Assert.Equal({"https://www.google.com/maps/@45.5,9.25,100m/data=!3m1!1e3"}, calls(1))
    End Sub

    <Fact>
    Public Sub DoubleClickOnALongitudeLineOpensThatFlightsPlace()
        Dim calls = RecordStubCalls()
        Dim f = StartForm()
        Try
            ClickOpenLogFile(f, "two_flights.log")
            Dim line = Array.IndexOf(f.txt_LogList.Lines, "Longitude   = 9.1899817")
            ' Adding 16 puts the caret past "Longitude   = ", inside the value.
            f.txt_LogList.SelectionStart = f.txt_LogList.GetFirstCharIndexFromLine(line) + 16
            ' OnDoubleClick is protected, so reflection raises DoubleClick as a user's
            ' double-click would.
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(f.txt_LogList, {EventArgs.Empty})
            Assert.Equal({"https://www.google.com/maps/place/45.4642035,9.1899817"}, calls(1))
            ' The handler selects the whole clicked line.
            Assert.Equal("Longitude   = 9.1899817", f.txt_LogList.SelectedText)
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub OpenLogFolderHandsTheFileManagerTheLogFolder()
        Dim calls = RecordStubCalls()
        Dim f = StartForm()
        Try
            f.btn_OpenLogFolder.PerformClick()
            ' The folder is handed over with a trailing backslash.
            Assert.Equal({Application.StartupPath & "\LogFiles\"}, calls(1))
        Finally
            CloseForm()
        End Try
    End Sub
End Class

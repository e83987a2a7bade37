Imports Xunit

' The tests share the form's default instance, the INI file and Log.csv, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub StartWithoutIniShowsTitleAndDefaultTypes()
        Dim f = StartForm()
        Try
            Assert.Equal("Pribevel UavPilotLog  - V1.0", f.Text)
            Assert.Equal("APM", f.cmb_LogType.Text)
            Assert.Equal("Map with marker", f.GoogleMapType)
            Assert.Equal("Type", f.cmb_MapType.Text)
        Finally
            CloseForm()
        End Try
    End Sub
End Class

Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' The tests share the form's default instance, the INI file and Log.csv, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub StartWithoutIniShowsTitleAndDefaultTypes()
        File.Delete(Path.Combine(Application.StartupPath, "SelveNo_INI.txt"))
        Dim f = SelveNo.My.MyProject.Forms.Form1
        f.Show()
        Try
            Assert.Equal("Pribevel UavPilotLog  - V1.0", f.Text)
            Assert.Equal("APM", f.cmb_LogType.Text)
            Assert.Equal("Map with marker", f.GoogleMapType)
            Assert.Equal("Type", f.cmb_MapType.Text)
        Finally
            f.Close()
            File.Delete(Path.Combine(Application.StartupPath, "SelveNo_INI.txt"))
        End Try
    End Sub
End Class

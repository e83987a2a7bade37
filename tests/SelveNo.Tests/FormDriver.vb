Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Drives the form's default instance, the one the modules use, as a user would. In a test run
''' Application.StartupPath is the test host's folder, so LogFiles is made there as an install
''' would have it, and what the program writes there is removed.
''' </summary>
Friend Module FormDriver
    Friend ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "SelveNo_INI.txt")
    Friend ReadOnly LogFolder As String = Path.Combine(Application.StartupPath, "LogFiles")
    Friend ReadOnly LogCsv As String = Path.Combine(LogFolder, "Log.csv")
    Friend ReadOnly TestLog As String = Path.Combine(LogFolder, "two_flights.log")

    ''' <summary>Shows Form1 as on a first start: no INI file, no Log.csv, the test log in LogFiles.</summary>
    Friend Function StartForm() As SelveNo.Form1
        Directory.CreateDirectory(LogFolder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "two_flights.log"), TestLog, True)
        File.Delete(IniFile)
        File.Delete(LogCsv)
        Dim f = SelveNo.My.MyProject.Forms.Form1
        f.Show()
        Return f
    End Function

    Friend Sub CloseForm()
        SelveNo.My.MyProject.Forms.Form1.Close()
        File.Delete(IniFile)
        File.Delete(LogCsv)
        File.Delete(TestLog)
    End Sub

    ''' <summary>
    ''' Clicks "Open log file" and answers the open-file dialog with the name typed in its
    ''' file-name box, or closes it when the name is Nothing.
    ''' </summary>
    Friend Sub ClickOpenLogFile(f As SelveNo.Form1, typedName As String)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x IsNot f)
                If dialog Is Nothing Then Return
                t.Stop()
                If typedName Is Nothing Then
                    dialog.Close()
                Else
                    FileNameBox(dialog).Text = typedName
                    dialog.AcceptButton.PerformClick()
                End If
            End Sub
        t.Start()
        f.btn_Open.PerformClick()
        t.Dispose()
    End Sub

    ''' <summary>
    ''' Has the stand-ins in stubs/ (first on PATH) append what they are handed to an emptied file,
    ''' and returns a function that waits for that file to hold the given number of lines.
    ''' </summary>
    Friend Function RecordStubCalls() As Func(Of Integer, String())
        Dim calls = Path.Combine(Path.GetTempPath(), "SelveNo_stub_calls.txt")
        File.WriteAllText(calls, "")
        Environment.SetEnvironmentVariable("STUB_LOG", calls)
        Return Function(count)
                   Dim until = DateTime.Now.AddSeconds(10)
                   Do While File.ReadAllLines(calls).Length < count AndAlso DateTime.Now < until
                       Threading.Thread.Sleep(50)
                   Loop
                   Return File.ReadAllLines(calls)
               End Function
    End Function

    Private Function FileNameBox(parent As Control) As ComboBox
        For Each c As Control In parent.Controls
            Dim box = TryCast(c, ComboBox)
            If box IsNot Nothing AndAlso box.GetType() Is GetType(ComboBox) AndAlso box.DropDownStyle = ComboBoxStyle.DropDown Then Return box
            box = FileNameBox(c)
            If box IsNot Nothing Then Return box
        Next
        Return Nothing
    End Function
End Module

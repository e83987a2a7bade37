' Keeps the main form's placement and its text settings in a name=value text file beside the
' executable, and offers shared helpers for the title, the culture and form bounds. Save_INI
' writes each setting through TabString, and Load_INI reads it back line by line through
' ExtractParamName. After loading, LimitFormPosition clamps the restored window to the working
' area of the screens. Strict typing is off, so the numeric WindowState read from the file can be
' assigned directly.
Option Strict Off
Module Module_SaveLoad

    Friend EventsAreEnabled As Boolean
    ''' <summary>
    ''' Invariant culture, used by the other modules when they turn coordinates into text, so the
    ''' decimal separator is always a point.
    ''' </summary>
    Friend GCI As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    '=================================================================
    ' Application title and version
    '=================================================================
    Friend Function AppTitleAndVersion(Optional ByVal Title As String = "") As String
        ' An empty or missing title falls back to the assembly name with underscores shown as
        ' spaces.
        If Title = "" Then Title = Replace(My.Application.Info.AssemblyName, "_", " ")
        Dim s() As String = Split(My.Application.Info.Version.ToString, ".")
        Return Title & " - V" & s(0) & "." & s(1)
    End Function

    '=================================================================
    ' Bounds of screens for sizes and positions FORMS
    '=================================================================
    Friend Sub LimitFormPosition(ByVal f As Form)
        ' A maximized or minimized form is left alone, and only a normal window is resized or
        ' moved.
        If f.WindowState <> FormWindowState.Normal Then Exit Sub
        GetMaxScreenBounds()
        EnsureFormVisible(f)
    End Sub

    ''' <summary>
    ''' Bounding rectangle of the screen working areas. It is a module field shared by
    ''' GetMaxScreenBounds and EnsureFormVisible, and it keeps its value between calls.
    ''' </summary>
    Dim SB As Rectangle
    ' --------------------------------------------------------------------------------------------------------------------
    Private Sub GetMaxScreenBounds()
        For Each scr As Screen In Screen.AllScreens
            ' The union grows SB to cover every monitor's working area, including gaps between
            ' monitors that are not lined up.
            SB = Rectangle.Union(SB, scr.WorkingArea)
        Next scr
    End Sub
    ' --------------------------------------------------------------------------------------------------------------------
    Private Sub EnsureFormVisible(ByVal frm As Form)
        With frm
            ' The size is first limited to the combined area and then raised to at least 32 by 24
            ' pixels, so the minimum wins when the area is smaller.
            .Width() = Math.Min(.Width(), SB.Width())
            .Height() = Math.Min(.Height(), SB.Height())
            .Width() = Math.Max(.Width(), 32)
            .Height() = Math.Max(.Height(), 24)

            ' The left edge stays at least 50 pixels inside the right border, and the top at least
            ' 100 pixels above the bottom.
            .Left = Math.Min(.Left(), SB.Right - 50)
            .Top = Math.Min(.Top(), SB.Bottom - 100)
            ' At least 150 pixels of the form stay to the right of the left border. With SB.Left
            ' at 0 and a form 800 wide placed at -900, Left becomes -650 and the right edge sits
            ' at 150. The top may rise at most 10 pixels above the area.
            .Left = Math.Max(.Left(), SB.Left + 150 - .Width)
            .Top = Math.Max(.Top(), SB.Top - 10)
        End With
    End Sub

    ' -----------------------------------------------------------------------------------------------
    Friend Function GetFormRectangle(ByVal frm As Form) As Rectangle
        If frm.WindowState() = FormWindowState.Normal Then
            Return frm.Bounds()
        Else
            ' For a maximized or minimized form this returns the normal-state bounds, so the saved
            ' size is the one restored on the next start.
            Return frm.RestoreBounds()
        End If
    End Function

    '=================================================================
    ' Math Conversions and compositions
    '=================================================================
    ' ------------------------------------------------ String + Value
    Private Function TabString(ByVal Name As String, Optional ByVal Value As Double = Double.NaN, Optional ByVal fmt As String = "") As String
        ' Pads after the name so the values line up at column 22 or beyond. "Form1_Top" has 9
        ' characters and gets 13 spaces after the '='. The NaN default returns the bare name.
        Dim n As Integer = Math.Max(0, 22 - Name.Length)
        If Double.IsNaN(Value) Then Return Name
        Return Name & "=" & StrDup(n, " ") & Value.ToString(fmt)
    End Function
    ' ------------------------------------------------ String + Boolean
    Private Function TabString(ByVal Name As String, ByVal Value As Boolean) As String
        Dim n As Integer = Math.Max(0, 22 - Name.Length)
        Return Name & "=" & StrDup(n, " ") & Value.ToString
    End Function
    ' ------------------------------------------------ String + String
    Private Function TabString(ByVal Name As String, ByVal Value As String) As String
        Dim n As Integer = Math.Max(0, 22 - Name.Length)
        Return Name & "=" & StrDup(n, " ") & Value
    End Function

    ' -----------------------------------
    ' Coversion String to Double
    Private Function Val_Double(ByVal l As String) As Double
        Return Val(l.Replace(",", "."))
    End Function
    Private Function Val_Int(ByVal l As String) As Integer
        Return CInt(Val(l))
    End Function

    ' -----------------------------------
    ' Extract Param Name
    Private Function ExtractParamName(ByRef s As String) As String
        ' The line is split at the first '=' only, so a value that holds '=' keeps it. Both halves
        ' are trimmed, which removes leading and trailing spaces from stored text. A line without
        ' '=' becomes the name and leaves s empty.
        Dim p As Integer = InStr(s, "=")
        If p > 0 Then
            ExtractParamName = Trim(Left(s, p - 1))
            s = Trim(Mid(s, p + 1))
        Else
            ExtractParamName = Trim(s)
            s = ""
        End If
    End Function

    '=================================================================
    ' Get main Assembly Name
    '=================================================================
    Private Function AssemblyName() As String
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
    End Function

    '=================================================================
    ' Save INI  INI
    '=================================================================
    Friend Sub Save_INI()
        ' The file is named after the assembly and placed in the startup folder, the same path
        ' Load_INI reads.
        Dim s As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"
        Dim f As IO.StreamWriter = Nothing
        ' --------------------------------------------------------------
        Try
            ' CreateText overwrites any earlier file. Any failure during writing is caught, and
            ' the lines written before it stay in the file.
            f = IO.File.CreateText(s)
            f.WriteLine(" Program Params")
            f.WriteLine("===========================================")
            ' --------------------------------------------------------
            With GetFormRectangle(Form1)
                f.WriteLine(TabString("Form1_Top", .Top))
                f.WriteLine(TabString("Form1_Left", .Left))
                f.WriteLine(TabString("Form1_Width", .Width))
                f.WriteLine(TabString("Form1_Height", .Height))
            End With
            ' WindowState is written as a number through the Double overload, and Load_INI turns
            ' it back with Val.
            f.WriteLine(TabString("Form1_WindowState", CDbl(Form1.WindowState)))
            f.WriteLine(TabString("AprLogType", Form1.AprLogType))
            f.WriteLine(TabString("GoogleMapType", Form1.GoogleMapType))
            f.WriteLine(TabString("AprType", Form1.txt_AprType.Text))
            f.WriteLine(TabString("AprFrame", Form1.txt_AprFrame.Text))
            f.WriteLine(TabString("PilotName", Form1.txt_PilotName.Text))
            f.WriteLine(TabString("Annotations", Form1.txt_Annotations.Text))
            f.WriteLine(TabString("MissionType", Form1.txt_MissionType.Text))
        Catch
        End Try
        ' Closing runs in its own Try because f is still Nothing when the file could not be
        ' created.
        Try : f.Close() : Catch : End Try
    End Sub

    '=================================================================
    ' Load INI
    '=================================================================
    Friend Sub Load_INI()
        ' -------------------------------------
        On Error Resume Next
        ' -------------------------------------
        Dim FileName As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"
        ' With no file, the current settings stay and the form is still clamped below.
        If My.Computer.FileSystem.FileExists(FileName) Then
            Dim s As String
            Dim f As IO.StreamReader = IO.File.OpenText(FileName)
            Do Until f.EndOfStream
                s = f.ReadLine()
                ' Header and separator lines match no case and are skipped. Under Resume Next, a
                ' line that fails to convert is skipped as well.
                Select Case ExtractParamName(s)
                    '----------------------------------------------------------------------- Form settings
                    Case "Form1_Top" : Form1.Top = CInt(Val(s))
                    Case "Form1_Left" : Form1.Left = CInt(Val(s))
                    Case "Form1_Width" : Form1.Width = CInt(Val(s))
                    Case "Form1_Height" : Form1.Height = CInt(Val(s))
                    Case "Form1_WindowState" : Form1.WindowState = CInt(Val(s))
                    Case "AprLogType" : Form1.AprLogType = s
                    Case "GoogleMapType" : Form1.GoogleMapType = s
                    Case "AprType" : Form1.txt_AprType.Text = s
                    Case "AprFrame" : Form1.txt_AprFrame.Text = s
                    Case "PilotName" : Form1.txt_PilotName.Text = s
                    Case "Annotations" : Form1.txt_Annotations.Text = s
                    Case "MissionType" : Form1.txt_MissionType.Text = s
                End Select
            Loop
            f.Close()
        End If
        ' Runs after all the lines are read, so the stored position and size are checked against
        ' the current screens.
        LimitFormPosition(Form1)
    End Sub

End Module

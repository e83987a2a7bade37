''' <summary>
''' Formats decimal-degree coordinates as rounded degrees, minutes and seconds with a hemisphere
''' letter, and turns degree, minute and second values back into signed decimal degrees. The Double
''' overload converts to Decimal, so convert works in decimal arithmetic. The sign is dropped there
''' and kept only as the letter.
''' </summary>
Module Module_LatitudeLongitude

    Friend Function ConvertLatLong(ByVal latitude As Double, ByVal longitude As Double) As String
        Return ConvertLatLong(CDec(latitude), CDec(longitude))
    End Function
    Friend Function ConvertLatLong(ByVal latitude As Decimal, ByVal longitude As Decimal) As String
        Return ConvertLatitude(latitude) & " " & ConvertLongitude(longitude)
    End Function
    Friend Function ConvertLatitude(ByVal n As Decimal) As String
        ' Zero and positive values get N, and the longitude below treats them the same way with E.
        Return convert(n) & If(n >= 0, "N", "S")
    End Function
    Friend Function ConvertLongitude(ByVal n As Decimal) As String
        Return convert(n) & If(n >= 0, "E", "W")
    End Function

    Private Function convert(ByVal d As Decimal) As String
        ' Half a second (1/7200 degree) is added so that the floors below round to the nearest
        ' second and carry 60 seconds into the minutes and degrees.
        d = Math.Abs(d) + 1D / 7200
        Dim dd As Integer = CInt(Math.Floor(d))
        ' Example: 45.5 becomes 45.500139 and gives "45°". Its fraction times 60 is 30.0083 and
        ' gives "30'". That fraction times 60 is 0.5 and gives "00"". The latitude text is
        ' 45°30'00"N.
        Dim s As String = dd.ToString("00") & "°"
        d = d - dd
        '--
        d = d * 60
        dd = CInt(Math.Floor(d))
        s &= dd.ToString("00") & "'"
        '--
        d = d - dd
        d = d * 60
        dd = CInt(Math.Floor(d))
        s &= dd.ToString("00") & """"

        Return s
    End Function

    ' ================================================================================================
    '  DMS to double values
    ' ================================================================================================
    Friend Function DMS_To_Double(ByVal nswe As String, ByVal deg As UInteger, ByVal min As Double, ByVal sec As Double) As Double
        Dim sign As Integer
        Select Case nswe.ToUpper
            Case "S", "W"
                sign = -1
            Case Else
                sign = 1
        End Select
        ' Any letter other than S or W, in either case, gives a positive result. For example "s",
        ' 45, 30, 0 returns -45.5.
        Return sign * (deg + (min * 60 + sec) / 3600)
    End Function

End Module

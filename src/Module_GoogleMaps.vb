''' <summary>
''' Opens a coordinate in decimal degrees in the web map service, in a browser started as a separate
''' process. The map-type label picks a marker view or a centred view at a fixed range. The mode
''' suffix is kept for the Earth labels and cleared for the Map labels.
''' </summary>
Module Module_GoogleMaps

    Friend Sub OpenGoogleMap(ByVal latitude As Double, ByVal longitude As Double, ByVal GoogleMapType As String)
        Dim prefix As String = "https://www.google.com/maps/"
        Dim marker As String = "place/"
        ' Formatted with the invariant culture from Module_SaveLoad, so a point marks the decimals
        ' and the comma only separates latitude from longitude.
        Dim coord As String = latitude.ToString(GCI) & "," & longitude.ToString(GCI)
        Dim range As String = ""
        Dim mode As String = "/data=!3m1!1e3"

        Select Case GoogleMapType
            Case "Earth with marker"
            Case "Earth 500m"
                prefix &= "@"
                marker = ""
                range = ",500m"
            Case "Earth 200m"
                prefix &= "@"
                marker = ""
                range = ",200m"
            Case "Earth 100m"
                prefix &= "@"
                marker = ""
                range = ",100m"
            Case "Earth 50m"
                prefix &= "@"
                marker = ""
                range = ",50m"
            Case "Map with marker"
                mode = ""
            Case "Map 500m"
                prefix &= "@"
                marker = ""
                range = ",500m"
                mode = ""
            Case "Map 200m"
                prefix &= "@"
                marker = ""
                range = ",200m"
                mode = ""
            Case "Map 100m"
                prefix &= "@"
                marker = ""
                range = ",100m"
                mode = ""
            Case "Map 50m"
                prefix &= "@"
                marker = ""
                range = ",50m"
                mode = ""
            ' A label not listed here opens nothing.
            Case Else
                Exit Sub
        End Select
        ' For "Map 200m" at 45.5, 9.2, the text appended to the base prefix is "@45.5,9.2,200m".
        Process.Start("chrome.exe", prefix & marker & coord & range & mode)
    End Sub

End Module

''' <summary>
''' One picture's tags for the GeoTagger (frmGErender), read and written with ExifTool (see
''' EXIFmodGeotag). params holds each tag as a title and its text (info):
'''  0 make, 1 model, 2 date taken "yyyy/MM/dd HH:mm:ss" (the file's date when the picture has none),
'''  3 GPS version, 4 GPS map datum, 5 GPS altitude reference (0 above, 1 below sea level),
'''  6 N/S, 7 latitude text, 8 E/W, 9 longitude text (getStringFromGeo; "0" when the picture has no
'''  position), 10 altitude in metres ("0" when none), 11 GPS time stamp, 12 GPS date stamp,
'''  13 width, 14 height, 15 pin icon index (32 unless the picture carries one), 16 image title.
''' changed marks tags still to be saved; clear marks a picture whose tags were cleared.
''' </summary>
Public Class EXIFgps_info

    Public Class paramInfo
        Public title As String
        Public info As String

        Public Sub New(ByVal title As String, ByVal info As String)
            Me.title = title
            Me.info = info
        End Sub
    End Class

    Public params() As paramInfo
    Public changed As Boolean = False
    Public clear As Boolean = False
    Private fileName As String = ""

    ' ExifTool's tag names, slot for slot with params (15 is the icon tag from the config file).
    Private Shared ReadOnly tagNames() As String = {"Make", "Model", "DateTimeOriginal", "GPSVersionID", "GPSMapDatum", _
        "GPSAltitudeRef", "GPSLatitudeRef", "GPSLatitude", "GPSLongitudeRef", "GPSLongitude", "GPSAltitude", _
        "GPSTimeStamp", "GPSDateStamp", "ImageWidth", "ImageHeight", "IconIndex", "ImageDescription"}

    Public Sub New()
        params = New paramInfo() { _
            New paramInfo("Manufacturer", ""), _
            New paramInfo("Camera type", ""), _
            New paramInfo("Date taken", ""), _
            New paramInfo("GPS version", ""), _
            New paramInfo("GPS map datum", ""), _
            New paramInfo("GPS altitude reference", ""), _
            New paramInfo("Latitude reference", ""), _
            New paramInfo("Latitude", "0"), _
            New paramInfo("Longitude reference", ""), _
            New paramInfo("Longitude", "0"), _
            New paramInfo("Altitude", "0"), _
            New paramInfo("GPS time stamp", ""), _
            New paramInfo("GPS date stamp", ""), _
            New paramInfo("Width", ""), _
            New paramInfo("Height", ""), _
            New paramInfo("Icon index", "32"), _
            New paramInfo("Image title", "")}
    End Sub

    ''' <summary>Reads the picture's tags into params (numbers as ExifTool gives them with -n).</summary>
    Public Sub getFileInfo(ByVal path As String)
        Dim args As New List(Of String)
        Dim values As New Dictionary(Of String, String)
        Dim i As Integer
        Dim v As String = ""

        fileName = path
        args.Add("-S")
        args.Add("-n")
        For Each tagName As String In tagNames
            args.Add("-" & tagName)
        Next
        args.Add("-FileModifyDate")
        args.Add(path)
        ' Each line is "Tag: value".
        For Each line As String In runExifTool(args).Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
            i = line.IndexOf(": ")
            If i > 0 Then values(line.Substring(0, i)) = line.Substring(i + 2).Trim
        Next

        ' Slots 6 to 10 (the position and altitude) are filled below.
        For i = 0 To tagNames.Length - 1
            If (i < 6 Or i > 10) AndAlso values.TryGetValue(tagNames(i), v) AndAlso v <> "" Then params(i).info = v
        Next
        ' "2024:03:05 10:11:12" becomes "2024/03/05 10:11:12".
        If params(2).info = "" AndAlso values.TryGetValue("FileModifyDate", v) Then params(2).info = v
        If params(2).info.Length >= 19 Then
            params(2).info = params(2).info.Substring(0, 10).Replace(":", "/") & params(2).info.Substring(10, 9)
        End If
        ' With -n ExifTool gives the signed position and altitude.
        If values.ContainsKey("GPSLatitude") And values.ContainsKey("GPSLongitude") Then
            params(7).info = getStringFromGeo(Val(values("GPSLatitude")), False)
            params(6).info = If(Val(values("GPSLatitude")) < 0, "S", "N")
            params(9).info = getStringFromGeo(Val(values("GPSLongitude")), True)
            params(8).info = If(Val(values("GPSLongitude")) < 0, "W", "E")
        End If
        If values.ContainsKey("GPSAltitude") Then params(10).info = Format(Val(values("GPSAltitude")), "####0.0")
        changed = False
        clear = False
    End Sub

    ''' <summary>
    ''' Writes the position, altitude, title and icon back into the picture. A picture without a
    ''' position (latitude or longitude text of 3 characters or fewer, e.g. the "0" of a cleared one)
    ''' has its GPS tags removed; a cleared one also loses its title. ExifTool keeps the file as it
    ''' was in "&lt;name&gt;_original".
    ''' </summary>
    Public Sub saveFileInfo()
        Dim args As New List(Of String)
        Dim lat, lon, alt As Double

        args.Add("-n")
        If params(7).info.Length > 3 And params(9).info.Length > 3 Then
            lat = getGeoFromString(params(7).info)
            lon = getGeoFromString(params(9).info)
            alt = CDbl(params(10).info)
            args.Add("-GPSLatitude=" & Math.Abs(lat).ToString(Globalization.CultureInfo.InvariantCulture))
            args.Add("-GPSLatitudeRef=" & If(lat < 0, "S", "N"))
            args.Add("-GPSLongitude=" & Math.Abs(lon).ToString(Globalization.CultureInfo.InvariantCulture))
            args.Add("-GPSLongitudeRef=" & If(lon < 0, "W", "E"))
            args.Add("-GPSAltitude=" & Math.Abs(alt).ToString(Globalization.CultureInfo.InvariantCulture))
            args.Add("-GPSAltitudeRef=" & If(alt < 0, "1", "0"))
            args.Add("-GPSMapDatum=WGS-84")
        Else
            args.Add("-GPS:all=")
        End If
        If clear Then
            args.Add("-ImageDescription=")
            args.Add("-XMP-valrera:IconIndex=")
        Else
            If params(16).info <> "" Then args.Add("-ImageDescription=" & params(16).info)
            args.Add("-XMP-valrera:IconIndex=" & params(15).info)
        End If
        args.Add(fileName)
        runExifTool(args)
        changed = False
        clear = False
    End Sub

    ''' <summary>The picture as a bitmap, read without keeping the file open (so it can be saved to).</summary>
    Public Function GetImage(ByVal path As String) As Bitmap
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Using img As Image = Image.FromStream(fs)
                Return New Bitmap(img)
            End Using
        End Using
    End Function
End Class

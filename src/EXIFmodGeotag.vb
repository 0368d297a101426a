Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Geotagging helpers: the text form of a latitude or longitude used in EXIFgps_info.params (7 and 9)
''' and the calls to ExifTool, which reads and writes the pictures' EXIF/XMP tags (GDI+ under Mono
''' cannot write property items back into a JPEG). ExifTool is the program "exiftool" on the path
''' (Debian: libimage-exiftool-perl); it runs with a .ExifTool_config in the temp folder that adds the
''' XMP-valrera:IconIndex tag for the picture's pin icon, and it keeps the untouched picture as
''' "&lt;name&gt;_original", which frmGErender turns into a .bak file.
''' </summary>
Module EXIFmodGeotag

    Friend Const exifToolProgram As String = "exiftool"

    ''' <summary>
    ''' The text of an angle in degrees, minutes and seconds with its hemisphere letter, as ExifTool
    ''' prints it: getStringFromGeo(51.5, False) = "51 deg 30' 0.00"" N" and
    ''' getStringFromGeo(-0.25, True) = "0 deg 15' 0.00"" W".
    ''' </summary>
    Friend Function getStringFromGeo(ByVal angle As Double, ByVal isLongitude As Boolean) As String
        Dim hemisphere As String
        ' Whole hundredths of a second, so rounding carries into the minutes and degrees.
        Dim hundredths As Long = CLng(Math.Round(Math.Abs(angle) * 360000.0))
        Dim deg As Long = hundredths \ 360000
        Dim min As Long = (hundredths Mod 360000) \ 6000
        Dim sec As Double = (hundredths Mod 6000) / 100.0

        If isLongitude Then
            hemisphere = If(angle < 0, "W", "E")
        Else
            hemisphere = If(angle < 0, "S", "N")
        End If
        Return String.Format("{0} deg {1}' {2}"" {3}", deg, min, sec.ToString("0.00", Globalization.CultureInfo.InvariantCulture), hemisphere)
    End Function

    ''' <summary>
    ''' The signed angle in degrees from text such as "51 deg 30' 0.00"" N", "0 deg 15' 0.00"" W",
    ''' "-0.25" or "0": up to three numbers (degrees, minutes, seconds); S, W or a leading minus make
    ''' it negative. Text with no number gives 0.
    ''' </summary>
    Friend Function getGeoFromString(ByVal text As String) As Double
        Dim value As Double = 0
        Dim scale As Double = 1
        Dim t As String = text.Trim.ToUpper

        For Each m As Match In Regex.Matches(t, "\d+(?:[.,]\d+)?")
            value += Val(m.Value.Replace(",", ".")) / scale
            scale *= 60
            If scale > 3600 Then Exit For
        Next
        If t.StartsWith("-") OrElse t.EndsWith("S") OrElse t.EndsWith("W") Then value = -value
        Return value
    End Function

    ''' <summary>
    ''' Runs ExifTool with the given arguments (handed over in an argument file, one a line, UTF-8) and
    ''' returns what it prints. A failure (exit code not 0) throws with ExifTool's error text.
    ''' </summary>
    Friend Function runExifTool(ByVal args As List(Of String)) As String
        Dim temp As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim configFile As String = IO.Path.Combine(temp, ".ExifTool_config")
        Dim argFile As String = IO.Path.Combine(temp, "exif_args.txt")
        Dim psi As New ProcessStartInfo
        Dim output, errors As String

        If Not IO.File.Exists(configFile) Then
            IO.File.WriteAllText(configFile, _
                "%Image::ExifTool::UserDefined = (" & vbLf & _
                "    'Image::ExifTool::XMP::Main' => {" & vbLf & _
                "        valrera => { SubDirectory => { TagTable => 'Image::ExifTool::UserDefined::valrera' } }," & vbLf & _
                "    }," & vbLf & _
                ");" & vbLf & _
                "%Image::ExifTool::UserDefined::valrera = (" & vbLf & _
                "    GROUPS => { 0 => 'XMP', 1 => 'XMP-valrera', 2 => 'Image' }," & vbLf & _
                "    NAMESPACE => { 'valrera' => 'http://www.vendor.example/valrera/1.0/' }," & vbLf & _
                "    WRITABLE => 'string'," & vbLf & _
                "    IconIndex => { }," & vbLf & _
                ");" & vbLf & _
                "1;" & vbLf)
        End If
        IO.File.WriteAllText(argFile, String.Join(vbLf, args.ToArray) & vbLf, New UTF8Encoding(False))

        psi.FileName = exifToolProgram
        psi.Arguments = String.Format("-config ""{0}"" -@ ""{1}""", configFile, argFile)
        psi.UseShellExecute = False
        psi.CreateNoWindow = True
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.StandardOutputEncoding = Encoding.UTF8
        Using p As Process = Process.Start(psi)
            output = p.StandardOutput.ReadToEnd
            errors = p.StandardError.ReadToEnd
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("ExifTool: " & errors.Trim)
        End Using
        IO.File.Delete(argFile)
        Return output
    End Function
End Module

''' <summary>
''' Packs the displayed routes of an analysis form into a KMZ archive for Google Earth.
''' createPointsKMZ writes six resource icons to the temp folder and adds them to the zip. It then
''' calls KMZpoints, which builds one KML text in a StringBuilder and writes it to a temp file that
''' goes into the zip root before saving. KMZpoints emits, in order, a prolog with filled-in
''' placeholders, one line through every displayed route, two folders of per-point placemarks, a
''' track split into speed-coloured segments, and distance posts. mAnalyse must be set before
''' createPointsKMZ runs, since every section reads it or its routeCollection. kmSelected and
''' filteredSelected are written per route by KMZpoints and read by the speed and altitude helpers,
''' while fNames holds the temp files deleted once the zip is finished or abandoned.
''' </summary>
Public Class classGBF2KMZpoints
    ''' <summary>
    ''' Supplies the record count, total distance and unit menu used for the prolog and section
    ''' names; the per-route sections read each displayed form in its routeCollection.
    ''' </summary>
    Friend mAnalyse As frmAnalyse

    ''' <summary>
    ''' Paths of temp files written for the archive; createPointsKMZ clears it at the start and
    ''' deletes each entry after the zip is saved or abandoned.
    ''' </summary>
    Private fNames As New Collection
    ''' <summary>
    ''' Unit choice of the route being written; it is set from that route's km menu in the point
    ''' loops and read by convertSpeed, correctSpeed and getAlt, so those must run after it is set.
    ''' </summary>
    Private kmSelected As Boolean
    ''' <summary>
    ''' Filter choice passed to getSpeed; like kmSelected, it is set per route before any speed for
    ''' that route is read.
    ''' </summary>
    Private filteredSelected As Boolean

    ''' <summary>
    ''' Saves the bitmap as iconName.png in the temp folder, adds that file under the archive's
    ''' icons folder, and records the path for later deletion.
    ''' </summary>
    Private Sub addToZip(ByRef zip As Ionic.Utils.Zip.ZipFile, ByRef icon As Bitmap, ByVal iconName As String)
        Dim fn As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & iconName & ".png"

        icon.Save(fn.Replace("\", IO.Path.DirectorySeparatorChar), Imaging.ImageFormat.Png)
        zip.AddFile(fn, "icons")
        fNames.Add(fn)
    End Sub


    ''' <summary>
    ''' Returns the path of the written KMZ, or an empty string on any failure; zipFN is ByRef, so
    ''' the caller's variable receives the same value, including the default path when it was passed
    ''' empty.
    ''' </summary>
    Friend Function createPointsKMZ(ByRef zipFN As String) As String
        Try
            Dim fn As String
            Dim title As String

            ' Cleared so the deletion loops only remove files created by this call.
            fNames.Clear()
            If zipFN = "" Then zipFN = My.Computer.FileSystem.SpecialDirectories.Temp & "\GEroute.kmz"
            ' Any existing archive at the target path is removed first, so the new zip starts
            ' empty.
            If My.Computer.FileSystem.FileExists(zipFN) Then My.Computer.FileSystem.DeleteFile(zipFN)
            Dim zip As New Ionic.Utils.Zip.ZipFile(zipFN)


            ' Icons are written before the KML; if KMZpoints then fails, the failure branch still
            ' finds them in fNames and deletes them.
            addToZip(zip, My.Resources.GESPDBAR, "GESPDBAR")
            addToZip(zip, My.Resources.highlight, "highlight")
            addToZip(zip, My.Resources.track_end, "track_end")
            addToZip(zip, My.Resources.track_point, "track_point")
            addToZip(zip, My.Resources.track_start, "track_start")
            addToZip(zip, My.Resources.icon56, "icon56")


            ' Fixed temp path for the KML; KMZpoints derives the document's name placeholder from
            ' it.
            fn = My.Computer.FileSystem.SpecialDirectories.Temp & "\ValreRaRoute.kml"
            title = "GBF to KMZ points"
            ' On a False result the zip is disposed without Save, the icon PNGs are deleted and an
            ' empty path is returned; the KML is not yet in fNames at this point.
            If Not KMZpoints(fn, title) Then
                zip.Dispose()
                For Each fn In fNames
                    My.Computer.FileSystem.DeleteFile(fn)
                Next
                zipFN = ""
                Return zipFN
            End If

            ' An empty directory name places the KML at the archive root, beside the icons folder.
            zip.AddFile(fn, "")
            fNames.Add(fn)

            zip.Save()
            zip.Dispose()

            ' Temp files are deleted only after Save and Dispose, once the archive has been
            ' written.
            For Each fn In fNames
                My.Computer.FileSystem.DeleteFile(fn)

            Next

        Catch ex As Exception
            ' Any exception, including one raised during the deletions, yields an empty result
            ' path.
            publics.HandleException("classGBF2KMZpoints", ex)
            zipFN = ""
        End Try
        Return zipFN
    End Function

    ''' <summary>
    ''' Treats getSpeed's value as km/h and, for mph, divides it by 1.609344 and rounds to a whole
    ''' number; for example, 100 gives "100 km/h" or "62 mph".
    ''' </summary>
    Private Function convertSpeed(ByVal an As frmAnalyse, ByVal x As Integer) As String
        If kmSelected = True Then
            Return String.Format("{0:#,##0} km/h", getSpeed(filteredSelected, an, x))
        Else
            Return String.Format("{0:#,##0} mph", (getSpeed(filteredSelected, an, x) / 1.609344))
        End If
    End Function

    ''' <summary>
    ''' Both branches return the unconverted getSpeed value, so the speed-band thresholds in the
    ''' speed track apply to that value whichever unit is selected.
    ''' </summary>
    Private Function correctSpeed(ByVal an As frmAnalyse, ByVal x As Integer) As Single
        If kmSelected = True Then
            Return getSpeed(filteredSelected, an, x)
        Else
            Return getSpeed(filteredSelected, an, x)
        End If
    End Function

    ''' <summary>
    ''' Altitude is taken as metres, and the imperial branch multiplies by 3.28084, so 100 gives
    ''' "100.0 m" or "328.1 ft"; grouping and decimal marks follow the en-GB culture that KMZpoints
    ''' sets.
    ''' </summary>
    Private Function getAlt(ByVal altitude As Single) As String
        If kmSelected = True Then
            Return Format(altitude, "#,##0.0 m")
        Else
            Return Format((altitude * 3.28084F), "##,##0.0 ft")
        End If
    End Function

    ''' <summary>
    ''' Builds the whole KML document in memory and writes it to fn in one go; it returns True, or
    ''' False once any exception has been handled, which makes createPointsKMZ abandon the archive.
    ''' </summary>
    Private Function KMZpoints(ByVal fn As String, ByVal title As String) As Boolean

        ' Starts at 100 characters and may grow to 100,000,000; a larger document throws on append
        ' and ends in the False path.
        Dim track As New System.Text.StringBuilder(100, 100000000)
        Dim wr As IO.StreamWriter = Nothing
        Dim x As Integer
        Dim a As Integer
        Dim l As String
        Dim LL As String
        Dim ci As System.Globalization.CultureInfo = Nothing

        ' Seven line colours, one per speed band 0 to 6, written as eight hex digits into each
        ' segment's LineStyle.
        Dim colors() As Long = New Long() {4294901972, 4294903808, 4294955008, 4278255360, 4278255615, 4278213119, 4278190335}

        Try
            ci = System.Threading.Thread.CurrentThread.CurrentCulture
            ' en-GB forces "." as the decimal mark and "," for grouping in every Format and
            ' String.Format call below, which the KML coordinates rely on; the caller's culture is
            ' saved in ci and put back in Finally.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-GB")
            KMZpoints = True
            Dim sn As Integer = 1
            Dim totalSeconds As Integer = CInt((mAnalyse.localBinData(mAnalyse.localRecords - 1).dates - mAnalyse.localBinData(0).dates).TotalSeconds)
            ' The prolog resource holds the placeholders namenamename, DocumentName, xxxxxx,
            ' yyyyyy and zzzzzz that the following lines fill in.
            l = My.Resources.prelogKMZpoints
            ' Takes the file name without folder or extension, so "C:\Temp\ValreRaRoute.kml" gives
            ' "ValreRaRoute". A name with no "." gives a negative length and throws.
            l = l.Replace("namenamename", fn.Substring((fn.LastIndexOf("\") + 1), (fn.LastIndexOf(".") - fn.LastIndexOf("\")) - 1))
            ' The document name is the fixed prefix plus the current time in en-GB general format,
            ' day/month/year hours:minutes:seconds.
            l = l.Replace("DocumentName", String.Format("ValreRa_{0:G}", Now))
            ' Uses the record count of mAnalyse alone, not of all routes in the collection.
            l = l.Replace("xxxxxx", mAnalyse.localRecords)
            ' The span from the first to the last record of mAnalyse is split into parts, so
            ' 93,784 seconds gives "1:02:03:04 (d:hh:mm:ss)"; at least one record is needed,
            ' otherwise index -1 throws and the method returns False.
            l = l.Replace("yyyyyy", String.Format("{0}:{1,2:00}:{2,2:00}:{3,2:00} (d:hh:mm:ss)", (mAnalyse.localBinData(mAnalyse.localRecords - 1).dates - mAnalyse.localBinData(0).dates).Days, (mAnalyse.localBinData(mAnalyse.localRecords - 1).dates - mAnalyse.localBinData(0).dates).Hours, (mAnalyse.localBinData(mAnalyse.localRecords - 1).dates - mAnalyse.localBinData(0).dates).Minutes, (mAnalyse.localBinData(mAnalyse.localRecords - 1).dates - mAnalyse.localBinData(0).dates).Seconds))
            ' The distance unit follows mAnalyse's own km menu, so a total of 16.09344 gives
            ' "16.09Km" or "10.00M".
            If mAnalyse.mnuViewKm.Checked = True Then
                l = l.Replace("zzzzzz", String.Format("{0:##,##0.00}Km", mAnalyse.totalDistance))
            Else
                l = l.Replace("zzzzzz", String.Format("{0:##,##0.00}M", (mAnalyse.totalDistance / 1.609344)))
            End If
            ' Appended without a line break: the coordinate lines that follow continue the element
            ' the prolog leaves open, and the closing tags after the loop end it.
            track.Append(l)
            Dim y As Integer = 0
            ' Every displayed route's points go into the one coordinate list in collection order,
            ' as longitude,latitude with a fixed altitude of 1.0, so the routes draw as a single
            ' connected line.
            For Each an As frmAnalyse In mAnalyse.routeCollection
                If an.displayed = True Then
                    For x = 0 To (an.localRecords - 1)
                        LL = ("\t\t\t\t\t" & _
                        (Format(an.localBinData(x).longditude, "##0.000000000") & (","c & (Format(an.localBinData(x).latitude, "##0.000000000") & ",1.0".Replace("\t", vbTab)))))
                        track.AppendLine(LL)
                        y += 1
                    Next
                End If
            Next

            ' Replace is called on the StringBuilder, so it turns every literal "\t" pair in the
            ' whole buffer into a tab, including pairs left in lines appended earlier without
            ' their own Replace.
            track.AppendLine("\t\t\t\t</coordinates>").Replace("\t", vbTab)
            track.AppendLine("\t\t\t</LineString>").Replace("\t", vbTab)
            track.AppendLine("\t\t</Placemark>").Replace("\t", vbTab)
            track.AppendLine("\t</Folder>").Replace("\t", vbTab)
            y = 0

            track.AppendLine("\t<Folder>").Replace("\t", vbTab)
            track.AppendLine("\t\t<name>Track Point</name>").Replace("\t", vbTab)
            ' The BalloonStyle shows the placemark's name and description; the same block is
            ' repeated for the second point folder.
            track.AppendLine("\t\t\t<Style id=""Point"">" & vbCrLf & _
                        "\t\t\t\t<BalloonStyle>" & vbCrLf & _
                        "\t\t\t\t\t<text><b>$[name]</b><br/>$[description]</text>" & vbCrLf & _
                        "\t\t\t\t</BalloonStyle>" & vbCrLf & _
                        "\t\t\t</Style>").Replace("\t", vbTab)
            ' The first point folder holds one hidden placemark per point, named with its number
            ' and corrected date, with position, altitude and speed in the description.
            For Each an As frmAnalyse In mAnalyse.routeCollection
                If an.displayed = True Then
                    ' Set before any convertSpeed or getAlt call for this route, since both read
                    ' these fields.
                    filteredSelected = an.mnuViewFilter.Checked
                    kmSelected = an.mnuViewKm.Checked
                    For x = 0 To (an.localRecords - 1)
                        LL = ("\t\t\t" & "<Placemark>".Replace("\t", vbTab) & vbCrLf)
                        ' Point numbers restart at 1 for each route.
                        LL &= ("\t\t\t\t" & String.Format("<name>Point {0}.  {1:G}z</name>", x + 1, pSubs.correctedDate(an.localBinData(x).dates, an)).Replace("\t", vbTab) & vbCrLf)

                        ' The first and last points get the start and end style maps; a route with
                        ' a single record takes only the start branch.
                        If x = 0 Then
                            LL &= ("\t\t\t\t" & "<visibility>0</visibility>".Replace("\t", vbTab) & vbCrLf)
                            LL &= ((("\t\t\t\t" & String.Format("<description><![CDATA[Track Start Point:<br>Latitude={0:##0.0000000}&deg;<br/>Longitude={1:##0.0000000}&deg;<br/>Altitude={2}<br/>Speed={3}]]></description>", an.localBinData(x).latitude, an.localBinData(x).longditude, getAlt(an.localBinData(x).altitude), convertSpeed(an, x))).Replace("\t", vbTab)) & vbCrLf)
                            LL &= ("\t\t\t\t<styleUrl>#StyleMap_StartTrackPoint</styleUrl>".Replace("\t", vbTab) & vbCrLf)

                        ElseIf x = (an.localRecords - 1) Then
                            LL &= ("\t\t\t\t" & "<visibility>0</visibility>".Replace("\t", vbTab) & vbCrLf)
                            LL &= ((("\t\t\t\t" & String.Format("<description><![CDATA[Track End Point:<br>Latitude={0:##0.0000000}&deg;<br/>Longitude={1:##0.0000000}&deg;<br/>Altitude={2}<br/>Speed={3}]]></description>", an.localBinData(x).latitude, an.localBinData(x).longditude, getAlt(an.localBinData(x).altitude), convertSpeed(an, x))).Replace("\t", vbTab)) & vbCrLf)
                            LL &= ("\t\t\t\t<styleUrl>#StyleMap_EndTrackPoint</styleUrl>".Replace("\t", vbTab) & vbCrLf)
                        Else
                            LL &= ("\t\t\t\t" & "<visibility>0</visibility>".Replace("\t", vbTab) & vbCrLf)
                            LL &= (("\t\t\t\t" & String.Format("<description><![CDATA[Latitude={0:##0.0000000}&deg;<br/>Longitude={1:##0.0000000}&deg;<br/>Altitude={2}<br/>Speed={3}]]></description>", an.localBinData(x).latitude, an.localBinData(x).longditude, getAlt(an.localBinData(x).altitude), convertSpeed(an, x))).Replace("\t", vbTab) & vbCrLf)

                            LL &= ("\t\t\t\t<styleUrl>#StyleMap_TrackPoint</styleUrl>".Replace("\t", vbTab) & vbCrLf)
                        End If
                        LL &= ("\t\t\t\t" & "<Style>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "<LabelStyle>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t\t" & "<color>ffd355ba</color>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "</LabelStyle>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t" & "</Style>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t" & "<Point>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "<extrude>1</extrude>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "<tessellate>1</tessellate>".Replace("\t", vbTab) & vbCrLf)
                        ' Coordinates here are rounded to 7 decimals and carry the recorded
                        ' altitude, unlike the line track, which uses 9 decimals and a fixed 1.0.
                        LL &= ("\t\t\t\t\t" & String.Format("<coordinates>{0:##0.0000000},{1:##0.0000000},{2}</coordinates>", an.localBinData(x).longditude, an.localBinData(x).latitude, an.localBinData(x).altitude).Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t" & "</Point>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t" & "</Placemark>".Replace("\t", vbTab))
                        track.AppendLine(LL)
                        y += 1
                    Next
                End If
            Next

            track.AppendLine("\t</Folder>").Replace("\t", vbTab)

            y = 0
            track.AppendLine("\t<Folder>").Replace("\t", vbTab)
            track.AppendLine("\t\t<name>Track Point (No text)</name>").Replace("\t", vbTab)
            track.AppendLine("\t\t\t<Style id=""Point"">" & vbCrLf & _
                        "\t\t\t\t<BalloonStyle>" & vbCrLf & _
                        "\t\t\t\t\t<text><b>$[name]</b><br/>$[description]</text>" & vbCrLf & _
                        "\t\t\t\t</BalloonStyle>" & vbCrLf & _
                        "\t\t\t</Style>").Replace("\t", vbTab)

            ' The second point folder repeats the placemarks without a name element and adds the
            ' point number and date to the description.
            For Each an As frmAnalyse In mAnalyse.routeCollection
                If an.displayed = True Then

                    ' convertSpeed and getAlt read these fields, so they are set per route here too.
                    filteredSelected = an.mnuViewFilter.Checked
                    kmSelected = an.mnuViewKm.Checked
                    For x = 0 To (an.localRecords - 1)
                        LL = ("\t\t\t<Placemark>".Replace("\t", vbTab) & vbCrLf)
                        ' Here the start and end points are visible (1), while the middle points
                        ' stay hidden.
                        If x = 0 Then
                            LL &= ("\t\t\t\t<visibility>1</visibility>".Replace("\t", vbTab) & vbCrLf)
                            LL &= ((("\t\t\t\t" & String.Format("<description><![CDATA[Track Start Point:<br>Latitude={0:##0.0000000}&deg;<br/>Longitude={1:##0.0000000}&deg;<br/>Altitude={2}<br/>Speed={3}<br/>Point={4}<br/>Date={5:G}]]></description>", an.localBinData(x).latitude, an.localBinData(x).longditude, getAlt(an.localBinData(x).altitude), convertSpeed(an, x), x + 1, pSubs.correctedDate(an.localBinData(x).dates, an))).Replace("\t", vbTab)) & vbCrLf)
                            LL &= ("\t\t\t\t<styleUrl>#StyleMap_StartTrackPoint</styleUrl>".Replace("\t", vbTab) & vbCrLf)

                        ElseIf x = (an.localRecords - 1) Then
                            LL &= ("\t\t\t\t<visibility>1</visibility>".Replace("\t", vbTab) & vbCrLf)
                            LL &= ((("\t\t\t\t" & String.Format("<description><![CDATA[Track End Point:<br>Latitude={0:##0.0000000}&deg;<br/>Longitude={1:##0.0000000}&deg;<br/>Altitude={2}<br/>Speed={3}<br/>Point={4}<br/>Date={5:G}]]></description>", an.localBinData(x).latitude, an.localBinData(x).longditude, getAlt(an.localBinData(x).altitude), convertSpeed(an, x), x + 1, pSubs.correctedDate(an.localBinData(x).dates, an))).Replace("\t", vbTab)) & vbCrLf)
                            LL &= ("\t\t\t\t<styleUrl>#StyleMap_EndTrackPoint</styleUrl>".Replace("\t", vbTab) & vbCrLf)
                        Else
                            LL &= ("\t\t\t\t<visibility>0</visibility>".Replace("\t", vbTab) & vbCrLf)
                            LL &= (("\t\t\t\t" & String.Format("<description><![CDATA[Latitude={0:##0.0000000}&deg;<br/>Longitude={1:##0.0000000}&deg;<br/>Altitude={2}<br/>Speed={3}<br/>Point={4}<br/>Date={5:G}]]></description>", an.localBinData(x).latitude, an.localBinData(x).longditude, getAlt(an.localBinData(x).altitude), convertSpeed(an, x), x + 1, pSubs.correctedDate(an.localBinData(x).dates, an))).Replace("\t", vbTab) & vbCrLf)

                            LL &= ("\t\t\t\t<styleUrl>#StyleMap_TrackPoint</styleUrl>".Replace("\t", vbTab) & vbCrLf)
                        End If
                        LL &= ("\t\t\t\t" & "<Style>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "<LabelStyle>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t\t" & "<color>ffd355ba</color>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "</LabelStyle>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t" & "</Style>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t" & "<Point>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "<extrude>1</extrude>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & "<tessellate>1</tessellate>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t\t" & String.Format("<coordinates>{0:##0.0000000},{1:##0.0000000},{2}</coordinates>", an.localBinData(x).longditude, an.localBinData(x).latitude, an.localBinData(x).altitude).Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t\t" & "</Point>".Replace("\t", vbTab) & vbCrLf)
                        LL &= ("\t\t\t" & "</Placemark>".Replace("\t", vbTab))
                        track.AppendLine(LL)
                        y += 1
                    Next
                End If
            Next

            track.AppendLine("\t</Folder>").Replace("\t", vbTab)
            track.AppendLine("\t<Folder>").Replace("\t", vbTab)
            ' The folder name reflects mAnalyse's unit, while the bands below compare the raw
            ' correctSpeed value.
            If mAnalyse.mnuViewKm.Checked Then
                track.AppendLine("\t\t<name>Speed Track (Km/h)</name>").Replace("\t", vbTab)
            Else
                track.AppendLine("\t\t<name>Speed Track (mph)</name>").Replace("\t", vbTab)
            End If
            track.AppendLine("\t\t\t<visibility>0</visibility>").Replace("\t", vbTab)

            ' sf means a new segment placemark must be opened before the next coordinate, and c2
            ' is the colour of the open segment; neither resets between routes, so a segment may
            ' run on from one route into the next.
            Dim sf As Boolean = True
            Dim c2 As Long = colors(0)
            Dim c1 As Long
            For Each an As frmAnalyse In mAnalyse.routeCollection
                If an.displayed = True Then
                    ' Only the filter choice is updated here, because correctSpeed's result does
                    ' not depend on kmSelected.
                    filteredSelected = an.mnuViewFilter.Checked
                    For x = 0 To (an.localRecords - 1)
                        LL = ""
                        If sf = True Then
                            sf = False
                            LL &= "\t\t<Placemark>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t<visibility>0</visibility>".Replace("\t", vbTab)
                            LL &= String.Format("\t\t\t<name>Segment {0}</name>", sn).Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t<Style>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t\t<LineStyle>".Replace("\t", vbTab) & vbCrLf
                            ' X8 writes the colour as eight uppercase hex digits.
                            LL &= String.Format("\t\t\t\t\t<color>{0:X8}</color>", c2).Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t\t\t<colorMode>normal</colorMode>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t\t\t<width>5</width>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t\t</LineStyle>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t</Style>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t<LineString>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t\t<tessellate>1</tessellate>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t\t<coordinates>".Replace("\t", vbTab) & vbCrLf
                        End If
                        LL &= ("\t\t\t\t\t" & Format(an.localBinData(x).longditude, "##0.000000000") & (","c & (Format(an.localBinData(x).latitude, "##0.000000000") & ",1.0"))).Replace("\t", vbTab)
                        ' Each later test overrides the earlier one, so the band is the highest
                        ' threshold passed: a speed up to 20 gives colors(0), 85 gives colors(4),
                        ' and anything above 120 gives colors(6).
                        c1 = colors(0)
                        If correctSpeed(an, x) > 20 Then
                            c1 = colors(1)
                        End If
                        If correctSpeed(an, x) > 40 Then
                            c1 = colors(2)
                        End If
                        If correctSpeed(an, x) > 60 Then
                            c1 = colors(3)
                        End If
                        If correctSpeed(an, x) > 80 Then
                            c1 = colors(4)
                        End If
                        If correctSpeed(an, x) > 100 Then
                            c1 = colors(5)
                        End If
                        If correctSpeed(an, x) > 120 Then
                            c1 = colors(6)
                        End If
                        ' On a colour change the point stays as the last coordinate of the closing
                        ' segment, and x -= 1 makes the loop revisit it as the first coordinate of
                        ' the next segment, so segments join. For example, with speeds 10 then 30,
                        ' point 1 ends segment 1, is reprocessed with sf set, opens segment 2 in
                        ' colors(1), and now matches c2, so it is not closed again.
                        If c2 <> c1 Then
                            c2 = c1
                            sf = True
                            LL &= vbCrLf & "\t\t\t\t</coordinates>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t\t</LineString>".Replace("\t", vbTab) & vbCrLf
                            LL &= "\t\t</Placemark>".Replace("\t", vbTab)
                            sn += 1
                            x -= 1
                        End If
                        track.AppendLine(LL)
                        y += 1
                    Next
                End If
            Next
            ' Closes the segment left open by the last point; sf is still True here only if no
            ' point was written.
            If sf = False Then
                LL = "\t\t\t\t</coordinates>".Replace("\t", vbTab) & vbCrLf
                LL &= "\t\t\t</LineString>".Replace("\t", vbTab) & vbCrLf
                LL &= "\t\t</Placemark>".Replace("\t", vbTab)
                track.AppendLine(LL)
            End If
            track.AppendLine("\t\t</Folder>").Replace("\t", vbTab)

            track.AppendLine("\t<Folder>").Replace("\t", vbTab)
            track.AppendLine("\t\t<name>Journey Posts</name>").Replace("\t", vbTab)
            track.AppendLine("\t\t\t<visibility>0</visibility>").Replace("\t", vbTab)
            ' sn now counts whole distance units: a post is placed at the first point whose
            ' distanceSoFar divided by resize reaches sn, and then sn advances by one. It carries
            ' over between routes, so each number is posted once across all routes.
            sn = 0
            For Each an As frmAnalyse In mAnalyse.routeCollection
                If an.displayed = True Then
                    Dim unit As String
                    Dim resize As Double
                    ' A resize of 1.609344 turns distanceSoFar into miles, matching the division
                    ' used for the prolog distance.
                    If an.mnuViewKm.Checked Then
                        unit = "km"
                        resize = 1
                    Else
                        unit = "M"
                        resize = 1.609344
                    End If
                    For x = 0 To (an.localRecords - 1)
                        ' Only one post is placed per point: if a point jumps from 1.2 to 3.5
                        ' units, post 2 lands on it and post 3 waits for the next point at or
                        ' beyond 3.
                        If (an.localBinData(x).distanceSoFar / resize) >= sn Then
                            LL = (vbCrLf & "\t\t\t\t<Placemark>").Replace("\t", vbTab) & vbCrLf
                            LL &= ("\t\t\t\t\t" & String.Format("<name>{0} {1}</name>", sn, unit)).Replace("\t", vbTab) & vbCrLf
                            LL &= ("\t\t\t\t\t<visibility>0</visibility>").Replace("\t", vbTab) & vbCrLf
                            LL &= ("\t\t\t\t\t<Point>").Replace("\t", vbTab) & vbCrLf
                            LL &= ("\t\t\t\t\t\t" & String.Format("<coordinates>{0:##0.0000000},{1:##0.0000000},{2}</coordinates>", an.localBinData(x).longditude, an.localBinData(x).latitude, 1.0)).Replace("\t", vbTab) & vbCrLf
                            LL &= ("\t\t\t\t\t</Point>").Replace("\t", vbTab) & vbCrLf
                            LL &= ("\t\t\t\t</Placemark>").Replace("\t", vbTab)
                            ' Appended without a trailing line break, since each block starts with
                            ' its own CRLF.
                            track.Append(LL)
                            sn += 1
                        End If
                    Next
                End If
            Next
            ' These closing tags pair with the Folder, Document and kml elements opened in the
            ' prolog resource.
            track.AppendLine(vbCrLf & "\t\t\t</Folder>").Replace("\t", vbTab)
            track.AppendLine("\t\t</Document>").Replace("\t", vbTab)
            track.AppendLine("\t</Folder>").Replace("\t", vbTab)
            track.AppendLine("</kml>")
            ' StreamWriter(path) creates or overwrites fn and writes UTF-8.
            wr = New IO.StreamWriter(fn)
            wr.Write(track.ToString())
            wr.Close()

        Catch ex As Exception
            publics.HandleException("Class-gbf2KMZ - KMZpoints", ex)
            ' False tells createPointsKMZ to drop the archive and delete its temp icons.
            KMZpoints = False
        Finally
            ' Closes the writer if an exception came after it was opened; the culture is restored
            ' on every path.
            If wr IsNot Nothing Then wr.Close()
            If ci IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = ci
        End Try

    End Function


End Class

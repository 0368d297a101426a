' Builds KML placemarks for geotagged pictures, imports binary route files, and matches picture
' times against route fixes to assign coordinates, all driven by menu and toolbar handlers on this
' form. getMetaData writes a prelude into the caller's StringBuilder, then one Placemark per
' chosen picture row through addPictureInfo, then a closing Folder tag. Route import fills
' m_analyse and its routeCollection, which cmdGeocode_Click scans to set latitude, longitude and
' altitude in each picture's entry in picInfo. tsGEsaveToPicture_Click later writes back only the
' entries flagged as changed. Mouse and paint events on pbRoute are forwarded to m_analyse, which
' draws the route map.
Imports System.Text

Partial Public Class frmGErender
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selection modes compared against geocodeEnabled in getMetaData: disable writes nothing,
    ''' enabled writes only rows whose SelectItem cell equals 1, and enableAll writes every row.
    ''' </summary>
    Private Enum geocodeType As Int16
        disable = 0
        enabled = 1
        enableAll = 3
    End Enum

    ''' <summary>
    ''' Appends one KML Placemark for the picture in row idx, looked up in picInfo by its Path cell.
    ''' A row whose params(7) or params(9) text is three characters or shorter produces no output at
    ''' all, so pictures without coordinates are silently skipped.
    ''' </summary>
    Private Sub addPictureInfo(ByRef sb As StringBuilder, ByVal idx As Int16)
        Dim nm, longg, latt, nnn As String
        Dim fgi As EXIFgps_info
        Dim dlat, dlong As Double
        Dim strLoc As String = ""

        nm = CStr(dgvPictures.Rows(idx).Cells("Path").Value)
        fgi = picInfo(nm)
        If (fgi.params(7).info.Length > 3 And fgi.params(9).info.Length > 3) Then
            ' params(16) text, when present, is appended after the description inside the balloon
            ' text template below.
            If fgi.params(16).info <> "" Then strLoc = fgi.params(16).info
            longg = CStr(dgvPictures.Rows(idx).Cells("Title").Value)
            ' The image link always ends in ".jpg": "IMG_1.jpeg" and "a.JPG" become "IMG_1.jpg"
            ' and "a.jpg", because the check is case-sensitive and the text after the last dot is
            ' replaced.
            If longg.EndsWith(".jpg") = False Then longg = longg.Substring(0, longg.LastIndexOf(".")) & ".jpg"
            latt = fgi.params(7).info
            nnn = fgi.params(9).info
            ' Both coordinate strings are turned into decimal degrees by getGeoFromString before
            ' being formatted into the LookAt and Point elements.
            dlat = getGeoFromString(latt)
            dlong = getGeoFromString(nnn)
            sb.AppendLine("    <Placemark>")
            nm = CStr(dgvPictures.Rows(idx).Cells("Title").Value)
            ' The placemark name drops the last four characters of Title, which removes ".jpg" but
            ' leaves "IMG_1." for "IMG_1.jpeg".
            nm = nm.Substring(0, nm.Length - 4)
            sb.AppendLine("      <name>" & nm & "</name>")
            ' The image is embedded through a relative photo/ path inside CDATA, so the HTML
            ' markup is carried as text and not parsed as KML.
            sb.AppendLine("      <description><![CDATA[<img src=""photo/" & longg & """ />]]></description>")
            sb.AppendLine("      <Style>")
            sb.AppendLine("        <BalloonStyle>")
            sb.AppendLine("          <displayMode>default</displayMode>")
            ' $[name] and $[description] are KML balloon placeholders that the viewer replaces
            ' with this placemark's own name and description.
            sb.AppendLine(String.Format("          <text><b>$[name]</b><br/>$[description]{0}</text>", strLoc))
            sb.AppendLine("        </BalloonStyle>")
            sb.AppendLine("      </Style>")
            Dim v As Int16 = CShort(dgvPictures.Rows(idx).Cells("iconIndex").Value)
            Dim sc As Int16
            ' The style number is the 1-based position of the row's iconIndex value within iNames:
            ' with iNames = {4, 7, 2} and iconIndex 7 the loop exits on the second element, giving
            ' POI_2; a value not in iNames leaves nid at the count of iNames plus one.
            Dim nid As Int16 = 1
            For Each sc In iNames
                If sc = v Then
                    Exit For
                End If
                nid += 1
            Next
            nm = "      <styleUrl>#POI_" & nid & "</styleUrl>"
            sb.AppendLine(nm)
            sb.AppendLine("      <LookAt>")
            ' Format uses the current culture, so the decimal separator follows the machine's
            ' regional settings; 4.5 is written as "4.50000000" where the separator is a dot.
            sb.AppendLine("        <longitude>" & Format(dlong, "##0.00000000") & "</longitude>")
            sb.AppendLine("        <latitude>" & Format(dlat, "#0.00000000") & "</latitude>")
            ' The camera view sits 6000 metres from the point, tilted 45 degrees and facing north.
            sb.AppendLine("        <range>6000</range>")
            sb.AppendLine("        <tilt>45</tilt>")
            sb.AppendLine("        <heading>0</heading>")
            sb.AppendLine("      </LookAt>")
            sb.AppendLine("      <Point>")
            ' KML coordinates are ordered longitude, latitude, altitude; the altitude here is
            ' fixed at 0.0.
            sb.AppendLine("        <coordinates> " & Format(dlong, "##0.00000000") & "," & Format(dlat, "#0.00000000") & ",0.0</coordinates>")
            sb.AppendLine("      </Point>")
            sb.AppendLine("    </Placemark>")
        End If

    End Sub
    '==========================================================================
    Private Sub addEpilog(ByRef sb As StringBuilder)
        ' Closes a Folder element; getMetaData calls it only after addPrelude, so the two must
        ' stay paired.
        sb.AppendLine("  </Folder>")
    End Sub
    '==========================================================================
    Friend Function getMetaData(ByRef kmlsb As StringBuilder) As StringBuilder
        ' Fills the caller's builder and returns that same builder. ndx counts rows whose
        ' SelectItem cell is 1 in enabled mode and is simply set to 1 otherwise, so under
        ' enableAll even an empty grid gets a prelude and an epilog, while enabled mode with no
        ' selected row appends nothing.
        Dim i, ndx As Int16
        Try
            If geocodeEnabled = geocodeType.disable Then Exit Try
            If geocodeEnabled = geocodeType.enabled Then
                ndx = 0
                For i = 0 To dgvPictures.RowCount - 1
                    If dgvPictures.Rows(i).Cells("SelectItem").Value = 1 Then
                        ndx += 1
                    End If
                Next
            Else
                ndx = 1
            End If
            ' Exit Try jumps past all writing straight to the Return, leaving the builder
            ' untouched.
            If ndx <= 0 Then Exit Try
            addPrelude(kmlsb)
            For i = 0 To dgvPictures.RowCount - 1
                ' In enableAll mode every row is passed on; addPictureInfo still drops rows that
                ' lack coordinates.
                If geocodeEnabled = geocodeType.enableAll Or dgvPictures.Rows(i).Cells("SelectItem").Value = 1 Then
                    addPictureInfo(kmlsb, i)
                End If
            Next
            addEpilog(kmlsb)


        Catch ex As Exception
            ' The builder is returned even after an error, and may then hold a prelude without its
            ' closing tag.
            HandleException(Me.Name, ex)
        End Try
        Return kmlsb
    End Function
    '==========================================================================
    Private Sub CreateKMZforLocalDisplay()
        ' Writes a KML file for the current routes into the temp folder through multiKML, hands
        ' its whole text to the page's finishLoadKml script function, flies the view to it and
        ' deletes the file. The file is deleted only when writing succeeded; the cursor is reset
        ' in Finally on every path.
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim tempfn As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\GEroute.kml"
            ' Takes the text after the last backslash, so "...\GEroute.kml" gives "GEroute.kml"
            ' and, after the next line removes the extension, "GEroute".
            Dim name As String = tempfn.Substring(tempfn.LastIndexOf("\") + 1, tempfn.Length - tempfn.LastIndexOf("\") - 1)
            name = name.Remove(name.LastIndexOf("."), name.Length - name.LastIndexOf("."))
            allowSegments = False
            Dim nKML As multiKML = New multiKML(tempfn, name, m_analyse, mapSourceType.geoTagging, False)

            If (nKML.writeMultiKMLfile(Me) = True) Then

                Dim params(0) As Object
                ' The file is read back so the whole KML can be passed to the script as a single
                ' string argument.
                Dim sbkml As New StringBuilder(My.Computer.FileSystem.ReadAllText(tempfn))

                params(0) = sbkml.ToString
                invoke_javascript("finishLoadKml", params)

                Me.flyTo()
                System.Threading.Thread.Sleep(100)

                '- delete the temp file
                My.Computer.FileSystem.DeleteFile(tempfn)

            End If


        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    '==========================================================================
    Private Sub mnuImportRoute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportRoute.Click, tsGEaddRoute.Click

        ' Lets the user pick one or more .gbf route files and reads each into a frmAnalyse. A file
        ' is read into m_analyse itself while its routeCollection is empty; otherwise it goes into
        ' a new frmAnalyse that is added to that collection under a unique key. After the loop the
        ' map is shown either through the KML view when OnInternet is set or by repainting
        ' pbRoute.
        Dim myAnalyse As frmAnalyse
        Dim openFileDialog1 As New OpenFileDialog()
        Dim fName, fileName As String
        Dim kst, idx As Int16

        Try
            openFileDialog1.InitialDirectory = getPath()
            openFileDialog1.Filter = "ValreRa files|*.gbf"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.Title = "Open ValreRa Route file"
            openFileDialog1.Multiselect = True
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                'Get the path of specified file
                setPath(openFileDialog1.FileName)

                pbAction.Visible = True
                pbAction.Value = 0
                pbAction.Maximum = openFileDialog1.FileNames.Length
                lblAction.Text = "Importing Route files"
                lblAction.Visible = True
                lblAction.Refresh()
                Me.Cursor = Cursors.WaitCursor
                For Each fName In openFileDialog1.FileNames
                    If fName = "" Then Continue For
                    kst = fName.LastIndexOf(".")
                    ' Only names whose text after the last dot is GBF in any case are processed;
                    ' other files do not advance the progress bar.
                    If (fName.Substring(kst + 1).ToUpper = "GBF") Then

                        ' m_analyse is created on the first import and kept for later ones.
                        If m_analyse Is Nothing Then m_analyse = New frmAnalyse(Nothing)
                        If m_analyse.routeCollection.Count = 0 Then
                            myAnalyse = m_analyse
                        Else
                            myAnalyse = New frmAnalyse(Nothing)
                        End If

                        fileName = fName
                        ' The string argument becomes a one-character array, so this finds the
                        ' last backslash and the label shows the bare file name.
                        idx = fileName.LastIndexOfAny("\")
                        myAnalyse.lblfileName.Text = fileName.Substring(idx + 1)
                        If readBinFile(fName, myAnalyse) = True Then
                            myAnalyse.saveFileName = fileName
                            myAnalyse.invalidateAllMap(True)
                            myAnalyse.mnuView.Enabled = True
                            myAnalyse.mnuViewRoute.Enabled = True
                            myAnalyse.mnuViewVertical.Enabled = True
                            myAnalyse.mnuViewZoomIn.Enabled = True
                            myAnalyse.mnuViewKm.Enabled = True
                            myAnalyse.mnuFileExport.Enabled = True
                            myAnalyse.mnuFileExportGE.Enabled = True
                            ' The export commands on both forms are enabled only once a route has
                            ' been read successfully.
                            mnuFileExport.Enabled = True
                            mnuExportViewGEfile.Enabled = True
                            tsGEexportKMZ.Enabled = True
                            tsGEpictureExport.Enabled = True

                            ' Evaluates as (m_analyse Is myAnalyse) = False, so it is true only
                            ' when the route was read into a separate form.
                            If m_analyse Is myAnalyse = False Then
                                idx = 1
                                ' A route without an ID gets one built from the current time.
                                If (myAnalyse.MyID = "") Then myAnalyse.MyID = Format(Now, "yyMMdd-HH:mm:ss-dd/MM/yyyy")
                                ' A key already in use gets a numeric suffix: if "X" and "X-1"
                                ' exist, the loop stops at 2 and the new key is "X-2".
                                If (m_analyse.routeCollection.Contains(myAnalyse.MyID)) Then
                                    While (m_analyse.routeCollection.Contains(myAnalyse.MyID & "-" & idx))
                                        idx += 1
                                    End While
                                    myAnalyse.MyID += "-" & idx
                                End If
                                m_analyse.routeCollection.Add(myAnalyse, myAnalyse.MyID)
                            End If
                            myAnalyse.initialiseBinData(myAnalyse)
                        End If

                        pbAction.Value += 1
                        pbAction.Refresh()
                    End If
                Next
                ' - we have at least one route - set cursor to 0 
                m_analyse.initialiseBinData(m_analyse)

                ' OnInternet chooses between the script-driven KML view and the route map drawn
                ' locally into pbRoute.
                If (OnInternet) Then
                    CreateKMZforLocalDisplay()
                Else
                    Application.DoEvents()
                    Application.DoEvents()
                    invalidatePicMap(True)
                End If
                ' The analysis view becomes available once the dialog is confirmed, even if no
                ' file was read.
                mnuViewAnalyse.Enabled = True
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            pbAction.Visible = False
            lblAction.Visible = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    '==========================================================================
    Private Sub mnuViewAnalyse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewAnalyse.Click
        ' Shows m_analyse with its mnuFileExportGEarth and cmdGoogle commands disabled; before any
        ' import m_analyse is Nothing and the error goes to HandleException.
        Try
            m_analyse.mnuFileExportGEarth.Enabled = False

            m_analyse.cmdGoogle.Enabled = False
            m_analyse.Visible = True
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub
    '==========================================================================
    Sub analyseClosing() Handles m_analyse.screenHidden
        ' Runs when m_analyse raises screenHidden and refreshes the view by the same OnInternet
        ' choice as the import, resetting the map zoom to 1 on the local path.
        If (OnInternet) Then
            CreateKMZforLocalDisplay()
        Else
            m_analyse.zoom = 1
            invalidatePicMap(True)
        End If
    End Sub
    '==========================================================================
    Public Function ThumbnailCallback() As System.Drawing.Image.GetThumbnailImageAbort
        Return Nothing
    End Function
    '==========================================================================
    Private Sub mnuExportGEfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExport.Click, tsGEexportKMZ.Click
        ' Opens the save dialog in the last used folder and hands the chosen path to createKMZ;
        ' cancelling does nothing.
        sfd.InitialDirectory = getPath()
        If sfd.ShowDialog() = DialogResult.OK Then
            createKMZ(sfd.FileName)
        End If
    End Sub

    Private Sub cmdGeocode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGEgeoCode.Click, mnuFileGeocode.Click
        ' For each picture row this parses the date in params(2), shifts it by camAdjustSeconds
        ' and scans every route in m_analyse.routeCollection for the fix closest in time within
        ' maxDiff seconds. The winning fix's latitude, longitude and altitude are written into the
        ' picture's params and its row turns pink.
        Dim latitude, longditude As Double
        Dim altitude As Single
        Dim dateStr As String
        Dim ci As New Globalization.CultureInfo("en-US")
        Dim fName As String
        Dim i As Integer
        Dim pic As EXIFgps_info
        Dim candidate As Int64
        Dim myAnalyse As frmAnalyse
        Dim idx, inClock As Integer
        Dim diff As TimeSpan
        Dim d As DateTime
        Dim dateArray(), timeArray() As String
        Dim fnd As Boolean

        Try
            Me.Cursor = Cursors.WaitCursor
            pbAction.Visible = True
            pbAction.Value = 0
            pbAction.Maximum = dgvPictures.Rows.Count
            lblAction.Text = "Geocoding pictures"
            lblAction.Visible = True
            lblAction.Refresh()

            For i = 0 To dgvPictures.Rows.Count - 1
                ' candidate starts at Int64.MaxValue for each picture, so the first fix inside the
                ' window always wins; it is shared across routes, so the closest fix over all
                ' routes is kept.
                candidate = 9223372036854775807
                fName = CStr(dgvPictures.Rows(i).Cells("Path").Value)
                pic = DirectCast(picInfo(fName), EXIFgps_info)
                dateStr = pic.params(2).info.ToString

                ' The date is split on the space, the time on colons and the date on slashes:
                ' "2012/05/17 14:03:22" gives year 2012, month 5, day 17 and 14:03:22.
                dateArray = dateStr.Split(" ")
                timeArray = dateArray(1).Split(":")

                dateArray = dateArray(0).Split("/")
                ' A year outside 1991 to 2999 shows a message and ends the whole run; later rows
                ' are not geocoded, and Exit Sub also bypasses the hide and cursor-reset steps
                ' after End Try.
                If (dateArray(0)) > 1990 And (dateArray(0)) < 3000 Then
                    d = New Date(CInt(dateArray(0)), CInt(dateArray(1)), CInt(dateArray(2)), CInt(timeArray(0)), CInt(timeArray(1)), CInt(timeArray(2)))
                Else
                    MessageBox.Show("Error in date/time format. Should be ""yyyy.MM.dd HH:mm:ss""", "Date Format Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' With camAdjustSeconds = 60, a picture stamped 14:03:22 is matched against route
                ' time 14:02:22.
                d = d.AddSeconds(-camAdjustSeconds)

                ' Rows tagged by hand (LightBlue) keep their colour; others go back to white
                ' before matching.
                If dgvPictures.Rows(i).Cells("Title").Style.BackColor <> Color.LightBlue Then
                    dgvPictures.Rows(i).Cells("Title").Style.BackColor = Color.White
                End If
                fnd = False
                For Each myAnalyse In m_analyse.routeCollection
                    inClock = 2147483647
                    idx = 2147483647
                    ' Each route's records are walked in order; a record more than maxDiff seconds
                    ' after the picture ends that route's scan, which relies on records being
                    ' sorted by time, and records more than maxDiff seconds before it are ignored.
                    For ii As Integer = 0 To myAnalyse.localRecords - 1
                        diff = myAnalyse.localBinData(ii).dates - d
                        ' inClock is record time minus picture time in whole seconds: with maxDiff
                        ' = 30, a record 20 s earlier gives -20 and is a candidate, while one 45 s
                        ' later gives 45 and stops the scan.
                        inClock = diff.TotalSeconds
                        Select Case inClock
                            Case Is < 0 - maxDiff
                                '-- ignore too old
                            Case Is > maxDiff
                                '-- leave loop
                                Exit For
                            Case Else
                                ' Only a strictly smaller absolute difference replaces the
                                ' candidate, so on a tie the earlier route or record is kept.
                                If System.Math.Abs(inClock) < System.Math.Abs(candidate) Then
                                    candidate = inClock
                                    latitude = myAnalyse.localBinData(ii).latitude
                                    longditude = myAnalyse.localBinData(ii).longditude
                                    altitude = myAnalyse.localBinData(ii).altitude
                                    fnd = True
                                    idx = inClock
                                End If
                        End Select
                    Next
                Next
                If (fnd = True) Then
                    dgvPictures.Rows(i).Cells("Title").Style.BackColor = Color.Pink
                    ' Latitude goes to params(7) with its hemisphere letter in params(6),
                    ' longitude to params(9) with E or W in params(8), and altitude to params(10);
                    ' addPictureInfo reads params(7) and params(9).
                    pic.params(7).info = getStringFromGeo(latitude, False)
                    If latitude >= 0 Then
                        pic.params(6).info = "N"
                    Else
                        pic.params(6).info = "S"
                    End If
                    pic.params(9).info = getStringFromGeo(longditude, True)
                    If longditude >= 0 Then
                        pic.params(8).info = "E"
                    Else
                        pic.params(8).info = "W"
                    End If
                    pic.params(10).info = Format(altitude, "#,##0.0")
                    ' changed marks the entry for writing by tsGEsaveToPicture_Click.
                    pic.changed = True
                    pic.clear = False
                End If

                pbAction.Value += 1
                pbAction.Refresh()
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        pbAction.Visible = False
        lblAction.Visible = False
        Me.Cursor = Cursors.Default
    End Sub
    '==========================================================================
    Private Sub tsGEsaveToPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveToPictures.Click, tsGEsaveToPicture.Click
        ' Writes every picture entry flagged changed through saveFileInfo and marks its row light
        ' green. If a file named as the picture path plus "_original" then exists, it is renamed
        ' to the picture's name with a .bak extension, replacing any older .bak.
        Dim i As Int16
        Dim nm, n, f As String
        Dim pic As EXIFgps_info
        Try
            pbPicture.Image = My.Resources.valrera_logo
            pbAction.Visible = True
            pbAction.Value = 0
            pbAction.Maximum = dgvPictures.RowCount
            lblAction.Text = "Saving data to pictures"
            lblAction.Visible = True
            lblAction.Refresh()

            For i = 0 To dgvPictures.RowCount - 1
                f = CStr(dgvPictures.Rows(i).Cells("Path").Value)
                pic = DirectCast(picInfo(f), EXIFgps_info)
                If pic.changed Then
                    pic.saveFileInfo()
                    dgvPictures.Rows(i).Cells("Title").Style.BackColor = Color.LightGreen
                    '-  save the original file
                    If My.Computer.FileSystem.FileExists(f & "_original") Then
                        nm = IO.Path.GetFileName(f)
                        ' For photos\a.jpg, nm is "a.bak" (RenameFile takes a bare name and keeps
                        ' the folder) and n is "photos\a.bak", the file removed first.
                        nm = nm.Substring(0, nm.LastIndexOf(".")) & ".bak"
                        n = f.Substring(0, f.LastIndexOf(".")) & ".bak"
                        If My.Computer.FileSystem.FileExists(n) Then My.Computer.FileSystem.DeleteFile(n)
                        My.Computer.FileSystem.RenameFile(f & "_original", nm)
                    End If
                End If
                pbAction.Value += 1
                pbAction.Refresh()
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        pbAction.Visible = False
        lblAction.Visible = False
    End Sub
    '==========================================================================
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub
    '==========================================================================
    Private Sub mnuSettingsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsOptions.Click
        ' Edits photoSize and maxDiff in a modal dialog; the new values apply in memory and are
        ' stored through setRegKey only when OK is pressed.
        Dim fOpt As New frmGEoptions
        Try
            fOpt.photoSize = photoSize
            fOpt.maxDiff = maxDiff
            If fOpt.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                photoSize = fOpt.photoSize
                maxDiff = fOpt.maxDiff
                setRegKey("photoSize", photoSize)
                setRegKey("maxDiff", maxDiff)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        fOpt.Close()
        fOpt.Dispose()
    End Sub
    '==========================================================================
    Private Sub mnuSettingsSetCamTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsSetCamTime.Click, tsGEadjustTime.Click
        ' camAdjustSeconds changes only in memory; unlike the options dialog, it is not passed to
        ' setRegKey.
        Dim fOpt As New frmGEtimeAdjust(OnInternet)
        Try
            fOpt.camAdjustSeconds = camAdjustSeconds
            If fOpt.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                camAdjustSeconds = fOpt.camAdjustSeconds
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        fOpt.Close()
        fOpt.Dispose()
    End Sub
    '==========================================================================
    Private Sub mnuHelpShowHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpShowHint.Click
        Dim fHelp As New frmGEHelp
        Try
            fHelp.Show(Me)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    '==========================================================================
    Private Sub mnuHelpShowManualTaggingHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpShowManualTaggingHint.Click
        Try
            ' Uses the default instance of frmGEManualHelp, so a hint already open is not shown a
            ' second time.
            If frmGEManualHelp.Visible = False Then frmGEManualHelp.Show(Me)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub cbbIcons_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cbbIcons.DrawItem
        Try
            ' Index is -1 when there is no item to draw; otherwise the image at the same position
            ' in imageArray is drawn.
            If e.Index >= 0 Then
                e.Graphics.DrawImage(imageArray(e.Index), e.Bounds.X, e.Bounds.Y)
                ' The icon at the top of the list is the one chosen (Mono's list shows several
                ' items; choosing each as it is drawn would repaint the list without end).
                If e.Bounds.Top = 0 Then cbbIcons.SelectedIndex = e.Index
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the coordinates of the picture at rowIndex from values passed as strings, only while
    ''' manual tagging is on (cmdEnable reads "Disable") and rowIndex lies inside the grid. The
    ''' fields follow the same params layout as geocoding. The row turns LightBlue, a colour
    ''' cmdGeocode_Click does not reset to white, and is then reselected through dgvPictures_Click.
    ''' </summary>
    Public Sub manualTag(ByVal type As String, ByVal latitude As String, ByVal longitude As String, ByVal altitude As String, ByVal shift As String)
        Dim fn As String
        Dim pic As EXIFgps_info

        If cmdEnable.Text = "Disable" Then
            If rowIndex >= 0 And rowIndex < dgvPictures.Rows.Count Then
                '- save current ones
                fn = CStr(dgvPictures.Rows(rowIndex).Cells("Path").Value)
                pic = DirectCast(picInfo(fn), EXIFgps_info)

                pic.params(7).info = getStringFromGeo(latitude, False)
                If latitude >= 0 Then
                    pic.params(6).info = "N"
                Else
                    pic.params(6).info = "S"
                End If
                pic.params(9).info = getStringFromGeo(longitude, True)
                If longitude >= 0 Then
                    pic.params(8).info = "E"
                Else
                    pic.params(8).info = "W"
                End If
                ' Altitude text is converted with CSng and written with one decimal.
                pic.params(10).info = Format(CSng(altitude), "####0.0")
                pic.changed = True
                pic.clear = False
                dgvPictures.Rows(rowIndex).Cells("Title").Style.BackColor = Color.LightBlue

                dgvPictures.ClearSelection()
                dgvPictures_Click(1, rowIndex)

            End If
        End If
    End Sub
    '==========================================================================
    Private Sub cmdEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnable.Click
        ' Toggles manual tagging by the button's caption; the Static keeps the original back
        ' colour between calls so it can be restored when tagging is switched off.
        Static savedBackColor As Color

        If cmdEnable.Text = "Enable" Then
            savedBackColor = cmdEnable.BackColor
            cmdEnable.Text = "Disable"
            cmdEnable.BackColor = Color.GreenYellow
            If frmGEManualHelp.Visible = False Then
                ' The hint opens on enabling unless the GEmanualShowMe value, read with a default
                ' of 1, is false.
                If getRegKey("GEmanualShowMe", 1) Then frmGEManualHelp.Show(Me)
            End If
        ElseIf cmdEnable.Text = "Disable" Then
            cmdEnable.Text = "Enable"
            cmdEnable.BackColor = savedBackColor
            If frmGEManualHelp.Visible Then frmGEManualHelp.Hide()
        End If

    End Sub

    Private Sub invalidatePicMap(ByVal newMap As Boolean)
        ' Tells m_analyse whether to rebuild its overlay, then repaints pbRoute, whose Paint is
        ' forwarded to m_analyse.
        m_analyse.useOldRoutePicMap = Not newMap   'Create new transparent picture 
        pbRoute.Invalidate()
    End Sub

    '#################################
    '#       pbAnalyse MouseClick
    '#################################
    Private Sub pbRoute_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRoute.MouseClick
        ' Each pbRoute mouse event is passed to the matching m_analyse handler with this control
        ' as sender.
        m_analyse.picSpeed_MouseClick(sender, e)
    End Sub

    '#################################
    '#       pbAnalyse MouseDown
    '#################################
    Private Sub pbRoute_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRoute.MouseDown
        m_analyse.picMap_MouseDown(sender, e)
    End Sub

    '#################################
    '#       pbAnalyse MouseMove
    '#################################
    Private Sub pbRoute_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRoute.MouseMove
        m_analyse.picMap_MouseMove(sender, e)
        ' Moves pass False, while MouseUp, the wheel and resizing pass True.
        invalidatePicMap(False)
    End Sub

    '#################################
    '#       pbAnalyse MouseUp
    '#################################
    Private Sub pbRoute_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRoute.MouseUp
        m_analyse.picMap_MouseUp(sender, e)
        invalidatePicMap(True) 'Create new transparent picture 
    End Sub

    '#################################
    '#       pbAnalyse MouseWheel
    '#################################
    Private Sub pbRoute_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRoute.MouseWheel
        m_analyse.frmAnalyse_MouseWheel(sender, e)
        invalidatePicMap(True) 'Create new transparent picture 
    End Sub

    '#################################
    '#       pbAnalyse Paint
    '#################################
    Private Sub pbRoute_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbRoute.Paint
        m_analyse.picMap_Paint(sender, e)
    End Sub
    '#################################
    '#      pbAnalyse SizeChanged
    '#################################
    Private Sub pbRoute_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRoute.Resize

        invalidatePicMap(True) 'Create new transparent picture 
    End Sub
    '==========================================================================
    Private Sub mnuViewOptionsStatus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    mnuViewOptionsStatus.CheckedChanged, mnuViewOptionsOverview.CheckedChanged, mnuViewOptionsAtmosphere.CheckedChanged, _
    mnuViewOptionsNavigation.CheckedChanged, mnuViewOptionsGrid.CheckedChanged, mnuViewOptionsScale.CheckedChanged, _
    mnuViewOptionsMouse.CheckedChanged

        ' Every one of these items calls the same invoke_toggleGeOptions, which is not told which
        ' item changed.
        invoke_toggleGeOptions()

    End Sub

    Private Sub mnuViewLayers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLayers.CheckedChanged, mnuViewLayersTerrain.CheckedChanged, mnuViewLayersBuildings.CheckedChanged, mnuViewLayersShowPath.CheckedChanged, mnuViewLayersRoads.CheckedChanged, mnuViewLayersBorders.CheckedChanged

        invoke_toggleGeLayers()

    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        ' Search runs only after geIsReady is set; AcceptButton is then cleared, so Enter no
        ' longer triggers a search until txtSearch changes again.
        If geIsReady <> True Then Exit Sub
        Dim params(0) As Object
        params(0) = txtSearch.Text
        invoke_javascript("search", params)
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Me.AcceptButton = cmdSearch
    End Sub

End Class

Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' What a printout shows; the values are the tbAnalyse tab indexes (overview, route, speed,
    ''' altitude).
    ''' </summary>
    Friend Enum eAnalysisVars As Integer
        analyseMap = 0
        analyseDetails = 1
        analyseData = 2
        analyseDuration = 3
    End Enum

#Region "Summary"

    ''' <summary>
    ''' Greys the unit labels of the summary panel that are not in use: km, km/h and m when km is
    ''' True, else miles, mph and feet.
    ''' </summary>
    Friend Sub setupKm(ByVal km As Boolean)
        lblDnSpdK.Enabled = km : lblDnSpdM.Enabled = Not km
        lblUpSpdK.Enabled = km : lblUpSpdM.Enabled = Not km
        lblFlatSpdK.Enabled = km : lblFlatSpdM.Enabled = Not km
        lblDnDistK.Enabled = km : lblDnDistM.Enabled = Not km
        lblUpDistK.Enabled = km : lblUpDistM.Enabled = Not km
        lblDnVertM.Enabled = km : lblDnVertF.Enabled = Not km
        lblUpVertM.Enabled = km : lblUpVertF.Enabled = Not km
    End Sub

    ''' <summary>
    ''' The route summary of an as rows of {title, value, unit}, with the figures and factors of
    ''' tcDetails_Paint_tables. Ski shows the downhill figures only; bike and track add up and flat.
    ''' </summary>
    Private Function summaryRows(ByVal an As frmAnalyse) As List(Of String())
        Dim rows As New List(Of String())
        Dim multd, multa, multv As Double
        Dim dUnit, sUnit, aUnit, s As String

        With an
            If .mnuViewKm.Checked Then
                multd = 1.852 : multa = 1 : multv = 1
                dUnit = "km" : sUnit = "km/h" : aUnit = "m"
            Else
                multd = 1.150779448023543 : multa = 3.2808399200439453 : multv = 0.621371192237334
                dUnit = "mi" : sUnit = "mph" : aUnit = "ft"
            End If

            Dim ts As TimeSpan = .duration
            If .mnuViewDurationToAccumulativeTime.Checked Then ts = .downTime + .upTime + .flatTime
            s = String.Format("{0}:{1:00}:{2:00.0}", ts.Days * 24 + ts.Hours, ts.Minutes, ts.TotalSeconds Mod 60)
            If .duration.TotalHours >= 1000 Then s = "> 1000 hours"
            rows.Add({"Duration", s, ""})

            Select Case sf.program
                Case programType.ski
                    rows.Add({"Max Speed", Format(.topSpeedDown * multv, "0.0"), sUnit})
                    rows.Add({"Av Speed", avgSpeed(.downDistance * multd, .downTime), sUnit})
                    rows.Add({"Av Speed Overall", avgSpeed(.wholeDistance * multd, .duration), sUnit})
                    rows.Add({"Skied Distance", Format(.skiedDistance * multd, "0.00"), dUnit})
                    rows.Add({"Total Distance", Format(.wholeDistance * multd, "0.00"), dUnit})
                    rows.Add({"Descent", Format(.vDecending * multa, "0"), aUnit})
                    rows.Add({"Lifts", .laps.ToString, ""})
                    rows.Add({"Av Slope", Format(.downSlope, "0%"), ""})
                Case Else
                    rows.Add({"Dn Speed Max", Format(.topSpeedDown * multv, "0.0"), sUnit})
                    rows.Add({"Dn Speed Av", avgSpeed(.downDistance * multd, .downTime), sUnit})
                    rows.Add({"Up Speed Max", Format(.topSpeedUp * multv, "0.0"), sUnit})
                    rows.Add({"Up Speed Av", avgSpeed(.upDistance * multd, .upTime), sUnit})
                    rows.Add({"Flat Speed Max", Format(.topSpeedFlat * multv, "0.0"), sUnit})
                    rows.Add({"Flat Speed Av", avgSpeed(.flatDistance * multd, .flatTime), sUnit})
                    rows.Add({"Av Speed Overall", avgSpeed(.wholeDistance * multd, .duration), sUnit})
                    rows.Add({"Dn Distance", Format(.downDistance * multd, "0.00"), dUnit})
                    rows.Add({"Up Distance", Format(.upDistance * multd, "0.00"), dUnit})
                    rows.Add({"Flat Distance", Format(.flatDistance * multd, "0.00"), dUnit})
                    rows.Add({"Total Distance", Format(.wholeDistance * multd, "0.00"), dUnit})
                    rows.Add({"Descent", Format(.vDecending * multa, "0"), aUnit})
                    rows.Add({"Ascent", Format(.vAscending * multa, "0"), aUnit})
                    rows.Add({"Hills", .laps.ToString, ""})
                    rows.Add({"Av Dn Slope", Format(.downSlope, "0%"), ""})
                    rows.Add({"Av Up Slope", Format(.upSlope, "0%"), ""})
            End Select
        End With
        Return rows
    End Function

    ''' <summary>Distance over time in hours; "0.0" when no time was spent.</summary>
    Private Function avgSpeed(ByVal distance As Double, ByVal t As TimeSpan) As String
        If t.TotalHours > 0 Then Return Format(distance / t.TotalHours, "0.0")
        Return "0.0"
    End Function

    ''' <summary>
    ''' Draws the route summary (the figures of the summary panel) as a table on g, over a
    ''' background of col: the details boxes of the single-view tabs and the printed summary.
    ''' </summary>
    Friend Sub pbStatus_Paint_tables(ByVal g As Graphics, ByVal visible As Boolean, ByVal col As Color, ByVal an As frmAnalyse)
        If Not visible Then Exit Sub
        Try
            Dim f As New Font("Tahoma", 7)
            Dim fb As New Font("Tahoma", 8, FontStyle.Bold)
            Dim farRight As New StringFormat
            Dim y As Single = 2
            farRight.Alignment = StringAlignment.Far
            g.Clear(col)
            g.DrawString("Route Summary", fb, Brushes.Black, 3, y)
            y += 14
            For Each row As String() In summaryRows(an)
                g.DrawString(row(0), f, Brushes.Black, 3, y)
                g.DrawString(row(1), f, Brushes.Black, New RectangleF(90, y, 65, 12), farRight)
                g.DrawString(row(2), f, Brushes.Black, 157, y)
                y += 11
            Next
            f.Dispose()
            fb.Dispose()
            farRight.Dispose()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>The speed bars (histogram of speeds) in a w x h details box.</summary>
    Friend Sub pbStatus_Paint_columns(ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer, ByVal visible As Boolean, ByVal col As Color, ByVal an As frmAnalyse)
        If Not visible Then Exit Sub
        If speedColumbs Is Nothing Then speedColumbs = New SpeedColumbs(an, 51)
        speedColumbs.drawColumns(g, w, 1, h, col)
    End Sub

    ''' <summary>The route summary to the clipboard, one "title: value unit" line per figure.</summary>
    Friend Sub cmsSummaryCopyHandler(ByVal an As frmAnalyse)
        Dim sb As New System.Text.StringBuilder
        Try
            sb.AppendLine("Route Summary - " & an.getFileName())
            For Each row As String() In summaryRows(an)
                sb.AppendLine(row(0) & ": " & (row(1) & " " & row(2)).Trim)
            Next
            Clipboard.SetText(sb.ToString)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>The route summary to the clipboard as CSV: a heading line, then title,value,unit.</summary>
    Friend Sub cmsSummaryCopyCSVHandler(ByVal an As frmAnalyse)
        Dim sb As New System.Text.StringBuilder
        Try
            sb.AppendLine("""Item"",""Value"",""Unit""")
            For Each row As String() In summaryRows(an)
                sb.AppendLine(String.Format("""{0}"",""{1}"",""{2}""", row(0), row(1), row(2)))
            Next
            Clipboard.SetText(sb.ToString)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ' The details boxes of the route, speed and altitude tabs can be dragged about their page.
    Private Sub pbDetails_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbDetailsA.MouseDown, pbDetailsR.MouseDown, pbDetailsS.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then detailsClicked = True
        detailsX = e.X
        detailsY = e.Y
    End Sub

    ''' <summary>
    ''' Ends a drag. The corner the box is nearest becomes summaryLocation, where the printout puts
    ''' the summary.
    ''' </summary>
    Private Sub pbDetails_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbDetailsA.MouseUp, pbDetailsR.MouseUp, pbDetailsS.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left And detailsClicked Then
            detailsClicked = False
            Dim box As Control = CType(sender, Control)
            Dim c As Point = box.Location + New Size(box.Width \ 2, box.Height \ 2)
            summaryLocation = summaryCoordinates.analysisCoordTopLeft
            If c.X >= box.Parent.ClientSize.Width \ 2 Then summaryLocation += 1S
            If c.Y >= box.Parent.ClientSize.Height \ 2 Then summaryLocation += 2S
        End If
    End Sub

    ''' <summary>
    ''' Moves the box with the pointer, keeping the point grabbed under it, inside its tab page.
    ''' </summary>
    Private Sub pbDetails_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbDetailsA.MouseMove, pbDetailsR.MouseMove, pbDetailsS.MouseMove
        Dim newLoc As Point
        Try
            If detailsClicked Then
                Dim box As Control = CType(sender, Control)
                newLoc = box.Location
                newLoc.X = newLoc.X - (detailsX - e.X)
                newLoc.Y = newLoc.Y - (detailsY - e.Y)
                If newLoc.X + box.Width > box.Parent.ClientSize.Width Then newLoc.X = box.Parent.ClientSize.Width - box.Width
                If newLoc.X < 0 Then newLoc.X = 0
                If newLoc.Y + box.Height > box.Parent.ClientSize.Height Then newLoc.Y = box.Parent.ClientSize.Height - box.Height
                If newLoc.Y < 0 Then newLoc.Y = 0
                box.Location = newLoc
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

#Region "File"

    ''' <summary>
    ''' Save As: asks for a .gbf name and writes every displayed route to it. Returns the dialog's
    ''' result, so Cancel means nothing was saved.
    ''' </summary>
    Friend Function FileSave() As DialogResult
        Dim result As DialogResult = DialogResult.Cancel
        Try
            SaveFileDialog1.InitialDirectory = getPath()
            SaveFileDialog1.Filter = "ValreRa files|*.gbf"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.FileName = getFileName()
            result = SaveFileDialog1.ShowDialog(Me)
            If result = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
                saveFileName = SaveFileDialog1.FileName
                setPath(saveFileName)
                writebinFile(saveFileName, Me, True)
                lblfileName.Text = saveFileName.Substring(saveFileName.LastIndexOf("\") + 1)
                changed = False
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        Return result
    End Function

    Private Sub mnuFilePageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePageSetup.Click
        Try
            pSetupAnalyse.ShowDialog(Me)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>Shows the printout in frmPrintPreview, whose Print button prints it.</summary>
    Private Sub mnuFilePrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrintPreview.Click
        Dim frm As New frmPrintPreview
        Try
            captureMap()
            pdocAnalyse.DocumentName = getFileName()
            frm.document = pdocAnalyse
            ' Mono's preview leaves its own (preview) controller on the document: put the
            ' printer's back before printing.
            Dim controller As Printing.PrintController = pdocAnalyse.PrintController
            Dim result As DialogResult = frm.ShowDialog(Me)
            pdocAnalyse.PrintController = controller
            If result = DialogResult.OK Then pdocAnalyse.Print()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>Prints the selected tab (pdocAnalyse_PrintPage) to the default printer.</summary>
    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Try
            captureMap()
            pdocAnalyse.DocumentName = getFileName()
            pdocAnalyse.Print()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' With the map shown, the printout uses a picture of the map page (bmGoogle).
    ''' </summary>
    Private Sub captureMap()
        If mnuViewMaps.Checked And mnuViewMaps.Enabled Then
            Dim wb As WebBrowser = wbAnalyse1
            If tbAnalyse.SelectedIndex = eAnalysisVars.analyseDetails Then wb = wbAnalyse2
            If bmGoogle IsNot Nothing Then bmGoogle.Dispose()
            bmGoogle = New Bitmap(wb.Width, wb.Height)
            wb.DrawToBitmap(bmGoogle, New Rectangle(0, 0, wb.Width, wb.Height))
        End If
    End Sub

    ''' <summary>
    ''' Writes the routes to a KMZ in the temp folder and opens it with the program registered
    ''' for Google Earth files; frmGEshow says so when there is none.
    ''' </summary>
    Private Sub mnuFileExportGEarth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportGEarth.Click, cmdGoogle.Click
        Dim fn As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\GEroute.kmz"
        Dim multi As pSubs.multiKML
        Dim kmlpath As String
        Dim formGE As frmGEshow
        Try
            allowSegments = Not mnuViewInterpolation.Checked
            inColour = True
            multi = New pSubs.multiKML(fn, getFileName(), Me, pSubs.mapSourceType.googleEarth, True)
            If multi.writeMultiKMLfile(Me) Then
                kmlpath = CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\Google Earth.kmlfile\shell\open\command", "", Nothing))
                If kmlpath IsNot Nothing Then
                    ' The command reads like "...\googleearth.exe" "%1".
                    Shell(kmlpath.Replace("%1", fn), AppWinStyle.NormalFocus)
                Else
                    formGE = New frmGEshow
                    formGE.ShowDialog(Me)
                    formGE.Close()
                    formGE.Dispose()
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the routes as GEroute.kml in the temp folder, uploads it to the maps FTP site and
    ''' opens the Google Maps view (frmGEmaps, which deletes the local file). timFTP deletes the
    ''' uploaded copy.
    ''' </summary>
    Private Sub mnuFileExportGEmaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportGEmaps.Click
        Dim fn As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\GEroute.kml"
        Dim multi As pSubs.multiKML
        Try
            allowSegments = Not mnuViewInterpolation.Checked
            inColour = True
            multi = New pSubs.multiKML(fn, getFileName(), Me, pSubs.mapSourceType.googleMaps, False)
            If multi.writeMultiKMLfile(Me) Then
                Cursor = Cursors.WaitCursor
                FTPfileName = uploadToMapsFTP(fn)
                Cursor = Cursors.Default
                If FTPfileName <> "" Then timFTP.Start()
                cmdLoadGEmaps_Click(sender, e)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>Deletes the file uploaded for Google Maps once it has had time to load.</summary>
    Private Sub timFTP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timFTP.Tick
        timFTP.Stop()
        If FTPfileName <> "" Then deleteMapsFTPfile(FTPfileName)
        FTPfileName = ""
    End Sub

    ''' <summary>
    ''' Uploads the routes as a KML or KMZ file to the server under a name the user gives, then
    ''' shows its address (frmExportGEorGM).
    ''' </summary>
    Private Sub mnuFileExportServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportServer.Click
        Dim dlg As New frmSaveFileName(frmSaveFileName.optionType.either)
        Dim fname As String
        Dim webReturn As String
        Dim multi As pSubs.multiKML
        Try
            dlg.txtFileName.Text = "ValreRa_" & Format(Now(), "yyMMddHHmmss")
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                fname = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & dlg.txtFileName.Text
                allowSegments = Not mnuViewInterpolation.Checked
                inColour = True
                multi = New pSubs.multiKML(fname, getFileName(), Me, pSubs.mapSourceType.GEupload, fname.ToLower.EndsWith(".kmz"))
                If multi.writeMultiKMLfile(Me) Then
                    Cursor = Cursors.WaitCursor
                    webReturn = uploadToMapsFTP(fname, True)
                    Cursor = Cursors.Default
                    If webReturn <> "" Then
                        Dim frm As New frmExportGEorGM(webReturn)
                        frm.ShowDialog(Me)
                        frm.Dispose()
                    End If
                End If
                If My.Computer.FileSystem.FileExists(fname) Then My.Computer.FileSystem.DeleteFile(fname)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            Cursor = Cursors.Default
            dlg.Dispose()
        End Try
    End Sub

#End Region

#Region "View"

    Private Sub mnuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView.Click
        ' The summary/speed bars choice applies while the route summary is shown.
        mnuDetailsShowSummary.Enabled = mnuViewDetails.Checked
        mnuDetailsShowBars.Enabled = mnuViewDetails.Checked
        mnuDetailsShowSummary.Checked = showSummary
        mnuDetailsShowBars.Checked = Not showSummary
    End Sub

    Private Sub mnuViewZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewZoomIn.Click, cmsRouteZoomIn.Click
        zoomIn()
    End Sub

    Private Sub mnuViewZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewZoomOut.Click, cmsRouteZoomOut.Click
        zoomOut()
    End Sub

    ''' <summary>The wheel zooms in (away from the user) or out; frmGErender passes its wheel here.</summary>
    Friend Sub frmAnalyse_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If e.Delta > 0 Then
            zoomIn()
        ElseIf e.Delta < 0 Then
            zoomOut()
        End If
    End Sub

    ''' <summary>A click on a page leaves no control focused, so the wheel reaches the form.</summary>
    Private Sub TabPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click, TabPage2.Click, TabPage3.Click
        ActiveControl = Nothing
    End Sub

    Private Sub frmAnalyse_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            invalidateAllMap(True)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub hsbPicMap_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbPicMap.Scroll, vsbPicMap.Scroll, hsbPicMap2.Scroll, vsbPicMap2.Scroll
        invalidatePicMap(True)
    End Sub

    Private Sub hsbPicAlt_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbPicAlt.Scroll, hsbPicAlt2.Scroll
        invalidateAltMap(True)
    End Sub

    Private Sub hsbPicSpeed_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbPicSpeed.Scroll, hsbPicSpeed2.Scroll
        invalidateSpeedMap(True)
    End Sub

    ''' <summary>Distances, speeds and heights in km, km/h and m, or in miles, mph and feet.</summary>
    Private Sub mnuViewKm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewKm.Click, cmsRouteKm.Click
        mnuViewKm.Checked = Not mnuViewKm.Checked
        cmsRouteKm.Checked = mnuViewKm.Checked
        If mnuViewKm.Checked Then
            myPreferance = myPreferance Or preferances.distanceInKm
        Else
            myPreferance = myPreferance And Not preferances.distanceInKm
        End If
        preferenceOptions = myPreferance
        setupKm(mnuViewKm.Checked)
        invalidateAllMap(True)
    End Sub

    ''' <summary>Shows or hides the route summary boxes.</summary>
    Private Sub mnuViewDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewDetails.Click, cmsRouteDetails.Click
        mnuViewDetails.Checked = Not mnuViewDetails.Checked
        cmsRouteDetails.Checked = mnuViewDetails.Checked
        If mnuViewDetails.Checked Then
            myPreferance = myPreferance Or preferances.routeSumary
        Else
            myPreferance = myPreferance And Not preferances.routeSumary
        End If
        preferenceOptions = myPreferance
        pbDetailsR.Visible = mnuViewDetails.Checked
        pbDetailsS.Visible = mnuViewDetails.Checked
        pbDetailsA.Visible = mnuViewDetails.Checked
        invalidateAllMap(False)
    End Sub

    ''' <summary>Speeds averaged over 5 seconds (getSpeed) or as logged; the figures are worked out again.</summary>
    Private Sub mnuViewFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewFilter.Click, cmsRouteFilter.Click
        mnuViewFilter.Checked = Not mnuViewFilter.Checked
        cmsRouteFilter.Checked = mnuViewFilter.Checked
        calcDetails(Me)
        invalidateAllMap(True)
    End Sub

    Private Sub mnuViewShowP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewShowP.Click
        mnuViewShowP.Checked = Not mnuViewShowP.Checked
        If mnuViewShowP.Checked Then
            myPreferance = myPreferance Or preferances.showPosition
        Else
            myPreferance = myPreferance And Not preferances.showPosition
        End If
        preferenceOptions = myPreferance
        showFileNameLabel()
    End Sub

    Private Sub mnuViewShowRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewShowRec.Click
        mnuViewShowRec.Checked = Not mnuViewShowRec.Checked
        If mnuViewShowRec.Checked Then
            myPreferance = myPreferance Or preferances.showRecord
        Else
            myPreferance = myPreferance And Not preferances.showRecord
        End If
        preferenceOptions = myPreferance
        showFileNameLabel()
    End Sub

    ''' <summary>With neither readout on, the label shows the file name again.</summary>
    Private Sub showFileNameLabel()
        If Not (mnuViewShowP.Checked Or mnuViewShowRec.Checked) Then
            lblFileHeader.Text = "Filename"
            lblfileName.Text = saveFileName.Substring(saveFileName.LastIndexOf("\") + 1)
        End If
    End Sub

    ''' <summary>
    ''' Pans the map while the button is held; otherwise shows the position, or the date/time,
    ''' distance or record, of the default trace's record drawn nearest the pointer.
    ''' </summary>
    Friend Sub picMap_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMap.MouseMove, picMap2.MouseMove
        Dim index As Integer
        Dim i As Integer
        Dim best, d As Double
        Dim p As Point

        Try
            If localRecords < 3 Then Exit Sub

            If e.Delta > 0 Then
                zoomIn()
            ElseIf e.Delta < 0 Then
                zoomOut()
            End If

            If mDownPic Then
                If zoom > 1 Then
                    pan = True
                    panShift.X = e.X - loc.X
                    panShift.Y = e.Y - loc.Y
                    invalidatePicMap(False)
                End If
                Exit Sub
            End If

            If mRoute Is Nothing Then Exit Sub
            If Not (mnuViewShowP.Checked Or mnuViewShowRec.Checked) Then Exit Sub

            With CType(routeCollection(CInt(defaultTrace)), frmAnalyse)
                If Not .displayed Then Exit Sub
                index = -1
                best = Double.MaxValue
                For i = 0 To .localRecords - 1
                    p = getPoint(.localBinData(i), mRoute.xScale, mRoute.yScale, mRoute.workingHeight)
                    d = CDbl(p.X - e.X) ^ 2 + CDbl(p.Y - e.Y) ^ 2
                    If d < best Then
                        best = d
                        index = i
                    End If
                Next
                If index < 0 Then Exit Sub

                If mnuViewShowP.Checked Then
                    lblFileHeader.Text = "Position"
                    lblfileName.Text = Format(.localBinData(index).latitude, "0.00000") & ", " & Format(.localBinData(index).longditude, "0.00000")
                End If
                If mnuViewShowRec.Checked Then
                    Select Case xAxis
                        Case xAxisType.xAxisByTime
                            lblFileHeader.Text = "Date/Time"
                            lblfileName.Text = Format(correctedDate(.localBinData(index).dates, Me), "dd/MM/yyyy HH:mm:ss")
                        Case xAxisType.xAxisByDistance
                            lblFileHeader.Text = "Distance"
                            If mnuViewKm.Checked Then
                                lblfileName.Text = Format(.localBinData(index).distanceSoFar * 1.852, "##,##0.00# km")
                            Else
                                lblfileName.Text = Format(.localBinData(index).distanceSoFar * 1.150779448023543, "##,##0.00# Miles")
                            End If
                        Case xAxisType.xAxisByRecord
                            lblFileHeader.Text = "Record"
                            lblfileName.Text = index.ToString
                    End Select
                End If
            End With
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmsRouteRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsRouteRotate.Click
        Dim frm As New frmRotate(Me)
        frm.Show(Me)
    End Sub

#End Region

#Region "Settings"

    ''' <summary>The route being edited: the default trace.</summary>
    Private Function defaultRoute() As frmAnalyse
        Return CType(routeCollection(CInt(defaultTrace)), frmAnalyse)
    End Function

    Private Sub mnuSettingsTrim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsTrim.Click
        Try
            Dim frm As New frmTrim(Me, defaultRoute())
            frm.speedKm = mnuViewKm.Checked
            frm.trimInitialise()
            frm.ShowDialog(Me)
            frm.Dispose()
            calcDetails(Me)
            invalidateAllMap(True)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuSettingsDelSeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsDelSeg.Click
        Try
            Dim frm As New frmDeleteSegment(Me, defaultRoute())
            frm.speedKm = mnuViewKm.Checked
            frm.delSegInitialise()
            frm.ShowDialog(Me)
            frm.Dispose()
            calcDetails(Me)
            invalidateAllMap(True)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuSettingsInactiveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsInactiveData.Click
        Try
            Dim frm As New frmDeleteInactiveData(Me)
            frm.ShowDialog(Me)
            frm.Dispose()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

End Class

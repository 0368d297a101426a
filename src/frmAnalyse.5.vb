' Drives the analyser window's tab switching, the painting of the route, speed and altitude
' pictures, and the mouse panning and cursor readouts on the speed and altitude charts, along with
' the two embedded web-map pages. A tab change invalidates the pictures it shows. Their Paint
' handlers redraw through multiRoute, multiVelocity and multiVertical and then set the matching
' reuse flag. Dragging a zoomed chart sets mDownSpeed or mDownAlt plus the shared loc, pan and
' panShift fields in MouseDown, and MouseMove updates panShift while the button is held; for the
' speed chart, MouseUp turns the drag into scroll-bar movement. Each browser page calls gmReady
' once it has loaded; gmReady marks the page in gmIsReady, sends polyline and point-of-interest
' data through invoke_javascript, and centres the map once per page through flyTo.
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Globalization

Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reconfigures the window for the newly selected tab: it invalidates the pictures that tab
    ''' shows, relabels the Show menu item, toggles the G-force controls and sets the window title
    ''' from a resource lookup.
    ''' </summary>
    Private Sub tbAnalyse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAnalyse.SelectedIndexChanged

        Select Case tbAnalyse.SelectedIndex
            ' Tab 0 shows all three charts together, so all three pictures are invalidated with a
            ' reload.
            Case 0
                invalidatePicMap(True)                      ' invalidate  picture map
                invalidateSpeedMap(True)                    ' invalidate  speed map
                invalidateAltMap(True)                      ' invalidate  altitude map
                mnuViewShowP.Text = "Show Position"
                chkLatG.Visible = False
                chkLonG.Visible = False
                chkSpeed.Visible = False
                nudGsamples.Visible = False
                Me.Text = CStr(sf.rm.GetObject("TripAnalyserMultiRoute"))

            ' Tab 1 shows only the route picture.
            Case 1
                invalidatePicMap(True)                      ' invalidate  picture map
                mnuViewShowP.Text = "Show Position"
                chkLatG.Visible = False
                chkLonG.Visible = False
                chkSpeed.Visible = False
                nudGsamples.Visible = False
                Me.Text = sf.rm.GetString("tripAnalyserRoute")

            ' On the speed tab the G-force and speed check boxes and the sample counter are shown
            ' only when sf.program is a track. Otherwise they keep whatever visibility they
            ' already had.
            Case 2
                invalidateSpeedMap(True)                    ' invalidate  speed map
                mnuViewShowP.Text = "Show Speed"
                picMap.BackColor = Color.LightSalmon
                If sf.program = programType.track Then
                    chkLatG.Visible = True
                    chkLonG.Visible = True
                    chkSpeed.Visible = True
                    nudGsamples.Visible = True
                End If
                Me.Text = sf.rm.GetString("tripAnalyserSpeed")

            ' On the altitude tab the line-width setting is disabled, and the G-force controls are
            ' hidden as on tabs 0 and 1.
            Case 3
                invalidateAltMap(True)                      ' invalidate  altitude map
                mnuViewShowP.Text = "Show Height"
                mnuSettingsLineWidth.Enabled = False
                picMap.BackColor = Color.LightBlue
                chkLatG.Visible = False
                chkLonG.Visible = False
                chkSpeed.Visible = False
                nudGsamples.Visible = False
                Me.Text = CStr(sf.rm.GetObject("tripAnalyserAltitude"))
        End Select

     End Sub

    ''' <summary>
    ''' Serves both route pictures. It draws the combined route at the control size less two pixels,
    ''' in screen mode with a zero origin.
    ''' </summary>
    Friend Sub picMap_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picMap.Paint, picMap2.Paint

        Try
            multiRoute(e.Graphics, CInt(sender.Width - 2), CInt(sender.Height - 2), printerType.screen, New Point(0, 0))
            ' Set only after multiRoute returns without throwing. If drawing fails, the flag keeps
            ' its old value and the error goes to HandleException.
            useOldRoutePicMap = True

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Right-click on any of the six chart pictures opens the route context menu.
    ''' </summary>
    Friend Sub picSpeed_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMap.MouseClick, picSpeed.MouseClick, picAlt.MouseClick, picMap2.MouseClick, picSpeed2.MouseClick, picAlt2.MouseClick

        ' e.Y is relative to the clicked picture, so adding sender.Top converts it to form
        ' coordinates. e.X is used unchanged.
        If e.Button = Windows.Forms.MouseButtons.Right Then cmsRoute.Show(Me, e.X, e.Y + sender.Top)

    End Sub

    ''' <summary>
    ''' Speed counterpart of picMap_Paint. It redraws through multiVelocity and flags the speed
    ''' picture for reuse only after that call succeeds.
    ''' </summary>
    Private Sub picSpeed_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSpeed.Paint, picSpeed2.Paint

        Try
            multiVelocity(e.Graphics, CInt(sender.Width - 2), CInt(sender.Height - 2), printerType.screen, New Point(0, 0))
            useOldSpeedPicMap = True

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Altitude counterpart of picMap_Paint. It redraws through multiVertical and sets
    ''' useOldAltPicMap only after that call succeeds.
    ''' </summary>
    Private Sub picAlt_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picAlt.Paint, picAlt2.Paint

        Try
            multiVertical(e.Graphics, CInt(sender.Width - 2), CInt(sender.Height - 2), printerType.screen, New Point(0, 0))
            useOldAltPicMap = True

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Starts a pan on the speed chart, but only when zoomed in and with the left button. The press
    ''' point goes into loc and any earlier pan state is cleared, so MouseMove and MouseUp measure
    ''' the drag from here.
    ''' </summary>
    Private Sub picSpeed_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSpeed.MouseDown, picSpeed2.MouseDown

        Try
            If zoom > 1 Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    mDownSpeed = True
                    loc.X = e.X
                    loc.Y = e.Y
                    sender.Cursor = Cursors.NoMove2D
                    pan = False
                    panShift.X = 0
                    panShift.Y = 0

                End If
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates the info labels while the mouse moves over a speed chart, or records the pan offset
    ''' while a drag is in progress.
    ''' </summary>
    Private Sub picSpeed_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSpeed.MouseMove, picSpeed2.MouseMove
        Dim foffset As HScrollBar
        Dim index As Integer
        Dim badate As Date
        Dim aDistance As Double

        Try
            ' Picks the horizontal scroll bar whose offset converts a pixel into a date or
            ' distance: hsbPicSpeed on the combined tab and hsbPicSpeed2 on the speed tab. Any
            ' other tab falls back to hsbPicSpeed after showing an error box.
            Select Case tbAnalyse.SelectedIndex
                Case 0
                    foffset = hsbPicSpeed
                Case 2
                    foffset = hsbPicSpeed2
                Case Else
                    foffset = hsbPicSpeed
                    MessageBox.Show("Invalid scroll bar selection in ""picSpeed.MouseMove""", "Invalid ScrollBar selection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select

            ' With fewer than three records there is nothing meaningful to read out or pan.
            If localRecords < 3 Then Exit Sub

            ' A non-zero wheel delta zooms in when positive and out when negative.
            If e.Delta Then
                If e.Delta > 0 Then
                    zoomIn()
                Else
                    zoomOut()
                End If
            End If

            ' While dragging, the only work is storing the horizontal shift and redrawing without
            ' reloading the file. The early exit skips the readout, and MouseUp applies the final
            ' scroll.
            If mDownSpeed Then                                                              ' mouse button has previously been pressed
                If zoom > 1 Then                                                            ' if have zoomed....
                    pan = True                                                              ' ...set pan flag
                    panShift.X = e.X - loc.X                                                ' and set number of pixels to move right
                    invalidateSpeedMap(False)                                               ' but don't reload file.............
                    Exit Sub                                                                ' ...and quit
                End If
                Exit Sub
            End If

            If mVelocity Is Nothing Then Exit Sub                                           'can't show any x,y co-ordinates without this!

            If mnuViewShowP.Checked Then                                                    ' Info line 1 - if track or route trace is displayed
                ' Readouts always come from the default trace's form in routeCollection, whichever
                ' trace is under the cursor.
                With CType(routeCollection(CInt(defaultTrace)), frmAnalyse)
                    lblFileHeader.Text = "Speed"                                            ' set header of the left most label
                    Select Case xAxis                                                       ' x-Axis is distance or elapsed minutes since start
                        Case xAxisType.xAxisByTime
                            badate = mVelocity.getDateFromXloc(e.X, startTime, endTime, foffset)                                    'find local record that gave rise to this point
                            ' Linear scan for the first record stamped at or after the cursor's
                            ' date. If none qualifies, index ends at localRecords and the range
                            ' check below blanks the label.
                            For index = 0 To .localRecords - 1
                                If .localBinData(index).dates >= badate Then Exit For
                            Next
                        Case xAxisType.xAxisByDistance                                      ' x-Axis is distance
                            aDistance = mVelocity.getDistanceFromXloc(e.X, foffset)
                            ' Stops at the record whose successor is the first to reach the cursor
                            ' distance, so index is the start of the segment containing that
                            ' distance. If none qualifies, the loop ends with index at
                            ' localRecords - 1.
                            For index = 0 To .localRecords - 2
                                If .localBinData(index + 1).distanceSoFar >= aDistance Then Exit For
                            Next
                        Case xAxisType.xAxisByRecord
                            ' Pixel to record number. For example, with X = 110, margin 50, xScale
                            ' 2 and xOffset 10, the index is 60 / 2 + 10 = 40.
                            index = CInt(((e.X - speedLeftMargin) / mVelocity.xScale) + mVelocity.xOffset)
                    End Select
                    ' Record 0 is never reported, and the trace must be displayed for a value to
                    ' appear.
                    If ((index < .localRecords) And (index > 0) And .displayed) Then
                        If mnuViewKm.Checked Then
                            lblfileName.Text = Format(.localBinData(index).velocity, "##0.0 km/h")
                        Else
                            ' Velocity is held in km/h, so dividing by the statute-mile length
                            ' converts it. For example, 100 km/h shows as 62.1 mph.
                            lblfileName.Text = Format(.localBinData(index).velocity / 1.609344, "##0.0 mph")
                        End If
                    Else
                        lblfileName.Text = ""
                    End If
                End With
            End If

            If mnuViewShowRec.Checked Then
                With CType(routeCollection(CInt(defaultTrace)), frmAnalyse)
                    Select Case xAxis                                                                                                       ' x-Axis is distance etc
                        Case xAxisType.xAxisByTime
                            lblFileHeader.Text = "Date/Time"
                            ' The time readout is limited to the plotted span, between the left
                            ' margin and the working width.
                            If (e.X >= speedLeftMargin) And (e.X <= mVelocity.workingWidth) Then
                                lblfileName.Text = Format(correctedDate(mVelocity.getDateFromXloc(e.X, startTime, endTime, foffset), Me), "dd/MM/yyyy HH:mm:ss")
                            Else
                                lblfileName.Text = ""
                            End If
                        Case xAxisType.xAxisByDistance
                            lblFileHeader.Text = "Distance/Inclination"
                            If (e.X >= speedLeftMargin) And (e.X <= mVelocity.workingWidth) Then
                                If mnuViewKm.Checked Then
                                    ' The distance from getDistanceFromXloc is scaled by 1.852 for
                                    ' km or 1.1508 for miles. For example, 10 becomes 18.52 km or
                                    ' 11.51 Miles.
                                    lblfileName.Text = Format(mVelocity.getDistanceFromXloc(e.X, foffset) * 1.852, "##,##0.00# km")
                                Else
                                    lblfileName.Text = Format(mVelocity.getDistanceFromXloc(e.X, foffset) * 1.150779448023543, "##,##0.00# Miles")
                                End If
                                ' The inclination is appended only when the lookup reports
                                ' success. The "%" format multiplies by 100, so a slope of 0.05
                                ' shows as 5%.
                                If mVelocity.getInclinationFromCloc(CType(routeCollection(CInt(defaultTrace)), frmAnalyse), e.X, mVelocity.xScale) Then
                                    lblfileName.Text &= " / " & Format(mVertical.slope.a, "##0%")
                                End If
                            Else
                                lblfileName.Text = ""
                            End If
                        Case xAxisType.xAxisByRecord
                            lblFileHeader.Text = "Record"
                            index = CInt(((e.X - speedLeftMargin) / mVelocity.xScale) + mVelocity.xOffset)
                            ' The same bounds as the speed readout apply, but without the
                            ' displayed check.
                            If ((index < .localRecords) And (index > 0)) Then
                                lblfileName.Text = index.ToString
                            Else
                                lblfileName.Text = ""
                            End If
                    End Select
                End With
            End If


        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a named script function in the first or second browser page. A call is dropped unless
    ''' the page index is below the upper bound of gmIsReady and that page has signalled ready
    ''' through gmReady.
    ''' </summary>
    Private Sub invoke_javascript(ByVal funct As String, ByVal args() As Object, ByVal page As Int16)
        Try
            If page < UBound(gmIsReady) Then
                If gmIsReady(page) Then
                    ' Only pages 0 and 1 have a browser, so a caller passing a higher tab index
                    ' does nothing here.
                    Select Case page
                        Case 0
                            wbAnalyse1.Document.InvokeScript(funct, args)
                        Case 1
                            wbAnalyse2.Document.InvokeScript(funct, args)
                    End Select
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Midpoint of two coordinates, used to centre the map on the route's bounding box.
    ''' </summary>
    Private Function average(ByVal a As Double, ByVal b As Double) As Double
        If (a < 0 And b > 0) Then
            Return (a - b) / 2
        ElseIf (a > 0 And b < 0) Then
            Return (b - a) / 2
        End If
        ' Values of the same sign are averaged normally. For example, 50 and 52 give 51.
        Return (a + b) / 2
    End Function

    ''' <summary>
    ''' Centres the given browser page on the route's bounds, at a zoom level derived from the
    ''' larger of the latitude and longitude spans.
    ''' </summary>
    Private Sub flyTo(ByVal page As Int16)
        Dim flyToArgs() As Object
        Dim deltaLat, deltaLon As Single
        Dim maxD As Single
        ' This local zoom hides the form's zoom field, so the chart zoom is left untouched here.
        Dim zoom As Integer

        Try
            ' calculate zoom factor
            deltaLat = latMax - latMin
            deltaLon = lonMax - lonMin
            If deltaLat < 0 Then deltaLat += 360
            If deltaLon < 0 Then deltaLon += 180
            ' The wider of the two spans decides the zoom, so the whole route fits in the view.
            If deltaLon > deltaLat Then
                maxD = deltaLon
            Else
                maxD = deltaLat
            End If
            ' 345600 / 256 is 1350, so the level is log2(1350 / maxD) rounded, minus 2. For
            ' example, a span of 1.35 degrees gives log2(1000) ≈ 9.97, which rounds to 10, for a
            ' zoom of 8.
            zoom = CInt(Math.Round(Math.Log(345600 / maxD / 256) / Math.Log(2)) - 2)          ' This might need adjusting for different browser/screen sizes?
            flyToArgs = {average(latMax, latMin), average(lonMax, lonMin), zoom}
            invoke_javascript("flyTo", flyToArgs, page)

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdReCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsReCenter.Click, mnuViewReCenter.Click
        ' The selected tab index doubles as the page number, so only tabs 0 and 1 actually
        ' re-centre.
        flyTo(CShort(tbAnalyse.SelectedIndex))
    End Sub

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)>
    Public Sub gmReady(ByVal page As Int16)
        ' Static, so the value persists across calls. It holds one entry per page (indices 0 to
        ' 2), recording whether that page has already been centred.
        Static flyOnNextDraw(2) As Boolean

        ' Locale problem with JScript exacerbated by Google's changes? Force a fixed cultural setting
        Dim polyLatLng As New StringBuilder(100)
        Dim polyColors As New StringBuilder(100)
        Dim polyWeigths As New StringBuilder(100)
        Dim oldCulture As System.Globalization.CultureInfo = Nothing
        Dim args() As Object

        Dim kmlFileName As String = ""
        Dim kmlURL As String = ""
        Dim kmlBuilder As pSubs.multiKML
        Dim locked As Boolean = True

        Try
            ' Script engine calls back to here on finishing load
            gmIsReady(page) = True
            oldCulture = Threading.Thread.CurrentThread.CurrentCulture
            ' Makes culture-sensitive formatting on this thread follow en-GB conventions, such as
            ' a point as the decimal separator, while the polyline strings for the script are
            ' built.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")

            kmlBuilder = New pSubs.multiKML(kmlFileName, kmlURL, Me, pSubs.mapSourceType.googleMaps, True)
            If kmlBuilder.createPolylineDataForGMapi(Me, polyLatLng, polyColors, polyWeigths) Then
                ' plotted first from ticer. Has to draw, then fly, to ensure the map does not fail, if and when flying across the globe!
                args = {polyLatLng.ToString, polyColors.ToString, polyWeigths.ToString, lineWidthGoogle}
                invoke_javascript("loadPolyline", args, page)

                ' Only the first successful draw on each page centres the map. Later redraws keep
                ' the user's current view.
                If Not flyOnNextDraw(page) Then
                    flyTo(page)
                    flyOnNextDraw(page) = True
                End If

                ' Both browsers, and the re-centre commands, follow the Maps menu check once route
                ' data exists. The Maps menu itself becomes available only from this point.
                wbAnalyse1.Visible = mnuViewMaps.Checked
                wbAnalyse2.Visible = mnuViewMaps.Checked
                mnuViewReCenter.Enabled = mnuViewMaps.Checked
                cmsReCenter.Enabled = mnuViewMaps.Checked
                mnuViewMaps.Enabled = True
                ' Points of interest are refreshed after every successful polyline load.
                gmPOI()
            Else
                wbAnalyse1.Visible = False
                wbAnalyse2.Visible = False
            End If
            ' Reached on both branches, so the cursor is reset whether or not polyline data was
            ' produced.
            Cursor = Cursors.Default
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds point-of-interest data and sends it to both pages. invoke_javascript silently skips a
    ''' page that is not ready yet.
    ''' </summary>
    Friend Sub gmPOI()
        Dim kmlFileName As String = ""
        Dim kmlURL As String = ""
        Dim POILatLng As New StringBuilder(100)
        Dim POInames As New StringBuilder(100)
        Dim argsPOI(0) As Object
        Dim kmlBuilder As pSubs.multiKML

        ' display eventually place marker at known position/name
        kmlBuilder = New pSubs.multiKML(kmlFileName, kmlURL, Me, pSubs.mapSourceType.googleMaps, True)
        kmlBuilder.createpPOIDataForGMapi(POILatLng, POInames)
        argsPOI(0) = POInames.ToString
        ' An empty name list clears the markers on both pages instead of setting them. The same
        ' (empty) argument array is passed along.
        If POInames.Length > 0 Then
            invoke_javascript("setPOIMarkers", argsPOI, 0)
            invoke_javascript("setPOIMarkers", argsPOI, 1)
        Else
            invoke_javascript("killPOImarkers", argsPOI, 0)
            invoke_javascript("killPOImarkers", argsPOI, 1)
        End If
    End Sub

    ''' <summary>
    ''' Applies the Maps check state: it shows or hides both browsers and the re-centre commands,
    ''' updates the viewMaps preference bit, and persists the flags.
    ''' </summary>
    Private Sub mnuViewMaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewMaps.Click

        If mnuViewMaps.Checked Then
            wbAnalyse1.Visible = True
            wbAnalyse2.Visible = True
            mnuViewReCenter.Enabled = True
            cmsReCenter.Enabled = True
            ' Sets only the viewMaps bit with Or, leaving the other preference flags as they were.
            myPreferance = CType(CInt(CInt(myPreferance) Or CInt(preferances.viewMaps)), preferances)
            vsbPicMap.Visible = False
            hsbPicMap.Visible = False
            vsbPicMap2.Visible = False
            hsbPicMap2.Visible = False
        Else
            wbAnalyse1.Visible = False
            wbAnalyse2.Visible = False
            mnuViewReCenter.Enabled = False
            cmsReCenter.Enabled = False
            ' Clears only the viewMaps bit with And Not.
            myPreferance = CType(CInt(CInt(myPreferance) And (Not preferances.viewMaps)), preferances)
            ' With the maps hidden, the picture scroll bars come back only when the chart is
            ' zoomed, since they have nothing to scroll otherwise.
            If zoom > 1 Then
                vsbPicMap.Visible = True
                hsbPicMap.Visible = True
                vsbPicMap2.Visible = True
                hsbPicMap2.Visible = True
            End If
        End If
        ' Writes the combined flags as an integer so they persist beyond this form.
        preferenceOptions = CInt(myPreferance)
    End Sub

    ''' <summary>
    ''' Ends a speed-chart drag. The horizontal drag distance is converted into scroll-bar movement
    ''' on both speed scroll bars, and the chart is then reloaded.
    ''' </summary>
    Private Sub picSpeed_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSpeed.MouseUp, picSpeed2.MouseUp
        Dim x As Integer
        Dim y As Integer

        ' Only a left-button release ends the drag, but the cursor is reset for any button.
        If e.Button = Windows.Forms.MouseButtons.Left Then mDownSpeed = False
        sender.Cursor = Cursors.Default

        If pan = True Then
            ' display map (if zoomed in 1-dimension) moved right and down        
            x = CInt(e.X - loc.X)
            y = CInt(e.Y - loc.Y)
            ' The pixel shift is scaled by LargeChange over the picture width less 60. Dragging
            ' right moves back toward the start. For example, a width of 660 with a 300-pixel drag
            ' and LargeChange 100 subtracts 50, so 200 becomes 150. The result is clamped to the
            ' range from 0 to Maximum - LargeChange + 5.
            hsbPicSpeed.Value = Math.Min(Math.Max(hsbPicSpeed.Value - hsbPicSpeed.LargeChange * (x / (sender.width - 60)), 0), hsbPicSpeed.Maximum - hsbPicSpeed.LargeChange + 5)
            ' The second speed scroll bar is moved by the same rule, so both speed views stay in
            ' step.
            hsbPicSpeed2.Value = Math.Min(Math.Max(hsbPicSpeed2.Value - hsbPicSpeed2.LargeChange * (x / (sender.width - 60)), 0), hsbPicSpeed2.Maximum - hsbPicSpeed2.LargeChange + 5)
            invalidateSpeedMap(True)
            pan = False
        End If

    End Sub

    ''' <summary>
    ''' Altitude counterpart of picSpeed_MouseDown. It starts a pan only when zoomed and on the left
    ''' button, and records the anchor in the shared loc.
    ''' </summary>
    Private Sub picAlt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picAlt.MouseDown, picAlt2.MouseDown

        Try
            If zoom > 1 Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    mDownAlt = True
                    loc.X = e.X
                    loc.Y = e.Y
                    sender.Cursor = Cursors.NoMove2D
                    pan = False
                    panShift.X = 0
                    panShift.Y = 0
                End If
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates the info labels while the mouse moves over an altitude chart, or records the pan
    ''' offset during a drag. It mirrors picSpeed_MouseMove but uses the vertical chart's scales.
    ''' </summary>
    Private Sub picAlt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picAlt.MouseMove, picAlt2.MouseMove
        Dim height As Double
        Dim foffset As HScrollBar
        Dim index As Integer
        Dim badate As Date
        Dim aDistance As Double

        Try
            ' hsbPicAlt serves the combined tab and hsbPicAlt2 the altitude tab. Any other tab
            ' shows an error and falls back to hsbPicAlt.
            Select Case tbAnalyse.SelectedIndex
                Case 0
                    foffset = hsbPicAlt
                Case 3
                    foffset = hsbPicAlt2
                Case Else
                    foffset = hsbPicAlt
                    MessageBox.Show("Invalid scroll bar selection in ""picAlt.MouseMove""", "Invalid ScrollBar selection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
            If localRecords < 3 Then Exit Sub

            If e.Delta Then
                If e.Delta > 0 Then
                    zoomIn()
                Else
                    zoomOut()
                End If
            End If

            ' While dragging, both axes of the shift are stored (the speed chart keeps only X),
            ' and the chart is redrawn without a reload.
            If mDownAlt Then                                                                    'mouse button has previously been pressed (so pan...)
                If zoom > 1 Then                                                                'if have zoomed....
                    pan = True                                                                  '...set pan flag
                    panShift.X = e.X - loc.X                                                    'and set number of pixels to move right
                    panShift.Y = e.Y - loc.Y
                    invalidateAltMap(False)                                                     'but don't reload file.............
                    Exit Sub                                                                    '...and quit
                End If
                Exit Sub
            End If

            If mVertical Is Nothing Then Exit Sub                                                'can't show any x,y co-ordinates without this!

            If mnuViewShowP.Checked Then                                                        ' Info Line 1 - if track or route trace is displayed
                With CType(routeCollection(CInt(defaultTrace)), frmAnalyse)
                    lblFileHeader.Text = "Altitude"                                             ' set header of the left most label
                    Select Case xAxis                                                           ' x-Axis is distance or elapsed minutes since start
                        Case xAxisType.xAxisByTime
                            badate = mVertical.getDateFromXloc(e.X, startTime, endTime, foffset)                                   'find local record that gave rise to this point
                            ' The same first-record-at-or-after-date scan as the speed readout,
                            ' run against the default trace.
                            For index = 0 To .localRecords - 1
                                If .localBinData(index).dates >= badate Then Exit For
                            Next
                        Case xAxisType.xAxisByDistance                                           ' x-Axis is distance
                            aDistance = mVertical.getDistanceFromXloc(e.X, foffset)
                            ' Finds the record that starts the segment containing the cursor
                            ' distance.
                            For index = 0 To .localRecords - 2
                                If .localBinData(index + 1).distanceSoFar >= aDistance Then Exit For
                            Next
                        Case xAxisType.xAxisByRecord
                            ' Converts the pixel to a record number using the altitude margin and
                            ' the vertical chart's scale and offset.
                            index = CInt(((e.X - altLeftMargin) / mVertical.xScale) + mVertical.xOffset)
                    End Select
                    If ((index < .localRecords) And (index > 0) And .displayed) Then
                        height = .localBinData(index).altitude
                        If mnuViewKm.Checked Then
                            lblfileName.Text = Format(height, "##,##0.0 m")
                        Else
                            ' Altitude is held in metres. For example, 100 m shows as 328.1 ft.
                            lblfileName.Text = Format(height * 3.280839895013123, "##,##0.0 ft")
                        End If
                    Else
                        lblfileName.Text = ""
                    End If
                End With
            End If

            If mnuViewShowRec.Checked Then
                With CType(routeCollection(CInt(defaultTrace)), frmAnalyse)
                    Select Case xAxis                                                           ' x-Axis is distance etc
                        Case xAxisType.xAxisByTime
                            lblFileHeader.Text = "Date/Time"
                            ' Unlike the speed chart, the readout is bounded only on the left
                            ' margin.
                            If e.X >= altLeftMargin Then
                                lblfileName.Text = Format(correctedDate(mVertical.getDateFromXloc(e.X, startTime, endTime, foffset), Me), "dd/MM/yyyy HH:mm:ss")
                            Else
                                lblfileName.Text = ""
                            End If
                        Case xAxisType.xAxisByDistance
                            lblFileHeader.Text = "Distance/Inclination"
                            If e.X >= altLeftMargin Then
                                If mnuViewKm.Checked Then
                                    lblfileName.Text = Format(mVertical.getDistanceFromXloc(e.X, foffset) * 1.852, "##,##0.0# km")
                                Else
                                    lblfileName.Text = Format(mVertical.getDistanceFromXloc(e.X, foffset) * 1.150779448023543, "##,##0.0# Miles")
                                End If
                                If mVertical.getInclinationFromCloc(CType(routeCollection(CInt(defaultTrace)), frmAnalyse), e.X, mVertical.xScale) Then
                                    lblfileName.Text &= " / " & Format(mVertical.slope.a, "##0%")
                                End If
                                ' On the distance axis, the altitude chart is also redrawn without
                                ' a reload, but only when delayMouseMove is zero.
                                If delayMouseMove = 0 Then invalidateAltMap(False)
                            Else
                                lblfileName.Text = ""
                            End If
                        Case xAxisType.xAxisByRecord
                            lblFileHeader.Text = "Record"
                            index = CInt(((e.X - altLeftMargin) / mVertical.xScale) + mVertical.xOffset)
                            If (index < .localRecords) And (index > 0) Then
                                lblfileName.Text = CStr(index)
                            Else
                                lblfileName.Text = ""
                            End If
                    End Select
                End With
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

End Class

' Turns logged GPS records into screen geometry and route statistics for the analysis form.
' getPoint maps latitude and longitude to pixels using the latMin/lonMin bounds that calcDetails
' sets, so calcDetails should run before points are mapped. calcDetails walks every displayed
' route in routeCollection: it tags each record as up, down or flat, writes running values back
' into localBinData, and adds distances, times, speeds, laps, vertical totals, slopes and g-forces
' into the info form. The multi* methods create their plot helper once and then only update it.
' The invalidate* methods set the useOld* flags before invalidating the selected tab's controls.
Option Strict Off
Option Explicit On
Imports ValreRa.modAnalyse
Imports ValreRa.modMruFileList
Imports ValreRa.pubs
Imports System.IO.File
Imports System.Drawing.Drawing2D
Imports System
Imports Ionic.Utils.Zip
Imports System.Security
Imports System.Security.AccessControl
Imports System.IO


Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Flips the Y axis because screen Y grows downward. x and y are pixels per degree. Example:
    ''' latMin 50, latOffset 0, rec.y 50.01, y 10000 and workingHeight 500 give Y = 500 - 100 = 400.
    ''' lonMin 0, rec.x 0.02 and x 10000 give X = 200. With Option Strict Off the Double results are
    ''' rounded into the Integer fields. If an exception is handled, the result is the default Point
    ''' (0,0).
    ''' </summary>
    Friend Function getPoint(ByVal rec As locat, ByVal x As Double, ByVal y As Double, ByVal workingHeight As Integer) As Point
        Dim pPoint As Point
        Try
            pPoint.Y = workingHeight - ((rec.y - latMin - latOffset) * y)
            pPoint.X = (rec.x - lonMin - lonOffset) * x
            getPoint = pPoint
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Function
    ''' <summary>
    ''' Draws a 16-pixel square centred on p. A tick runs from each corner inward to 3 pixels from
    ''' the centre, leaving the point itself uncovered. idx is written at the bottom-right corner.
    ''' </summary>
    Friend Sub checkLocation(ByVal g As Graphics, ByVal rec As Integer, ByVal p As Point, ByVal idx As String)
        ' Draw a box to show the selected point.
        Try
            Dim p1 As Point
            Dim p2 As Point
            Dim p3 As Point
            Dim p4 As Point
            Dim m1 As Point
            Dim m2 As Point
            Dim m3 As Point
            Dim m4 As Point

            p1 = p + New Size(-8, -8)
            p2 = p + New Size(8, -8)
            p3 = p + New Size(-8, 8)
            p4 = p + New Size(8, 8)

            m1 = p + New Size(-3, -3)
            m2 = p + New Size(3, -3)
            m3 = p + New Size(-3, 3)
            m4 = p + New Size(3, 3)

            g.DrawRectangle(Pens.Black, New Rectangle(p1, New Size(16, 16)))
            g.DrawLine(Pens.Black, p1, m1)
            g.DrawLine(Pens.Black, p2, m2)
            g.DrawLine(Pens.Black, p3, m3)
            g.DrawLine(Pens.Black, p4, m4)
            g.DrawString(idx, New Font("Ariel", 12, FontStyle.Bold), Brushes.Black, p4)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Places one animation marker per displayed route at that route's mapLocation. A negative
    ''' mapLocation means no marker. Math.Min clamps an index past the end to the last record. The
    ''' clsMultiRoute helper is built on the first call only. Later calls hand it the new graphics,
    ''' size, printer and origin through update, so any state it holds is kept between paints.
    ''' </summary>
    Friend Sub multiRoute(ByVal graphic As System.Drawing.Graphics, ByVal w As Integer, ByVal h As Integer, ByVal printer As printerType, ByVal tlhc As Point)
        Dim f As frmAnalyse
        Dim index As Integer

        Try
            f = Nothing
            For Each f In routeCollection
                If f.displayed Then
                    index = Math.Min(f.mapLocation, f.localRecords - 1)

                    If (f.mapLocation >= 0) Then
                        setAminateMarker(f.localBinData(index).latitude, f.localBinData(index).longditude)
                    End If
                End If
            Next

            If mRoute Is Nothing Then
                mRoute = New clsMultiRoute(Me, routeCollection, graphic, w, h, printer, tlhc)
            Else
                mRoute.update(routeCollection, graphic, w, h, printer, tlhc)
            End If

            mRoute.route()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same create-once, update-afterwards pattern as multiRoute, but sets no markers.
    ''' </summary>
    Private Sub multiVertical(ByVal graphic As System.Drawing.Graphics, ByVal w As Integer, ByVal h As Integer, ByVal printer As printerType, ByVal tlhc As Point)
        If mVertical Is Nothing Then
            mVertical = New clsMultiVertical(Me, routeCollection, graphic, w, h, printer, tlhc)
        Else
            mVertical.update(routeCollection, graphic, w, h, printer, tlhc)
        End If

        mVertical.Vertical()
    End Sub
    ''' <summary>
    ''' Uses the same create-once, update-afterwards pattern for the velocity plot.
    ''' </summary>
    Private Sub multiVelocity(ByVal graphic As System.Drawing.Graphics, ByVal w As Integer, ByVal h As Integer, ByVal printer As printerType, ByVal tlhc As Point)
        If mVelocity Is Nothing Then
            mVelocity = New clsMultiVelocity(Me, routeCollection, graphic, w, h, printer, tlhc)
        Else
            mVelocity.update(routeCollection, graphic, w, h, printer, tlhc)
        End If

        mVelocity.Velocity()
    End Sub
    ' Draws a bitmap rotated about its center
    ' Params:
    '    g - its target graphics
    '    center - center point
    '    img - the image (bitmap) to draw
    '    angle - rotation angle
    Friend Sub DrawImageRotatedAroundCenter(ByVal g As Graphics, ByVal center As Point, ByVal img As Image, ByVal angle As Double)
        ' Calculate the pointy compass
        Dim pointArrow() As Point
        ' Graphics.DrawImage with three points maps the image's top-left, top-right and
        ' bottom-left corners onto them. Rotating those corners about the origin and then shifting
        ' them by center therefore rotates the whole image about its centre.
        Dim tlhcArrow As Point
        Dim trhcArrow As Point
        Dim blhcArrow As Point

        ' angle is in radians. Example: a 40x20 image at angle π/2 gives a top-left offset of
        ' (-20,-10), which rotates to (-10,20). Odd sizes are rounded when converted to Integer.
        tlhcArrow = RotatePoint(New Point((0 - img.Width) / 2, (0 - img.Height) / 2), angle)
        trhcArrow = RotatePoint(New Point(img.Width / 2, (0 - img.Height) / 2), angle)
        blhcArrow = RotatePoint(New Point((0 - img.Width) / 2, img.Height / 2), angle)

        pointArrow = New Point() _
            {tlhcArrow + New Size(center), _
             trhcArrow + New Size(center), _
             blhcArrow + New Size(center)}

        g.DrawImage(img, pointArrow)
    End Sub
    ''' <summary>
    ''' Rotates about the origin in radians. On a screen whose Y axis points down, (1,0) at π/2
    ''' becomes (0,-1), so the turn looks anticlockwise. The results are rounded to whole pixels.
    ''' </summary>
    Private Function RotatePoint(ByVal p As Point, ByVal angle As Double) As Point
        Dim x As Integer
        Dim y As Integer

        x = p.X * Math.Cos(angle) + p.Y * Math.Sin(angle)
        y = -p.X * Math.Sin(angle) + p.Y * Math.Cos(angle)

        Return New Point(x, y)
    End Function
    ''' <summary>
    ''' Confirms a change of direction. It returns True only if the increments at index+1 through
    ''' index+9 all agree with dir, using the same ±0.002 dead band as the classifier. Positive
    ''' increments mean descending, so up needs values at or below -0.002. Near the end of the array
    ''' the loop stops at UBound, so fewer samples are checked. With none left, the change is
    ''' accepted.
    ''' </summary>
    Private Function checkVdir(ByRef incsArray As Single(), ByVal index As Integer, ByVal dir As upDown) As Boolean
        Dim i As Integer

        For i = index + 1 To index + 9
            If i >= UBound(incsArray, 1) Then Exit For
            Select Case dir
                Case upDown.flat
                    If incsArray(i) > 0.002 Or incsArray(i) < -0.002 Then Return False
                Case upDown.up
                    If incsArray(i) > -0.002 Then Return False
                Case upDown.down
                    If incsArray(i) < 0.002 Then Return False
            End Select
        Next

        Return True
    End Function
    ''' <summary>
    ''' Runs four passes per displayed route. The first computes look-ahead gradients, the second
    ''' tags each record's vertical direction, the third accumulates distances, times, speeds, laps,
    ''' vertical totals and g-forces, and the fourth samples slopes by regression. Totals go into
    ''' info over all displayed routes. Routes after the first in the collection also keep their own
    ''' per-route figures. Bounds are widened by a margin at the end.
    ''' </summary>
    Friend Sub calcDetails(ByVal info As frmAnalyse)
        Dim alt As Single
        Dim lat As Double
        Dim lon As Double
        Dim prevLat As Double
        Dim prevLon As Double
        Dim avgAltFlat As New averagerClass
        Dim avgAltAbsolute As New averagerClass
        Dim avgLat As New averagerClass
        Dim avgLon As New averagerClass
        Dim dHead As Double
        Dim hDist As Double
        Dim vDist As Double
        Dim tDist As Double
        Dim upSlopeSofar As Double, downSlopeSofar As Double
        Dim upSlopeCount As Integer, downSlopeCount As Integer
        Dim vertState As vertStateType = vertStateType.noState
        Dim topAlt As Single, lowAlt As Single
        Dim prevAlt As Single
        Dim count As Integer
        Dim lastDateTime As Date, firstDateTime As Date
        Dim prevDateTime As Date
        Dim initialAltFlat As Single
        Dim altInc As Single
        Dim vVel As Single
        Dim hvVel As Double
        Dim gforceCalc As Gforce
        Dim slopeP As slopeInfo
        Dim incs As Single()
        Dim incAlt As Single
        Dim downIncCount As Short, upIncCount As Short
        Dim vertDir As upDown
        Dim lastVertDir As upDown = upDown.flat
        Dim skiedVertSoFar As Single, descentSoFar As Single, ascentSoFar As Single
        Dim initialAltFlatCount As Short
        Dim isv As Integer
        Dim incIndex As Integer
        Dim ifrmAnalyser As frmAnalyse
        Dim locatNow As locat, locatFuture As locat

        ' The g-force helper is built from the info form and later reads each route's localBinData
        ' array.
        gforceCalc = New Gforce(info)
        Try
            count = 0
            ' The totals start again here: info need not be the first of its own routes (the track
            ' edition's Add Routes keeps the routes apart from the analyser), and the resets below
            ' reach the routes only.
            info.laps = 0
            info.upDistance = 0
            info.downDistance = 0
            info.skiedDistance = 0
            info.flatDistance = 0
            info.vAscending = 0
            info.vDecending = 0
            info.downTime = TimeSpan.Zero
            info.upTime = TimeSpan.Zero
            info.flatTime = TimeSpan.Zero
            info.bottomSpeed = 100000
            info.topSpeed = 0
            info.topSpeedUp = 0
            info.topSpeedDown = 0
            info.topSpeedFlat = 0
            info.wholeDistance = 0
            info.lonMin = 180
            info.lonMax = -180
            info.latMin = 90
            info.latMax = -90
            ' Durations and slopes are totalled over all the displayed routes, as distances are.
            info.duration = TimeSpan.Zero
            upSlopeSofar = 0
            downSlopeSofar = 0
            upSlopeCount = 0
            downSlopeCount = 0

            ' count counts every route in the collection, including hidden ones. The count > 1
            ' tests therefore mean "not the first route in the collection". For the first route
            ' only info's totals grow; later routes also add to their own fields.
            For Each ifrmAnalyser In info.routeCollection
                count = count + 1 'ref count for totals only
                If ifrmAnalyser.displayed Then
                    With ifrmAnalyser

                        ' Each averager gets True at the start of a route, and again in the gap
                        ' branch, and False for each following sample. Smoothed values therefore
                        ' never mix two routes.
                        prevAlt = avgAltFlat.averager(.localBinData(0).altitude, True)
                        initialAltFlat = prevAlt
                        prevLat = avgLat.averager(.localBinData(0).latitude, True)
                        prevLon = avgLon.averager(.localBinData(0).longditude, True)
                        vertState = vertStateType.noState
                        topAlt = prevAlt
                        lowAlt = prevAlt

                        .localBinData(0).distanceSoFar = 0
                        .laps = 0
                        .upDistance = 0
                        .downDistance = 0
                        .skiedDistance = 0
                        .flatDistance = 0
                        .vAscending = 0
                        .vDecending = 0
                        .downTime = TimeSpan.Zero
                        .upTime = TimeSpan.Zero
                        .flatTime = TimeSpan.Zero
                        .bottomSpeed = 100000
                        .topSpeed = 0
                        .topSpeedUp = 0
                        .topSpeedDown = 0
                        .topSpeedFlat = 0
                        ' firstDateTime is set from record 0 below. lastDateTime becomes the
                        ' latest date among records that pass the fix test, and their difference
                        ' is added to info.duration.
                        firstDateTime = Date.MinValue
                        lastDateTime = .localBinData(0).dates
                        prevDateTime = .localBinData(0).dates
                        .wholeDistance = 0
                        .maxLatGforce = 0
                        .maxAccellGforce = 0
                        .maxDecellGforce = 0
                        .TotalRunTime = 0
                        .lonMin = 180
                        .lonMax = -180
                        .latMin = 90
                        .latMax = -90

                    End With

                    skiedVertSoFar = 0
                    ascentSoFar = 0
                    descentSoFar = 0
                    vVel = 0

                    With ifrmAnalyser
                        .individualDownDist = 0
                        .localBinData(0).downDistanceSoFar = 0
                        .localBinData(0).skiedVerticalSoFar = 0
                        .totalDistance = 0

                        If firstDateTime = Date.MinValue Then
                            firstDateTime = .localBinData(0).dates
                        End If

                        initialAltFlatCount = 0

                        ' locatNow is the current position and locatFuture the position ten
                        ' records ahead. Together they give the gradient of the coming stretch.
                        locatNow = New locat(0, 0)
                        locatFuture = New locat(0, 0)

                        locatNow.y = .localBinData(0).latitude
                        locatNow.x = .localBinData(0).longditude

                        incAlt = avgAltFlat.averager(.localBinData(0).altitude, True)

                        alt = avgAltAbsolute.averager(.localBinData(0).altitude, True)
                        ' ReDim makes localRecords+1 slots (0 to localRecords), matching the loop
                        ' bound below. incs(0) stays 0.
                        ReDim incs(.localRecords)
                        incs(0) = 0

                        ' incs(isv) is the drop from the smoothed altitude at the previous record
                        ' to the altitude ten records ahead, divided by the horizontal distance. A
                        ' positive value means descending. Example: 0.001° of latitude is 0.06 arc
                        ' minutes, about 111.2 units; a 5-unit drop gives about 0.045, which
                        ' classes as down. Identical positions give tDist 0, so the division
                        ' yields infinity or NaN rather than an exception. NaN fails both
                        ' thresholds and counts as flat.
                        For isv = 1 To .localRecords
                            With ifrmAnalyser
                                incIndex = Math.Min(isv + 10, .localRecords)
                                alt = avgAltAbsolute.averager(.localBinData(incIndex).altitude, False)
                                locatFuture.y = .localBinData(incIndex).latitude
                                locatFuture.x = .localBinData(incIndex).longditude

                                dHead = Math.Abs(locatFuture.x - locatNow.x)
                                dHead = dHead * 60
                                hDist = Math.Abs(locatFuture.y - locatNow.y)
                                hDist = hDist * 60
                                ' Degrees times 60 gives arc minutes. Longitude is scaled by the
                                ' cosine of latitude (π/180 converts to radians). The same 1853.18
                                ' factor scales altitude into arc minutes in the distance pass, so
                                ' tDist here is in altitude units.
                                dHead = dHead * Math.Cos(Math.Abs(locatFuture.y) * 0.017453292519943278)
                                tDist = Math.Sqrt(dHead ^ 2 + hDist ^ 2) * 1853.18

                                incs(isv) = (incAlt - alt) / tDist

                                incAlt = avgAltFlat.averager(.localBinData(isv).altitude, False)
                                locatNow.y = .localBinData(isv).latitude
                                locatNow.x = .localBinData(isv).longditude
                            End With

                        Next

                        ' The key previous*10 + new encodes each pair of the previous record's
                        ' vDir and this record's raw direction. A switch away from the previous
                        ' direction is only accepted when checkVdir confirms the next nine
                        ' increments. Otherwise the previous direction carries on. Example:
                        ' previous up, raw flat, but the following increments are -0.01, so the
                        ' record stays up. Record 0's vDir is never set here, so its stored value
                        ' seeds the chain.
                        For isv = 1 To .localRecords
                            With ifrmAnalyser
                                If incs(isv) > 0.002 Then
                                    vertDir = upDown.down
                                ElseIf incs(isv) < -0.002 Then
                                    vertDir = upDown.up
                                Else
                                    vertDir = upDown.flat
                                End If

                                Select Case .localBinData(isv - 1).vDir * 10 + vertDir
                                    Case upDown.flat * 10 + upDown.flat
                                        .localBinData(isv).vDir = upDown.flat
                                    Case upDown.flat * 10 + upDown.up
                                        If checkVdir(incs, isv, vertDir) Then
                                            .localBinData(isv).vDir = upDown.up
                                            lastVertDir = upDown.flat
                                        Else
                                            .localBinData(isv).vDir = upDown.flat
                                        End If

                                    Case upDown.flat * 10 + upDown.down
                                        If checkVdir(incs, isv, vertDir) Then
                                            .localBinData(isv).vDir = upDown.down
                                            lastVertDir = upDown.flat
                                        Else
                                            .localBinData(isv).vDir = upDown.flat
                                        End If

                                    Case upDown.up * 10 + upDown.flat
                                        If checkVdir(incs, isv, vertDir) Then
                                            .localBinData(isv).vDir = upDown.flat
                                            lastVertDir = upDown.up
                                        Else
                                            .localBinData(isv).vDir = upDown.up
                                        End If

                                    Case upDown.up * 10 + upDown.up
                                        .localBinData(isv).vDir = upDown.up
                                    Case upDown.up * 10 + upDown.down
                                        If checkVdir(incs, isv, vertDir) Then
                                            .localBinData(isv).vDir = upDown.down
                                            lastVertDir = upDown.up
                                        Else
                                            .localBinData(isv).vDir = upDown.up
                                        End If

                                    Case upDown.down * 10 + upDown.flat
                                        If checkVdir(incs, isv, vertDir) Then
                                            .localBinData(isv).vDir = upDown.flat
                                            lastVertDir = upDown.down
                                        Else
                                            .localBinData(isv).vDir = upDown.down
                                        End If

                                    Case upDown.down * 10 + upDown.up
                                        If checkVdir(incs, isv, vertDir) Then
                                            .localBinData(isv).vDir = upDown.up
                                            lastVertDir = upDown.down
                                        Else
                                            .localBinData(isv).vDir = upDown.down
                                        End If
                                    Case upDown.down * 10 + upDown.down
                                        .localBinData(isv).vDir = upDown.down
                                End Select
                            End With
                        Next

                        ' Reseeds the flat-altitude averager, which the gradient pass left at the
                        ' end of the route, before the distance pass reuses it.
                        alt = avgAltFlat.averager(.localBinData(0).altitude, True)

                        ' The slot after the last record is empty; with 2D data shown (fix 0) it
                        ' would pass the fix test.
                        For isv = 0 To .localRecords - 1
                            With ifrmAnalyser
                                ' Records below the global fix threshold add no distance, speed or
                                ' bounds and do not move prev*. Their skiedVerticalSoFar is still
                                ' written below, carrying the last total.
                                If .localBinData(isv).fix >= fix Then
                                    alt = avgAltFlat.averager(.localBinData(isv).altitude, False)
                                    If DateTime.Compare(.localBinData(isv).dates, lastDateTime) > 0 Then
                                        lastDateTime = .localBinData(isv).dates
                                    End If

                                    lat = avgLat.averager(.localBinData(isv).latitude, False)
                                    lon = avgLon.averager(.localBinData(isv).longditude, False)

                                    'calulation velocity
                                    vVel = getSpeed(mnuViewFilter.Checked, ifrmAnalyser, isv)

                                    ' Distance is only counted when the previous accepted record
                                    ' is under 60 seconds old, or when interpolation is on.
                                    ' Example: previous 10:00:00 and current 10:00:45 is counted;
                                    ' current 10:01:30 goes to the gap branch, so the jump is not
                                    ' counted as travel.
                                    If DateTime.Compare(prevDateTime.AddSeconds(60), ifrmAnalyser.localBinData(isv).dates) > 0 Or mnuViewInterpolation.Checked Then
                                        hDist = Math.Abs(lat - prevLat)
                                        hDist = hDist * 60
                                        dHead = Math.Abs(lon - prevLon)
                                        dHead = dHead * 60
                                        dHead = dHead * Math.Cos(Math.Abs(lat) * 0.017453292519943278)
                                        tDist = Math.Sqrt(dHead ^ 2 + hDist ^ 2)
                                        ' Distances are in arc minutes. vDist adds the altitude
                                        ' change, scaled into the same unit, to the horizontal
                                        ' step. Example: tDist 0.01 with a 5-unit climb gives
                                        ' 5/1853.18 ≈ 0.0027, and vDist ≈ 0.01036.
                                        vDist = Math.Sqrt((tDist) ^ 2 + ((alt - prevAlt) / 1853.18) ^ 2) ' total distance instead of horizontal

                                        hvVel = tDist * 1853.18
                                        ' totalDistance and distanceSoFar stay horizontal, while
                                        ' the up/down/flat totals below use vDist.
                                        .totalDistance += tDist 'horizontal - otherwise total distance is vertical

                                        .localBinData(isv).distanceSoFar = ifrmAnalyser.totalDistance
                                        ' Ticks are 100 ns, so dividing by 10000 gives
                                        ' milliseconds. The time added runs to the following slot,
                                        ' isv+1, not the previous one. runTime is the running
                                        ' total in milliseconds.
                                        .TotalRunTime += (ifrmAnalyser.localBinData(isv + 1).dates.Ticks - .localBinData(isv).dates.Ticks) / 10000
                                        ifrmAnalyser.localBinData(isv).runTime = .TotalRunTime

                                        ' Record 0 has no predecessor, so it adds to no direction
                                        ' total. All periods use prevDateTime, the date of the
                                        ' last accepted record.
                                        If isv > 0 Then
                                            Select Case .localBinData(isv).vDir
                                                Case upDown.flat
                                                    ' In ski mode, flat stretches count as down and
                                                    ' skied distance and time. In bike and track modes
                                                    ' they go to flat distance and time. Other program
                                                    ' types add no flat totals, though the flat top
                                                    ' speed is still tracked.
                                                    Select Case sf.program
                                                        Case programType.ski
                                                            info.downDistance += vDist
                                                            info.skiedDistance += vDist
                                                            info.downTime += .localBinData(isv).dates - prevDateTime

                                                            ifrmAnalyser.individualDownDist += vDist     'horizontal for individual
                                                            If count > 1 Then
                                                                ifrmAnalyser.downDistance += vDist
                                                                ifrmAnalyser.skiedDistance += vDist
                                                                ifrmAnalyser.downTime += .localBinData(isv).dates - prevDateTime
                                                            End If
                                                        Case programType.bike, programType.track
                                                            info.flatDistance += vDist
                                                            info.flatTime += .localBinData(isv).dates - prevDateTime
                                                            If count > 1 Then
                                                                ifrmAnalyser.flatDistance += vDist
                                                                ifrmAnalyser.flatTime += .localBinData(isv).dates - prevDateTime
                                                            End If
                                                    End Select

                                                    If vVel > info.topSpeedFlat Then
                                                        info.topSpeedFlat = vVel
                                                    End If

                                                    If vVel > ifrmAnalyser.topSpeedFlat Then
                                                        ifrmAnalyser.topSpeedFlat = vVel
                                                    End If

                                                Case upDown.up
                                                    info.upDistance += vDist
                                                    info.upTime += .localBinData(isv).dates - prevDateTime
                                                    If count > 1 Then
                                                        ifrmAnalyser.upDistance += vDist
                                                        ifrmAnalyser.upTime += .localBinData(isv).dates - prevDateTime
                                                    End If
                                                    If vVel > info.topSpeedUp Then
                                                        info.topSpeedUp = vVel
                                                    End If

                                                    If vVel > ifrmAnalyser.topSpeedUp Then
                                                        ifrmAnalyser.topSpeedUp = vVel
                                                    End If

                                                Case upDown.down
                                                    info.downDistance += vDist
                                                    info.skiedDistance += vDist
                                                    info.downTime += .localBinData(isv).dates - prevDateTime

                                                    ifrmAnalyser.individualDownDist += vDist     'horizontal for individual
                                                    If count > 1 Then
                                                        'using count > 1 because, otherwise all aggregated GPXs would have the first ones values doubled for individual!
                                                        ifrmAnalyser.downDistance += vDist
                                                        ifrmAnalyser.skiedDistance += vDist
                                                        ifrmAnalyser.downTime += .localBinData(isv).dates - prevDateTime
                                                    End If

                                                    If vVel > info.topSpeedDown Then
                                                        info.topSpeedDown = vVel
                                                    End If

                                                    If vVel > ifrmAnalyser.topSpeedDown Then
                                                        ifrmAnalyser.topSpeedDown = vVel
                                                    End If

                                            End Select
                                            ' Stores the route's own running down distance on each
                                            ' record. Unlike downDistance, this is added for every
                                            ' route, including the first.
                                            .localBinData(isv).downDistanceSoFar = ifrmAnalyser.individualDownDist
                                        End If

                                        ' noState leaves once altitude moves more than 2 beyond
                                        ' the route's start. After that, each reversal of more
                                        ' than 50 from the running extreme adds one to laps, and
                                        ' laps is halved, rounding up, after the loop. Example:
                                        ' start 1000, climb to 1400, drop below 1350 (laps 1), go
                                        ' down to 1000, rise above 1050 (laps 2). The result is
                                        ' (2+1)\2 = 1.
                                        Select Case vertState
                                            Case vertStateType.noState
                                                If alt > prevAlt Then
                                                    If alt > lowAlt + 2 Then
                                                        topAlt = alt
                                                        vertState = vertStateType.up
                                                    End If
                                                ElseIf alt < prevAlt Then
                                                    If alt < topAlt - 2 Then
                                                        lowAlt = alt
                                                        vertState = vertStateType.down
                                                    End If
                                                End If
                                            Case vertStateType.down
                                                If alt < lowAlt Then
                                                    lowAlt = alt
                                                ElseIf alt > lowAlt + 50 Then
                                                    vertState = vertStateType.up
                                                    topAlt = alt
                                                    info.laps += 1
                                                    If count > 1 Then
                                                        ifrmAnalyser.laps += 1
                                                    End If
                                                End If
                                            Case vertStateType.up
                                                If alt > topAlt Then
                                                    topAlt = alt
                                                ElseIf alt < topAlt - 50 Then
                                                    vertState = vertStateType.down
                                                    lowAlt = alt
                                                    info.laps += 1
                                                    If count > 1 Then
                                                        ifrmAnalyser.laps += 1
                                                    End If
                                                End If
                                        End Select

                                        ' initialAltFlat is a reference altitude that only moves
                                        ' when altitude strays more than 3 from it, so small
                                        ' jitter adds nothing. Example: reference 1000, reading
                                        ' 998 does nothing; 996 adds 4 to descent and skied
                                        ' vertical and moves the reference to 996. Ascent gathers
                                        ' the negative steps the same way.
                                        altInc = initialAltFlat - alt
                                        Select Case altInc
                                            Case Is > 3
                                                '3 is bias for GPS inaccuracies
                                                descentSoFar += altInc
                                                skiedVertSoFar += altInc
                                                initialAltFlat = alt
                                                upIncCount += 1
                                            Case Is = 0
                                                initialAltFlat = prevAlt
                                            Case Is < -3
                                                ascentSoFar += -altInc
                                                initialAltFlat = alt
                                                downIncCount += 1
                                        End Select
                                        prevAlt = alt
                                        prevLon = lon
                                        prevLat = lat

                                        ' The helper takes the whole array and an index.
                                        ' Longitudinal g gives both maxima: positive values set
                                        ' acceleration and negated negative values set
                                        ' deceleration. Lateral g is compared by magnitude.
                                        .localBinData(isv).lonGforce = gforceCalc.calcLongGforce(isv, .localBinData)
                                        .localBinData(isv).latGforce = gforceCalc.calcLatGforce(isv, .localBinData)
                                        .localBinData(isv).heading = gforceCalc.calcHeading(isv, .localBinData)
                                        If .localBinData(isv).lonGforce > .maxAccellGforce Then
                                            .maxAccellGforce = .localBinData(isv).lonGforce
                                        End If
                                        If -.localBinData(isv).lonGforce > .maxDecellGforce Then
                                            .maxDecellGforce = -.localBinData(isv).lonGforce
                                        End If
                                        If Math.Abs(.localBinData(isv).latGforce) > .maxLatGforce Then
                                            .maxLatGforce = Math.Abs(.localBinData(isv).latGforce)
                                        End If
                                    Else
                                        'do not calculate position for interpolation
                                        prevAlt = avgAltFlat.averager(.localBinData(isv).altitude, True)
                                        prevLat = avgLat.averager(.localBinData(isv).latitude, True)
                                        prevLon = avgLon.averager(.localBinData(isv).longditude, True)
                                        'just take the logged values
                                        prevAlt = .localBinData(isv).altitude
                                        prevLon = .localBinData(isv).longditude
                                        prevLat = .localBinData(isv).latitude
                                    End If

                                    prevDateTime = ifrmAnalyser.localBinData(isv).dates

                                    ' bottomSpeed starts at 100000, so the first accepted speed
                                    ' replaces it. Per-route speeds follow the same count > 1 rule
                                    ' as distances.
                                    If vVel < info.bottomSpeed Then
                                        info.bottomSpeed = vVel
                                    End If

                                    If vVel > info.topSpeed Then
                                        info.topSpeed = vVel
                                    End If

                                    If count > 1 Then
                                        If vVel < ifrmAnalyser.bottomSpeed Then
                                            ifrmAnalyser.bottomSpeed = vVel
                                        End If

                                        If vVel > ifrmAnalyser.topSpeed Then
                                            ifrmAnalyser.topSpeed = vVel
                                        End If
                                    End If

                                    ' Bounds use the raw logged coordinates of every record that
                                    ' passes the fix test, including records after gaps.
                                    Dim things As Double
                                    things = .localBinData(isv).latitude
                                    If things < info.latMin Then
                                        info.latMin = things
                                    End If
                                    If things > info.latMax Then
                                        info.latMax = things
                                    End If
                                    things = .localBinData(isv).longditude
                                    If things < info.lonMin Then
                                        info.lonMin = things
                                    End If
                                    If things > info.lonMax Then
                                        info.lonMax = things
                                    End If
                                End If

                                ifrmAnalyser.localBinData(isv).skiedVerticalSoFar = skiedVertSoFar

                            End With
                        Next
                        ' wholeDistance sums each displayed route's horizontal totalDistance in
                        ' arc minutes.
                        info.wholeDistance += ifrmAnalyser.totalDistance

                        'calcualated individually for multi file aggregation to give the correct altitude difference
                        prevAlt = avgAltFlat.averager(ifrmAnalyser.localBinData(0).altitude, True)

                        For isv = 1 To ifrmAnalyser.localRecords - 1
                            With ifrmAnalyser
                                If .localBinData(isv).fix >= fix Then
                                    alt = avgAltFlat.averager(.localBinData(isv).altitude, False)
                                    If alt - prevAlt > 0.1 Then
                                        If (isv Mod 10) = 0 Then
                                            linearRegression(isv, ifrmAnalyser, slopeP)
                                            If slopeP.a > 0.02 Then
                                                upSlopeSofar += slopeP.a
                                                upSlopeCount += 1
                                            End If
                                        End If
                                    ElseIf alt - prevAlt < -0.1 Then
                                        If (isv Mod 10) = 0 Then
                                            linearRegression(isv, ifrmAnalyser, slopeP)
                                            If slopeP.a < -0.02 Then
                                                downSlopeSofar += slopeP.a
                                                downSlopeCount += 1
                                            End If
                                        End If
                                    End If
                                    prevAlt = alt
                                End If
                            End With
                        Next

                        ' info gathers vertical totals across routes, while a later route's own
                        ' values are set with = and not added, since they are per route.
                        info.vDecending += descentSoFar
                        info.vAscending += ascentSoFar
                        info.duration += lastDateTime - firstDateTime
                        If count > 1 Then
                            ifrmAnalyser.vDecending = descentSoFar
                            ifrmAnalyser.vAscending = ascentSoFar
                        End If
                    End With
                End If
                ' This runs for every route after the first, displayed or not, turning reversals
                ' into laps as info.laps is below.
                If count > 1 Then
                    ifrmAnalyser.laps = (ifrmAnalyser.laps + 1) \ 2
                End If
            Next

            info.laps = (info.laps + 1) \ 2

            If downSlopeCount > 0 Then
                info.downSlope = downSlopeSofar / downSlopeCount
            Else
                info.downSlope = 0
            End If
            If upSlopeCount > 0 Then
                info.upSlope = upSlopeSofar / upSlopeCount
            Else
                info.upSlope = 0
            End If

            If (info.topSpeedDown = 0 And info.topSpeedUp = 0) Then
                'for versions of valrera which didnt record these fields
                info.topSpeedDown = info.topSpeed
                info.topSpeedUp = info.topSpeed
            End If

            ' One margin, a twentieth of the larger span, is added on every side of both axes.
            ' Example: latitude span 0.02 and longitude span 0.01 give 0.001, so 50.000–50.020
            ' becomes 49.999–50.021. If no record was accepted, the start values stay; the
            ' absolute spans are 180 and 360, giving a margin of 18.
            Dim offset As Single
            If (Math.Abs(info.latMax - info.latMin)) > (Math.Abs(info.lonMax - info.lonMin)) Then
                offset = Math.Abs(info.latMax - info.latMin) / 20
            Else
                offset = Math.Abs(info.lonMax - info.lonMin) / 20
            End If

            info.latMin -= offset
            info.lonMin -= offset
            info.latMax += offset
            info.lonMax += offset
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' newMap True clears the useOld* flags so the next paint redraws instead of reusing a cached
    ''' picture. Tab 0 shows route, altitude and speed together, so all three flags change. Tabs 1–3
    ''' change only their own flag. delayMouseMove is set to 5 on every call.
    ''' </summary>
    Friend Sub invalidateAllMap(ByVal newMap As Boolean)
        delayMouseMove = 5
        Select Case tbAnalyse.SelectedIndex
            Case 0
                useOldRoutePicMap = Not newMap
                useOldAltPicMap = Not newMap
                useOldSpeedPicMap = Not newMap
                picMap.Invalidate()
                picAlt.Invalidate()
                picSpeed.Invalidate()
                tcDetails.Invalidate()
                ' When the maps view is enabled and checked, refreshKML is sent with 0 and with 1
                ' as the last argument, so both map views reload.
                If mnuViewMaps.Enabled And mnuViewMaps.Checked Then
                    Dim dummy As Object() = New Object(0) {}
                    invoke_javascript("refreshKML", dummy, 0)
                    invoke_javascript("refreshKML", dummy, 1)
                End If
            Case 1
                useOldRoutePicMap = Not newMap
                picMap2.Invalidate()
                pbDetailsR.Invalidate()
                If mnuViewMaps.Enabled And mnuViewMaps.Checked Then
                    Dim dummy As Object() = New Object(0) {}
                    invoke_javascript("refreshKML", dummy, 0)
                    invoke_javascript("refreshKML", dummy, 1)
                End If
            Case 2
                useOldSpeedPicMap = Not newMap
                picSpeed2.Invalidate()
                pbDetailsS.Invalidate()
            Case 3
                useOldAltPicMap = Not newMap
                picAlt2.Invalidate()
                pbDetailsA.Invalidate()
        End Select
    End Sub
    ''' <summary>
    ''' Only tabs 0 and 1 hold route pictures, so tabs 2 and 3 just keep the cleared flag for the
    ''' next time the route picture is painted. Each tab sends refreshKML with its own last
    ''' argument, 0 or 1.
    ''' </summary>
    Friend Sub invalidatePicMap(ByVal newMap As Boolean)
        useOldRoutePicMap = Not newMap
        delayMouseMove = 5
        Select Case tbAnalyse.SelectedIndex
            Case 0
                picMap.Invalidate()
                tcDetails.Invalidate()
                If mnuViewMaps.Enabled And mnuViewMaps.Checked Then
                    Dim dummy As Object() = New Object(0) {}
                    invoke_javascript("refreshKML", dummy, 0)
                End If
            Case 1
                picMap2.Invalidate()
                pbDetailsR.Invalidate()
                If mnuViewMaps.Enabled And mnuViewMaps.Checked Then
                    Dim dummy As Object() = New Object(0) {}
                    invoke_javascript("refreshKML", dummy, 1)
                End If
            Case 2
            Case 3
        End Select
    End Sub
    ''' <summary>
    ''' Altitude pictures exist only on tabs 0 and 3. On other tabs the flag is set but nothing is
    ''' repainted.
    ''' </summary>
    Friend Sub invalidateAltMap(ByVal newMap As Boolean)
        useOldAltPicMap = Not newMap
        delayMouseMove = 5
        Select Case tbAnalyse.SelectedIndex
            Case 0
                picAlt.Invalidate()
                tcDetails.Invalidate()
            Case 1
            Case 2
            Case 3
                picAlt2.Invalidate()
                pbDetailsA.Invalidate()
        End Select
    End Sub
    ''' <summary>
    ''' Speed pictures exist only on tabs 0 and 2. On other tabs the flag is set but nothing is
    ''' repainted.
    ''' </summary>
    Friend Sub invalidateSpeedMap(ByVal newMap As Boolean)
        useOldSpeedPicMap = Not newMap
        delayMouseMove = 5
        Select Case tbAnalyse.SelectedIndex
            Case 0
                picSpeed.Invalidate()
                tcDetails.Invalidate()
            Case 1
            Case 2
                picSpeed2.Invalidate()
                pbDetailsS.Invalidate()
            Case 3
        End Select
    End Sub
End Class

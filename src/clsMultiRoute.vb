Imports System.Drawing.Drawing2D

''' <summary>
''' The trip analyser's route map: every displayed route of the collection drawn by latitude and
''' longitude, in its own up/down/flat colours and line width, fitted to the picture with the
''' owner's bounds (latMin..latMax, lonMin..lonMax, padded by calcDetails) at equal metres per pixel
''' both ways, then zoomed and panned through the tab's scroll bars and rotated about the centre by
''' owner.angle. The route, grid, POIs, the part chosen for deletion and the inactive points are
''' kept (on screen) in owner.picMapBitMap while useOldRoutePicMap is set; the animation position,
''' the photo pushpin and frmTrack's start/stop lines are drawn over it on every paint.
''' A point is at X = (lon - lonMin - lonOffset) * xScale, Y = workingHeight - (lat - latMin -
''' latOffset) * yScale, as frmAnalyse.getPoint reckons it; route() sets owner.latOffset/lonOffset.
''' </summary>
Friend Class clsMultiRoute
    Private owner As frmAnalyse
    Private routes As Collection
    Private g As Graphics
    Private w As Integer
    Private h As Integer
    Private p As frmAnalyse.printerType
    Private tlhc As Point

    Friend xScale As Double         ' pixels per degree of longitude
    Friend yScale As Double         ' pixels per degree of latitude
    Friend workingWidth As Integer
    Friend workingHeight As Integer

    Friend Sub New(ByVal owner As frmAnalyse, ByVal routes As Collection, ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer, ByVal p As frmAnalyse.printerType, ByVal tlhc As Point)
        Me.owner = owner
        update(routes, g, w, h, p, tlhc)
    End Sub

    Friend Sub update(ByVal routes As Collection, ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer, ByVal p As frmAnalyse.printerType, ByVal tlhc As Point)
        Me.routes = routes
        Me.g = g
        Me.w = w
        Me.h = h
        Me.p = p
        Me.tlhc = tlhc
    End Sub

    Friend Sub route()
        Dim hsb As HScrollBar = owner.hsbPicMap
        Dim vsb As VScrollBar = owner.vsbPicMap
        Dim fresh As Boolean = Not owner.useOldRoutePicMap
        Try
            If owner.tbAnalyse.SelectedIndex = 1 Then
                hsb = owner.hsbPicMap2
                vsb = owner.vsbPicMap2
            End If
            If p = frmAnalyse.printerType.screen AndAlso owner.showScrollBars(vsb, hsb, w, h) Then fresh = True
            setScale(hsb, vsb)

            Dim state As GraphicsState = g.Save()
            g.TranslateTransform(tlhc.X, tlhc.Y)
            If p = frmAnalyse.printerType.screen AndAlso owner.pan Then g.TranslateTransform(owner.panShift.X, owner.panShift.Y)
            g.TranslateTransform(w / 2.0F, h / 2.0F)
            g.RotateTransform(owner.angle)
            g.TranslateTransform(-w / 2.0F, -h / 2.0F)
            If p = frmAnalyse.printerType.screen Then
                Dim bm As Bitmap = owner.picMapBitMap
                If fresh OrElse Not owner.picMapImageValid OrElse bm Is Nothing OrElse bm.Width <> Math.Max(w, 1) OrElse bm.Height <> Math.Max(h, 1) Then
                    If bm IsNot Nothing Then bm.Dispose()
                    bm = New Bitmap(Math.Max(w, 1), Math.Max(h, 1))
                    owner.picMapBitMap = bm
                    Using gb As Graphics = Graphics.FromImage(bm)
                        drawRoutes(gb)
                    End Using
                    owner.picMapImageValid = True
                End If
                g.DrawImage(bm, 0, 0)
            Else
                drawRoutes(g)
            End If
            drawMarkers(g)
            g.Restore(state)
        Catch ex As Exception
            HandleException("clsMultiRoute", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fits the owner's bounds into w x h at the same metres per pixel both ways (longitude shrinks
    ''' by the cosine of the mid latitude), times the zoom. A span that fits is centred; one that
    ''' doesn't is placed by its scroll bar (vertical bar at the top shows the north).
    ''' </summary>
    Private Sub setScale(ByVal hsb As HScrollBar, ByVal vsb As VScrollBar)
        Dim latSpan As Double = owner.latMax - owner.latMin
        Dim lonSpan As Double = owner.lonMax - owner.lonMin
        Dim cosLat As Double = Math.Cos((owner.latMax + owner.latMin) / 2 * Math.PI / 180)
        If latSpan <= 0 Then latSpan = 0.001
        If lonSpan <= 0 Then lonSpan = 0.001
        workingWidth = w
        workingHeight = h
        yScale = Math.Min(h / latSpan, w / (lonSpan * cosLat)) * owner.zoom
        xScale = yScale * cosLat
        Dim visLon As Double = w / xScale
        Dim visLat As Double = h / yScale
        If visLon >= lonSpan Then
            owner.lonOffset = -(visLon - lonSpan) / 2
        Else
            owner.lonOffset = clsMultiGraph.fraction(hsb) * (lonSpan - visLon)
        End If
        If visLat >= latSpan Then
            owner.latOffset = -(visLat - latSpan) / 2
        Else
            owner.latOffset = (1 - clsMultiGraph.fraction(vsb)) * (latSpan - visLat)
        End If
    End Sub

    Private Function mapPoint(ByRef bd As binDataType) As PointF
        Return New PointF(CSng((bd.longditude - owner.lonMin - owner.lonOffset) * xScale), CSng(workingHeight - (bd.latitude - owner.latMin - owner.latOffset) * yScale))
    End Function

    ''' <summary>The cached part: grid, routes, the part to delete, inactive points and POIs.</summary>
    Private Sub drawRoutes(ByVal gr As Graphics)
        Dim f As frmAnalyse
        Dim i As Integer
        Dim font As New Font("Arial", 8)

        If owner.mnuViewSmooth.Checked Then gr.SmoothingMode = SmoothingMode.AntiAlias
        If owner.cmsRouteGrids.Checked Then drawGrid(gr, font)
        For Each f In routes
            If f.displayed AndAlso f.localRecords > 0 Then
                Dim pts(f.localRecords - 1) As PointF
                For i = 0 To f.localRecords - 1
                    pts(i) = mapPoint(f.localBinData(i))
                Next
                ' the part frmDeleteSegment has chosen (actualRecord numbers)
                If f.SegDelEndIdx > f.SegDelStartIdx Then
                    Dim sel As New List(Of PointF)
                    For i = 0 To f.localRecords - 1
                        If f.localBinData(i).actualRecord >= f.SegDelStartIdx AndAlso f.localBinData(i).actualRecord <= f.SegDelEndIdx Then sel.Add(pts(i))
                    Next
                    If sel.Count > 1 Then gr.DrawLines(New Pen(Color.FromArgb(128, Color.Yellow), f.lineWidthDirect + 6), sel.ToArray())
                End If
                clsMultiGraph.drawRuns(gr, owner, f, pts, Nothing, f.lineWidthDirect)
                ' points frmDeleteInactiveData would remove (speed at or below owner.inactivity)
                If owner.inactivity > 0 Then
                    For i = 0 To f.localRecords - 1
                        If f.localBinData(i).velocity <= owner.inactivity Then gr.FillRectangle(Brushes.Red, pts(i).X - 2, pts(i).Y - 2, 4, 4)
                    Next
                End If
                If owner.cmsPOI.Checked Then
                    For i = 0 To f.localRecords - 1
                        If f.localBinData(i).poi <> "" Then
                            gr.FillEllipse(New SolidBrush(f.localBinData(i).poiColour), pts(i).X - 4, pts(i).Y - 4, 8, 8)
                            gr.DrawEllipse(Pens.Black, pts(i).X - 4, pts(i).Y - 4, 8, 8)
                            gr.DrawString(f.localBinData(i).poi, font, Brushes.Black, pts(i).X + 5, pts(i).Y - 6)
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>Lines of latitude and longitude about five to the view, labelled in degrees.</summary>
    Private Sub drawGrid(ByVal gr As Graphics, ByVal font As Font)
        Dim gridPen As New Pen(Color.Gray)
        Dim lat0 As Double = owner.latMin + owner.latOffset
        Dim lon0 As Double = owner.lonMin + owner.lonOffset
        Dim stp As Double = clsMultiGraph.niceStep(h / yScale, 5)
        Dim v As Double = Math.Ceiling(lat0 / stp) * stp
        Dim c As Single

        gridPen.DashStyle = DashStyle.Dot
        Do While v <= lat0 + h / yScale
            c = CSng(workingHeight - (v - lat0) * yScale)
            gr.DrawLine(gridPen, 0, c, w, c)
            gr.DrawString(Format(v, "0.0####"), font, Brushes.Gray, 2, c)
            v += stp
        Loop
        stp = clsMultiGraph.niceStep(w / xScale, 5)
        v = Math.Ceiling(lon0 / stp) * stp
        Do While v <= lon0 + w / xScale
            c = CSng((v - lon0) * xScale)
            gr.DrawLine(gridPen, c, 0, c, h)
            gr.DrawString(Format(v, "0.0####"), font, Brushes.Gray, c + 2, h - 14)
            v += stp
        Loop
    End Sub

    ''' <summary>Drawn on every paint: start/stop lines, animation position, photo pushpin.</summary>
    Private Sub drawMarkers(ByVal gr As Graphics)
        Dim f As frmAnalyse
        Dim count As Integer = 0
        Dim len As Double
        Dim p1 As Point
        Dim p2 As Point

        With owner.trackData
            If .startEnabled AndAlso .trackStart < owner.localRecords Then
                getStartStopLine(owner, .trackStart, owner.getPoint(owner.localBinData(.trackStart), xScale, yScale, workingHeight), len, p1, p2, xScale, yScale)
                gr.DrawLine(New Pen(Color.Green, 2), p1, p2)
            End If
            If .stopEnabled AndAlso .trackStop < owner.localRecords Then
                getStartStopLine(owner, .trackStop, owner.getPoint(owner.localBinData(.trackStop), xScale, yScale, workingHeight), len, p1, p2, xScale, yScale)
                gr.DrawLine(New Pen(Color.Red, 2), p1, p2)
            End If
        End With
        For Each f In routes
            count += 1
            If f.displayed AndAlso f.mapLocation >= 0 AndAlso f.localRecords > 0 Then
                Dim idx As Integer = Math.Min(f.mapLocation, f.localRecords - 1)
                owner.checkLocation(gr, idx, owner.getPoint(f.localBinData(idx), xScale, yScale, workingHeight), If(routes.Count > 1, CStr(count), ""))
            End If
        Next
        If owner.yellowPushpin.x <> 0 OrElse owner.yellowPushpin.y <> 0 Then
            Dim pin As Bitmap = My.Resources.ylw_pushpin
            Dim pt As Point = owner.getPoint(owner.yellowPushpin, xScale, yScale, workingHeight)
            gr.DrawImage(pin, pt.X - pin.Width \ 2, pt.Y - pin.Height)
        End If
    End Sub

    ''' <summary>
    ''' The start (idx = trackData.trackStart) or stop line of the track edition at record idx of an:
    ''' trackData.lineLength metres long, across the direction of travel at pt (the record's point)
    ''' turned by startAngle/stopAngle degrees clockwise. lineLength returns its length in pixels,
    ''' p1/p2 its ends on the map (xs, ys pixels per degree), and trackData.paLoc/pbloc (start) or
    ''' pcLoc/pdLoc (stop) its ends in longitude (x) and latitude (y), which frmTrack tests the
    ''' routes against.
    ''' </summary>
    Friend Sub getStartStopLine(ByVal an As frmAnalyse, ByVal idx As Integer, ByVal pt As Point, ByRef lineLength As Double, ByRef p1 As Point, ByRef p2 As Point, ByVal xs As Double, ByVal ys As Double)
        Dim nxt As Integer = Math.Min(idx + 1, an.localRecords - 1)
        Dim prv As Integer = idx
        If nxt = idx Then prv = Math.Max(idx - 1, 0)
        Dim isStart As Boolean = (idx = an.trackData.trackStart)
        Dim turn As Integer = an.trackData.stopAngle
        If isStart Then turn = an.trackData.startAngle

        ' direction of travel on the map (Y grows downwards), then square to it and turned
        Dim dx As Double = (an.localBinData(nxt).longditude - an.localBinData(prv).longditude) * xs
        Dim dy As Double = -(an.localBinData(nxt).latitude - an.localBinData(prv).latitude) * ys
        Dim phi As Double = Math.Atan2(dy, dx) + Math.PI / 2 + turn * Math.PI / 180
        ' 1853.18 m to the minute of arc, 60 minutes to the degree of latitude
        lineLength = an.trackData.lineLength / (1853.18 * 60) * ys
        Dim half As Double = lineLength / 2
        p1 = New Point(CInt(pt.X + half * Math.Cos(phi)), CInt(pt.Y + half * Math.Sin(phi)))
        p2 = New Point(CInt(pt.X - half * Math.Cos(phi)), CInt(pt.Y - half * Math.Sin(phi)))

        Dim lon As Double = an.localBinData(idx).longditude
        Dim lat As Double = an.localBinData(idx).latitude
        Dim a As New locat(lon + half * Math.Cos(phi) / xs, lat - half * Math.Sin(phi) / ys)
        Dim b As New locat(lon - half * Math.Cos(phi) / xs, lat + half * Math.Sin(phi) / ys)
        If isStart Then
            an.trackData.paLoc = a
            an.trackData.pbloc = b
        Else
            an.trackData.pcLoc = a
            an.trackData.pdLoc = b
        End If
    End Sub
End Class

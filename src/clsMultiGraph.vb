Imports System.Drawing.Drawing2D

''' <summary>
''' What the altitude and speed graphs of the trip analyser share: the X axis by time, distance or
''' record (owner.xAxis) with zoom and the tab's scroll bar, the Y axis, grid and labels, the
''' cached picture and the look-ups the mouse handlers make. X pixel = leftMargin + (x - xOffset) *
''' xScale, where x is seconds since owner.startTime, distanceSoFar (minutes of arc) or the record.
''' </summary>
Friend MustInherit Class clsMultiGraph
    Protected owner As frmAnalyse
    Protected routes As Collection
    Protected g As Graphics
    Protected w As Integer
    Protected h As Integer
    Protected p As frmAnalyse.printerType
    Protected tlhc As Point

    Friend xScale As Double
    Friend yScale As Double
    Friend xOffset As Double
    Friend workingWidth As Integer
    Friend workingHeight As Integer
    ''' <summary>
    ''' The slope found by the last getInclinationFromCloc on either graph; Shared, as the speed
    ''' graph's readout shows mVertical.slope after asking mVelocity.
    ''' </summary>
    Friend Shared slope As slopeInfo

    Protected leftMargin As Integer
    Protected Const topMargin As Integer = 10
    Protected yMin As Double
    Protected yMax As Double
    Protected xSpan As Double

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

    ''' <summary>The value drawn for record i of route f, in its stored unit (m, km/h).</summary>
    Protected MustOverride Function yValue(ByVal f As frmAnalyse, ByVal i As Integer) As Double
    ''' <summary>Adjusts yMin/yMax after the data's own range has been found.</summary>
    Protected MustOverride Sub setYRange()
    ''' <summary>Draws the data into the plot (clipped to it).</summary>
    Protected MustOverride Sub drawData(ByVal gr As Graphics)
    ''' <summary>Drawn on every paint, over the cached picture.</summary>
    Protected Overridable Sub drawOverlay(ByVal gr As Graphics)
    End Sub

    ''' <summary>
    ''' Sizes the axes, then draws the graph: on screen from the cached bitmap bm unless useOld is
    ''' False, valid is False or the size has changed; else straight onto g.
    ''' </summary>
    Protected Sub draw(ByRef bm As Bitmap, ByVal useOld As Boolean, ByRef valid As Boolean, ByVal sb As HScrollBar, ByVal margin As Integer, ByVal yUnit As Double, ByVal yTitle As String)
        leftMargin = margin
        If p = frmAnalyse.printerType.screen AndAlso owner.showScrollBars(Nothing, sb, w, h) Then useOld = False
        measure(sb)
        Dim state As GraphicsState = g.Save()
        g.TranslateTransform(tlhc.X, tlhc.Y)
        If p = frmAnalyse.printerType.screen Then
            If owner.pan Then g.TranslateTransform(owner.panShift.X, 0)
            If Not (useOld AndAlso valid AndAlso bm IsNot Nothing AndAlso bm.Width = Math.Max(w, 1) AndAlso bm.Height = Math.Max(h, 1)) Then
                If bm IsNot Nothing Then bm.Dispose()
                bm = New Bitmap(Math.Max(w, 1), Math.Max(h, 1))
                Using gb As Graphics = Graphics.FromImage(bm)
                    render(gb, yUnit, yTitle)
                End Using
                valid = True
            End If
            g.DrawImage(bm, 0, 0)
        Else
            render(g, yUnit, yTitle)
        End If
        drawOverlay(g)
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' Sets owner.startTime/endTime from the displayed routes, the X span and Y range of their
    ''' data, and the scales and offset for the zoom and the scroll bar's position.
    ''' </summary>
    Private Sub measure(ByVal sb As HScrollBar)
        Dim f As frmAnalyse
        Dim i As Integer
        Dim v As Double
        Dim first As Boolean = True

        For Each f In routes
            If f.displayed AndAlso f.localRecords > 0 Then
                If first OrElse f.localBinData(0).dates < owner.startTime Then owner.startTime = f.localBinData(0).dates
                If first OrElse f.localBinData(f.localRecords - 1).dates > owner.endTime Then owner.endTime = f.localBinData(f.localRecords - 1).dates
                first = False
            End If
        Next
        xSpan = 0
        yMin = 0
        yMax = 0
        first = True
        For Each f In routes
            If f.displayed Then
                For i = 0 To f.localRecords - 1
                    v = yValue(f, i)
                    If first OrElse v < yMin Then yMin = v
                    If first OrElse v > yMax Then yMax = v
                    first = False
                    xSpan = Math.Max(xSpan, xValue(f, i))
                Next
            End If
        Next
        setYRange()
        If yMax <= yMin Then yMax = yMin + 1

        workingWidth = w - 10
        workingHeight = h - owner.bottomMargin - topMargin
        Dim vis As Double = xSpan / owner.zoom
        If vis <= 0 Then vis = 1
        xOffset = fraction(sb) * Math.Max(0, xSpan - vis)
        xScale = (workingWidth - leftMargin) / vis
        yScale = workingHeight / (yMax - yMin)
    End Sub

    Private Sub render(ByVal gr As Graphics, ByVal yUnit As Double, ByVal yTitle As String)
        Dim font As New Font("Arial", 8)
        Dim gridPen As New Pen(Color.LightGray)
        Dim bottom As Integer = topMargin + workingHeight
        Dim vis As Double = (workingWidth - leftMargin) / xScale
        Dim stp As Double
        Dim v As Double
        Dim s As String
        Dim sz As SizeF
        Dim xUnit As Double = 1
        Dim xTitle As String = "Record"

        gridPen.DashStyle = DashStyle.Dot
        If owner.mnuViewSmooth.Checked Then gr.SmoothingMode = SmoothingMode.AntiAlias
        ' Y axis: about five steps, labelled in metres/feet or km/h/mph
        stp = niceStep((yMax - yMin) * yUnit, 5)
        v = Math.Ceiling(yMin * yUnit / stp) * stp
        Do While v <= yMax * yUnit
            Dim y As Single = yPix(v / yUnit, yMin, yMax)
            If owner.cmsRouteGrids.Checked Then gr.DrawLine(gridPen, leftMargin, y, workingWidth, y)
            gr.DrawLine(Pens.Black, leftMargin - 3, y, leftMargin, y)
            s = Format(v, "#,##0.##")
            sz = gr.MeasureString(s, font)
            gr.DrawString(s, font, Brushes.Black, leftMargin - 4 - sz.Width, y - sz.Height / 2)
            v += stp
        Loop

        ' X axis: a tick about every 80 pixels
        Dim n As Integer = Math.Max(2, (workingWidth - leftMargin) \ 80)
        Select Case owner.xAxis
            Case frmAnalyse.xAxisType.xAxisByTime
                Dim steps() As Integer = {1, 2, 5, 10, 15, 30, 60, 120, 300, 600, 900, 1800, 3600, 7200, 10800, 21600, 43200, 86400}
                stp = niceStep(vis / n / 86400, 1) * 86400
                For Each st As Integer In steps
                    If st >= vis / n Then stp = st : Exit For
                Next
                xTitle = "Time"
            Case frmAnalyse.xAxisType.xAxisByDistance
                If owner.mnuViewKm.Checked Then xUnit = 1.852 : xTitle = "Distance (km)" Else xUnit = 1.150779448023543 : xTitle = "Distance (miles)"
                stp = niceStep(vis * xUnit, n) / xUnit
            Case Else
                stp = Math.Max(1, niceStep(vis, n))
        End Select
        v = Math.Ceiling(xOffset / stp) * stp
        Do While v <= xOffset + vis
            Dim x As Single = xPix(v)
            If owner.cmsRouteGrids.Checked Then gr.DrawLine(gridPen, x, topMargin, x, bottom)
            gr.DrawLine(Pens.Black, x, bottom, x, bottom + 3)
            Select Case owner.xAxis
                Case frmAnalyse.xAxisType.xAxisByTime
                    s = Format(correctedDate(owner.startTime.AddSeconds(v), owner), If(stp < 60, "HH:mm:ss", "HH:mm"))
                Case frmAnalyse.xAxisType.xAxisByDistance
                    s = Format(v * xUnit, "#,##0.##")
                Case Else
                    s = Format(v, "#,##0")
            End Select
            sz = gr.MeasureString(s, font)
            gr.DrawString(s, font, Brushes.Black, x - sz.Width / 2, bottom + 4)
            v += stp
        Loop

        gr.DrawLine(Pens.Black, leftMargin, topMargin, leftMargin, bottom)
        gr.DrawLine(Pens.Black, leftMargin, bottom, workingWidth, bottom)
        gr.DrawString(yTitle, font, Brushes.Black, leftMargin + 4, topMargin)
        sz = gr.MeasureString(xTitle, font)
        gr.DrawString(xTitle, font, Brushes.Black, (leftMargin + workingWidth - sz.Width) / 2, bottom + 4 + sz.Height)

        gr.SetClip(New Rectangle(leftMargin, 0, workingWidth - leftMargin + 1, bottom + 1))
        drawData(gr)
        gr.ResetClip()
    End Sub

    ''' <summary>The X value of record i: seconds since owner.startTime, distanceSoFar or i.</summary>
    Protected Function xValue(ByVal f As frmAnalyse, ByVal i As Integer) As Double
        Select Case owner.xAxis
            Case frmAnalyse.xAxisType.xAxisByTime
                Return (f.localBinData(i).dates - owner.startTime).TotalSeconds
            Case frmAnalyse.xAxisType.xAxisByDistance
                Return f.localBinData(i).distanceSoFar
            Case Else
                Return i
        End Select
    End Function

    Protected Function xPix(ByVal x As Double) As Single
        Return CSng(leftMargin + (x - xOffset) * xScale)
    End Function

    ''' <summary>Y pixel of v on a scale running from lo at the bottom to hi at the top of the plot.</summary>
    Protected Function yPix(ByVal v As Double, ByVal lo As Double, ByVal hi As Double) As Single
        Return CSng(topMargin + (hi - v) * workingHeight / (hi - lo))
    End Function

    ''' <summary>
    ''' The points of route f with the values yv on the lo..hi scale. X never steps back, so a record
    ''' whose distance was not measured (after a gap) stays at the last distance.
    ''' </summary>
    Protected Function plotPoints(ByVal f As frmAnalyse, ByVal yv() As Double, ByVal lo As Double, ByVal hi As Double) As PointF()
        Dim pts(f.localRecords - 1) As PointF
        Dim x As Double = 0
        For i As Integer = 0 To f.localRecords - 1
            x = Math.Max(x, xValue(f, i))
            pts(i) = New PointF(xPix(x), yPix(yv(i), lo, hi))
        Next
        Return pts
    End Function

    ''' <summary>
    ''' Draws route f through pts (one point per record): with pen, or else in the route's flat, up and
    ''' down colours by each record's vDir. The line breaks where records are more than 60 s apart
    ''' unless interpolation is on, and is a curve when Smooth line is on.
    ''' </summary>
    Friend Shared Sub drawRuns(ByVal gr As Graphics, ByVal an As frmAnalyse, ByVal f As frmAnalyse, ByVal pts() As PointF, ByVal pen As Pen, ByVal width As Single)
        Dim pens() As Pen = {New Pen(f.flatDirect, width), New Pen(f.upDirect, width), New Pen(f.downDirect, width)}
        Dim run As New List(Of PointF)
        Dim runPen As Pen = Nothing
        Dim pn As Pen
        For i As Integer = 0 To pts.Length - 1
            pn = pen
            If pn Is Nothing Then pn = pens(CInt(f.localBinData(i).vDir))
            If i > 0 AndAlso Not an.mnuViewInterpolation.Checked AndAlso (f.localBinData(i).dates - f.localBinData(i - 1).dates).TotalSeconds > 60 Then
                flush(gr, an, run, runPen)
            ElseIf i > 0 AndAlso pn IsNot runPen Then
                flush(gr, an, run, runPen)
                run.Add(pts(i - 1))
            End If
            run.Add(pts(i))
            runPen = pn
        Next
        flush(gr, an, run, runPen)
    End Sub

    Private Shared Sub flush(ByVal gr As Graphics, ByVal an As frmAnalyse, ByVal run As List(Of PointF), ByVal pen As Pen)
        If run.Count > 1 Then
            If an.mnuViewSmooth.Checked Then gr.DrawCurve(pen, run.ToArray()) Else gr.DrawLines(pen, run.ToArray())
        End If
        run.Clear()
    End Sub

    ''' <summary>A step of 1, 2 or 5 times a power of ten giving about n steps over range.</summary>
    Friend Shared Function niceStep(ByVal range As Double, ByVal n As Integer) As Double
        Dim raw As Double = range / n
        If raw <= 0 Then Return 1
        Dim mag As Double = 10 ^ Math.Floor(Math.Log10(raw))
        Select Case raw / mag
            Case Is < 1.5 : Return mag
            Case Is < 3 : Return 2 * mag
            Case Is < 7 : Return 5 * mag
            Case Else : Return 10 * mag
        End Select
    End Function

    ''' <summary>
    ''' The scroll bar's position as 0 (left/top) to 1. The thumb stops at Maximum - LargeChange + 1,
    ''' so Value is measured against Maximum - LargeChange (LargeChange is Maximum / zoom).
    ''' </summary>
    Friend Shared Function fraction(ByVal sb As ScrollBar) As Double
        If sb.Maximum - sb.LargeChange <= 0 Then Return 0
        Return Math.Min(1, Math.Max(0, sb.Value / (sb.Maximum - sb.LargeChange)))
    End Function

    ''' <summary>The date under X pixel x on the time axis running from st to en.</summary>
    Friend Function getDateFromXloc(ByVal x As Integer, ByVal st As Date, ByVal en As Date, ByVal sb As HScrollBar) As Date
        Dim span As Double = (en - st).TotalSeconds
        Dim vis As Double = span / owner.zoom
        Return st.AddSeconds(fraction(sb) * Math.Max(0, span - vis) + (x - leftMargin) * vis / (workingWidth - leftMargin))
    End Function

    ''' <summary>The distance (minutes of arc, as distanceSoFar) under X pixel x on the distance axis.</summary>
    Friend Function getDistanceFromXloc(ByVal x As Integer, ByVal sb As HScrollBar) As Double
        Dim vis As Double = xSpan / owner.zoom
        Return fraction(sb) * Math.Max(0, xSpan - vis) + (x - leftMargin) * vis / (workingWidth - leftMargin)
    End Function

    ''' <summary>
    ''' Finds the record of an under X pixel x of the distance axis (xs pixels per unit) and puts the
    ''' regression slope of the altitude there into slope. False when there is none.
    ''' </summary>
    Friend Function getInclinationFromCloc(ByVal an As frmAnalyse, ByVal x As Integer, ByVal xs As Double) As Boolean
        Dim d As Double = xOffset + (x - leftMargin) / xs
        Dim idx As Integer
        For idx = 0 To an.localRecords - 2
            If an.localBinData(idx + 1).distanceSoFar >= d Then Exit For
        Next
        If idx < 1 OrElse idx >= an.localRecords Then Return False
        linearRegression(idx, an, slope)
        Return slope.n > 1
    End Function
End Class

' Lets the user pick a start record and an optional stop record on the loaded track with a
' trackbar, set a line length, and turn the start or stop line with a knob. Each of these settings
' is written into analyse.trackData, and invalidateAllMap(False) is then called on the owning
' analysis form. cmdExtract_Click runs a small state machine over every displayed route and calls
' testCrossingFromLatLon, which cuts the records between crossings into a new frmAnalyse per
' segment. Each segment is added to a shared frmDataView, to a base analysis view and to the
' segments collection. The segments are disposed only after both views have raised their closing
' events, which is tracked by two bits in dataviews.
Option Explicit On
Imports System.Drawing.Drawing2D
Public Class frmTrack

    ''' <summary>
    ''' Direction picked from a knob drag in pbRotate_MouseMove; noChange is used when the
    ''' horizontal and vertical movement are equal in size.
    ''' </summary>
    Enum rotDir As Short
        antiClock = 0
        noChange = 1
        clock = 2
    End Enum

    ''' <summary>
    ''' The form that created this one; it supplies localBinData, trackData, routeCollection and the
    ''' map scaling used throughout.
    ''' </summary>
    Private analyse As frmAnalyse
    ''' <summary>
    ''' Created on the first segment; meClosing clears bit 0 of dataviews, and resetting it to
    ''' Nothing makes the next segment create a fresh view.
    ''' </summary>
    Private WithEvents dataView As frmDataView = Nothing
    ''' <summary>
    ''' The first segment form becomes this view, and later segments are added to it through
    ''' addRoute; screenHidden clears bit 1 of dataviews.
    ''' </summary>
    Private WithEvents baseAnalyseView As frmAnalyse = Nothing
    ''' <summary>
    ''' Bit 0 is set while dataView is open and bit 1 while baseAnalyseView is open; each new
    ''' segment sets both bits (value 3), and deleteSegments acts only once both bits are cleared.
    ''' </summary>
    Private dataviews As Short
    ''' <summary>
    ''' Pi/180, used to turn a latitude in degrees into radians for the cosine scaling of longitude
    ''' differences.
    ''' </summary>
    Private Const torads As Double = 0.017453292519943278
    ''' <summary>
    ''' Number used in segment names ("Segment 1", "Segment 2", ...); it is incremented per segment
    ''' and not reset by this form, so it keeps counting across extract clicks.
    ''' </summary>
    Private segcount As Short = 1
    ''' <summary>
    ''' Segment forms keyed by name; a name already present gets a letter suffix so that the keys
    ''' stay unique.
    ''' </summary>
    Private segments As New Collection
    Private trackStart As Integer = 0
    Private trackStop As Integer = 0
    ''' <summary>
    ''' Written through ByRef by crossLinesFromLatLon when the start line is found; x holds
    ''' longitude and y holds latitude.
    ''' </summary>
    Private StartCrossingPoint As New locat
    ''' <summary>
    ''' Crossing point of the line that closes the current segment, written through ByRef inside
    ''' testCrossingFromLatLon.
    ''' </summary>
    Private endCrossingPoint As New locat
    ''' <summary>
    ''' Interpolated closing record of the last segment built; when firstEntry is False it becomes
    ''' the opening record of the next segment, so consecutive segments share the crossing point.
    ''' </summary>
    Private lastBinData As binDataType
    ''' <summary>
    ''' Interpolated opening record placed at StartCrossingPoint for the first segment after a
    ''' start-line crossing.
    ''' </summary>
    Private firstBinData As binDataType
    ''' <summary>
    ''' Set True when the finding state detects the start line and set False once a segment has been
    ''' built; it decides whether a segment opens with firstBinData or lastBinData.
    ''' </summary>
    Private firstEntry As Boolean
    ''' <summary>
    ''' True when firstBinData was built and must be placed as record 0 of the segment.
    ''' </summary>
    Private addNewFirst As Boolean
    ''' <summary>
    ''' Drag state for the knob: rotateClick is True between MouseDown and MouseUp, lastX/lastY hold
    ''' the previous pointer position, and rotateAngle is the angle in degrees used to paint the
    ''' knob.
    ''' </summary>
    Private rotateClick As Boolean = False
    Private lastX As Integer
    Private lastY As Integer
    Private rotateAngle As Integer
    Public Sub New(ByRef caller As frmAnalyse)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            analyse = caller
            With analyse
                ' The highest selectable index is length - 2, so the last record cannot be
                ' selected; for example 1001 records give a range of 0 to 999.
                Me.tbDate.Maximum = analyse.localBinData.Length - 2
                Me.tbDate.Minimum = 0
                Me.tbDate.Value = 0
                ' A page step of about one 500th of the range, and at least 1; with 5001 records
                ' this gives 4999 \ 500 = 9.
                Me.tbDate.LargeChange = Math.Max(1, (Me.tbDate.Maximum - Me.tbDate.Minimum) \ 500)
                Me.tbDate.SmallChange = 1
                initialiseStartLbls()
            End With
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub
    Private Sub deleteSegments()
        Try
            ' While either view is still open (a bit in dataviews is set), the segment forms stay
            ' alive.
            If dataviews <> 0 Then Exit Sub
            Dim seg As frmAnalyse
            For Each seg In segments
                ' mainClosing is set on each segment form before it is disposed; the collection is
                ' emptied afterwards so that no disposed form is left in it.
                seg.mainClosing = True
                seg.Dispose()
                seg = Nothing
            Next
            segments.Clear()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub dataView_closing() Handles dataView.meClosing
        Try
            ' Clears bit 0 before deleteSegments, so that if baseAnalyseView closed first, this
            ' second close is the one that disposes the segments.
            dataviews = dataviews And &HFE
            deleteSegments()
            dataView.Dispose()
            dataView = Nothing
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub baseAnalyserView_closing() Handles baseAnalyseView.screenHidden
        Try
            ' Clears bit 1; together with the handler above, the segments are disposed only by
            ' whichever of the two views closes last.
            dataviews = dataviews And &HFD
            deleteSegments()
            baseAnalyseView.Dispose()
            baseAnalyseView = Nothing
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub frmTrack_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Setting Value raises nudLineLength_ValueChanged, but that handler writes back only
            ' when the value differs, so this load leaves trackData unchanged.
            Me.nudLineLength.Value = analyse.trackData.lineLength
            initialiseStartLbls()
            tsbStartSetup()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub initialiseStartLbls()
        Try
            With analyse
                ' All four labels describe the record at the trackbar position; the date is passed
                ' through pSubs.correctedDate before it is formatted.
                Me.lblDate.Text = Microsoft.VisualBasic.Format(pSubs.correctedDate(.localBinData(Me.tbDate.Value).dates, analyse), "dd/MM/yyyy HH:mm:ss.f")
                Me.lblAlt.Text = Microsoft.VisualBasic.Format(.localBinData(Me.tbDate.Value).altitude, "#,##0.0 m")
                If analyse.mnuViewKm.Checked Then
                    Me.lblSpeed.Text = Microsoft.VisualBasic.Format(.localBinData(Me.tbDate.Value).velocity, "##0.0 km/h")
                Else
                    ' 1.609344 km per mile turns stored km/h into mph, for example 100 km/h shows
                    ' as "62.1 mph".
                    Me.lblSpeed.Text = Microsoft.VisualBasic.Format(.localBinData(Me.tbDate.Value).velocity / 1.609344, "##0.0 mph")
                End If
                Me.lblRec.Text = Me.tbDate.Value
            End With
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub tbDate_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDate.Scroll
        Try
            initialiseStartLbls()
            ' The radio buttons decide which of trackStart or trackStop follows the trackbar.
            If rbStart.Checked Then
                analyse.trackData.trackStart = Me.tbDate.Value
            Else
                analyse.trackData.trackStop = Me.tbDate.Value
            End If
            analyse.invalidateAllMap(False)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmTrack_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Clearing both enable flags on close means the owning form no longer has an active
            ' start or stop setting once it is told to invalidate.
            analyse.trackData.startEnabled = False
            analyse.trackData.stopEnabled = False
            analyse.invalidateAllMap(False)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub tsbStartSetup()
        Try
            ' Does nothing if start mode is already active, so repeated calls from Load and clicks
            ' do not reset the trackbar.
            If Me.tsbStart.Checked Then Exit Sub
            Me.tsbStop.Enabled = True
            Me.tsbStart.CheckState = CheckState.Checked
            Me.tbDate.Enabled = True
            ' A negative trackStart is clamped to 0 first, because assigning a value below the
            ' trackbar Minimum raises ArgumentOutOfRangeException.
            If analyse.trackData.trackStart < 0 Then analyse.trackData.trackStart = 0
            Me.tbDate.Value = analyse.trackData.trackStart
            analyse.trackData.startEnabled = True
            Me.rbStart.Checked = True
            initialiseStartLbls()
            Me.cmdExtract.Enabled = True
            analyse.invalidateAllMap(False)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub tsbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbStart.Click
        tsbStartSetup()
    End Sub

    Private Sub tsbStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbStop.Click
        Try
            ' Checked gives the state after the click. rbStop.Enabled is set here, and
            ' cmdExtract_Click later reads it to choose between start-line-only mode and
            ' start/stop mode.
            If Not Me.tsbStop.Checked Then
                rbStop.Enabled = False
                rbStop.Checked = False
                rbStart.Checked = True
                analyse.trackData.stopEnabled = False
            Else
                ' Same clamp as for trackStart, so that the trackbar assignment stays within its
                ' Minimum.
                If analyse.trackData.trackStop < 0 Then analyse.trackData.trackStop = 0
                Me.tbDate.Value = analyse.trackData.trackStop
                analyse.trackData.stopEnabled = True
                Me.rbStart.Checked = True
                rbStop.Enabled = True
            End If
            initialiseStartLbls()
            analyse.invalidateAllMap(False)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub nudLineLength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLineLength.ValueChanged
        Try
            ' The comparison avoids invalidating the map when the value is set to what trackData
            ' already holds.
            If analyse.trackData.lineLength <> Me.nudLineLength.Value Then
                analyse.trackData.lineLength = Me.nudLineLength.Value
                analyse.invalidateAllMap(False)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub rbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbStart.Click
        Try
            ' Click also fires on a radio that is already checked, so the Checked test restores
            ' the stored record and angle for the selected line.
            If Me.rbStart.Checked Then
                Me.tbDate.Value = analyse.trackData.trackStart
                initialiseStartLbls()
                analyse.invalidateAllMap(False)
                lblAngle.Text = analyse.trackData.startAngle
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub rbStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbStop.Click
        Try
            If Me.rbStop.Checked Then
                Me.tbDate.Value = analyse.trackData.trackStop
                initialiseStartLbls()
                analyse.invalidateAllMap(False)
                lblAngle.Text = analyse.trackData.stopAngle
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Tests whether segment p1-p2 meets segment p3-p4 in screen coordinates. Each segment is
    ''' written as y = a + b·x, and a vertical segment is given slope 1e9 instead of dividing by
    ''' zero.
    ''' </summary>
    Private Function crossLines(ByVal p1 As Point, ByVal p2 As Point, ByVal p3 As Point, ByVal p4 As Point) As Boolean
        Try
            Dim a1, a2, b1, b2 As Double

            If (p2.X - p1.X) <> 0 Then
                b1 = CDbl(p2.Y - p1.Y) / CDbl((p2.X - p1.X))
            Else
                b1 = 1.0E+09
            End If
            If (p4.X - p3.X) <> 0 Then
                b2 = CDbl(p4.Y - p3.Y) / CDbl((p4.X - p3.X))
            Else
                b2 = 1.0E+09
            End If
            a1 = p1.Y - b1 * p1.X
            a2 = p3.Y - b2 * p3.X

            Dim x As Double
            ' Equal slopes, whether parallel or collinear, count as no crossing.
            If b1 - b2 <> 0 Then
                x = -(a1 - a2) / (b1 - b2)
            Else
                Return False
            End If
            Dim y As Double = a1 + b1 * x
            ' Each product is >= 0 only when the point lies between the two endpoints on that
            ' axis. Example: (0,0)-(10,10) and (0,10)-(10,0) give b1=1, b2=-1, a1=0, a2=10, x=5,
            ' y=5, and all four products are >= 0, so the result is True.
            If ((p1.X - x) * (x - p2.X) >= 0 And (p3.X - x) * (x - p4.X) >= 0 And (p1.Y - y) * (y - p2.Y) >= 0 And (p3.Y - y) * (y - p4.Y) >= 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same slope-intercept test as crossLines but on locat doubles, with x as longitude and y as
    ''' latitude; intersection is replaced only when a crossing is found.
    ''' </summary>
    Private Function crossLinesFromLatLon(ByVal p1 As locat, ByVal p2 As locat, ByVal p3 As locat, ByVal p4 As locat, ByRef intersection As locat) As Boolean
        Try
            Dim a1, a2, b1, b2 As Double

            If (p2.x - p1.x) <> 0 Then
                b1 = CDbl(p2.y - p1.y) / CDbl((p2.x - p1.x))
            Else
                b1 = 1.0E+09
            End If
            If (p4.x - p3.x) <> 0 Then
                b2 = CDbl(p4.y - p3.y) / CDbl((p4.x - p3.x))
            Else
                b2 = 1.0E+09
            End If
            a1 = p1.y - b1 * p1.x
            a2 = p3.y - b2 * p3.x

            Dim x As Double
            If b1 - b2 <> 0 Then
                x = -(a1 - a2) / (b1 - b2)
            Else
                Return False
            End If
            Dim y As Double = a1 + b1 * x
            If ((p1.x - x) * (x - p2.x) >= 0 And (p3.x - x) * (x - p4.x) >= 0 And (p1.y - y) * (y - p2.y) >= 0 And (p3.y - y) * (y - p4.y) >= 0) Then
                intersection = New locat(x, y)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Function
    ''' <summary>
    ''' Screen-coordinate form of the segment builder. When record pair idx/idx+1 crosses the line
    ''' more than two records after lastIdx, it copies records sp to idx into a new analysis form
    ''' and registers that form.
    ''' </summary>
    Private Function testCrossing(ByVal startP1 As Point, ByVal StartP2 As Point, ByVal idx As Integer, ByRef lastIdx As Integer, ByVal sp As Integer, ByRef dataAN As frmAnalyse, ByRef baseAN As frmAnalyse) As Boolean
        Try
            testCrossing = False
            If (crossLines(startP1, StartP2, baseAN.getPoint(dataAN.localBinData(idx), dataAN.mRoute.xScale, dataAN.mRoute.yScale, dataAN.mRoute.workingHeight), baseAN.getPoint(dataAN.localBinData(idx + 1), dataAN.mRoute.xScale, dataAN.mRoute.yScale, dataAN.mRoute.workingHeight))) AndAlso (idx - lastIdx > 2) Then
                lastIdx = idx
                Dim newAnalyse As New frmAnalyse(baseAN)
                initialiseBinData(newAnalyse)
                newAnalyse.MyID = "Segment " & segcount
                With newAnalyse
                    ' ReDim to idx - sp + 1 gives one more slot than the records copied; for
                    ' example sp=10 and idx=14 copy 5 records into 6 slots.
                    ReDim .binData(idx - sp + 1)
                    .records = idx - sp + 1
                    For index As Integer = sp To idx
                        initialiseBinDataRecord(newAnalyse.binData(index - sp))
                        newAnalyse.binData(index - sp) = dataAN.localBinData(index)
                    Next
                    .trimStartIdx = 0
                    .trimEndIdx = .records
                    .lblfileName.Text = ""
                    Call .routeCollection.Add(newAnalyse, "Segment " & segcount)
                    .initialiseBinData(newAnalyse)
                End With
                If dataView Is Nothing Then
                    dataView = New frmDataView()
                    dataView.Show()
                End If
                Call dataView.addNewData(newAnalyse, "Segment " & segcount, "")
                Call dataView.finishNewData()
                Dim nxt As String = "a"
                Dim segn As String = "Segment " & segcount
                ' Name collision handling: if "Segment 3" exists, "Segment 3a", "Segment 3b" and
                ' so on are tried in turn. Only the segments key gets the suffix; routeCollection
                ' and dataView use the plain name.
                If segments.Contains(segn) Then
                    While segments.Contains(segn & nxt)
                        nxt = Chr(Asc(nxt) + 1)
                    End While
                    segn = segn + nxt
                End If
                segments.Add(newAnalyse, segn)
                If baseAnalyseView Is Nothing Then baseAnalyseView = newAnalyse
                baseAnalyseView.addRoute(newAnalyse)
                dataviews = 3

                segcount += 1
                If segcount = 11 Then
                    segcount = segcount
                End If
                testCrossing = True

            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Function
    ''' <summary>
    ''' Flat-earth distances in minutes of arc. dA runs from record idx to idx+1 and dB from record
    ''' idx to cp, with the longitude difference scaled by cos(latitude of idx). Example at 60°:
    ''' Δlon 0.01° → 0.6' × 0.5 = 0.3 and Δlat 0.004° → 0.24, so dA ≈ 0.384. Only the ratio dB/dA is
    ''' used by the callers.
    ''' </summary>
    Private Sub calculateDistanceToCP(ByRef dAN As frmAnalyse, ByVal idx As Integer, ByVal cp As locat, ByRef dA As Double, ByRef dB As Double)

        Dim latDiff, lonDiff As Double
        latDiff = Math.Abs(dAN.localBinData(idx).latitude - dAN.localBinData(idx + 1).latitude)
        latDiff = latDiff * 60
        lonDiff = Math.Abs(dAN.localBinData(idx).longditude - dAN.localBinData(idx + 1).longditude)
        lonDiff = lonDiff * 60
        lonDiff = lonDiff * Math.Cos(Math.Abs(dAN.localBinData(idx).latitude) * torads)
        dA = Math.Sqrt(Math.Pow(lonDiff, 2) + Math.Pow(latDiff, 2))
        latDiff = Math.Abs(dAN.localBinData(idx).latitude - cp.y)
        latDiff = latDiff * 60
        lonDiff = Math.Abs(dAN.localBinData(idx).longditude - cp.x)
        lonDiff = lonDiff * 60
        lonDiff = lonDiff * Math.Cos(Math.Abs(dAN.localBinData(idx).latitude) * torads)
        dB = Math.Sqrt(Math.Pow(lonDiff, 2) + Math.Pow(latDiff, 2))
    End Sub
    ''' <summary>
    ''' Builds one segment when the route pair idx/idx+1 crosses startP1-StartP2 more than two
    ''' records after lastIdx. The segment holds an opening record, records sp+1 to idx, and a
    ''' closing record interpolated at the crossing. It returns True only when a segment was
    ''' created.
    ''' </summary>
    Private Function testCrossingFromLatLon(ByVal startP1 As locat, ByVal StartP2 As locat, ByVal idx As Integer, ByRef lastIdx As Integer, ByVal sp As Integer, ByRef dataAN As frmAnalyse, ByRef baseAN As frmAnalyse) As Boolean
        Try
            testCrossingFromLatLon = False
            If (crossLinesFromLatLon(startP1, StartP2, New locat(dataAN.localBinData(idx).longditude, dataAN.localBinData(idx).latitude), New locat(dataAN.localBinData(idx + 1).longditude, dataAN.localBinData(idx + 1).latitude), endCrossingPoint)) AndAlso (idx - lastIdx > 2) Then
                lastIdx = idx
                Dim dsp, dep As Double, timeDiff As Integer
                ' Here dsp is the length of the interval sp→sp+1 and dep is the distance from
                ' record sp to the start crossing point.
                calculateDistanceToCP(dataAN, sp, StartCrossingPoint, dsp, dep)
                ' An opening record is built only for the first segment after a start-line
                ' crossing, and not when the two distances are equal (this includes both being
                ' zero).
                If Not dsp = dep And firstEntry Then
                    firstBinData = dataAN.localBinData(sp)
                    firstBinData.latitude = StartCrossingPoint.y
                    firstBinData.longditude = StartCrossingPoint.x
                    firstBinData.actualRecord = firstBinData.actualRecord - 1
                    timeDiff = dataAN.localBinData(sp + 1).dates.Subtract(dataAN.localBinData(sp).dates).TotalMilliseconds
                    ' Time is interpolated by distance: for a 1000 ms interval with dep/dsp =
                    ' 0.1/0.4, the opening record is stamped 250 ms after record sp.
                    timeDiff = timeDiff * dep / dsp
                    firstBinData.dates = firstBinData.dates.AddMilliseconds(timeDiff)
                    firstBinData.poi = ""
                    firstBinData.rcr = 0
                    addNewFirst = True
                Else
                    addNewFirst = False
                End If
                ' The same two distances are now measured from record idx, for interpolating the
                ' closing record at endCrossingPoint.
                calculateDistanceToCP(dataAN, idx, endCrossingPoint, dsp, dep)

                Dim newAnalyse As New frmAnalyse(baseAN)
                initialiseBinData(newAnalyse)
                newAnalyse.MyID = "Segment " & segcount
                With newAnalyse
                    Dim index As Integer = sp + 1
                    Dim newIndex As Integer = 0
                    ' Gives idx - sp + 3 slots: an optional opening record, idx - sp copied
                    ' records and the closing record. For example, sp=10 and idx=14 with an
                    ' opening record fill slots 0 to 5, and records ends at 6.
                    ReDim .binData(idx - sp + 2)
                    .records = 0
                    If firstEntry Then
                        If addNewFirst Then
                            .records += 1
                            initialiseBinDataRecord(newAnalyse.binData(0))
                            newAnalyse.binData(0) = firstBinData
                            newIndex = 1
                        End If
                    Else
                        .records += 1
                        initialiseBinDataRecord(newAnalyse.binData(0))
                        newAnalyse.binData(0) = lastBinData
                        newIndex = 1
                    End If
                    Dim i As Integer
                    For i = sp + 1 To idx
                        initialiseBinDataRecord(newAnalyse.binData(newIndex))
                        newAnalyse.binData(newIndex) = dataAN.localBinData(index)
                        .records += 1
                        index += 1
                        newIndex += 1
                    Next
                    ' After the loop, index and i both equal idx + 1. The closing record is a copy
                    ' of record idx moved onto the crossing point, with its time taken from
                    ' the interval between records idx and idx + 1.
                    lastBinData = dataAN.localBinData(index - 1)
                    lastBinData.latitude = endCrossingPoint.y
                    lastBinData.longditude = endCrossingPoint.x
                    timeDiff = dataAN.localBinData(i).dates.Subtract(dataAN.localBinData(i - 1).dates).TotalMilliseconds
                    timeDiff = timeDiff * dep / dsp
                    lastBinData.dates = lastBinData.dates.AddMilliseconds(timeDiff)
                    lastBinData.poi = ""
                    lastBinData.rcr = 0
                    newAnalyse.binData(newIndex) = lastBinData
                    .records += 1
                    ' Clearing firstEntry makes every further segment, until the start line is
                    ' found again in the finding state, open with lastBinData.
                    firstEntry = False
                    .trimStartIdx = 0
                    .trimEndIdx = .records
                    .lblfileName.Text = ""
                    Call .routeCollection.Add(newAnalyse, "Segment " & segcount)
                    .initialiseBinData(newAnalyse)
                End With
                If dataView Is Nothing Then
                    dataView = New frmDataView()
                    dataView.Show()
                End If
                Call dataView.addNewData(newAnalyse, "Segment " & segcount, "")
                Call dataView.finishNewData()
                Dim nxt As String = "a"
                Dim segn As String = "Segment " & segcount
                If segments.Contains(segn) Then
                    While segments.Contains(segn & nxt)
                        nxt = Chr(Asc(nxt) + 1)
                    End While
                    segn = segn + nxt
                End If
                segments.Add(newAnalyse, segn)
                ' Registration matches testCrossing: a lazily created dataView, a unique key in
                ' segments, the first segment serving as the base view, and both view bits set.
                If baseAnalyseView Is Nothing Then baseAnalyseView = newAnalyse
                baseAnalyseView.addRoute(newAnalyse)
                dataviews = 3

                segcount += 1
                If segcount = 11 Then
                    segcount = segcount
                End If
                testCrossingFromLatLon = True
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Function
    ''' <summary>
    ''' Splits each displayed route into segments. In finding, a start-line crossing more than two
    ''' records after the last one starts a segment. In inLimit (no stop line), each start-line
    ''' crossing closes a segment and opens the next. In inLimit2, a stop-line crossing closes the
    ''' segment and returns to finding.
    ''' </summary>
    Private Sub cmdExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExtract.Click
        Const finding As Short = 0
        Const inLimit As Short = 1
        Const inLimit2 As Short = 2
        Dim state As Short = 0
        ' -1000 keeps index - lastIdx > 2 true for the very first records of a route.
        Dim lastIdx As Integer = -1000
        Dim startPos As Integer
        Dim intervalStart As Date
        Try
            With analyse
                Dim linelength As Double
                Dim startStopPoint As Point
                startStopPoint = .getPoint(.localBinData(.trackData.trackStart), .mRoute.xScale, .mRoute.yScale, .mRoute.workingHeight)
                Dim p1 As Point
                Dim p2 As Point
                ' The start line is asked for at trackStart, and the stop line at trackStop only
                ' when rbStop is enabled; the crossing tests below read paLoc/pbLoc and
                ' pcLoc/pdLoc from trackData.
                .mRoute.getStartStopLine(analyse, .trackData.trackStart, startStopPoint, linelength, p1, p2, .mRoute.xScale, .mRoute.yScale)
                Dim p3 As Point
                Dim p4 As Point
                If rbStop.Enabled Then
                    startStopPoint = .getPoint(.localBinData(.trackData.trackStop), .mRoute.xScale, .mRoute.yScale, .mRoute.workingHeight)
                    .mRoute.getStartStopLine(analyse, .trackData.trackStop, startStopPoint, linelength, p3, p4, .mRoute.xScale, .mRoute.yScale)
                End If
            End With

            state = 0
            Dim dAN As frmAnalyse
            For Each dAN In analyse.routeCollection
                If dAN.displayed Then
                    For index As Integer = 0 To dAN.localBinData.Length - 2
                        Select Case state
                            Case finding
                                If crossLinesFromLatLon(analyse.trackData.paLoc, analyse.trackData.pbloc, New locat(dAN.localBinData(index).longditude, dAN.localBinData(index).latitude), New locat(dAN.localBinData(index + 1).longditude, dAN.localBinData(index + 1).latitude), StartCrossingPoint) Then
                                    If (index - lastIdx) > 2 Then
                                        lastIdx = index
                                        startPos = index
                                        If Not rbStop.Enabled Then
                                            state = inLimit
                                        Else
                                            state = inLimit2
                                        End If

                                    End If
                                    ' firstEntry is set on any start-line hit, even one the
                                    ' two-record spacing rule rejects.
                                    firstEntry = True
                                End If
                                intervalStart = dAN.localBinData(index).dates
                            Case inLimit
                                ' A gap of more than 60 seconds between consecutive records
                                ' abandons the open segment and returns to searching for the start
                                ' line.
                                If DateDiff(DateInterval.Second, intervalStart, dAN.localBinData(index).dates) > 60 Then
                                    state = finding
                                    startPos = index + 1
                                Else
                                    If testCrossingFromLatLon(analyse.trackData.paLoc, analyse.trackData.pbloc, index, lastIdx, startPos, dAN, analyse) Then
                                        ' In start-line-only mode, the crossing record becomes the
                                        ' next sp, and with firstEntry now False the next segment
                                        ' opens with lastBinData.
                                        startPos = index
                                    End If
                                    intervalStart = dAN.localBinData(index).dates
                                End If
                            Case inLimit2
                                If DateDiff(DateInterval.Second, intervalStart, dAN.localBinData(index).dates) > 60 Then
                                    state = finding
                                Else
                                    If testCrossingFromLatLon(analyse.trackData.pcLoc, analyse.trackData.pdLoc, index, lastIdx, startPos, dAN, analyse) Then
                                        state = finding
                                        startPos = index + 1
                                    End If
                                    intervalStart = dAN.localBinData(index).dates
                                End If
                        End Select
                    Next
                    ' State and lastIdx are reset per route, so no segment spans two routes.
                    state = finding
                    lastIdx = -1000
                End If
            Next

            ' The segments collection also keeps segments from earlier extracts until both views
            ' close, so this count is not limited to the current click.
            If segments.Count > 1 Then
                baseAnalyseView.Show()
                baseAnalyseView.invalidateAllMap(True)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub
    Private Sub pbRotate_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRotate.MouseUp
        rotateClick = False
    End Sub

    Private Sub pbRotate_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRotate.MouseDown
        ' Saves the press position so the first MouseMove measures movement from it.
        rotateClick = True
        lastX = e.X
        lastY = e.Y
    End Sub

    Private Sub pbRotate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRotate.MouseEnter
    End Sub

    Private Sub pbRotate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRotate.MouseLeave
    End Sub

    Private Sub pbRotate_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRotate.MouseMove
        If rotateClick Then
            Dim dx, dy As Integer
            Dim dirn As rotDir
            ' dx and dy are previous minus current, so moving right or down gives a negative
            ' value.
            dx = lastX - e.X
            dy = lastY - e.Y
            lastX = e.X
            lastY = e.Y
            ' The axis with the larger movement decides the direction, and the pointer's half of
            ' the knob flips its sense. Example: in the upper half, (40,10) → (43,11) gives dx=-3,
            ' dy=-1, diff=2, which means antiClock.
            Dim diff As Integer = Math.Abs(dx) - Math.Abs(dy)
            Select Case diff
                Case Is > 0
                    If e.Y < pbRotate.Height \ 2 Then
                        If dx > 0 Then
                            dirn = rotDir.clock
                        ElseIf dx < 0 Then
                            dirn = rotDir.antiClock
                        End If
                    Else
                        If dx > 0 Then
                            dirn = rotDir.antiClock
                        ElseIf dx < 0 Then
                            dirn = rotDir.clock
                        End If
                    End If
                Case Is < 0
                    If e.X < pbRotate.Width \ 2 Then
                        If dy > 0 Then
                            dirn = rotDir.antiClock
                        ElseIf dy < 0 Then
                            dirn = rotDir.clock
                        End If
                    Else
                        If dy > 0 Then
                            dirn = rotDir.clock
                        ElseIf dy < 0 Then
                            dirn = rotDir.antiClock
                        End If
                    End If
                Case Else
                    dirn = rotDir.noChange
            End Select
            ' Each move event changes the selected angle by at most one degree, and the angle
            ' wraps within 0 to 359 (0 - 1 gives 359, 359 + 1 gives 0).
            If rbStart.Checked Then
                Select Case dirn
                    Case rotDir.antiClock
                        analyse.trackData.startAngle -= 1
                        If analyse.trackData.startAngle < 0 Then
                            analyse.trackData.startAngle = 359
                        End If
                    Case rotDir.clock
                        analyse.trackData.startAngle += 1
                        If analyse.trackData.startAngle >= 360 Then
                            analyse.trackData.startAngle = 0
                        End If
                End Select
                analyse.invalidateAllMap(False)
                lblAngle.Text = analyse.trackData.startAngle
                ' rotateAngle is copied from trackData for the knob image, and Invalidate raises
                ' pbRotate_Paint to redraw it.
                rotateAngle = analyse.trackData.startAngle
                pbRotate.Invalidate()
            Else
                Select Case dirn
                    Case rotDir.antiClock
                        analyse.trackData.stopAngle -= 1
                        If analyse.trackData.stopAngle < 0 Then
                            analyse.trackData.stopAngle = 359
                        End If
                    Case rotDir.clock
                        analyse.trackData.stopAngle += 1
                        If analyse.trackData.stopAngle >= 360 Then
                            analyse.trackData.stopAngle = 0
                        End If
                End Select
                analyse.invalidateAllMap(False)
                lblAngle.Text = analyse.trackData.stopAngle
                rotateAngle = analyse.trackData.stopAngle
                pbRotate.Invalidate()
            End If
        End If
    End Sub

    Private Sub pbRotate_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbRotate.Paint
        ' Draws the knob resource rotated about the picture box centre, converting rotateAngle
        ' from degrees to radians.
        analyse.DrawImageRotatedAroundCenter(e.Graphics, New Point(pbRotate.Width \ 2, pbRotate.Height \ 2), My.Resources.knob, rotateAngle * Math.PI / 180)
    End Sub
End Class

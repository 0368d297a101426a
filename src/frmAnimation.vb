' A playback form that steps through a range of track records, either as the user drags the date
' trackbar or on each timer tick, and shows each record's time, altitude and speed while moving a
' marker on the parent analysis form's map. initialise must run before any scroll or tick, because
' the label routine reads the record array it stores. POI and MP edits are written both to that
' array and to the parent's binData through actualRecord. When the distance window is open, every
' position change also sends it per-route distances. Closing the form removes the marker and
' resets the parent's map position.
Imports Microsoft.Win32
Imports ValreRa.modFTP
Imports ValreRa.pubs
Public Class frmAnimation
    Private bdata() As binDataType
    Private analyse As frmAnalyse
    ''' <summary>
    ''' When True the labels show metres and km/h; otherwise feet and mph, which is the default.
    ''' </summary>
    Friend SpeedKm As Boolean = False
    Friend zoomFactor As Single
    ''' <summary>
    ''' Records advanced per timer tick, set by tbSpeed_Scroll.
    ''' </summary>
    Private increment As Short = 1
    Private frmDist As frmAnimationDistance
    ''' <summary>
    ''' Count of displayed routes found when the distance window was built; it sizes the arrays in
    ''' updateDistance.
    ''' </summary>
    Private teams As Integer = 0

    Public Sub New(ByRef caller As frmAnalyse)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        analyse = caller

    End Sub

    Private Sub frmAnimation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If sf.challange Or sf.skiTheWorldChallenge Then
            cmdShowDistance.Visible = True
        End If
    End Sub

    '''Get the bindata pointer from the parent.  For speed make it public 
    Friend Sub initialise(ByRef binDataPtr() As binDataType, ByVal start As Integer, ByVal ends As Integer)
        bdata = binDataPtr
        Try

            ' ends is exclusive, so the last reachable record is ends - 1. LargeChange is about
            ' 1/500 of the range, for example 0..99999 gives 99999 \ 500 = 199, and is at least 1
            ' for short ranges.
            tbDate.Maximum = ends - 1
            tbDate.Minimum = start
            tbDate.Value = start
            tbDate.LargeChange = Math.Max(1, (tbDate.Maximum - tbDate.Minimum) \ 500)

            tbDate.SmallChange = 1

            initialiseStartLbls(start)

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    '''for zoom
    Friend Sub UpdateZoom(ByVal z As Single)
        zoomFactor = z
        ' Because \ binds more loosely than /, 5000 is divided by the zoom before the integer
        ' division. For example, a range of 100000 at zoom 2 gives 100000 \ 2500 = 40, so a higher
        ' zoom takes larger small steps, never less than 1.
        tbDate.SmallChange = CInt(Math.Max(1, (tbDate.Maximum - tbDate.Minimum) \ 5000 / zoomFactor))
    End Sub

#Region "Range trackbars"

    Private Sub initialiseStartLbls(ByVal loc As Int32)
        Try
            Dim dataLoc As Integer = loc
            ' Positions past the end of the array leave the labels as they were.
            If loc < bdata.Length Then
                'extract the date/time
                lblDate.Text = Format(correctedDate(bdata(dataLoc).dates, analyse), "dd/MM/yyyy HH:mm:ss.f")

                If SpeedKm Then
                    lblAlt.Text = Format(bdata(dataLoc).altitude, "##,##0.0 m")
                    lblSpeed.Text = Format(getSpeed(analyse.mnuViewFilter.Checked, analyse, loc), "#,##0.0 km/h")
                Else
                    ' 3.28084 converts metres to feet, and dividing the km/h speed by 1.609344
                    ' gives mph.
                    lblAlt.Text = Format(bdata(dataLoc).altitude * 3.28084F, "##,##0.0 ft")
                    lblSpeed.Text = Format(getSpeed(analyse.mnuViewFilter.Checked, analyse, loc) / 1.609344, "#,##0.0 mph")
                End If
                If bdata(dataLoc).poi = "" Then
                    cmdPOI.Text = "Save POI"
                Else
                    cmdPOI.Text = "Delete POI"
                End If
                ' The MP button is enabled only when the 8 bit of rcr is set. The 16384 bit is the
                ' one cmdMP_Click sets and clears, so its state picks the caption.
                If (bdata(dataLoc).rcr And 8) <> 0 Then
                    cmdMP.Enabled = True
                    If (bdata(dataLoc).rcr And 16384) = 0 Then
                        cmdMP.Text = "Hide MP"
                    Else
                        cmdMP.Text = "Un-Hide MP"
                    End If
                Else
                    cmdMP.Enabled = False
                End If
                lblRec.Text = CStr(loc)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the labels first, then moves the parent's map position, redraws, places the marker
    ''' and updates the distance window.
    ''' </summary>
    Private Sub tbDate_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDate.Scroll
        Try
            initialiseStartLbls(tbDate.Value)
            analyse.mapLocation = tbDate.Value
            analyse.invalidateAllMap(False)
            analyse.setAminateMarker(tbDate.Value)
            updateDistance(tbDate.Value)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
#End Region

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Close raises FormClosing, which does the cleanup with the parent form.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the parent's reference to this form and sets mapLocation to -1 so the map no longer
    ''' shows a playback position. It also closes the distance window if one was opened.
    ''' </summary>
    Private Sub frmAnimation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            analyse.killAminateMarker()
            analyse.animate = Nothing
            Timer1.Enabled = False
            analyse.mapLocation = -1
            analyse.invalidateAllMap(False)
            If frmDist IsNot Nothing Then
                frmDist.Close()
                frmDist.Dispose()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbSpeed_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSpeed.Scroll
        ' At 50 or below the timer stays at 50 ms and records are skipped, for example a value of
        ' 10 gives an increment of (50 - 10) * 2 = 80. Above 50 the value becomes the interval in
        ' ms with one record per tick, so larger values play more slowly.
        If tbSpeed.Value <= 50 Then
            Timer1.Interval = 50
            increment = CShort((50 - tbSpeed.Value) * 2)
        Else
            Timer1.Interval = tbSpeed.Value
            increment = 1
        End If
    End Sub

    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        Try
            ' The button caption holds the run state. While running, POI and MP are disabled
            ' because they edit the record under the moving trackbar. On stop, MP is left for the
            ' next label refresh to re-enable.
            If cmdRun.Text = "Run Animation" Then
                cmdRun.Text = "Stop"
                cmdPOI.Enabled = False
                cmdMP.Enabled = False
                Timer1.Enabled = True
            Else
                cmdRun.Text = "Run Animation"
                cmdPOI.Enabled = True
                Timer1.Enabled = False
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim loc As Integer
        Try
            ' Advances only while staying strictly below Maximum. For example, with Max 999, value
            ' 990 and increment 10, 1000 fails the test and playback rewinds to Minimum and stops.
            ' The parent still gets Maximum as mapLocation and distances, while the marker uses
            ' the rewound trackbar value.
            If tbDate.Value + increment < tbDate.Maximum Then
                tbDate.Value += increment
                loc = tbDate.Value
                initialiseStartLbls(loc)
            Else
                tbDate.Value = tbDate.Minimum
                initialiseStartLbls(tbDate.Value)
                loc = tbDate.Maximum
                cmdRun.Text = "Run Animation"
                Timer1.Enabled = False
                cmdPOI.Enabled = True
                ' Upload in the distance window becomes available only when a run reaches its end
                ' and the website is available.
                If frmDist IsNot Nothing AndAlso websiteAvailable Then
                    frmDist.cmdUpload.Enabled = True
                End If
            End If
            analyse.mapLocation = loc
            analyse.setAminateMarker(tbDate.Value)
            analyse.invalidateAllMap(False)
            updateDistance(loc)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdPOI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPOI.Click
        Try
            ' An empty input leaves the record unchanged. The local index and the parent's index
            ' can differ, so the parent record is found through actualRecord. Each edit marks the
            ' parent as changed.
            If cmdPOI.Text = "Save POI" Then
                Dim POIText As String = InputBox("Enter the point of interest details", "Enter Point of interest", "")
                If POIText <> "" Then
                    bdata(tbDate.Value).poi = POIText
                    'the next line is necessary to link the local bindata to the analyse class bindata
                    analyse.binData(bdata(tbDate.Value).actualRecord).poi = POIText
                    analyse.invalidateAllMap(False)
                    cmdPOI.Text = "Delete POI"
                    analyse.changed = True
                End If
            Else
                bdata(tbDate.Value).poi = ""
                analyse.binData(bdata(tbDate.Value).actualRecord).poi = ""             'see above note
                analyse.invalidateAllMap(True)
                cmdPOI.Text = "Save POI"
                analyse.changed = True
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMP.Click
        If cmdMP.Text = "Hide MP" Then
            ' Or sets the 16384 bit and And Not clears it. CShort narrows the Integer result back
            ' into the Short field, in both the local and the parent record.
            bdata(tbDate.Value).rcr = CShort(bdata(tbDate.Value).rcr Or 16384)
            'the next line is necessary to link the local bindata to the analyse class bindata
            analyse.binData(bdata(tbDate.Value).actualRecord).rcr = CShort(analyse.binData(bdata(tbDate.Value).actualRecord).rcr Or 16384)
            analyse.invalidateAllMap(True)
            cmdMP.Text = "Un-Hide MP"
            analyse.changed = True
        Else
            bdata(tbDate.Value).rcr = CShort(bdata(tbDate.Value).rcr And Not 16384)
            'the next line is necessary to link the local bindata to the analyse class bindata
            analyse.binData(bdata(tbDate.Value).actualRecord).rcr = CShort(analyse.binData(bdata(tbDate.Value).actualRecord).rcr And Not 16384)
            analyse.invalidateAllMap(True)
            cmdMP.Text = "Hide MP"
            analyse.changed = True
        End If
    End Sub

    Private Sub cmdShowDistance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowDistance.Click
        ' The window is built once, and later clicks only show it again. ReDim Preserve grows both
        ' arrays by one slot per displayed route, so teams ends as the number of displayed routes.
        ' With none displayed, the arrays keep their single zero element. maxDistance is the
        ' largest totalDistance among the displayed routes.
        If frmDist Is Nothing Then
            'need to select the different teams
            Dim chIDSerial As Integer() = {0}
            Dim maxDistance As Single = 0
            Dim teamIndex As Integer() = {0}
            For Each frm As frmAnalyse In analyse.routeCollection
                If frm.displayed = True Then
                    ReDim Preserve chIDSerial(teams)
                    ReDim Preserve teamIndex(teams)
                    chIDSerial(teams) = frm.IDserial
                    teamIndex(teams) = teams
                    teams += 1
                    If frm.totalDistance > maxDistance Then
                        maxDistance = frm.totalDistance
                    End If
                End If
            Next frm
            frmDist = New frmAnimationDistance(chIDSerial, teamIndex, maxDistance)
        End If
        frmDist.Show()

    End Sub

    Private Sub updateDistance(ByVal loc As Integer)
        If frmDist IsNot Nothing Then
            Dim count As Short = 0
            ' Declared with upper bound teams, so each array holds teams + 1 slots. count fills
            ' them in the order of the displayed routes in routeCollection.
            Dim dist(teams) As Single
            Dim vertical(teams) As Single
            Dim ids(teams) As Integer
            Dim teamIndex(teams) As Integer
            For Each frm As frmAnalyse In analyse.routeCollection
                If frm.displayed = True Then
                    ' A route with fewer records than loc reports zeros for this position.
                    If loc < frm.localRecords Then
                        dist(count) = frm.localBinData(loc).distanceSoFar
                        vertical(count) = frm.localBinData(loc).skiedVerticalSoFar
                        ids(count) = frm.IDserial
                        teamIndex(count) = count
                    Else
                        dist(count) = 0
                        vertical(count) = 0
                        ids(count) = 0
                        teamIndex(count) = 0
                    End If
                    count += 1S
                End If
            Next frm
            frmDist.updateDistance(dist, vertical, ids, teamIndex)
        End If
    End Sub

End Class

Partial Public Class frmHedCam

    Private bm As Bitmap
    Private g As Graphics
    Friend WithEvents m_analyse As frmAnalyse
    Private alto As modHedCam.altometerClass
    Private speedo As modHedCam.speedoClass
    Private compass As modHedCam.compassClass
    Private mfds As modHedCam.mfdsClass
    Private myVideo As String
    Private videoOK As Boolean
    Private routeOK As Boolean
    Private startTime As Date
    Private routeTime As Date
    Private routeStartTime As Date
    Private record As Integer
    Private startRecord As Integer

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        bm = New Bitmap(pbRoute.Width, _
                        pbRoute.Height)
        ' This first bitmap has pbRoute's size at construction. pbRouteInvalidate replaces it at
        ' the current size.
        g = Graphics.FromImage(bm)
        videoOK = False
        routeOK = False
        AddHandler mnuFileExport.Click, AddressOf mnuFileExport_Click
    End Sub

    Private Sub frmHedCam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'check to see whether the application file exists, 
            'if it doesn't then the HeadCam functionality won't work
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\ffmpeg.exe") = False Then
                MessageBox.Show("The HedCam functionality is not available on this system. If it" & vbNewLine & _
                "should be included please contact ValreRa Ltd through the support" & vbNewLine & _
                "page at support@trailvideo.example", "HeadCam not available", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Me.Dispose()
            End If
            ' The gauge objects must exist before tmrUpdate, which is enabled from startup, or
            ' updateDisplay uses them.
            alto = New modHedCam.altometerClass
            speedo = New modHedCam.speedoClass
            compass = New modHedCam.compassClass
            mfds = New modHedCam.mfdsClass
            'draw all the empty dials
            alto.drawAltimeter(0, -1)
            compass.drawCompassRose(0, -1)
            speedo.drawSpeedo(0, -1)
            mfds.drawMFDS(0, 0, 0, 0, 0, -1)

        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    '*********************************************************************************
    '*   Name:       AWMPlayer_MediaError
    '*   Type:       Event
    '*   Parameters: Sender object, Media Error event object
    '*   Returns:    none
    '*   Date:       02-Jan-2012
    '*   Comments:   report media error with a warning message
    '*********************************************************************************
    Private Sub AWMPlayer_MediaError(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MediaErrorEvent) Handles AWMPlayer.MediaError
        MessageBox.Show("Can't play media file", "file error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
    End Sub

    '*********************************************************************************
    '*   Name:       AWMPlayer_PlayStateChange1
    '*   Type:       Event
    '*   Parameters: Sender object, Play State Change event object
    '*   Returns:    none
    '*   Date:       02-Jan-2012
    '*   Comments:   handle a play state change to trigger route synch
    '*********************************************************************************
    Private Sub AWMPlayer_PlayStateChange1(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles AWMPlayer.PlayStateChange
        Dim totalTime As Double
        Dim playTime As Double
        Dim myPlayer As AxWMPLib.AxWindowsMediaPlayer

        Try
            myPlayer = CType(sender, AxWMPLib.AxWindowsMediaPlayer)
            totalTime = myPlayer.currentMedia.duration
            playTime = myPlayer.Ctlcontrols.currentPosition
            ' The case numbers are the Windows Media Player playState values, as labelled.
            Select Case e.newState
                Case 0  '    Undefined or None
                Case 1  '    Stopped
                    ' Stopping rewinds route timing to the first sample and to startRecord, then
                    ' redraws. MediaEnded does the same reset without redrawing.
                    If Not (m_analyse Is Nothing) Then
                        routeTime = m_analyse.localBinData(0).dates
                    End If
                    record = startRecord
                    updateDisplay(record)
                Case 2  '    Paused
                Case 3  '    Playing
                    ' startTime is the wall-clock moment at which position 0 would have played. At
                    ' 12.5 s it is Now minus 12,500 ms.
                    Dim timeDifference As Integer = CInt(AWMPlayer.Ctlcontrols.currentPosition * 1000)
                    startTime = Now.AddMilliseconds(-timeDifference)
                Case 4  '    ScanForward
                Case 5  '    ScanReverse
                Case 6  '    Buffering
                Case 7  '    Waiting
                Case 8  '    MediaEnded
                    startTime = Now
                    If Not (m_analyse Is Nothing) Then
                        routeTime = m_analyse.localBinData(0).dates
                    End If
                    record = startRecord
                Case 9  '    Transitioning
                Case 10 '    Ready
                Case 11 '    Reconnecting
                Case 12 '    Last
                Case Else
            End Select
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    '*********************************************************************************
    '*   Name:       mnuFileExit_Click
    '*   Type:       Event
    '*   Parameters: Sender object, event object
    '*   Returns:    none
    '*   Date:       02-Jan-2012
    '*   Comments:   handle a request to close the form and release resoruces
    '*********************************************************************************
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    '*********************************************************************************
    '*   Name:       mnuFileOpenVideo_Click
    '*   Type:       Event
    '*   Parameters: Sender object, event object
    '*   Returns:    none
    '*   Date:       02-Jan-2012
    '*   Comments:   handle menu request to open a video file
    '*********************************************************************************
    Private Sub mnuFileOpenVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenVideo.Click
        Dim openFileDialog1 As New OpenFileDialog   'create file dialog object
        Try
            openFileDialog1.DefaultExt = ""
            openFileDialog1.Multiselect = False
            openFileDialog1.Title = "Select video file to be opened"
            openFileDialog1.Filter = "Media Files|*.mpg;*.mp4;*.avi;*.wma;*.mov|All Files|*.*"

            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                'get the video file and pass it to the player
                myVideo = openFileDialog1.FileName
                AWMPlayer.URL = myVideo
                videoOK = True
                ' Export starts disabled and is enabled only once both a video and a route have
                ' been opened, in either order.
                If routeOK Then
                    mnuFileExport.Enabled = True
                End If
            End If
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    '*********************************************************************************
    '*   Name:       mnuFileOpenRoute_Click
    '*   Type:       Event
    '*   Parameters: Sender object, event object
    '*   Returns:    none
    '*   Date:       02-Jan-2012
    '*   Comments:   handle menu request to open a route binary file
    '*********************************************************************************
    Private Sub mnuFileOpenRoute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenRoute.Click
        Dim myAnalyse As frmAnalyse
        Dim openGbFile As New OpenFileDialog    'create file dialog object
        Try
            With openGbFile
                ' The dialog opens in the folder given by getPath, and setPath stores the first
                ' selected file's path.
                .InitialDirectory = getPath()
                .Filter = "ValreRa files|*.gbf"
                .FilterIndex = 1
                .Title = "Open ValreRa Route file"
                .Multiselect = True
            End With
            If openGbFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim aSFileName As String
                Dim aSExt As String
                Dim nI As Int16
                Dim myPath As String
                Dim cI As Int16
                setPath(openGbFile.FileName)
                Me.Cursor = Cursors.WaitCursor
                'get the route file and pass it to the analysis object
                For Each aSFileName In openGbFile.FileNames
                    If aSFileName <> "" Then
                        'get the file extension and check it is gbf
                        nI = aSFileName.LastIndexOf(".")
                        ' The extension is upper-cased, so .gbf and .GBF both load.
                        aSExt = aSFileName.Substring(nI + 1).ToUpper
                        Select Case aSExt
                            Case "GBF"
                                'if this is the first form initialise it
                                If m_analyse Is Nothing Then
                                    m_analyse = New frmAnalyse(Nothing)
                                End If

                                'find out if this is the first route
                                'if so, aet my analysis to the first
                                If m_analyse.routeCollection.Count = 0 Then
                                    ' While routeCollection is empty, the file loads into
                                    ' m_analyse itself. Otherwise it gets its own frmAnalyse.
                                    myAnalyse = m_analyse
                                Else
                                    'if not then instantiate a fresh one
                                    myAnalyse = New frmAnalyse(Nothing)
                                End If

                                '   set the filename label and read in the data
                                'remove the path from the filename
                                myPath = aSFileName
                                ' With no backslash, nI is -1 and the whole name is shown.
                                nI = myPath.LastIndexOfAny("\")
                                myAnalyse.lblfileName.Text = myPath.Substring(nI + 1)
                                ' A file that readBinFile rejects is skipped and does not set
                                ' routeOK.
                                If pSubs.readBinFile(aSFileName, myAnalyse) Then
                                    myAnalyse.saveFileName = myPath
                                    myAnalyse.invalidateAllMap(True)

                                    'add this to the group only if it is a second or subsequent route
                                    'and is not already in the group
                                    If Not m_analyse Is myAnalyse Then
                                        cI = 1
                                        'initialise the name of the new route if necessary
                                        If myAnalyse.MyID = "" Then
                                            myAnalyse.MyID = Format(Now, "HH:mm:ss-dd/MM/yyyy")
                                        End If
                                        'check to see whether a route with the same name
                                        'exists already. If so, then add a suffix to make it unique
                                        If m_analyse.routeCollection.Contains(myAnalyse.MyID) Then
                                            Do While m_analyse.routeCollection.Contains(myAnalyse.MyID & "-" & cI)
                                                cI = cI + 1 'increment suffix
                                            Loop
                                            myAnalyse.MyID = myAnalyse.MyID & "-" & cI
                                        End If
                                        m_analyse.routeCollection.Add(myAnalyse, _
                                                                      myAnalyse.MyID)
                                    End If
                                    myAnalyse.initialiseBinData(myAnalyse)
                                    routeOK = True
                                    If videoOK Then
                                        mnuFileExport.Enabled = True
                                    End If
                                End If
                            Case Else
                        End Select
                    End If
                Next
                m_analyse.initialiseBinData(m_analyse)
                If Not (m_analyse Is Nothing) Then
                    m_analyse.cmsRouteGrids.Checked = False
                    ' The map is drawn 2 pixels narrower and shorter than the bitmap.
                    m_analyse.multiRoute(g, bm.Width - 2, _
                                         bm.Height - 2, frmAnalyse.printerType.screen, _
                                         New Point(0, 0))
                    ' pbRoute_Resize sets this back to False whenever the picture box changes
                    ' size.
                    m_analyse.useOldRoutePicMap = True
                    pbRoute.Image = bm
                    pbRoute.Refresh()
                    'initialise for the route timing
                    routeTime = m_analyse.localBinData(0).dates
                    routeStartTime = m_analyse.localBinData(0).dates
                    record = 0
                    tmrRoute.Enabled = True
                End If
            End If
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '*********************************************************************************
    '*   Name:       mnuViewCompass_Click
    '*   Type:       Event
    '*   Parameters: Sender object, event object
    '*   Returns:    none
    '*   Date:       02-Jan-2012
    '*   Comments:   handle menu click to turn a particular display on and off
    '*********************************************************************************
    Private Sub mnuViewCompass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewCompass.Click, _
                                                                            mnuViewAltitude.Click, _
                                                                            mnuViewSpeed.Click, _
                                                                            mnuViewRoute.Click, _
                                                                            mnuViewMFDS.Click
        ' The count starts at 1. With all five gauges shown, each column gets 100 \ 6 = 16
        ' percent, close to the designer's 16.67. With two shown, each gets 100 \ 3 = 33.
        Dim visibleCount As Short = 1
        Dim columnWidth As Short
        Try
            'count up how many options are turned on
            If mnuViewAltitude.Checked Then visibleCount = visibleCount + 1
            If mnuViewCompass.Checked Then visibleCount = visibleCount + 1
            If mnuViewRoute.Checked Then visibleCount = visibleCount + 1
            If mnuViewSpeed.Checked Then visibleCount = visibleCount + 1
            If mnuViewMFDS.Checked Then visibleCount = visibleCount + 1

            'set the width of each column
            If visibleCount > 0 Then
                columnWidth = CShort(100 \ visibleCount)
            Else
                columnWidth = 20 'if we end up here we have hidden all the images!
            End If
            'show or hide the relevant displays
            If mnuViewCompass.Checked Then
                pbDirection.Visible = True
                tlpImages.ColumnStyles(0).Width = columnWidth
            Else
                pbDirection.Visible = False
                tlpImages.ColumnStyles(0).Width = 0
            End If
            If mnuViewAltitude.Checked Then
                pbAltitude.Visible = True
                tlpImages.ColumnStyles(1).Width = columnWidth
            Else
                pbAltitude.Visible = False
                tlpImages.ColumnStyles(1).Width = 0
            End If
            If mnuViewSpeed.Checked Then
                pbSpeed.Visible = True
                tlpImages.ColumnStyles(2).Width = columnWidth
            Else
                pbSpeed.Visible = False
                tlpImages.ColumnStyles(2).Width = 0
            End If
            If mnuViewMFDS.Checked Then
                pbMfds.Visible = True
                tlpImages.ColumnStyles(3).Width = columnWidth
            Else
                pbMfds.Visible = False
                tlpImages.ColumnStyles(3).Width = 0
            End If
            If mnuViewRoute.Checked Then
                pbRoute.Visible = True
                tlpImages.ColumnStyles(4).Width = columnWidth
            Else
                pbRoute.Visible = False
                tlpImages.ColumnStyles(4).Width = 0
            End If
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the slope in degrees around record rec, taken from the samples five either side.
    ''' </summary>
    Friend Function getSlope(ByVal rec As Integer) As Single
        Dim s0 As Single, s1 As Single
        Dim posn0 As PointF
        Dim posn1 As PointF
        Dim x1 As Single, y1 As Single
        Dim slope As Single
        Try
            slope = 0
            'an approximation to the slope
            'load up the distance and altitude differences to measure the slope.
            'the slope will ultimately flow into a small window of data covering 10 samples.
            If m_analyse.localRecords > 10 AndAlso rec > 5 Then
                Dim i As Int32
                Dim j As Int32
                i = rec - 5
                j = rec + 5
                If j < m_analyse.localRecords - 1 Then
                    With m_analyse
                        ' Longitude is X and latitude is Y for calcDistance.
                        posn0 = New PointF(CSng(.localBinData(i).longditude), CSng(.localBinData(i).latitude))
                        s0 = .localBinData(i).altitude
                        posn1 = New PointF(CSng(.localBinData(j).longditude), CSng(.localBinData(j).latitude))
                        s1 = .localBinData(j).altitude
                        ' set next point in altitude plot and calculate scale
                        x1 = calcDistance(posn0, posn1)
                        y1 = s1 - s0
                    End With
                    'get the slope in degrees
                    slope = CSng(Math.Atan(y1 / x1) * 180 / Math.PI)
                End If
            End If
            getSlope = slope
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Draws record rec on the visible gauges. A hidden gauge is not sent the record.
    ''' </summary>
    Private Sub updateDisplay(ByVal rec As Integer)
        Dim timeDifference As Integer
        Dim slope As Single
        Try
            If Not (m_analyse Is Nothing) Then
                With m_analyse
                    'get the milliseconds from the current data to the next
                    'we expect this data to change every 50 milliseconds
                    'based on samples every 10m
                    'the last record has no next one: its gauges are set at once
                    If rec + 1 < .localRecords Then timeDifference = CInt(.localBinData(rec + 1).dates.Subtract(.localBinData(rec).dates).TotalMilliseconds)
                    'set the speedometer
                    If pbSpeed.Visible Then speedo.drawSpeedo(ConvertKilometresToMiles(.localBinData(rec).velocity), _
                                                                     timeDifference \ tmrUpdate.Interval)
                    ' At velocity 0.5 or below, the altimeter, compass and MFDS keep their last
                    ' readings. Only the speedometer and the route map follow every record.
                    If .localBinData(rec).velocity > 0.5 Then
                        'set the altimeter
                        If pbAltitude.Visible Then alto.drawAltimeter(convertMetersToFeet(.localBinData(rec).altitude), _
                                                                       timeDifference \ tmrUpdate.Interval)
                        'set the compass rose
                        If pbDirection.Visible Then compass.drawCompassRose(.localBinData(rec).heading, _
                                                                            timeDifference \ tmrUpdate.Interval)
                        'set the mfds
                        If pbMfds.Visible Then
                            slope = getSlope(rec)
                            mfds.drawMFDS(ConvertKilometresToMiles(.localBinData(rec).velocity), _
                                          convertMetersToFeet(.localBinData(rec).altitude), _
                                          -.localBinData(rec).latGforce, _
                                          .localBinData(rec).heading, _
                                          slope, _
                                          timeDifference \ tmrUpdate.Interval)
                        End If
                    End If
                    ' Each record change rebuilds the route bitmap at the picture box's current
                    ' size.
                    If pbRoute.Visible Then pbRouteInvalidate()
                End With
            End If
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    '*********************************************************************************
    '*   Name:       TmrRoute_Tick
    '*   Type:       Event
    '*   Parameters: Sender object, event object
    '*   Returns:    none
    '*   Date:       02-Jan-2012
    '*   Comments:   handle a tick on the route
    '*********************************************************************************
    Private Sub tmrRoute_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRoute.Tick
        'establish our relative position in relation to the start of play.
        Dim videoPosition As Double = AWMPlayer.Ctlcontrols.currentPosition
        Dim currentTime As Date = routeTime.AddMilliseconds(videoPosition * 1000)
        Dim sameRecord As Boolean = False

        ' m_analyse is set whenever this timer runs, because tmrRoute is enabled only after a
        ' route has loaded.
        Try
            'find the record for this particular time
            'search round the current record, to account for when the video is paused
            'search backwards to the start
            Do While record > 0
                ' This loop stops at the first record whose predecessor is at or before
                ' currentTime.
                If currentTime >= m_analyse.localBinData(record - 1).dates Then Exit Do
                record = record - 1
                sameRecord = True
            Loop
            'search forwards to the end
            'always update if we start after the start of the data,
            'even if we're short of the end of the first record
            Do While record < m_analyse.localRecords - 1
                ' This loop stops at the first record at or after currentTime. So record ends as
                ' the first sample not earlier than currentTime, or as the last sample once
                ' currentTime is past it.
                If currentTime <= m_analyse.localBinData(record).dates Then Exit Do
                record = record + 1
                sameRecord = True
            Loop
            ' The gauges are redrawn only when one of the loops moved record, so a tick with no
            ' change of record draws nothing.
            If sameRecord Then updateDisplay(record)
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub AWMPlayer_PositionChange(ByVal sender As Object, _
                                          ByVal e As AxWMPLib._WMPOCXEvents_PositionChangeEvent) Handles AWMPlayer.PositionChange
        Dim videoPosition As Double
        Dim currentTime As Date
        Dim i As Int32
        Dim volumeLevel As Integer
        videoPosition = e.newPosition
        currentTime = routeTime.AddMilliseconds(videoPosition * 1000)
        i = 0
        Try

            If Not (m_analyse Is Nothing) Then
                ' The scan starts at the first record and stops at the first one stamped at or
                ' after currentTime. If there is none, record becomes the last sample.
                While i < m_analyse.localRecords - 1
                    If currentTime <= m_analyse.localBinData(i).dates Then
                        Exit While
                    End If
                    i = i + 1
                End While
                record = i
            End If
            ' With no route loaded, updateDisplay does nothing.
            updateDisplay(record)

            'sound trick
            volumeLevel = AWMPlayer.settings.volume
            AWMPlayer.settings.volume = 0
            AWMPlayer.Ctlcontrols.play()
            AWMPlayer.Refresh()
            AWMPlayer.Ctlcontrols.pause()
            AWMPlayer.settings.volume = volumeLevel

        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub mnuSyncroniseSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSyncroniseSync.Click
        Dim mySync As New frmHedCamSync(m_analyse)
        Dim videoPosition As Double
        Dim currentTime As Date
        Dim i As Int32
        Dim volumeLevel As Integer

        Try
            'initiliase the startPoint for the sync form
            mySync.record = record
            'show the sync form
            mySync.ShowDialog()
            'if we haven't clicked cancel...
            If Not mySync.cancel Then
                'save the synchronised record point
                record = mySync.record
                If mySync.filmPosition Then
                    videoPosition = AWMPlayer.Ctlcontrols.currentPosition
                    'set current route time to the offset from the video
                    currentTime = m_analyse.localBinData(record).dates.AddSeconds(-videoPosition)
                    'then reset the start record
                    i = record
                    ' Walk back to the last record stamped at or before that start time, or to the
                    ' first record when none is.
                    While i > 0
                        If m_analyse.localBinData(i).dates <= currentTime Then Exit While
                        i = i - 1
                    End While
                    record = i
                End If
                updateDisplay(record)

                'sound trick
                volumeLevel = AWMPlayer.settings.volume
                AWMPlayer.settings.volume = 0
                AWMPlayer.Ctlcontrols.play()
                AWMPlayer.Refresh()
                AWMPlayer.Ctlcontrols.pause()
                AWMPlayer.settings.volume = volumeLevel
                'reset the base route time in preparation for cotinuing play
                routeTime = m_analyse.localBinData(record).dates
            End If
            'cleanup
            mySync.Close()
            mySync.Dispose()
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    '*********************************************************************************
    '*   Name:       mnuFileExport_Click
    '*   Type:       Event
    '*   Parameters: Sender object, event object
    '*   Returns:    none
    '*   Comments:   export the video with the gauges on view laid over it. ffmpeg gives a
    '*               frame to place the insert on, and the video's size and frame rate;
    '*               frmHedCamExport makes the video in a temporary folder, removed after.
    '*********************************************************************************
    Private Sub mnuFileExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim segs As Short = 0
        Dim msk As Short = 0
        Dim tempFolder As String
        Dim ps As New Process
        Dim info As String
        Dim frame As Bitmap
        Dim fps As System.Text.RegularExpressions.Match
        Dim myExport As frmHedCamExport
        Dim n As Integer
        Try
            AWMPlayer.Ctlcontrols.pause()
            'the gauges on view go into the insert
            If mnuViewAltitude.Checked Then
                msk = msk Or frmHedCamExport.segments.altitude
                segs = segs + 1
            End If
            If mnuViewCompass.Checked Then
                msk = msk Or frmHedCamExport.segments.compass
                segs = segs + 1
            End If
            If mnuViewRoute.Checked Then
                msk = msk Or frmHedCamExport.segments.route
                segs = segs + 1
            End If
            If mnuViewSpeed.Checked Then
                msk = msk Or frmHedCamExport.segments.speed
                segs = segs + 1
            End If
            If mnuViewMFDS.Checked Then
                msk = msk Or frmHedCamExport.segments.mfds
                segs = segs + 1
            End If
            If segs = 0 Then Exit Sub

            tempFolder = My.Computer.FileSystem.SpecialDirectories.Temp & "\HedCam" & Format(Now, "yyyyMMddHHmmss")
            My.Computer.FileSystem.CreateDirectory(tempFolder)

            'get the frame at the current position; ffmpeg reports the video's streams as it runs
            ps.StartInfo.FileName = Application.StartupPath & "\ffmpeg.exe"
            ps.StartInfo.WorkingDirectory = tempFolder
            ps.StartInfo.Arguments = String.Format(Globalization.CultureInfo.InvariantCulture, _
                                                   " -ss {0:0.000} -i ""{1}"" -vframes 1 ""{2}""", _
                                                   AWMPlayer.Ctlcontrols.currentPosition, myVideo, tempFolder & "\frame.jpg")
            ps.StartInfo.UseShellExecute = False
            ps.StartInfo.RedirectStandardError = True
            ps.StartInfo.CreateNoWindow = True
            ps.Start()
            info = ps.StandardError.ReadToEnd()
            ps.WaitForExit()
            ps.Dispose()
            Using fs As New IO.FileStream(tempFolder & "\frame.jpg", IO.FileMode.Open)
                frame = New Bitmap(Image.FromStream(fs))
            End Using

            myExport = New frmHedCamExport(frame, myVideo, segs, msk, tempFolder, Me)
            myExport.videoSize = frame.Size
            'e.g. "Stream #0:0: Video: h264, yuv420p, 1280x720, 25 fps, 25 tbr"
            fps = System.Text.RegularExpressions.Regex.Match(info, "(\d+(\.\d+)?) fps")
            If fps.Success Then
                myExport.frameRate = CInt(Double.Parse(fps.Groups(1).Value, Globalization.CultureInfo.InvariantCulture))
            Else
                myExport.frameRate = 25
            End If
            'the gauges run for the whole video, from the record at its start
            myExport.period = AWMPlayer.currentMedia.duration
            n = 0
            Do While n < m_analyse.localRecords - 1
                If m_analyse.localBinData(n).dates >= routeTime Then Exit Do
                n = n + 1
            Loop
            myExport.startRecord = n
            myExport.ShowDialog(Me)
            myExport.Dispose()

            My.Computer.FileSystem.DeleteDirectory(tempFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub pbRouteInvalidate()
        Try
            If Not (m_analyse Is Nothing) Then
                If Not (bm Is Nothing) Then
                    ' The old bitmap and its Graphics are disposed before being replaced, so each
                    ' redraw releases their GDI resources.
                    bm.Dispose()
                End If
                If Not (g Is Nothing) Then
                    g.Dispose()
                End If
                bm = New Bitmap(pbRoute.Width, _
                                pbRoute.Height)
                g = Graphics.FromImage(bm)
                ' mapLocation is set from record before every draw, here and in pbRoute_Paint, so
                ' both drawings use the same record.
                m_analyse.mapLocation = record
                m_analyse.multiRoute(g, bm.Width - 2, _
                                     bm.Height - 2, frmAnalyse.printerType.screen, _
                                     New Point(0, 0))
                m_analyse.useOldRoutePicMap = True
                pbRoute.Image = bm
                pbRoute.Refresh()
            End If
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub pbRoute_Paint(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.PaintEventArgs) _
                              Handles pbRoute.Paint
        Try
            If Not (m_analyse Is Nothing) Then
                m_analyse.mapLocation = record
                ' Paint runs after the picture box has drawn its Image, so this draws the route
                ' straight onto the screen over it, at the box's current size.
                m_analyse.multiRoute(e.Graphics, sender.Width - 2, _
                                     sender.Height - 2, frmAnalyse.printerType.screen, _
                                     New Point(0, 0))
                m_analyse.useOldRoutePicMap = True
            End If
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub pbRoute_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRoute.Resize
        Try
            If Not (m_analyse Is Nothing) Then
                m_analyse.useOldRoutePicMap = False
            End If
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs every 50 ms from startup, before any video or route is loaded, and asks every gauge for
    ''' its next image even when its picture box is hidden.
    ''' </summary>
    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        Try
            pbSpeed.Image = speedo.updateSpeedo()
            pbSpeed.Refresh()
            pbDirection.Image = compass.updateCompassRose()
            pbDirection.Refresh()
            pbAltitude.Image = alto.updateAltimeter()
            pbAltitude.Refresh()
            pbMfds.Image = mfds.updateMFDS()
            pbMfds.Refresh()
        Catch ex As System.Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub


End Class

' Lets the user place a strip of instrument gauges over a preview frame, then exports a video with
' that strip overlaid on the input video. The export runs in three phases on background threads.
' First, worker threads render one JPEG per video frame into the temp folder, each worker taking
' an interleaved share of the data records. Second, ffmpeg encodes those JPEGs into tempVideo.mov.
' Third, ffmpeg overlays that clip onto the input video at the strip's preview position, scaled to
' video pixels. The workers, the supervisor thread and a UI timer share the cancel, progress,
' progressMode and status fields, and the timer turns them into the status label and progress bar.
#Region "Imports"
Imports System.Threading
Imports System.IO
#End Region

Public Class frmHedCamExport

#Region "Variables"
    ' Inpute local variables
    Dim img As Bitmap
    Dim inFile As String
    Dim outFile As String
    Dim tempFolder As String
    ''' <summary>
    ''' Pixel width of one gauge segment in the exported strip; the full strip width is insertWid *
    ''' numSegments plus a 4 pixel gap per segment.
    ''' </summary>
    Dim insertWid As Integer
    Dim insertHeight As Integer
    ''' <summary>
    ''' Count of enabled segments; it is used as a divisor for per-segment sizes, so it must not be
    ''' zero.
    ''' </summary>
    Dim numSegments As Short
    ''' <summary>
    ''' Bit flags from the segments enum that select which gauges are drawn.
    ''' </summary>
    Dim mask As segments
    Dim caller As frmHedCam

    ' Input external variables
    Friend period As Double
    Friend frameRate As Integer
    Friend startRecord As Integer

    ' Output external variables
    Friend videoSize As Size

    ' Image generating classes
    Dim alto As altometerClass
    Dim speedo As speedoClass
    Dim compass As compassClass
    Dim mfds As mfdsClass

    ' Local variables for insert movement
    Dim pbInsertX As Integer
    Dim pbInsertY As Integer
    Dim pbInsertClicked As Boolean

    ' Locla variable for update progress
    Dim status As String = ""
    ''' <summary>
    ''' In mode 0 this counts the records rendered by all workers; from phase 2 on it is reused as
    ''' the tick count between progress bar steps.
    ''' </summary>
    Dim progress As Integer = 0
    ''' <summary>
    ''' State read by tmrProgres_Tick: 0 rendering, 1 and 2 encoding, 3 and 4 overlaying, 5
    ''' finished.
    ''' </summary>
    Dim progressMode As Short = 0

    ''' <summary>
    ''' Raised by the user, by a worker or supervisor failure, by a film that is too long, or by a
    ''' failed ffmpeg run; workers poll it once per record and the timer closes the form when it
    ''' sees it.
    ''' </summary>
    Dim cancel As Boolean = False

    ''' <summary>
    ''' Shared across all instances; it serializes use of the route map state in caller.m_analyse
    ''' between the worker threads and pbInsert_Paint.
    ''' </summary>
    Private Shared [lock] As New Mutex

    ' Export multi thread variables
    Dim hExportThreadSupervisor As Thread
    Dim hExportThread() As Thread
    Dim classExport() As clsExport
    ''' <summary>
    ''' Number of worker threads; a record goes to the worker whose index equals (record -
    ''' startRecord) Mod threads.
    ''' </summary>
    Dim threads As Integer

#End Region

#Region "Nested Classes and definitions"

    ''' <summary>
    ''' Bit values that are combined in mask; drawing order is fixed elsewhere as speed, compass,
    ''' altitude, mfds, then route, whatever the bit values are.
    ''' </summary>
    Friend Enum segments As Short
        altitude = 1
        compass = 2
        route = 4
        speed = 8
        mfds = 16
    End Enum

    ''' <summary>
    ''' One instance per worker thread, each with its own gauge objects, so gauge drawing state is
    ''' never shared between threads; only route drawing goes through the shared mutex.
    ''' </summary>
    Public Class clsExport

#Region "Variables"
        Dim caller As frmHedCamExport
        Dim startTime As DateTime
        ''' <summary>
        ''' frames is the global index of the next output frame; every worker advances it for all
        ''' records, including those it skips, so the file names from different workers line up.
        ''' </summary>
        Dim frames, TotalFrameCount, frameCount As Integer
        Dim recordCnt As Integer
        Dim insert As Bitmap
        Dim gi As Graphics
        Dim w, h, sw As Integer
        Dim bm As Bitmap
        Dim g As Graphics
        Dim localFrameRate As Short
        Dim alto As New altometerClass
        Dim speedo As New speedoClass
        Dim compass As New compassClass
        Dim mfds As New mfdsClass
        Dim maxMemory As Integer
        Dim maxCount As Integer = 0
        Dim firstRec As Integer
#End Region

#Region "Subs"
        Sub New(ByRef cal As frmHedCamExport)
            caller = cal
        End Sub

        ''' <summary>
        ''' fr is this worker's index from 0 to threads - 1; the method renders frames only for the
        ''' records assigned to that index.
        ''' </summary>
        Friend Sub export(ByVal fr As Integer)

            Try

                ' defined which record to first process
                firstRec = fr

                ' initialise internal variables
                insert = New Bitmap(caller.insertWid * caller.numSegments + caller.numSegments * 4, caller.insertHeight, Imaging.PixelFormat.Format24bppRgb)
                gi = Graphics.FromImage(insert)
                gi.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                w = caller.insertWid * caller.numSegments
                h = caller.insertHeight
                sw = caller.insertWid
                ' Canvas of one segment size that the route map is drawn into before being copied
                ' into the strip.
                bm = New Bitmap(sw, h)
                g = Graphics.FromImage(bm)
                g.Clear(Color.LightGray)
                localFrameRate = caller.frameRate
                caller.progress = 0

                ' if to many frames, stop, choose shorted time period
                If caller.period * localFrameRate >= 100000 Then
                    MessageBox.Show("Film is too long. Please shorten", "Film Too long", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    caller.cancel = True
                    Exit Sub
                End If

                ' Every frame time is measured from this first record's timestamp.
                startTime = caller.caller.m_analyse.localBinData(caller.startRecord).dates

                TotalFrameCount = caller.period * localFrameRate
                frames = 0

                ' Use new route track because alwasy contain a unique image
                caller.caller.m_analyse.useOldRoutePicMap = False

                ' Baseline managed memory, forcing a full collection first, used by the growth
                ' check after each saved frame.
                maxMemory = GC.GetTotalMemory(True)

                ' Step through one record at a time
                For recordCnt = caller.startRecord To caller.caller.m_analyse.localRecords - 1

                    ' check to see if user wants to stop analysis
                    If caller.cancel Then Exit Sub

                    ' stop calculating if last frame has been calculated
                    If frames >= TotalFrameCount Then Exit Sub

                    ' calculate number frames between records (allow for fractions of frame spaces)
                    frameCount = (caller.caller.m_analyse.localBinData(recordCnt + 1).dates.Subtract(startTime).TotalMilliseconds - frames * 1000 / localFrameRate) * localFrameRate / 1000

                    ' check if we should process this record
                    If (recordCnt - caller.startRecord) Mod caller.threads = firstRec Then

                        ' draw starting images
                        With caller.caller.m_analyse
                            If (caller.mask And segments.speed) Then speedo.drawSpeedo(ConvertKilometresToMiles(.localBinData(recordCnt).velocity), -1)
                            ' Altitude, compass and mfds gauges are only fed new values while
                            ' velocity is above 0.5; the speedo is always fed.
                            If .localBinData(recordCnt).velocity > 0.5 Then
                                If (caller.mask And segments.altitude) Then alto.drawAltimeter(convertMetersToFeet(.localBinData(recordCnt).altitude), -1)
                                If (caller.mask And segments.compass) Then compass.drawCompassRose(.localBinData(recordCnt).heading, -1)
                                If (caller.mask And segments.mfds) Then mfds.drawMFDS(ConvertKilometresToMiles(.localBinData(recordCnt).velocity), convertMetersToFeet(.localBinData(recordCnt).altitude), -.localBinData(recordCnt).latGforce, .localBinData(recordCnt).heading, caller.caller.getSlope(recordCnt), -1)
                            End If
                        End With
                        ' draw next images add the number of frames reqd
                        With caller.caller.m_analyse
                            If (caller.mask And segments.speed) Then speedo.drawSpeedo(ConvertKilometresToMiles(.localBinData(recordCnt + 1).velocity), frameCount)
                            If .localBinData(recordCnt + 1).velocity > 0.5 Then
                                If (caller.mask And segments.altitude) Then alto.drawAltimeter(convertMetersToFeet(.localBinData(recordCnt + 1).altitude), frameCount)
                                If (caller.mask And segments.compass) Then compass.drawCompassRose(.localBinData(recordCnt + 1).heading, frameCount)
                                If (caller.mask And segments.mfds) Then mfds.drawMFDS(ConvertKilometresToMiles(.localBinData(recordCnt + 1).velocity), convertMetersToFeet(.localBinData(recordCnt + 1).altitude), -.localBinData(recordCnt + 1).latGforce, .localBinData(recordCnt + 1).heading, caller.caller.getSlope(recordCnt + 1), frameCount)
                            End If
                        End With

                        ' draw route if set
                        If (caller.mask And segments.route) Then

                            ' only draw route aqnimation on route map location array
                            [lock].WaitOne()
                            ' A pending new route forces a fresh route picture and clears the
                            ' flag, so only the first thread to see it rebuilds.
                            If caller.caller.m_analyse.newRoute Then
                                caller.caller.m_analyse.useOldRoutePicMap = False
                                caller.caller.m_analyse.newRoute = False
                            End If
                            caller.caller.m_analyse.mapLocation = recordCnt
                            g.Clear(Color.LightGray)
                            caller.caller.m_analyse.multiRoute(g, bm.Width - 2, bm.Height - 2, 0, New Point(0, 0))
                            ' Later route draws reuse the cached picture and only move the
                            ' position marker given by mapLocation.
                            caller.caller.m_analyse.useOldRoutePicMap = True

                            [lock].ReleaseMutex()
                        End If

                        ' create number of frames reqd for the number of seconds
                        For frameCntInner As Integer = 1 To frameCount
                            Dim sn As Short = 0

                            ' add speedo
                            If (caller.mask And segments.speed) Then
                                gi.DrawImage(speedo.updateSpeedo, sn * sw + sn * 4, 0, sw, h)
                                sn = sn + 1
                            End If
                            ' add compass
                            If (caller.mask And segments.compass) Then
                                gi.DrawImage(compass.updateCompassRose, sn * sw + sn * 4, 0, sw, h)
                                sn = sn + 1
                            End If
                            ' Add altimeter
                            If (caller.mask And segments.altitude) Then
                                gi.DrawImage(alto.updateAltimeter, sn * sw + sn * 4, 0, sw, h)
                                sn = sn + 1
                            End If
                            ' add mfds
                            If (caller.mask And segments.mfds) Then
                                gi.DrawImage(mfds.updateMFDS, sn * sw + sn * 4, 0, sw, h)
                                sn = sn + 1
                            End If
                            ' add route picture box
                            If (caller.mask And segments.route) Then
                                gi.DrawImage(bm, sn * sw + sn * 4, 0, sw, h)
                                sn = sn + 1
                            End If

                            ' save new image
                            insert.Save((caller.tempFolder & String.Format("\img{0:000000}.jpg", frames)).Replace("\", Path.DirectorySeparatorChar), Imaging.ImageFormat.Jpeg)
                            frames = frames + 1

                            ' When managed memory has grown more than 10,000,000 bytes past the
                            ' baseline, a generation 2 collection is requested; maxCount counts
                            ' how often this happened.
                            If GC.GetTotalMemory(True) - maxMemory > 10000000 Then
                                GC.Collect(2, GCCollectionMode.Optimized)
                                maxCount = maxCount + 1
                            End If
                        Next
                        ' Counts records rendered across all workers, and the timer shows this
                        ' count in mode 0.
                        caller.progress = caller.progress + 1
                    Else
                        ' A skipped record still advances frames, so this worker's next record
                        ' gets the correct file numbers.
                        frames = frames + frameCount
                    End If
                Next

            Catch ex As Exception
                ' A failure in any worker sets cancel, which stops the other workers at their next
                ' record and makes the timer close the form.
                HandleException("clsExport", ex)
                caller.cancel = True
            End Try
        End Sub
#End Region

    End Class

#End Region

#Region "Form subs"
    ''' <summary>
    ''' bm is the preview frame, fn the input video path, segs the count of enabled segments, msk
    ''' the segment flags, td the folder for the temporary frames and clip, and cal the owning form
    ''' whose analyser supplies the data; the strip starts at 100 by 100 pixels per segment.
    ''' </summary>
    Public Sub New(ByRef bm As Bitmap, ByRef fn As String, ByVal segs As Short, ByVal msk As Short, ByRef td As String, ByRef cal As frmHedCam)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            img = bm
            inFile = fn
            numSegments = segs
            mask = msk
            tempFolder = td
            caller = cal
            insertWid = 100
            insertHeight = 100

        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Releases the preview bitmap after detaching it from the picture box.
    ''' </summary>
    Private Sub frmHedCamExport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        pbMain.Image = Nothing
        img.Dispose()
    End Sub

    ''' <summary>
    ''' Changing Width raises Resize, which fixes the form's aspect ratio; the gauges are then
    ''' primed with record 0 so pbInsert_Paint has images to show.
    ''' </summary>
    Private Sub frmHedCamExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            pbMain.Image = img

            ' resize to force paint event to set approriate size
            Width += 1
            alto = New altometerClass()
            speedo = New speedoClass()
            compass = New compassClass()
            mfds = New mfdsClass()
            With caller.m_analyse
                Const r As Integer = 0
                alto.drawAltimeter(convertMetersToFeet(.localBinData(r).altitude), -1)
                compass.drawCompassRose(.localBinData(r).heading, -1)
                speedo.drawSpeedo(ConvertKilometresToMiles(.localBinData(r).velocity), -1)
                mfds.drawMFDS(ConvertKilometresToMiles(.localBinData(r).velocity), convertMetersToFeet(.localBinData(r).altitude), -.localBinData(r).latGforce, .localBinData(r).heading, caller.getSlope(r), -1)
            End With
        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' w is the whole strip width; the per-segment width is w / numSegments, converted to Integer
    ''' with rounding, so 250 over 3 segments gives 83.
    ''' </summary>
    Friend Sub updateInsertSize(ByVal w As Integer, ByVal h As Integer)
        Try
            insertHeight = h
            insertWid = w / numSegments

            pbInsert.Invalidate()
        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The old position and sizes are cached and restored if the dialog is cancelled. Accepted
    ''' sizes are rounded up to even numbers, for example 83 becomes 84, which keeps the strip size
    ''' passed to ffmpeg's -s option even.
    ''' </summary>
    Private Sub mnuOptionsSelectSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsSelectSize.Click

        Dim dlg As New frmHedCamExportInsertSize(Me)

        ' cache local variables in case user exits with out updating
        Dim cachepbInsert As Point = pbInsert.Location
        Dim cachepbInsertWid As Integer = insertWid
        Dim cachepbInsertHei As Integer = insertHeight

        Try

            dlg.wid = insertWid * numSegments
            dlg.hit = insertHeight
            ' Upper bound passed to the dialog: preview width shared evenly between segments.
            dlg.maxsize = img.Width \ numSegments
            dlg.segs = numSegments
            dlg.ShowDialog(Me)
            If dlg.cancel Then
                insertHeight = cachepbInsertHei
                insertWid = cachepbInsertWid
                pbInsert.Location = cachepbInsert
                pbInsert.Invalidate()
            Else
                If insertHeight Mod 2 <> 0 Then insertHeight = insertHeight + 1
                If insertWid Mod 2 <> 0 Then insertWid = insertWid + 1
            End If

            dlg.Close()
            dlg.Dispose()

        Catch ex As Exception
            HandleException(Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Drag mode starts only with the left button, but the grab offset is stored for any button.
    ''' </summary>
    Private Sub pbInsert_mouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbInsert.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then pbInsertClicked = True
        pbInsertX = e.X
        pbInsertY = e.Y
    End Sub

    Private Sub pbInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbInsert.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then pbInsertClicked = False
    End Sub

    ''' <summary>
    ''' While dragging, the box moves by the pointer's offset from the grab point and is clamped to
    ''' stay inside pbMain.
    ''' </summary>
    Private Sub pbInsert_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbInsert.MouseMove
        Dim newLoc As Point

        Try

            ' if in move mode then move the insert through the main image
            If pbInsertClicked Then
                newLoc = sender.Location
                newLoc.X = newLoc.X - (pbInsertX - e.X)
                newLoc.Y = newLoc.Y - (pbInsertY - e.Y)
                If newLoc.X + sender.Width > pbMain.Right Then newLoc.X = pbMain.Right - sender.Width
                If newLoc.X < pbMain.Left Then newLoc.X = pbMain.Left
                If newLoc.Y + sender.Height > pbMain.Bottom Then newLoc.Y = pbMain.Bottom - sender.Height
                If newLoc.Y < pbMain.Top Then newLoc.Y = pbMain.Top
                sender.Location = newLoc
            End If
        Catch ex As Exception
            HandleException(Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the width proportional to the height at the preview's aspect ratio; for a 1280x720
    ''' preview and a height of 422, the width becomes (422 - 62) * 1.778 + 16, about 656.
    ''' </summary>
    Private Sub frmHedCamExport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim ratio As Single

        If img IsNot Nothing Then
            ratio = img.Width / img.Height
            Width = ((Height - 62) * ratio) + 16
            pbInsert.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Draws a scaled preview of the strip: each segment's export size is scaled by the
    ''' form-to-preview ratio, using the same left-to-right order and 4 pixel gaps as export.
    ''' </summary>
    Private Sub pbInsert_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbInsert.Paint

        Dim resize As Bitmap
        Dim resizeW As Graphics
        Dim availSpaceY As Integer
        Dim sn As Short = 0
        Dim availSpaceX As Integer
        Dim insertBoxWid As Integer
        Dim nl As Point

        Try
            If img IsNot Nothing Then

                ' Calculate and adjust the size of the pb 
                insertBoxWid = (insertWid * numSegments + numSegments * 4) * Width / img.Width

                ' calculate insert size for display
                availSpaceX = insertWid * (Width - 16) / img.Width
                availSpaceY = insertHeight * (Height - 62) / img.Height
                pbInsert.Size = New Size(insertBoxWid, availSpaceY)

                ' add speedo
                If (mask And segments.speed) Then
                    e.Graphics.DrawImage(speedo.updateSpeedo, sn * availSpaceX + sn * 4, 0, availSpaceX, availSpaceY)
                    sn = sn + 1
                End If
                ' add compass
                If (mask And segments.compass) Then
                    e.Graphics.DrawImage(compass.updateCompassRose, sn * availSpaceX + sn * 4, 0, availSpaceX, availSpaceY)
                    sn = sn + 1
                End If
                ' Add altimeter
                If (mask And segments.altitude) Then
                    e.Graphics.DrawImage(alto.updateAltimeter, sn * availSpaceX + sn * 4, 0, availSpaceX, availSpaceY)
                    sn = sn + 1
                End If
                ' add mfds
                If (mask And segments.mfds) Then
                    e.Graphics.DrawImage(mfds.updateMFDS, sn * availSpaceX + sn * 4, 0, availSpaceX, availSpaceY)
                    sn = sn + 1
                End If
                ' add route picture box
                If (mask And segments.route) Then
                    ' The route is drawn fresh each paint into a bitmap of display size; the
                    ' Finally block makes sure the mutex is released even if multiRoute throws.
                    resize = New Bitmap(availSpaceX, availSpaceY)
                    resizeW = Graphics.FromImage(resize)
                    [lock].WaitOne()
                    Try
                        caller.m_analyse.useOldRoutePicMap = False
                        caller.m_analyse.multiRoute(resizeW, resize.Width - 2, resize.Height - 2, 0, New Point(0, 0))
                        caller.m_analyse.useOldRoutePicMap = True
                    Finally
                        [lock].ReleaseMutex()
                    End Try
                    e.Graphics.DrawImage(resize, sn * availSpaceX + sn * 4, 0, availSpaceX, availSpaceY)
                    resizeW.Dispose()
                    resize.Dispose()
                    sn = sn + 1
                End If

                ' if insert is outside of drawing area bring it back in
                nl = sender.Location
                If nl.X + sender.Width > pbMain.Right - 5 Then nl.X = pbMain.Right - 5 - sender.Width
                If nl.X < pbMain.Left + 5 Then nl.X = pbMain.Left + 5
                If nl.Y + sender.Height > pbMain.Bottom - 5 Then nl.Y = pbMain.Bottom - 5 - sender.Height
                If nl.Y < pbMain.Top + 5 Then nl.Y = pbMain.Top + 5
                sender.Location = nl

            End If
        Catch ex As Exception
            HandleException(Name, ex)
        End Try

    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Chooses the output file, rejects it if it matches the input file ignoring case, sizes the
    ''' progress bar, then starts the supervisor thread and returns, leaving progress reporting to
    ''' tmrProgres.
    ''' </summary>
    Private Sub mnuFileExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExport.Click

        Me.Cursor = Cursors.WaitCursor
        lblStatus.Visible = True

        lblStatus.Text = "Select output file"
        sfdVideo.InitialDirectory = Path.GetDirectoryName(inFile)
        If sfdVideo.ShowDialog = Windows.Forms.DialogResult.OK Then

            outFile = sfdVideo.FileName

            ' reject the output file if it is the same as the input file
            If inFile.ToLower.Equals(outFile.ToLower) Then
                MessageBox.Show("Error: Output file is the same as the input file." & vbCrLf & "This is not allowed", "outFile not unique", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancel = True
                Exit Sub
            End If

            mnuFile.Enabled = False
            mnuOptionsCancel.Enabled = True

            pbarSeconds.Visible = True
            pbarSeconds.Maximum = caller.m_analyse.localRecords

            Dim n As Integer
            ' Stops at the first record past startRecord's date plus period; the bar maximum is
            ' that record span plus 10.
            For n = startRecord To caller.m_analyse.localRecords
                If caller.m_analyse.localBinData(n).dates > caller.m_analyse.localBinData(startRecord).dates.AddSeconds(period) Then
                    Exit For
                End If
            Next
            pbarSeconds.Maximum = (n - startRecord) + 10
            progressMode = 0
            progress = 0
            cancel = False
            tmrProgres.Enabled = True
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            ' Lets the form repaint its new state before the supervisor thread starts.
            Application.DoEvents()

            ' start export and main job to run stream
            hExportThreadSupervisor = New Threading.Thread(New ThreadStart(AddressOf exportSupervisor))
            hExportThreadSupervisor.SetApartmentState(ApartmentState.STA)
            hExportThreadSupervisor.Start()
            Me.Cursor = Cursors.WaitCursor

        Else
            lblStatus.Enabled = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Runs the three export phases in order and only moves on if cancel is still clear; it runs
    ''' off the UI thread, so the UI only sees its state through the shared fields.
    ''' </summary>
    Private Sub exportSupervisor()

        Dim insertW = insertWid * numSegments
        Dim insertH = insertHeight
        Dim startLoc As Point

        Try

            ' setup multi theading
            threads = Environment.ProcessorCount - 1
            If threads < 1 Then threads = 1
            ReDim hExportThread(0 To threads - 1)
            ReDim classExport(0 To threads - 1)
            For threadFor As Integer = 0 To threads - 1
                Dim theads As Integer = threadFor
                classExport(threadFor) = New clsExport(Me)
                hExportThread(threadFor) = New Threading.Thread(AddressOf classExport(threadFor).export)
                hExportThread(threadFor).SetApartmentState(ApartmentState.STA)
                ' The thread argument is the worker index that export uses to pick its records.
                hExportThread(threadFor).Start(theads)
            Next
            status = "Phase 1"
            For threadFor As Integer = 0 To threads - 1
                ' Phase 2 must not start until every frame file has been written.
                hExportThread(threadFor).Join()
            Next

            If cancel = False Then

                status = "Phase 2"
                progressMode = 1
                progress = 8
                Dim ps As New Process

                ps.StartInfo.FileName = Application.StartupPath & "\ffmpeg.exe"
                ps.StartInfo.WorkingDirectory = tempFolder
                ' Encodes the numbered JPEGs at frameRate into tempVideo.mov, sized to the whole
                ' strip.
                ps.StartInfo.Arguments = String.Format(" -f image2 -r {1} -i ""{0}\img%06d.jpg"" -r {1} -b 64k -s {2}x{3} ""{4}""", tempFolder, frameRate, insertW, insertH, tempFolder & "\tempVideo.mov")
                ps.StartInfo.UseShellExecute = True
                ps.StartInfo.RedirectStandardOutput = False
                ps.StartInfo.RedirectStandardError = False
                ps.StartInfo.CreateNoWindow = True
                ps.Start()

                ' Polls until ffmpeg exits, processing events meanwhile.
                While ps.HasExited = False
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(10)
                End While

                ' insert images
                status = "Phase 3"
                progressMode = 3
                ' Converts the strip's offset within the preview to video pixels; for example, 100
                ' pixels into a 640 pixel wide preview over a 1280 pixel video gives x = 200.
                startLoc.X = ((pbInsert.Left - pbMain.Left) * videoSize.Width / pbMain.Width)
                startLoc.Y = ((pbInsert.Top - pbMain.Top) * videoSize.Height / pbMain.Height)

                ' The existing output file is removed before ffmpeg writes its own.
                If My.Computer.FileSystem.FileExists(outFile) Then My.Computer.FileSystem.DeleteFile(outFile)
                ps.StartInfo.FileName = Application.StartupPath & "\ffmpeg.exe"
                ps.StartInfo.WorkingDirectory = tempFolder
                ' Overlays tempVideo.mov, named relative to the working folder, onto the input
                ' video at startLoc.
                ps.StartInfo.Arguments = String.Format(" -i ""{0}"" -vf ""movie={1} [watermark]; [in][watermark] overlay={3}:{4} [out]"" -sameq ""{2}""", inFile, "tempVideo.mov", outFile, startLoc.X, startLoc.Y)
                ps.StartInfo.UseShellExecute = False
                ps.StartInfo.RedirectStandardOutput = False
                ps.StartInfo.RedirectStandardError = True
                ps.StartInfo.CreateNoWindow = False
                ps.Start()
                ' Reads all of stderr before waiting, so a full pipe cannot block ffmpeg;
                ' ReadToEnd returns once ffmpeg closes the stream.
                Dim errorText As String = ps.StandardError.ReadToEnd()
                While ps.HasExited = False
                    System.Threading.Thread.Sleep(10)
                    Application.DoEvents()
                End While

                Dim exitCode As Integer = ps.ExitCode
                ps.Close()
                ps.Dispose()

                ' A nonzero exit code shows ffmpeg's stderr text and cancels, so the timer closes
                ' the form instead of reporting success.
                If exitCode <> 0 Then
                    MessageBox.Show("Error: Video export failed." & vbCrLf & errorText, "Export failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancel = True
                Else
                    status = "Finished"
                    progressMode = 5
                End If

            Else
                Thread.Sleep(500)
            End If

        Catch ex As Exception
            HandleException("clsExport", ex)
            cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Drives the UI from the shared fields. Modes 1 and 3 reset the bar and move to 2 and 4. Mode
    ''' 2 cycles the bar one step per tick during encoding. Mode 4 steps once every progress + 1
    ''' ticks, so with progress at 8 the bar moves every 9 ticks. Mode 5 reports completion and
    ''' closes the form.
    ''' </summary>
    Private Sub tmrProgres_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProgres.Tick
        Static no As Short

        Select Case progressMode
            Case 0
                pbarSeconds.Value = progress
                pbarSeconds.Refresh()
            Case 1
                progressMode = 2
                pbarSeconds.Value = 0
                mnuOptionsCancel.Enabled = False
            Case 2
                no = progress
                If pbarSeconds.Value < pbarSeconds.Maximum Then
                    pbarSeconds.Value += 1
                    pbarSeconds.Refresh()
                Else
                    pbarSeconds.Value = 0
                    pbarSeconds.Refresh()
                End If
            Case 3
                progressMode = 4
                pbarSeconds.Value = 0
                pbarSeconds.Refresh()
            Case 4
                If no > 0 Then
                    no = no - 1
                Else
                    no = progress
                    If pbarSeconds.Value < pbarSeconds.Maximum Then
                        pbarSeconds.Refresh()
                        pbarSeconds.Value += 1
                    Else
                        pbarSeconds.Value = 0
                        pbarSeconds.Refresh()
                    End If
                End If
            Case 5
                tmrProgres.Enabled = False
                lblStatus.Text = status
                pbarSeconds.Enabled = False
                MessageBox.Show("Finished", "Finished", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Me.Close()
        End Select

        lblStatus.Text = status

        ' On cancel the timer stops, waits for the supervisor thread to end, and then closes the
        ' form.
        If cancel = True Then

            tmrProgres.Enabled = False
            hExportThreadSupervisor.Join()

            Me.Cursor = Cursors.Default
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Only sets the flag; workers notice it at their next record, and the timer handles shutdown.
    ''' </summary>
    Private Sub mnuOptionsCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsCancel.Click
        If MessageBox.Show("Cancel - are you sure", "Cancel", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then cancel = True
    End Sub
#End Region

#Region "Private variables"
    Private routeBusy As Boolean = False
#End Region

End Class

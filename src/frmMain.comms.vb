''' <summary>
''' frmMain's part that talks to the logger: connecting on the port setting, the timer that sends
''' what pSubs.wComms queues, the comms status, the logger's record count and the logger forms.
''' </summary>
Partial Public Class frmMain
    ''' <summary>Sends pubs.writeString / pubs.writeArray to the port and counts down the comms timers.</summary>
    Private WithEvents tmrComms As New Timer With {.Interval = 10, .Enabled = True}
    Private nextTenth As Date = Now
    Private tenths As Integer
    Private loggerPort As String = ""
    Private rxBytes As Long
    Private rxQueue, rxQueueMax As Integer
    ''' <summary>The logger's record count from its $PMTK182,3,10 reply (-1 until it answers).</summary>
    Friend loggerRecords As Integer = -1

    ''' <summary>
    ''' Opens the port of the setting commPort (or the one Windows lists for the logger) and waits
    ''' for NMEA from the logger; then asks for its firmware ($PMTK605), its device ID ($PTSI002,0,
    ''' checked by frmDeviceID) and its record count.
    ''' </summary>
    Friend Sub connectLogger()
        Try
            If sf.m_CommPort.isOpen() Then sf.m_CommPort.close()
            Dim port As String = pSubs.getComm(My.Settings.commPort)
            tsslStatus.Text = "Looking for the logger on " & port
            Do Until pSubs.isItSkiLog(port)
                port = InputBox("No logger answered on " & port & "." & vbCrLf & "Port of the logger (e.g. COM3 or /tmp/com3):", "Connect to the logger", port)
                If port = "" Then
                    showCommsStatus()
                    Exit Sub
                End If
            Loop
            loggerPort = port
            My.Settings.commPort = port
            My.Settings.Save()
            pSubs.wComms(pSubs.addChkSum("$PMTK605*"))
            pSubs.wComms(pSubs.addChkSum("$PTSI002,0*"))
            pSubs.wComms(pSubs.addChkSum("$PMTK182,2,10*"))
            showCommsStatus()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Friend Sub openDownload()
        If sf.download Is Nothing Then sf.download = New frmDownload()
        sf.download.Show(Me)
        sf.download.Activate()
    End Sub

    Friend Sub openOptimize()
        If sf.optimize Is Nothing Then sf.optimize = New frmOptimize()
        sf.optimize.Show(Me)
        sf.optimize.Activate()
    End Sub

    Friend Sub openMemClear()
        If sf.memClear Is Nothing Then sf.memClear = New frmMemClear()
        sf.memClear.Show(Me)
        sf.memClear.Activate()
    End Sub

    ''' <summary>Closes the port and ends its parser thread, so the process can end.</summary>
    Friend Sub closeLogger()
        tmrComms.Enabled = False
        If sf.m_CommPort Is Nothing Then Exit Sub
        sf.m_CommPort.close()
        sf.m_CommPort.Dispose()
        ' The parser may be waiting in an Invoke on a form of this thread (a sentence for frmPosition):
        ' it ends only once that is answered, and the process never ends while it runs.
        Dim until As Date = Now.AddSeconds(3)
        Do While sf.m_CommPort.parserRunning() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Bytes read from the port (comms calls this on its thread for each read).</summary>
    Friend Sub CommsState(ByVal bufferSize As Integer)
        Try
            If Me.InvokeRequired Then
                Me.BeginInvoke(New commPortCallBack(AddressOf CommsState), New Object() {bufferSize})
            Else
                rxBytes += bufferSize
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Chunks waiting for the parser, and the most seen (called every 10 ms on the parser thread).</summary>
    Friend Sub CommQueue(ByVal queueSize As Integer, ByVal maxQueueSize As Integer)
        rxQueue = queueSize
        rxQueueMax = maxQueueSize
    End Sub

    ''' <summary>The $PMTK182,3,10 reply (record count in hex) when no download form is open.</summary>
    Friend Sub pmtk182(ByVal idx As Integer, ByRef mes As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New pmtk182CallBack(AddressOf pmtk182), New Object() {idx, mes})
            Else
                Dim f() As String = mes.Substring(idx).Split("*"c)(0).Split(","c)
                loggerRecords = Convert.ToInt32(f(3), 16)
                showCommsStatus()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tmrComms_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrComms.Tick
        Try
            If sf.m_CommPort Is Nothing Then Exit Sub
            If sf.m_CommPort.isOpen() Then
                ' Text first, so a command that changes the mode goes out before the packets after it.
                If pubs.writeString <> "" Then
                    Dim s As String = pubs.writeString
                    pubs.writeString = ""
                    sf.m_CommPort.write(s)
                End If
                ' wComms(bytes) makes writeArray one byte longer than the packet and waits until it is back to (0).
                If pubs.writeArray.Length > 3 Then
                    sf.m_CommPort.write(pubs.writeArray, pubs.writeArray.Length - 1)
                    ReDim pubs.writeArray(0)
                End If
            Else
                ' Nothing to send to: drop the queue so wComms(bytes) doesn't wait forever.
                pubs.writeString = ""
                If pubs.writeArray.Length > 3 Then ReDim pubs.writeArray(0)
            End If
            ' deadLoopCtr counts tenths of a second and noCommsTimer seconds since the last NMEA line.
            If Now >= nextTenth Then
                nextTenth = Now.AddMilliseconds(100)
                If pubs.deadLoopCtr > 0 Then pubs.deadLoopCtr -= 1S
                tenths += 1
                If tenths Mod 10 = 0 Then
                    If sf.m_CommPort.noCommsTimer > 0 Then sf.m_CommPort.noCommsTimer -= 1S
                    showCommsStatus()
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub showCommsStatus()
        Dim s As String
        If sf.m_CommPort Is Nothing OrElse Not sf.m_CommPort.isOpen() Then
            s = "Logger not connected"
        ElseIf sf.m_CommPort.noCommsTimer = 0 Then
            s = "Logger on " & loggerPort & ": no data"
        Else
            s = "Logger on " & loggerPort
            If loggerRecords >= 0 Then s &= ", " & loggerRecords & " records"
            s &= ", " & rxBytes & " bytes received (queue " & rxQueue & ", max " & rxQueueMax & ")"
        End If
        If tsslStatus.Text <> s Then tsslStatus.Text = s
    End Sub
End Class

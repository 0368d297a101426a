Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports ValreRa

''' <summary>
''' The GPS logger jobs of frmMain's Logger menu, against the logger stand-in (stubs/logger) on a
''' socat pseudo terminal. The stand-in is not a genuine device, so every test begins behind the
''' device check: it opens the port as the connect does and creates the job's form directly.
''' </summary>
Public Class LoggerTests
    Private Const comPath As String = "/tmp/valrera-test-com"
    Private Const devPath As String = "/tmp/valrera-test-dev"
    ''' <summary>The track the stand-in serves (time, latitude, longitude, altitude in m, speed in km/h):
    ''' 80 points, so that its log takes two $PMTK182,8 blocks.</summary>
    Private Shared ReadOnly track() As String = Enumerable.Range(0, 80).Select(Function(k) String.Format(Globalization.CultureInfo.InvariantCulture,
        "{0:yyyy-MM-ddTHH:mm:ss}Z,{1:0.000000},{2:0.000000},{3:0.0},{4:0.0}", New Date(2024, 1, 20, 9, 0, 0).AddSeconds(5 * k), 45.9231 + 0.0001 * k, 6.8697 + 0.00007 * k, 1035 + 0.5 * k, k Mod 40)).ToArray()

    Private socat, logger As Process
    Private loggerOut As New StringBuilder
    Private main As frmMain
    ''' <summary>Answers every modal box OK (the test thread would wait on it for ever) and keeps its caption.</summary>
    Private WithEvents dialogs As New System.Windows.Forms.Timer With {.Interval = 100}
    Private dialogsSeen As New List(Of String)

    Private Sub dialogs_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles dialogs.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible Then
                dialogsSeen.Add(f.Text)
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Public Sub New()
        sf.consoleDebug = True
    End Sub

    ' ---------------------------------------------------------------- helpers


    ''' <summary>A private control of a form (VB keeps a WithEvents control in the field _name).</summary>
    Private Shared Function ctl(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(owner), T)
    End Function

    Private Function loggerSaw(ByVal s As String) As Boolean
        SyncLock loggerOut
            Return loggerOut.ToString().Contains(s)
        End SyncLock
    End Function

    ''' <summary>Starts socat and the stand-in with the track, creates frmMain (not shown: no activation)
    ''' and the port object its Load makes, and connects as isItSkiLog does.</summary>
    Private Sub startLogger(Optional ByVal extra As String = "")
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(dir, "stubs", "logger"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Dim exe As String = Path.Combine(dir, "stubs", "logger", "bin", "Debug", "net48", "LoggerStandIn.exe")
        Dim trackFile As String = Path.Combine(Path.GetTempPath(), "valrera-test-track.csv")
        File.WriteAllLines(trackFile, {"time,latitude,longitude,altitude,speed"}.Concat(track).ToArray())
        File.Delete(comPath)
        File.Delete(devPath)
        socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & comPath & " pty,raw,echo=0,link=" & devPath) With {.UseShellExecute = False})
        Assert.True(waitFor(Function() File.Exists(comPath) AndAlso File.Exists(devPath), 60), "socat made no pty")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ " & devPath & " """ & trackFile & """ " & extra) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        logger = New Process With {.StartInfo = psi}
        AddHandler logger.OutputDataReceived, Sub(s, e)
                                                  SyncLock loggerOut
                                                      loggerOut.AppendLine(e.Data)
                                                  End SyncLock
                                              End Sub
        logger.Start()
        logger.BeginOutputReadLine()
        Assert.True(waitFor(Function() loggerSaw("Logger stand-in on"), 60), "the stand-in did not start")
        dialogs.Start()

        frmMain.setEdition(publics.programType.ski, False)
        main = New frmMain()
        Dim h As IntPtr = main.Handle
        sf.position = Nothing : sf.AGPS = Nothing : sf.deviceID = Nothing
        sf.iBlue = publics.iBlueType.NotSetToAnything
        sf.m_CommPort = New comms()
        Assert.True(pSubs.isItSkiLog(comPath), "no NMEA from the stand-in")
    End Sub

    ''' <summary>Closes the port as the program does at its end; the parser thread must end so the process can.</summary>
    Private Sub stopLogger()
        dialogs.Dispose()
        Try
            If main IsNot Nothing Then
                Dim port As comms = sf.m_CommPort
                main.closeLogger()
                Dim parser As Thread = CType(GetType(comms).GetField("hDataReceicedTask", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(port), Thread)
                Assert.False(port.isOpen())
                Assert.True(parser.Join(60000), "the parser thread did not end")
                main.Dispose()
            End If
        Finally
            For Each f As Form In {sf.download, sf.optimize, sf.memClear}
                If f IsNot Nothing Then f.Close()
            Next
            For Each f As Form In {sf.position, sf.AGPS, sf.deviceID}
                If f IsNot Nothing Then f.Dispose()
            Next
            sf.position = Nothing : sf.AGPS = Nothing : sf.deviceID = Nothing
            For Each p As Process In {logger, socat}
                Try
                    If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
                    If p IsNot Nothing Then p.WaitForExit(2000)
                Catch ex As Exception
                End Try
            Next
        End Try
    End Sub

    ' ---------------------------------------------------------------- record decoding

    ''' <summary>Appends a record of the given format ("*" and XOR checksum after the fields).</summary>
    Private Shared Sub addRecord(ByVal mem As List(Of Byte), ByVal format As Integer, ByVal t As Date, ByVal lat As Double, ByVal lon As Double, ByVal alt As Single)
        Dim sizes() As Integer = {4, 2, 8, 8, 4, 4, 4, 2, 4, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 8}
        Dim rec As New List(Of Byte)
        For bit As Integer = 0 To 19
            If (format And (1 << bit)) = 0 Then Continue For
            Select Case bit
                Case 0 : rec.AddRange(BitConverter.GetBytes(CInt((t - New Date(1970, 1, 1)).TotalSeconds)))
                Case 2 : rec.AddRange(BitConverter.GetBytes(lat))
                Case 3 : rec.AddRange(BitConverter.GetBytes(lon))
                Case 4 : rec.AddRange(BitConverter.GetBytes(alt))
                Case 10 : rec.AddRange(BitConverter.GetBytes(120US))
                Case Else : rec.AddRange(New Byte(sizes(bit) - 1) {})
            End Select
        Next
        Dim chk As Byte = 0
        For Each b As Byte In rec
            chk = chk Xor b
        Next
        mem.AddRange(rec)
        mem.Add(&H2A)
        mem.Add(chk)
    End Sub

    <Fact>
    Public Sub DecodeLogReadsRecordsAcrossFormatChangeAndSkipsBadOnes()
        frmMain.setEdition(publics.programType.ski, False)
        Dim t0 As New Date(2024, 1, 20, 9, 0, 0)
        Dim mem As New List(Of Byte)
        ' Sector header: 7 records of time+valid+lat+lon.
        mem.AddRange(BitConverter.GetBytes(CUShort(7)))
        mem.AddRange(BitConverter.GetBytes(&HF))
        Do While mem.Count < &H200
            mem.Add(&HFF)
        Loop
        addRecord(mem, &HF, t0, 45.1, 6.1, 0)
        addRecord(mem, &HF, t0.AddSeconds(1), 45.2, 6.2, 0)
        ' A record whose "*" is lost: it and the one the resync finds after it are bad.
        addRecord(mem, &HF, t0.AddSeconds(2), 45.3, 6.3, 0)
        mem(mem.Count - 2) = 0
        addRecord(mem, &HF, t0.AddSeconds(3), 45.4, 6.4, 0)
        addRecord(mem, &HF, t0.AddSeconds(4), 45.5, 6.5, 0)
        ' A marker switches to time+valid+lat+lon+height+HDOP.
        mem.AddRange({&HAA, &HAA, &HAA, &HAA, &HAA, &HAA, &HAA, 2})
        mem.AddRange(BitConverter.GetBytes(&H41F))
        mem.AddRange({&HBB, &HBB, &HBB, &HBB})
        addRecord(mem, &H41F, t0.AddSeconds(5), 45.6, 6.6, 1234.5F)
        addRecord(mem, &H41F, t0.AddSeconds(6), 45.7, 6.7, 1240.0F)
        ' The rest of the sector is unwritten; the next sector holds one record in its own format
        ' (time+valid+lat+lon), then the memory is unwritten again.
        Do While mem.Count < &H10000
            mem.Add(&HFF)
        Loop
        mem.AddRange(BitConverter.GetBytes(CUShort(1)))
        mem.AddRange(BitConverter.GetBytes(&HF))
        Do While mem.Count < &H10200
            mem.Add(&HFF)
        Loop
        addRecord(mem, &HF, t0.AddSeconds(7), 45.8, 6.8, 0)
        Do While mem.Count < &H20000 + &H200
            mem.Add(&HFF)
        Loop

        Dim an As New frmAnalyse(Nothing)
        Try
            Assert.Equal(2, frmDownload.decodeLog(mem.ToArray(), an))
            Assert.Equal(6, an.records)
            Assert.Equal({45.1, 45.2, 45.5, 45.6, 45.7, 45.8}, an.binData.Take(6).Select(Function(b) b.latitude).ToArray())
            Assert.Equal({6.1, 6.2, 6.5, 6.6, 6.7, 6.8}, an.binData.Take(6).Select(Function(b) b.longditude).ToArray())
            Assert.Equal(t0.AddSeconds(1), an.binData(1).dates)
            Assert.Equal(t0.AddSeconds(5), an.binData(3).dates)
            Assert.Equal(1234.5F, an.binData(3).altitude)
            Assert.Equal(120, CInt(an.binData(4).hdop))
            Assert.Equal(t0.AddSeconds(7), an.binData(5).dates)
        Finally
            ' Never shown, so it leaves the analysers' list here rather than on closing.
            For i As Integer = sf.globalAnalyseCollection.Count To 1 Step -1
                If sf.globalAnalyseCollection(i) Is an Then sf.globalAnalyseCollection.Remove(i)
            Next
            an.Dispose()
        End Try
    End Sub

    ' ---------------------------------------------------------------- jobs against the stand-in

    <Fact>
    Public Sub ConnectDetectsFirmwareAndRecordCount()
        Try
            startLogger()
            ' What connectLogger sends after the port answers, but the device-ID query (the stand-in fails it).
            pSubs.wComms(pSubs.addChkSum("$PMTK605*"))
            pSubs.wComms(pSubs.addChkSum("$PMTK182,2,10*"))
            Assert.True(waitFor(Function() sf.iBlue <> publics.iBlueType.NotSetToAnything AndAlso main.loggerRecords >= 0, 60))
            Assert.Equal(publics.iBlueType.iB747Plus, sf.iBlue)
            Assert.Equal(track.Length, main.loggerRecords)
        Finally
            stopLogger()
        End Try
    End Sub

    ''' <summary>Downloads the log through frmDownload and returns the analyser it opens.</summary>
    Private Function download() As frmAnalyse
        Dim before As Integer = sf.globalAnalyseCollection.Count
        main.openDownload()
        Dim frm As frmDownload = sf.download
        Assert.True(waitFor(Function() frm.lblMemUsed.Text.EndsWith(" bytes") AndAlso frm.lblRecords.Text = CStr(track.Length), 60))
        frm.cmdDownload.PerformClick()
        Assert.True(waitFor(Function() sf.download Is Nothing, 60), "download did not end: " & frm.lblStatus.Text)
        Assert.Equal(before + 1, sf.globalAnalyseCollection.Count)
        Assert.Empty(dialogsSeen)
        Return CType(sf.globalAnalyseCollection(sf.globalAnalyseCollection.Count), frmAnalyse)
    End Function

    Private Shared Sub assertTrack(ByVal an As frmAnalyse)
        Assert.Equal(track.Length, an.records)
        For i As Integer = 0 To track.Length - 1
            Dim f() As String = track(i).Split(","c)
            Assert.Equal(Date.Parse(f(0), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AdjustToUniversal), an.binData(i).dates)
            Assert.Equal(Double.Parse(f(1), Globalization.CultureInfo.InvariantCulture), an.binData(i).latitude)
            Assert.Equal(Double.Parse(f(2), Globalization.CultureInfo.InvariantCulture), an.binData(i).longditude)
            Assert.Equal(Single.Parse(f(3), Globalization.CultureInfo.InvariantCulture), an.binData(i).altitude)
        Next
    End Sub

    Private Shared Sub closeAnalyser(ByVal an As frmAnalyse)
        an.changed = False
        an.mainClosing = True
        an.Close()
    End Sub

    <Fact>
    Public Sub DownloadGivesTheTrackInAnAnalyser()
        Try
            startLogger()
            Dim an As frmAnalyse = download()
            Try
                assertTrack(an)
                ' It shows as a route of its own: the track's length (great circles between the points;
                ' the analyser smooths the positions, which shortens it a little).
                Dim km As Double = 0
                For i As Integer = 1 To track.Length - 1
                    Dim a() As Double = track(i - 1).Split(","c).Skip(1).Take(2).Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture) * Math.PI / 180).ToArray()
                    Dim b() As Double = track(i).Split(","c).Skip(1).Take(2).Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture) * Math.PI / 180).ToArray()
                    km += 6371 * Math.Acos(Math.Sin(a(0)) * Math.Sin(b(0)) + Math.Cos(a(0)) * Math.Cos(b(0)) * Math.Cos(b(1) - a(1)))
                Next
                Assert.InRange(Double.Parse(an.lblDistance.Text.Replace(" km", "")), km * 0.95, km * 1.05)
                Assert.Equal(TimeSpan.FromSeconds(5 * (track.Length - 1)), an.duration)
            Finally
                closeAnalyser(an)
            End Try
        Finally
            stopLogger()
        End Try
    End Sub

    <Fact>
    Public Sub DownloadAsksAgainForAMalformedBlock()
        Try
            startLogger("--bad-block")
            Dim an As frmAnalyse = download()
            Try
                ' The block at 0 came back with a wrong checksum and was asked for again.
                Assert.Equal(2, Text.RegularExpressions.Regex.Matches(loggerOut.ToString(), "< \$PMTK182,7,00000000,").Count)
                assertTrack(an)
            Finally
                closeAnalyser(an)
            End Try
        Finally
            stopLogger()
        End Try
    End Sub

    <Fact>
    Public Sub ConfigureWritesTheBestSettings()
        Try
            startLogger()
            main.openOptimize()
            Dim frm As frmOptimize = sf.optimize
            ' The stand-in logs time+valid+lat+lon+height+speed every 5 s: not the best.
            Assert.True(waitFor(Function() frm.lblFormat.Text = "0000003F" AndAlso frm.lblAutoLog.Text <> "", 60))
            Assert.Equal(Color.Red, frm.lblFormat.ForeColor)
            Assert.Equal("5.0", frm.lblTime.Text)
            frm.cmdConfigure.PerformClick()
            Assert.True(waitFor(Function() frm.lblStatus.Text = "The logger is configured for ValreRa", 60), frm.lblStatus.Text)
            Assert.True(waitFor(Function() frm.lblFormat.Text = Hex(frmOptimize.bestFormat).PadLeft(8, "0"c) AndAlso frm.lblAutoLog.Text = "On", 60))
            Assert.Equal("1.0", frm.lblTime.Text)
            Assert.Equal(SystemColors.ControlText, frm.lblFormat.ForeColor)
            Assert.True(frm.cmdConfigure.Enabled)
        Finally
            stopLogger()
        End Try
    End Sub

    <Fact>
    Public Sub ClearMemoryErasesTheLog()
        Try
            startLogger()
            main.openMemClear()
            Dim frm As frmMemClear = sf.memClear
            ' The confirmation is answered OK, as a person would.
            frm.cmdClear.PerformClick()
            Assert.Equal({"Clear the logger's memory"}, dialogsSeen)
            Assert.True(waitFor(Function() frm.lblStatus.Text = "The logger's memory is clear", 60), frm.lblStatus.Text)
            ' The new record count goes to the main window.
            Assert.True(waitFor(Function() main.loggerRecords = 0, 60))
            Assert.True(frm.cmdClear.Enabled)
        Finally
            stopLogger()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheLoggerEndsTheParserWaitingOnAForm()
        Dim port As comms = Nothing
        Try
            startLogger()
            port = sf.m_CommPort
            ' frmMain's Load makes frmPosition's handle, so each position sentence is an Invoke on this thread.
            sf.position = New frmPosition()
            Dim h As IntPtr = sf.position.Handle
            ' This thread is busy (as while the main window closes) when the next second's sentences come.
            Thread.Sleep(1500)
        Finally
            stopLogger()
        End Try
        ' A write after the close sends nothing and reports no failure.
        Assert.True(port.write("$PMTK000*32" & vbCrLf))
    End Sub

    <Fact>
    Public Sub PositionShowsTheLiveFix()
        Try
            startLogger()
            sf.position = New frmPosition()
            sf.position.Show()
            Dim lat As Label = ctl(Of Label)(sf.position, "lblLatitude")
            Dim alt As Label = ctl(Of Label)(sf.position, "lblAltitude")
            ' The logger sends RMC, GGA, GSA and GSV each second: the fix is the last label to fill.
            Assert.True(waitFor(Function() ctl(Of Label)(sf.position, "lblFix").Text <> "Not Set", 60))
            Assert.Equal("3D fix", ctl(Of Label)(sf.position, "lblFix").Text)
            Assert.Matches("^45\^55\.\d{4}' N$", lat.Text)
            Assert.Matches("^6\^5\d\.\d{4}' E$", ctl(Of Label)(sf.position, "lblLongditude").Text)
            Assert.Equal("0.9", ctl(Of Label)(sf.position, "lblHDOP").Text)
            ' Altitude above mean sea level (the form starts in MSL mode): one of the track's.
            Assert.Contains(alt.Text, track.Select(Function(p) CStr(Single.Parse(p.Split(","c)(3), Globalization.CultureInfo.InvariantCulture)) & "M"))
            Assert.Equal(Now.ToUniversalTime.ToString("dd'/'MM'/'yy"), ctl(Of Label)(sf.position, "lblDate").Text)
            ctl(Of Button)(sf.position, "CmdCold").PerformClick()
            Assert.True(waitFor(Function() loggerSaw("< $PMTK103*30"), 60))
        Finally
            stopLogger()
        End Try
    End Sub

    <Fact>
    Public Sub AGPSUploadsTheEPOFileAndReturnsToNMEA()
        ' An EPO-like file on the FTP site (pure-ftpd's root for the valrera login).
        Dim epo(60 * 3 * 40 - 1) As Byte
        For i As Integer = 0 To epo.Length - 1
            epo(i) = CByte(i Mod 251)
        Next
        File.WriteAllBytes("/srv/ftp/valrera/MTK7d.EPO", epo)
        Try
            startLogger()
            sf.AGPS = New frmAGPS()
            sf.AGPS.Show()
            Dim status As Label = ctl(Of Label)(sf.AGPS, "lblStatus")
            Assert.True(waitFor(Function() status.Text.StartsWith("AGPS data remaining"), 60), status.Text)
            ctl(Of Button)(sf.AGPS, "cmsUpdate").PerformClick()
            Assert.True(waitFor(Function() status.Text = "Upload sequence complete", 60), status.Text)
            Assert.True(sf.m_CommPort.NMEAMode)
            ' Every block was acknowledged as good, and the logger is back on NMEA and tells of a week of EPO data.
            Assert.DoesNotContain("bad checksum", loggerOut.ToString())
            ' The parser is back on text once it reads a position sentence again.
            pubs.validNMEAstring = False
            Assert.True(waitFor(Function() pubs.validNMEAstring, 60))
            ctl(Of Button)(sf.AGPS, "cmdQuery").PerformClick()
            Assert.True(waitFor(Function() Text.RegularExpressions.Regex.IsMatch(status.Text, "^AGPS data remaining = [67] Days"), 60), status.Text)
        Finally
            File.Delete("/srv/ftp/valrera/MTK7d.EPO")
            stopLogger()
        End Try
    End Sub

    <Fact>
    Public Sub DeviceIDWritesTheUserName()
        Try
            startLogger()
            sf.deviceID = New frmDeviceID()
            ' The reply of a genuine device to the Device ID query opens the form with its name.
            sf.UpdateID = True
            sf.deviceID.ptsi002("$PTSI002,0,JBu2904Old^Name^^^^^^^^^^^^*00")
            Assert.True(waitFor(Function() sf.deviceID.Visible, 60))
            Dim txtID As TextBox = ctl(Of TextBox)(sf.deviceID, "txtID")
            Assert.Equal("Old Name", txtID.Text)
            Assert.Equal("10500", ctl(Of TextBox)(sf.deviceID, "txtSerialNumber").Text)
            Assert.Equal(1UI, publics.getRegKey("valid747Plus", 0UI))
            txtID.Text = "New Skier"
            ctl(Of Button)(sf.deviceID, "cmdOK").PerformClick()
            ' The logger takes the name and answers WriteOK, which closes the form.
            Assert.True(waitFor(Function() Not sf.deviceID.Visible, 60))
            Assert.True(loggerSaw("< $PTSI002,1,JBu2904New^Skier^^^^^^^^^^^*"))
        Finally
            stopLogger()
        End Try
    End Sub
End Class

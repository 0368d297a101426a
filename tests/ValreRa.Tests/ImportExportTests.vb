Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Xml.Linq
Imports ValreRa

''' <summary>
''' The imports of frmMain's File > Import menu, each into a trip analyser, and the analyser's
''' exports, Google Earth/Maps and FTP jobs, with the parsers' error paths.
''' </summary>
Public Class ImportExportTests
    Implements IDisposable

    ''' <summary>
    ''' Reflection reaches private instance members: the designer fields with a leading underscore,
    ''' private event handlers, and the inner fields of Mono's file dialog and message box.
    ''' </summary>
    Private Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly inv As CultureInfo = CultureInfo.InvariantCulture
    ''' <summary>
    ''' A fresh folder for each test instance, named with a GUID without hyphens, so runs never
    ''' share files; Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "valrera-io-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The analyser windows already open before this test, taken in the constructor so that
    ''' newAnalysers reports only the ones this test made.
    ''' </summary>
    Private ReadOnly before As List(Of frmAnalyse)
    ''' <summary>The message boxes the job showed, as title: text.</summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' The main window whose File &gt; Import items the tests click; each menu item is reached
    ''' through its underscore-prefixed backing field.
    ''' </summary>
    Private main As frmMain

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder, message list
    ''' and main window. The edition is set before frmMain is built, and the snapshot of open
    ''' analysers is taken before frmMain is built as well.
    ''' </summary>
    Public Sub New()
        ' Debug output goes to the console instead; the NMEA test turns this off for a while to
        ' see errors as a user would.
        sf.consoleDebug = True
        frmMain.setEdition(publics.programType.ski, False)
        Directory.CreateDirectory(dir)
        ' Mono's file dialog may fall back to the desktop folder, which a fresh home lacks.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        before = Application.OpenForms.OfType(Of frmAnalyse).ToList()
        main = New frmMain()
    End Sub

    ''' <summary>
    ''' Closes the analysers this test opened, then the main window, then removes the temporary
    ''' folder and its files.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each an In newAnalysers()
            ' The flag is cleared first so that Close sees an analyser with no unsaved changes.
            an.changed = False
            an.Close()
        Next
        main.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Only visible frmAnalyse windows count, and Except drops those in the snapshot by reference,
    ''' so each test's count starts at zero.
    ''' </summary>
    Private Function newAnalysers() As List(Of frmAnalyse)
        Return Application.OpenForms.OfType(Of frmAnalyse).Where(Function(a) a.Visible).Except(before).ToList()
    End Function

    ''' <summary>
    ''' Runs the job while a timer answers the window it opens on top as a person would: a file dialog
    ''' gets the next of the names and Open/Save, the granularity dialog OK, a message box is noted
    ''' and closed. other answers any other window (True when it did).
    ''' </summary>
    Private Sub answering(ByVal names As String(), ByVal job As Action, Optional ByVal other As Func(Of Form, Boolean) = Nothing)
        ' Names are handed out in order, one per file dialog, so the job must open no more file
        ' dialogs than there are names.
        Dim queue As New Queue(Of String)(names)
        ' File dialogs already given a name. Because the click is deferred, a dialog can stay
        ' visible across several ticks, and this set keeps it from being given the next name.
        Dim answered As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread. It keeps ticking while the job waits in a
        ' modal dialog's message loop, and that is how the windows the job opens get answered.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Only one window is answered: an open file dialog, else the newest window.
                               Dim shown = Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).Reverse().ToList()
                               ' Mono's file dialog form is recognised by the end of its nested
                               ' type name, since the type itself is not public.
                               Dim fileDialog = shown.FirstOrDefault(Function(x) x.GetType.FullName.EndsWith("CommonDialog+DialogForm") AndAlso Not answered.Contains(x))
                               For Each f As Form In If(fileDialog IsNot Nothing, {fileDialog}, shown.Take(1))
                                   ' The test's own handler goes first; True means it dealt with
                                   ' the window, and this tick does nothing more.
                                   If other IsNot Nothing AndAlso other(f) Then Return
                                   Dim tn As String = f.GetType.FullName
                                   If tn.EndsWith("CommonDialog+DialogForm") Then
                                       If Not answered.Add(f) Then Return
                                       ' The form's owner field holds the FileDialog object, whose
                                       ' private combo box and Open/Save handler are used next.
                                       Dim dlg As Object = f.GetType.GetField("owner", flags).GetValue(f)
                                       Dim name As String = queue.Dequeue()
                                       ' BeginInvoke runs the typing and the Open/Save click after
                                       ' this tick returns, so a window the click opens is not
                                       ' stuck behind a running tick.
                                       f.BeginInvoke(New Action(Sub()
                                                                    CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = name
                                                                    GetType(FileDialog).GetMethod("OnClickOpenSaveButton", flags).Invoke(dlg, {Nothing, EventArgs.Empty})
                                                                End Sub))
                                       Return
                                   ElseIf TypeOf f Is frmGoogleGranularity Then
                                       click(f, "cmdOK_Click")
                                       Return
                                   ElseIf tn.EndsWith("MessageBoxForm") Then
                                       ' The text sits in a private field of Mono's message box
                                       ' form. Each entry reads "title: text", and tests search
                                       ' these entries.
                                       messages.Add(f.Text & ": " & CStr(f.GetType.GetField("msgbox_text", flags).GetValue(f)))
                                       f.Close()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
        ' The timer is stopped and disposed even when the job throws, so no stray ticks answer
        ' windows in a later test.
        Try
            job()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Calls a private event handler by name with a null sender and empty arguments, as a click
    ''' would. Invoke wraps any exception the handler throws.
    ''' </summary>
    Private Shared Sub click(ByVal target As Object, ByVal handler As String)
        target.GetType.GetMethod(handler, flags).Invoke(target, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Clicks from a timer of its own: Mono doesn't fire a timer again while its tick runs, so a
    ''' dialog the click opens from the answering timer's tick would not be answered.
    ''' </summary>
    Private Shared Sub clickLater(ByVal target As Control, ByVal handler As String)
        ' A 10 ms one-shot timer. It stops itself before clicking, so the handler runs only once,
        ' even if it opens a modal window whose message loop keeps timers running.
        Dim once As New Timer With {.Interval = 10}
        AddHandler once.Tick, Sub()
                                  once.Stop()
                                  click(target, handler)
                                  once.Dispose()
                              End Sub
        once.Start()
    End Sub

    ''' <summary>
    ''' Reads a private instance field by name and casts it. A wrong name makes GetField return
    ''' Nothing, and the call then fails.
    ''' </summary>
    Private Shared Function field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField(name, flags).GetValue(target), T)
    End Function

    ''' <summary>
    ''' Writes the text into the test's folder and returns the full path, ready to be typed into a
    ''' file dialog.
    ''' </summary>
    Private Function writeFile(ByVal name As String, ByVal text As String) As String
        Dim fn As String = Path.Combine(dir, name)
        File.WriteAllText(fn, text)
        Return fn
    End Function

    ''' <summary>Imports a file through the File > Import item of frmMain; the new analyser or Nothing.</summary>
    Private Function import(ByVal menu As String, ByVal fn As String, Optional ByVal other As Func(Of Form, Boolean) = Nothing) As frmAnalyse
        ' PerformClick opens the file dialog, which the timer fills with fn. The function returns
        ' Nothing when the import opened no analyser; two new analysers make SingleOrDefault
        ' throw.
        answering({fn}, Sub() field(Of ToolStripMenuItem)(main, "_" & menu).PerformClick(), other)
        Return newAnalysers().SingleOrDefault()
    End Function

    ''' <summary>NMEA degrees and minutes: 46.5 gives "4630.0000" (width 4) or "00630.0000" (5).</summary>
    Private Function dm(ByVal deg As Double, ByVal width As Integer) As String
        ' Whole degrees are padded to width minus two digits, then minutes follow with four
        ' decimals. For example, 7.0003 with width 5 gives "007", and 0.0003 × 60 = 0.018, so the
        ' result is "00700.0180".
        Dim d As Integer = CInt(Math.Floor(deg))
        Return d.ToString(New String("0"c, width - 2), inv) & ((deg - d) * 60).ToString("00.0000", inv)
    End Function

    ''' <summary>A trip of n points a second apart going north-east, imported as NMEA.</summary>
    Private Function trip(Optional ByVal n As Integer = 30) As frmAnalyse
        Dim sb As New Text.StringBuilder
        For i As Integer = 0 To n - 1
            ' Each point is one second after the one before, written as hhmmss.000.
            Dim hms As String = New Date(2026, 3, 15, 10, 0, 0).AddSeconds(i).ToString("HHmmss", inv) & ".000"
            ' Each step adds 0.0002 degrees of latitude and 0.0003 of longitude, so the trip heads
            ' north-east from 46 N, 7 E.
            Dim pos As String = dm(46 + i * 0.0002, 4) & ",N," & dm(7 + i * 0.0003, 5) & ",E"
            ' The GGA sentence carries the altitude, which falls by a metre a point from 1500; the
            ' checksum field is the same on every line.
            sb.AppendLine("$GPGGA," & hms & "," & pos & ",1,08,0.9," & (1500 - i).ToString(inv) & ",M,0.0,M,,*47")
            ' The RMC sentence is marked valid (A), with 20 knots on a 45-degree course, so every
            ' point has a speed.
            sb.AppendLine("$GPRMC," & hms & ",A," & pos & ",20.0,045.0,150326,,,A*6A")
        Next
        Dim an As frmAnalyse = import("mnuImportNMEA", writeFile("trip.nma", sb.ToString))
        ' Each second's GGA and RMC pair makes one record, so the count equals n.
        Assert.Equal(n, an.records)
        Return an
    End Function

    ''' <summary>
    ''' The full names of all entries in a zip file, in the order the archive lists them.
    ''' </summary>
    Private Shared Function zipEntries(ByVal fn As String) As List(Of String)
        Using z = ZipFile.OpenRead(fn)
            Return z.Entries.Select(Function(e) e.FullName).ToList()
        End Using
    End Function

    Private Shared Function zipText(ByVal fn As String, ByVal entry As String) As String
        ' GetEntry returns Nothing for a missing entry, so asking for an absent one fails the test
        ' with an exception.
        Using z = ZipFile.OpenRead(fn), r As New StreamReader(z.GetEntry(entry).Open())
            Return r.ReadToEnd()
        End Using
    End Function

    ''' <summary>The coordinate tuples of a KML's LineStrings, each once (a point that ends one and starts the next).</summary>
    Private Shared Function kmlCoordinates(ByVal kml As String) As List(Of String)
        ' Splitting on spaces, line feeds, returns and tabs turns each coordinates element into
        ' its tuples. Distinct keeps each tuple once, so a track split into several LineStrings
        ' counts each point once.
        Return XDocument.Parse(kml).Descendants().Where(Function(e) e.Name.LocalName = "coordinates").
            SelectMany(Function(e) e.Value.Split({" "c, vbLf(0), vbCr(0), vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)).Distinct().ToList()
    End Function

    ' ---------------------------------------------------------------- imports

    <Fact>
    Public Sub NmeaImportSkipsBadSentences()
        ' Errors show as messages here, as they do to a user.
        sf.consoleDebug = False
        Dim an As frmAnalyse = Nothing
        Try
            ' Four of the twelve lines become records: the first GGA/RMC pair, the RMC with W, the
            ' RMC with S, and the last RMC. The GSA line, the blank line, the truncated sentences
            ' and the RMC marked V add no records.
            an = import("mnuImportNMEA", writeFile("mixed.nma", String.Join(vbCrLf, {
                "$GPGGA,100000.000,4807.0380,N,01131.0000,E,1,08,0.9,545.4,M,46.9,M,,*47",
                "$GPGSA,A,3,04,05,,09,12,,,24,,,,,2.5,1.3,2.1*39",
                "$GPRMC,100000.000,A,4807.0380,N,01131.0000,E,10.0,084.4,150326,,,A*6A",
                "",
                "$GPGGA,100001.000,4807.0400,N,01131.0100,E,1,08,0.9,545.4,M",
                "$GPGGA,100001.000,4807.04",
                "$GPRM",
                "$GPRMC,100001.000,V,4807.0400,N,01131.0100,E,10.0,084.4,150326,,,A*6A",
                "$GPRMC,100001.500,A,4807.04",
                "$GPRMC,100002.000,A,4807.0420,N,01131.0200,W,10.0,084.4,150326,,,A*6A",
                "$GPRMC,100003.000,A,4807.0440,S,01131.0300,E,10.0,084.4,150326,,,A*6A",
                "$GPRMC,100004.000,A,4807.0460,N,01131.0400,E,20.0,084.4,150326,,,A*6A"})))
        Finally
            ' The flag is restored in Finally, so a failing import still leaves later tests with
            ' console debug on.
            sf.consoleDebug = True
        End Try
        ' Truncated GGA sentences give no altitude and no error.
        Assert.Empty(messages)
        Assert.NotNull(an)
        Assert.EndsWith("mixed.nma", an.lblfileName.Text)
        Assert.Equal(4, an.records)
        With an.binData(0)
            Assert.Equal(New Date(2026, 3, 15, 10, 0, 0), .dates)
            ' 4807.0380 is 48 degrees and 7.038 minutes: 48 + 7.038/60 = 48.1173. Likewise
            ' 01131.0000 gives 11 + 31/60 = 11.5167.
            Assert.Equal(48.1173, .latitude, 4)
            Assert.Equal(11.5167, .longditude, 4)
            ' The expected altitude is the GGA height plus the following height field: 545.4 +
            ' 46.9 = 592.3.
            Assert.Equal(592.3, .altitude, 1)
            ' 10 knots × 1.852 = 18.52 km/h.
            Assert.Equal(18.52, .velocity, 2)
        End With
        ' W makes this record's longitude negative, and S makes the next record's latitude
        ' negative.
        Assert.True(an.binData(1).longditude < 0)
        Assert.True(an.binData(2).latitude < 0)
        ' The fourth record comes from the last RMC; none of the 100001 sentences became a record.
        Assert.Equal(New Date(2026, 3, 15, 10, 0, 4), an.binData(3).dates)
    End Sub

    <Fact>
    Public Sub NmeaImportOfTooFewPointsShowsNoAnalyser()
        ' A single RMC sentence gives one point, and no analyser opens for it.
        Assert.Null(import("mnuImportNMEA", writeFile("short.nma",
            "$GPRMC,100000.000,A,4807.0380,N,01131.0000,E,10.0,084.4,150326,,,A*6A" & vbCrLf)))
    End Sub

    Private Shared Function gpxPoint(ByVal lat As Double, ByVal lon As Double, ByVal sec As Integer, Optional ByVal extra As String = "") As String
        ' Elevation is 100 plus the second, and the time is that many seconds past the minute, so
        ' the point at 40 s has elevation 140. Invariant culture keeps a decimal point in the
        ' coordinates.
        Return String.Format(CultureInfo.InvariantCulture, "<trkpt lat=""{0}"" lon=""{1}""><ele>{2}</ele><time>2026-03-15T10:00:{3:00}Z</time>{4}</trkpt>", lat, lon, 100 + sec, sec, extra)
    End Function

    <Fact>
    Public Sub Gpx11ImportWorksOutSpeedsFromPositions()
        ' Going east at 60 degrees north: 0.002 degrees of longitude is 111.2 m, 10 s apart.
        Dim pts As String = String.Concat(Enumerable.Range(0, 5).Select(Function(i) gpxPoint(60, 10 + i * 0.002, i * 10)))
        ' The file uses the 1.1 namespace with no speed element, so speeds come from positions:
        ' 111.2 m in 10 s is 11.12 m/s, or 40.03 km/h.
        Dim an As frmAnalyse = import("mnuImportGPX", writeFile("trip11.gpx",
            "<?xml version=""1.0""?><gpx version=""1.1"" creator=""test"" xmlns=""http://www.topografix.com/GPX/1/1""><trk><name>t</name><trkseg>" &
            pts & "</trkseg></trk></gpx>"))
        Assert.NotNull(an)
        Assert.EndsWith("trip11.gpx", an.lblfileName.Text)
        Assert.Equal(5, an.records)
        Assert.Equal(10.008, an.binData(4).longditude, 6)
        Assert.Equal(140.0F, an.binData(4).altitude)
        ' The times carry a Z suffix, so the stored date is compared after ToUniversalTime.
        Assert.Equal(New Date(2026, 3, 15, 10, 0, 40), an.binData(4).dates.ToUniversalTime)
        Assert.Equal(40.03, an.binData(0).velocity, 1)
    End Sub

    <Fact>
    Public Sub Gpx10ImportReadsSpeedInMetresPerSecond()
        ' Here 0.001 degrees at 60 N is about 55.6 m in 10 s, roughly 20 km/h, while every point
        ' carries a speed element of 5.
        Dim pts As String = String.Concat(Enumerable.Range(0, 5).Select(Function(i) gpxPoint(60, 10 + i * 0.001, i * 10, "<speed>5</speed>")))
        Dim an As frmAnalyse = import("mnuImportGPX", writeFile("trip10.gpx",
            "<?xml version=""1.0""?>" & vbCrLf & "<gpx version=""1.0"" creator=""test"" xmlns=""http://www.topografix.com/GPX/1/0"">" & vbCrLf & "<trk><trkseg>" &
            pts & "</trkseg></trk></gpx>"))
        Assert.NotNull(an)
        Assert.Equal(5, an.records)
        ' 5 m/s × 3.6 = 18 km/h, so the speed comes from the element, not from the positions.
        Assert.Equal(18.0, an.binData(2).velocity, 2)
    End Sub

    <Fact>
    Public Sub GpxImportOfBadFileShowsMessageAndNoAnalyser()
        ' An unclosed document fails to parse; the import shows a message that mentions GPX 1.1
        ' and opens no analyser.
        Assert.Null(import("mnuImportGPX", writeFile("bad.gpx", "<gpx><trk>")))
        Assert.Contains(messages, Function(m) m.Contains("GPX 1.1"))
    End Sub

    ''' <summary>Clicks the KML form's Import once with the start time set.</summary>
    Private Function kmlForm() As Func(Of Form, Boolean)
        ' The flag makes the handler act only on the first frmImportKML it sees; after that it
        ' returns False and leaves the form alone.
        Dim done As Boolean = False
        Return Function(f)
                   If done OrElse Not TypeOf f Is frmImportKML Then Return False
                   done = True
                   Dim k = CType(f, frmImportKML)
                   ' The pickers give the start of the track, since the coordinate tuples carry no
                   ' times.
                   field(Of DateTimePicker)(k, "_dtpDate").Value = New Date(2026, 3, 15)
                   field(Of DateTimePicker)(k, "_dtpTime").Value = New Date(2026, 3, 15, 9, 30, 0)
                   field(Of ComboBox)(k, "_cbRate").SelectedIndex = 1
                   ' Clicked from its own timer, so the answering timer's ticks can still answer
                   ' any window the import opens.
                   clickLater(k, "cmdImport_Click")
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub KmlImportReadsCoordinatesBlock()
        ' The coordinates block spreads five tuples over lines with leading spaces and a tab, and
        ' every tuple must be read.
        Dim an As frmAnalyse = import("mnuImportKML", writeFile("route.kml", String.Join(vbLf, {
            "<?xml version=""1.0"" encoding=""UTF-8""?>",
            "<kml xmlns=""http://www.opengis.net/kml/2.2"">",
            "<Placemark><name>r</name>",
            "<LineString>",
            "<coordinates>",
            "  7.0,46.0,1500 7.001,46.001,1490",
            vbTab & "7.002,46.002,1480",
            "7.003,46.003,1470 7.004,46.004,1460",
            "</coordinates>",
            "</LineString></Placemark></kml>"})), kmlForm())
        Assert.NotNull(an)
        Assert.EndsWith("route.kml", an.lblfileName.Text)
        Assert.Equal(5, an.records)
        ' The fifth tuple, 7.004,46.004,1460, is read as longitude, latitude and altitude.
        Assert.Equal(46.004, an.binData(4).latitude, 6)
        Assert.Equal(7.004, an.binData(4).longditude, 6)
        Assert.Equal(1460.0F, an.binData(4).altitude)
        ' Rate index 1 is 2 seconds a point.
        Assert.Equal(New Date(2026, 3, 15, 9, 30, 8), an.binData(4).dates)
    End Sub

    <Fact>
    Public Sub KmlImportReadsTuplesWithoutAltitudeOnTheTagsLine()
        ' The file has no XML declaration and no kml root, the tuples sit on the same line as the
        ' tags, and they have no third value, so the altitude defaults to zero.
        Dim an As frmAnalyse = import("mnuImportKML", writeFile("flat.kml",
            "<LineString>" & vbLf & "  <coordinates>7.0,46.0 7.001,46.001 7.002,46.002 7.003,46.003 7.004,46.004</coordinates>" & vbLf & "</LineString>"), kmlForm())
        Assert.NotNull(an)
        Assert.Equal(5, an.records)
        Assert.Equal(46.004, an.binData(4).latitude, 6)
        Assert.Equal(0.0F, an.binData(4).altitude)
    End Sub

    ''' <summary>A logger record of format &amp;H3F (time, fix, lat, lon, height, speed) as hex.</summary>
    Private Shared Function binRecord(ByVal sec As Integer, ByVal lat As Double, ByVal lon As Double, ByVal alt As Single, ByVal speed As Single) As String
        ' The record holds a 4-byte count of seconds from 1970, a 2-byte fix of 2, two 8-byte
        ' doubles and two 4-byte singles: 30 bytes. A marker byte and the XOR of those 30 bytes
        ' follow, giving 32 bytes, or 64 hex digits.
        Dim b As New List(Of Byte)
        ' The start's seconds from 1970 plus sec; the sum must stay within Integer for CInt.
        b.AddRange(BitConverter.GetBytes(CInt((New Date(2026, 3, 15, 10, 0, 0) - New Date(1970, 1, 1)).TotalSeconds) + sec))
        b.AddRange(BitConverter.GetBytes(2US))
        b.AddRange(BitConverter.GetBytes(lat))
        b.AddRange(BitConverter.GetBytes(lon))
        b.AddRange(BitConverter.GetBytes(alt))
        b.AddRange(BitConverter.GetBytes(speed))
        ' The XOR of every byte before it, so one changed or lost byte changes the check.
        Dim chk As Byte = 0
        For Each x In b
            chk = chk Xor x
        Next
        b.Add(&H2A)
        b.Add(chk)
        ' BitConverter.ToString separates byte pairs with hyphens; removing them leaves a plain
        ' string of two hex digits per byte.
        Return BitConverter.ToString(b.ToArray).Replace("-", "")
    End Function

    <Fact>
    Public Sub BinImportReadsLoggerDump()
        ' One block: its header (record count 6, one more than the dump holds, format &H3F) fills
        ' 0x200 bytes, then the records; a record that lost a byte on the line is skipped and
        ' counted, its resync waiting for the next line. The dump ends with a blank line.
        Dim header As String = "0600" & "3F000000" & New String("F"c, &H400 - 12)
        ' Five records of 64 hex digits each, but Remove(20, 2) drops one byte from the third
        ' record inside its latitude. The stream then holds 318 digits, and the third record no
        ' longer checks.
        Dim recs As String = binRecord(0, 46.1, 7.1, 1500, 10) & binRecord(1, 46.1001, 7.1001, 1499, 11) &
            binRecord(2, 46.1002, 7.1002, 1498, 12).Remove(20, 2) & binRecord(3, 46.1003, 7.1003, 1497, 13) &
            binRecord(4, 46.1004, 7.1004, 1496, 14)
        ' The 318 digits are split over three log lines as 100, 120 and 98 digits, so records
        ' straddle line ends; the last line is padded with F.
        Dim fn As String = writeFile("dump.hex", String.Join(vbCrLf, {
            "> $PMTK182,8,00000000," & header & recs.Substring(0, 100) & "*00",
            "> $PMTK182,8,00000400," & recs.Substring(100, 120) & "*00",
            "> $PMTK182,8,00000800," & recs.Substring(220) & New String("F"c, 64) & "*00",
            "> $PMTK001,182,7,3*20",
            "", ""}))
        ' The bin import form is opened from the menu once and kept for both runs; its Import
        ' button, not the menu, opens each file dialog.
        field(Of ToolStripMenuItem)(main, "_mnuImportBin").PerformClick()
        Dim frm As frmImportBinFile = Application.OpenForms.OfType(Of frmImportBinFile).Single()
        ' The logger's times are GMT; GMT +1 Hrs moves them an hour on.
        field(Of ComboBox)(frm, "_cbTimeZone").SelectedIndex = 13
        Dim lengths As New List(Of Integer)
        ' The same dump is imported twice through the same form, to show that the first run leaves
        ' nothing that changes the second.
        For Each run In {1, 2}
            answering({fn}, Sub() click(frm, "cmdImport_Click"), Function(f)
                                                                   ' The note of the skipped record.
                                                                   If f.GetType.Name <> "MessageBoxForm" Then Return False
                                                                   messages.Add(CStr(f.GetType.GetField("msgbox_text", flags).GetValue(f)))
                                                                   f.Close()
                                                                   Return True
                                                               End Function)
            ' The stored array sizes of each run, compared after the loop.
            lengths.Add(newAnalysers().Single().binData.Length)
        Next
        frm.Close()
        frm.Dispose()
        Dim an As frmAnalyse = newAnalysers().Single()
        Assert.Equal(4, an.records)
        ' One note of the skipped record for each run.
        Assert.Equal(2, messages.Count)
        Assert.Contains(" 1 records were ignored", messages(0))
        ' The second import sizes the track as the first did: the record still expected from the
        ' first one's block is not carried over.
        Assert.Equal(lengths(0), lengths(1))
        With an.binData(2)
            ' binData(2) holds the fourth record sent, because the damaged third record was
            ' dropped.
            Assert.Equal(New Date(2026, 3, 15, 11, 0, 3), .dates)
            Assert.Equal(46.1003, .latitude, 6)
            Assert.Equal(7.1003, .longditude, 6)
            Assert.Equal(1497.0F, .altitude)
            ' The fix is the 2 written into every record.
            Assert.Equal(2S, .fix)
        End With
    End Sub

    ' ---------------------------------------------------------------- exports

    <Fact>
    Public Sub CsvExportReadsBackThroughDatImport()
        Dim an As frmAnalyse = trip()
        ' The culture is taken before the export, to check that the writer puts it back.
        Dim culture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim csv As String = Path.Combine(dir, "trip.csv")
        answering({csv}, Sub() click(an, "mnuFileExportCSV_Click"))
        Assert.Equal(culture, Threading.Thread.CurrentThread.CurrentCulture)
        Dim lines() As String = File.ReadAllLines(csv)
        ' One header line plus one line per point gives 31.
        Assert.Equal(31, lines.Length)
        Assert.StartsWith("Record #, Date, Latitude", lines(0))

        field(Of ToolStripMenuItem)(main, "_mnuImportDAT").PerformClick()
        Dim dat As frmImportDAT = Application.OpenForms.OfType(Of frmImportDAT).Single()
        answering({csv}, Sub() click(dat, "cmdFiles_Click"))
        ' Import needs no dialog, so it is clicked directly, outside the answering timer.
        click(dat, "cmdImport_Click")
        Dim back As frmAnalyse = newAnalysers().Except({an}).Single()
        Assert.Equal(30, back.records)
        ' Step 29 compares only the first and the last points.
        For i As Integer = 0 To 29 Step 29
            Assert.Equal(an.binData(i).dates, back.binData(i).dates)
            Assert.Equal(an.binData(i).latitude, back.binData(i).latitude, 6)
            Assert.Equal(an.binData(i).longditude, back.binData(i).longditude, 6)
            Assert.Equal(an.binData(i).altitude, back.binData(i).altitude, 1)
            Assert.Equal(an.binData(i).velocity, back.binData(i).velocity, 1)
            Assert.Equal(an.binData(i).fix, back.binData(i).fix)
        Next
    End Sub

    <Fact>
    Public Sub GoogleEarthFileExportKmlAndKmz()
        Dim an As frmAnalyse = trip()
        Dim kml As String = Path.Combine(dir, "trip.kml")
        ' The extension chosen in the dialog decides the format: .kml is written plain, and .kmz
        ' as a zip holding one KML named after it. The granularity dialog gets its default OK.
        answering({kml}, Sub() click(an, "mnuFileExportGE_Click"))
        Assert.Equal(30, kmlCoordinates(File.ReadAllText(kml)).Count)
        Dim kmz As String = Path.Combine(dir, "trip.kmz")
        answering({kmz}, Sub() click(an, "mnuFileExportGE_Click"))
        Assert.Equal({"trip.kml"}, zipEntries(kmz))
        Assert.Equal(30, kmlCoordinates(zipText(kmz, "trip.kml")).Count)
    End Sub

    <Fact>
    Public Sub GoogleEarthSmartTourKmzHoldsItsImages()
        Dim an As frmAnalyse = trip()
        Dim kmz As String = Path.Combine(dir, "tour.kmz")
        ' Smart granularity with the in-air option is chosen before OK; returning True keeps the
        ' timer's default branch from clicking OK a second time.
        answering({kmz}, Sub() click(an, "mnuFileExportGE_Click"), Function(f)
                                                                        If Not TypeOf f Is frmGoogleGranularity Then Return False
                                                                        Dim g = CType(f, frmGoogleGranularity)
                                                                        g.rbSmart.Checked = True
                                                                        g.rbInAir.Checked = True
                                                                        click(g, "cmdOK_Click")
                                                                        Return True
                                                                    End Function)
        Dim entries = zipEntries(kmz)
        Assert.Contains("tour.kml", entries)
        Assert.Contains("image/track.png", entries)
        Assert.Contains("image/dot.png", entries)
        Assert.Contains("image/digitDot.png", entries)
        ' Parsing throws on a KML that is not well-formed XML, which fails the test.
        XDocument.Parse(zipText(kmz, "tour.kml"))
    End Sub

    <Fact>
    Public Sub MemoryMapAndWaypointGpxExports()
        Dim an As frmAnalyse = trip()
        Dim mm As String = Path.Combine(dir, "mm.gpx"), wp As String = Path.Combine(dir, "wp.gpx")
        ' A named POI on a track with no marked points; POIs shown.
        an.binData(0).poi = "Hut"
        an.initialiseBinData(an)
        an.cmsPOI.Checked = True
        ' The writers put back the culture they found.
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        answering({mm}, Sub() click(an, "mnuFileExportMM_Click"))
        answering({wp}, Sub() click(an, "mnuFileExportGPSdumpGPX_Click"))
        Assert.Equal(CultureInfo.InvariantCulture, Threading.Thread.CurrentThread.CurrentCulture)
        ' In the memory-map file, the first child of some wpt must hold the POI name.
        Assert.Contains("Hut", XDocument.Load(mm).Descendants().Where(Function(e) e.Name.LocalName = "wpt").Select(Function(e) e.Elements().First().Value))
        For Each fn In {mm, wp}
            Dim pts = XDocument.Load(fn).Descendants().Where(Function(e) e.Name.LocalName = "trkpt" OrElse e.Name.LocalName = "wpt").ToList()
            ' Each file must hold at least ten track points or waypoints, starting at the trip's
            ' first position.
            Assert.True(pts.Count >= 10, fn)
            Assert.Equal(46.0, CDbl(pts(0).Attribute("lat").Value), 4)
            Assert.Equal(7.0, CDbl(pts(0).Attribute("lon").Value), 4)
        Next
    End Sub

    <Fact>
    Public Sub NmeaExportReadsBackThroughNmeaImport()
        Dim an As frmAnalyse = trip()
        Dim fn As String = Path.Combine(dir, "out.nma")
        answering({fn}, Sub() click(an, "mnuFileExportNMEA_Click"))
        ' One RMC sentence per point.
        Assert.Equal(30, File.ReadAllLines(fn).Count(Function(l) l.StartsWith("$GPRMC")))
        ' The same file is imported back through the main menu.
        answering({fn}, Sub() field(Of ToolStripMenuItem)(main, "_mnuImportNMEA").PerformClick())
        Dim back As frmAnalyse = newAnalysers().Except({an}).Single()
        Assert.Equal(30, back.records)
        ' Compared to four decimals of degrees: the file's minutes have four decimals, a step of
        ' 1/600000 of a degree.
        Assert.Equal(an.binData(29).latitude, back.binData(29).latitude, 4)
        Assert.Equal(an.binData(29).longditude, back.binData(29).longditude, 4)
    End Sub

    <Fact>
    Public Sub KmzWithDataPointsExport()
        Dim an As frmAnalyse = trip()
        Dim kmz As String = Path.Combine(dir, "points.kmz")
        ' The export writes the file and ends with a message that names it, which the timer notes.
        answering({kmz}, Sub() click(an, "mnuFileExportKMZpoints_Click"))
        Assert.Contains(messages, Function(m) m.Contains("points.kmz"))
        Dim entries = zipEntries(kmz)
        Assert.Contains("ValreRaRoute.kml", entries)
        Assert.Contains("icons/track_start.png", entries)
        Assert.Contains("icons/GESPDBAR.png", entries)
        Assert.NotEmpty(kmlCoordinates(zipText(kmz, "ValreRaRoute.kml")))
    End Sub

    <Fact>
    Public Sub IgcExportWritesHeaderAndBRecords()
        Dim an As frmAnalyse = trip()
        Dim fn As String = Path.Combine(dir, "flight.igc")
        Dim filled As Boolean = False
        answering({fn}, Sub() click(an, "mnuFileExportGPSdumpIGC_Click"), Function(f)
                                                                              ' The form is filled only once: the glider type is
                                                                              ' typed in and Save is clicked from its own timer.
                                                                              If filled OrElse Not TypeOf f Is frmExportICG Then Return False
                                                                              filled = True
                                                                              CType(f, frmExportICG).txtGliderType.Text = "ASK21"
                                                                              clickLater(f, "cmdSave_Click")
                                                                              Return True
                                                                          End Function)
        Dim lines() As String = File.ReadAllLines(fn)
        Assert.StartsWith("A", lines(0))
        ' The HFDTE header holds the track's day, month and two-digit year.
        Assert.Contains("HFDTE150326", lines)
        Assert.Contains("HFGTYGLIDERTYPE:ASK21", lines)
        ' The first B record should read 100000, then 46 degrees 0.000 minutes as 4600000N, 7
        ' degrees as 00700000E, fix A, any five-digit pressure altitude, and GPS altitude 01500.
        Dim b = lines.Where(Function(l) l.StartsWith("B")).ToList()
        Assert.True(b.Count >= 10)
        ' B hhmmss ddmmmmmN dddmmmmmE A ppppp ggggg
        Assert.Matches("^B1000004600000N00700000EA\d{5}01500$", b(0))
    End Sub

    <Fact>
    Public Sub GoogleEarthButtonWritesKmzAndSaysWhenNoProgramOpensIt()
        Dim an As frmAnalyse = trip()
        ' The button writes a fixed name in the system temp folder; any older copy is deleted so
        ' the check reads this run's file.
        Dim kmz As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "GEroute.kmz")
        If File.Exists(kmz) Then File.Delete(kmz)
        Dim shown As Boolean = False
        ' No file dialog is expected, so no names are given; the frmGEshow window that appears is
        ' noted and closed.
        answering({}, Sub() click(an, "mnuFileExportGEarth_Click"), Function(f)
                                                                       If Not TypeOf f Is frmGEshow Then Return False
                                                                       shown = True
                                                                       f.Close()
                                                                       Return True
                                                                   End Function)
        Assert.True(shown)
        Assert.Equal(30, kmlCoordinates(zipText(kmz, "GEroute.kml")).Count)
    End Sub

    <Fact>
    Public Sub GoogleMapsUploadsKmlAndDeletesItAfter()
        Dim an As frmAnalyse = trip()
        ' Marks the website reachable so the export goes ahead; the checks that follow ask the FTP
        ' server through modFTP.
        modFTP.websiteAvailable = True
        answering({}, Sub() click(an, "mnuFileExportGEmaps_Click"))
        Dim remote As String = field(Of String)(an, "FTPfileName")
        ' The remote name is myRoute, then twelve digits, then .kml.
        Assert.Matches("^myRoute\d{12}\.kml$", remote)
        Assert.True(modFTP.CheckIfFtpFileExists(remote))
        ' A timer is left running to delete the upload later; calling its Tick handler directly
        ' deletes it now.
        Assert.True(field(Of Timer)(an, "_timFTP").Enabled)
        click(an, "timFTP_Tick")
        Assert.False(modFTP.CheckIfFtpFileExists(remote))
    End Sub

    <Fact>
    Public Sub GoogleEarthFileToServerShowsItsAddress()
        Dim an As frmAnalyse = trip()
        modFTP.websiteAvailable = True
        ' The name gets a GUID so that runs do not collide on the server.
        Dim name As String = Nothing, address As String = Nothing, asked As Boolean = False, help As Boolean = False
        answering({}, Sub() click(an, "mnuFileExportServer_Click"), Function(f)
                                                                       If TypeOf f Is frmSaveFileName Then
                                                                           name = "route" & Guid.NewGuid.ToString("N")
                                                                           CType(f, frmSaveFileName).txtFileName.Text = name
                                                                           click(f, "cmdOK_Click")
                                                                       ElseIf TypeOf f Is frmWTD Then
                                                                           help = True
                                                                           f.Close()
                                                                       ElseIf TypeOf f Is frmExportGEorGM Then
                                                                           ' Until the help window has been seen, later ticks
                                                                           ' on the export window do nothing, so the pending
                                                                           ' help click can open frmWTD.
                                                                           If asked And Not help Then Return True
                                                                           address = field(Of Label)(f, "_lblGE").Text
                                                                           ' On first sight the address is read and help is
                                                                           ' opened from a separate timer; once help has
                                                                           ' closed, the window is closed.
                                                                           If help Then f.Close() Else clickLater(f, "cmdWTD_Click")
                                                                           asked = True
                                                                       Else
                                                                           Return False
                                                                       End If
                                                                       Return True
                                                                   End Function)
        Assert.True(help)
        ' The address shown is the maps base address, then the chosen name, then .kmz.
        Assert.Equal(internet.valreraSlashGooglemaps & name & ".kmz", address)
        ' Downloads the upload with the program's own FTP credentials, then checks that its KML
        ' holds all 30 points.
        Dim ftp As New Net.WebClient With {.Credentials = New Net.NetworkCredential(internet.ftpUsername, internet.ftpPassword)}
        Dim local As String = Path.Combine(dir, "down.kmz")
        ftp.DownloadFile(internet.ftpServer & name & ".kmz", local)
        Assert.Equal(30, kmlCoordinates(zipText(local, name & ".kml")).Count)
        ' Removes the upload so the server is left as it was.
        modFTP.deleteMapsFTPfile(name & ".kmz")
    End Sub
End Class

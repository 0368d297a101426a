Imports System.Reflection
Imports ValreRa

''' <summary>
''' The trip analyser: a route's figures, save and reopen, the view commands and the data editors
''' (trim, delete segment, delete inactive data, time zone), on a ski day made in the test.
''' </summary>
Public Class AnalyseTests
    Implements IDisposable

    Private Shared ReadOnly start As New Date(2026, 1, 10, 9, 0, 0, DateTimeKind.Utc)
    Private ReadOnly opened As New List(Of frmAnalyse)

    Public Sub New()
        sf.consoleDebug = True
        frmMain.setEdition(publics.programType.ski, False)
        modAnalyse.preferenceOptions = modAnalyse.preferances.distanceInKm Or modAnalyse.preferances.routeSumary Or modAnalyse.preferances.xAxisByTime
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each an In opened
            an.changed = False
            an.mainClosing = True
            an.Close()
            an.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' A ski day of 300 records, one every 2 s: 100 down a slope (2 m lower and 0.0002 degrees
    ''' further north, 22 m, each record: 40 km/h), 100 up a lift (2 m higher, 11 m, 20 km/h),
    ''' 100 down again. The analyser takes it as the imports hand it over (addRoute). A shorter
    ''' day has fewer records and drops further on each step down; a later one starts later seconds on.
    ''' </summary>
    Private Function makeRoute(Optional ByVal records As Integer = 300, Optional ByVal drop As Single = 2, Optional ByVal later As Integer = 0) As frmAnalyse
        Dim an As New frmAnalyse(Nothing)
        opened.Add(an)
        Dim lat As Double = 46.0, alt As Single = 2000
        ReDim an.binData(records)
        For i As Integer = 0 To records - 1
            Dim lift As Boolean = i >= 100 And i < 200
            initialiseBinDataRecord(an.binData(i))
            an.binData(i).dates = start.AddSeconds(later + 2 * i)
            an.binData(i).latitude = lat
            an.binData(i).longditude = 7.0
            an.binData(i).altitude = alt
            an.binData(i).velocity = If(lift, 20, 40)
            an.binData(i).fix = 1
            lat += If(lift, 0.0001, 0.0002)
            alt += If(lift, 2, -drop)
        Next
        an.records = records
        an.trimStartIdx = 0
        an.trimEndIdx = an.records
        an.addRoute(an)
        Return an
    End Function

    Private Shared Function km(ByVal an As frmAnalyse) As Double
        Return an.wholeDistance * 1.852
    End Function

    ''' <summary>Calls a private handler of a form as its control would.</summary>
    Private Shared Sub click(ByVal target As Object, ByVal handler As String)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>A control of a form, private ones included.</summary>
    Private Shared Function ctl(Of T)(ByVal frm As Object, ByVal name As String) As T
        Return CType(frm.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(frm), T)
    End Function

    ''' <summary>
    ''' Works the next dialog of type T that opens, as a person would, from a timer; the dialog is
    ''' closed whatever happens, so no test is left waiting.
    ''' </summary>
    Private Shared Sub answer(Of T As Form)(ByVal work As Action(Of T))
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        Try
                                            work(CType(f, T))
                                        Finally
                                            If f.Visible Then f.Close()
                                        End Try
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' Answers the next file dialog (Mono's own form) with the given name(s), as typed into its
    ''' file name box, then Open.
    ''' </summary>
    Private Shared Sub answerFile(ByVal names As String)
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If f.GetType().Name = "DialogForm" AndAlso f.Visible Then
                                        tm.Stop()
                                        Dim all As New List(Of Control)
                                        Dim walk As Action(Of Control) = Sub(c)
                                                                             all.Add(c)
                                                                             For Each k As Control In c.Controls : walk(k) : Next
                                                                         End Sub
                                        walk(f)
                                        all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = names
                                        all.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    <Fact>
    Public Sub RouteShowsItsFigures()
        Dim an = makeRoute()
        ' 199 steps of 22.24 m and 100 of 11.12 m, a little less after the 5-record smoothing.
        Assert.InRange(km(an), 5.4, 5.6)
        Assert.InRange(an.vDecending, 380, 400)
        Assert.InRange(an.vAscending, 185, 200)
        Assert.Equal(40.0F, an.topSpeedDown)
        Assert.Equal(1, an.laps)
        Assert.Equal(TimeSpan.FromSeconds(598), an.duration)
        an.Show()
        an.Refresh()
        Application.DoEvents()
        Assert.Equal(Format(an.vDecending, "##,##0.0"), ctl(Of Label)(an, "lblDnVert").Text)
        Assert.Equal(Format(km(an), "##,##0.0#") & " km", an.lblDistance.Text)
        ' The route map shows on screen: its background and the route drawn over it.
        Dim bm As New Bitmap(an.picMap.Width, an.picMap.Height)
        Using g = Graphics.FromImage(bm)
            g.CopyFromScreen(an.picMap.PointToScreen(Point.Empty), Point.Empty, bm.Size)
        End Using
        Dim green, line As Integer
        For x As Integer = 4 To bm.Width - 5
            For y As Integer = 4 To bm.Height - 5
                If bm.GetPixel(x, y).ToArgb = Color.LightGreen.ToArgb Then green += 1 Else line += 1
            Next
        Next
        Assert.True(green > bm.Width * bm.Height / 2, "map background")
        ' The route runs due north across the map's height.
        Assert.InRange(line, bm.Height \ 2, bm.Height * 4)
    End Sub

    <Fact>
    Public Sub EqualTimeStampsAtTheEndAreSpreadApart()
        ' Loggers repeat a time stamp; here the last two records share one.
        Dim an As New frmAnalyse(Nothing)
        opened.Add(an)
        ReDim an.binData(20)
        For i As Integer = 0 To 19
            initialiseBinDataRecord(an.binData(i))
            an.binData(i).dates = start.AddSeconds(Math.Min(i, 18))
            an.binData(i).latitude = 46 + i * 0.0001
            an.binData(i).longditude = 7
            an.binData(i).altitude = 1000
            an.binData(i).fix = 1
        Next
        an.records = 20
        an.trimStartIdx = 0
        an.trimEndIdx = an.records
        an.addRoute(an)
        Assert.Equal(20, an.localRecords)
        Assert.Equal(start.AddSeconds(18.2), an.localBinData(19).dates)
        Assert.InRange(an.wholeDistance * 1853.18, 180, 215)
    End Sub

    <Fact>
    Public Sub AddRoutesOpensGbfFiles()
        Dim route = makeRoute()
        Dim fn As String = IO.Path.Combine(IO.Path.GetTempPath(), "analyse-open.gbf")
        writebinFile(fn, route, True)
        ' Ski: the analyser takes the one route.
        Dim an As New frmAnalyse(Nothing)
        opened.Add(an)
        answerFile(fn)
        click(an, "mnuFileOpen_Click")
        Assert.Equal(300, an.localRecords)
        Assert.Equal(route.wholeDistance, an.wholeDistance, 9)
        Assert.Equal(route.vDecending, an.vDecending)
        Assert.Equal(1, an.routeCollection.Count)
        ' Track: several routes at once, each its own trace; the totals cover them all.
        frmMain.setEdition(publics.programType.track, False)
        Try
            Dim fn2 As String = IO.Path.Combine(IO.Path.GetTempPath(), "analyse-open2.gbf")
            Dim route2 = makeRoute(150, 4)
            writebinFile(fn2, route2, True)
            Dim multi As New frmAnalyse(Nothing)
            opened.Add(multi)
            answerFile("""" & fn & """ """ & fn2 & """")
            click(multi, "mnuFileOpen_Click")
            Assert.Equal(2, multi.routeCollection.Count)
            Assert.Equal(route.wholeDistance + route2.wholeDistance, multi.wholeDistance, 6)
            Assert.Equal(route.duration + route2.duration, multi.duration)
            ' The average slope down is taken over both routes' slopes.
            Assert.InRange(multi.downSlope, route2.downSlope + 0.001, route.downSlope - 0.001)
            ' Routes added to an analyser that holds a later route of its own are each timed from their own start.
            Dim holder = makeRoute(150, 4, 3600)
            Dim own As TimeSpan = holder.duration
            answerFile(fn)
            click(holder, "mnuFileOpen_Click")
            Assert.Equal(route.duration + own, holder.duration)
            IO.File.Delete(fn2)
        Finally
            frmMain.setEdition(publics.programType.ski, False)
        End Try
        IO.File.Delete(fn)
    End Sub

    <Fact>
    Public Sub SaveThenReopenGivesTheSameRoute()
        Dim an = makeRoute()
        Dim fn As String = IO.Path.Combine(IO.Path.GetTempPath(), "analyse-save.gbf")
        If IO.File.Exists(fn) Then IO.File.Delete(fn)
        ' Save As asks for the name; Save then writes to it again.
        answerFile(fn)
        click(an, "mnuFileSaveAs_Click")
        Assert.True(IO.File.Exists(fn))
        Assert.Equal(fn, an.saveFileName)
        Assert.False(an.changed)
        an.timeZoneAdjustment = 60
        click(an, "mnuFileSave_Click")
        Dim main As New frmMain()
        main.initialFilePath = fn
        main.reLoadAnalyser(Nothing)
        Dim back = sf.globalAnalyseCollection.Cast(Of frmAnalyse).Last()
        opened.Add(back)
        main.Dispose()
        Assert.NotSame(an, back)
        Assert.Equal(an.records, back.records)
        Assert.Equal(60, CInt(back.timeZoneAdjustment))
        For i As Integer = 0 To an.records - 1
            Assert.Equal(an.binData(i).dates, back.binData(i).dates)
            Assert.Equal(an.binData(i).latitude, back.binData(i).latitude)
            Assert.Equal(an.binData(i).altitude, back.binData(i).altitude)
            Assert.Equal(an.binData(i).velocity, back.binData(i).velocity)
        Next
        Assert.Equal(an.wholeDistance, back.wholeDistance, 9)
        Assert.Equal(an.vDecending, back.vDecending)
        Assert.Equal(an.laps, back.laps)
        IO.File.Delete(fn)
    End Sub

    <Fact>
    Public Sub SaveToQuickStatisticsAddsTheRoute()
        Dim an = makeRoute()
        Dim fn As String = IO.Path.Combine(IO.Path.GetTempPath(), "analyse-qs.gbf")
        Dim gsf As String = IO.Path.Combine(IO.Path.GetTempPath(), "analyse-qs.GSF")
        writebinFile(fn, an, True)
        an.saveFileName = fn
        ' An empty quick statistics file, the last one used (as its Recent Files list keeps it).
        Using dv As New frmDataView()
            dv.fileSaveSub(gsf)
        End Using
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski\MruListProfiles", "File 1", gsf)
        sf.quickStats = Nothing
        answerFile(gsf)
        click(an, "mnuFileSaveQS_Click")
        ' The file's head: version, column count, then the number of entries.
        Using r As New IO.BinaryReader(IO.File.OpenRead(gsf))
            r.ReadInt16()
            r.ReadInt32()
            Assert.Equal(1, r.ReadInt32())
        End Using
        IO.File.Delete(fn)
        IO.File.Delete(gsf)
    End Sub

    <Fact>
    Public Sub FilteredDataAveragesTheSpeedOverFiveSeconds()
        Dim an = makeRoute()
        ' One record logged at 100 km/h among 40s: the filter (on at the start) takes the records
        ' up to 5 s ahead, the logged speed shows without it.
        an.binData(50).velocity = 100
        an.initialiseBinData(an)
        Assert.True(an.mnuViewFilter.Checked)
        Assert.Equal((100.0F + 40 + 40) / 3, an.topSpeedDown, 3)
        click(an, "mnuViewFilter_Click")
        Assert.False(an.mnuViewFilter.Checked)
        Assert.Equal(100.0F, an.topSpeedDown)
        Assert.Equal((40.0F + 40 + 40) / 3, pSubs.multiKML.getSpeed(True, an, 298), 3)
    End Sub

    <Fact>
    Public Sub Show2DDataTakesInTheRecordsWithoutAFix()
        Dim an = makeRoute()
        an.binData(150).fix = 0
        an.initialiseBinData(an)
        Assert.Equal(299, an.localRecords)
        Dim dist As Double = an.wholeDistance, desc As Double = an.vDecending, latMin As Double = an.latMin
        click(an, "mnuViewShow2Ddata_Click")
        Assert.Equal(300, an.localRecords)
        Assert.Equal(dist, an.wholeDistance, 2)
        Assert.InRange(an.vDecending, desc - 2, desc + 2)
        Assert.Equal(latMin, an.latMin, 6)
        Assert.Equal(TimeSpan.FromSeconds(598), an.duration)
        click(an, "mnuViewShow2Ddata_Click")
        Assert.Equal(299, an.localRecords)
        Assert.Equal(dist, an.wholeDistance, 9)
    End Sub

    <Fact>
    Public Sub KmOrMilesIsKeptAsPreferenceAndShownInTheSummary()
        Dim an = makeRoute()
        click(an, "mnuViewKm_Click")
        Assert.False(an.mnuViewKm.Checked)
        Assert.Equal(0, modAnalyse.preferenceOptions And modAnalyse.preferances.distanceInKm)
        Assert.NotEqual(0, modAnalyse.preferenceOptions And modAnalyse.preferances.routeSumary)
        an.Show()
        Application.DoEvents()
        ' A description given in Trip Details lies inside the Summary page, which the Ski edition narrows.
        answer(Of frmDetails)(Sub(d)
                                  ctl(Of CheckBox)(d, "cbEnable1").Checked = True
                                  ctl(Of TextBox)(d, "txtDesc1").Text = "Powder"
                                  ctl(Of Button)(d, "cmdOK").PerformClick()
                              End Sub)
        click(an, "mnuSettingsDetails_Click")
        Dim page = ctl(Of TabPage)(an, "Summary"), desc = ctl(Of Label)(an, "lblUserDesc1")
        Dim r = page.RectangleToClient(desc.RectangleToScreen(desc.ClientRectangle))
        Assert.True(desc.Visible AndAlso r.Left >= 0 AndAlso r.Right <= page.ClientSize.Width, r.ToString())
        Assert.Equal(Format(an.vDecending * 3.2808399200439453, "##,##0.0"), ctl(Of Label)(an, "lblDnVert").Text)
        Assert.EndsWith(" mi", an.lblDistance.Text)
        ' Copy Summary as CSV gives the same figures in the same units.
        click(an, "cmsSummaryCopyCSV_Click")
        Dim csv = Clipboard.GetText().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("""Item"",""Value"",""Unit""", csv(0))
        Assert.Contains(String.Format("""Descent"",""{0}"",""ft""", Format(an.vDecending * 3.2808399200439453, "0")), csv)
        Assert.Contains(String.Format("""Total Distance"",""{0}"",""mi""", Format(an.wholeDistance * 1.150779448023543, "0.00")), csv)
        ' The next analyser starts in miles.
        Dim an2 As New frmAnalyse(Nothing)
        opened.Add(an2)
        Assert.False(an2.mnuViewKm.Checked)
    End Sub

    <Fact>
    Public Sub TripDetailsProfileRestoresItsTexts()
        Dim an = makeRoute()
        Dim fn As String = IO.Path.Combine(IO.Path.GetTempPath(), "profile-" & Guid.NewGuid.ToString("N") & ".GPF")
        Dim restored As String() = Nothing
        answer(Of frmDetails)(Sub(d)
                                  ctl(Of TextBox)(d, "txtTitle1").Text = "Snow, deep"
                                  ctl(Of TextBox)(d, "txtDesc1").Text = "Powder"
                                  ctl(Of TextBox)(d, "txtTitle2").Text = "Lifts"
                                  answerFile(fn)
                                  click(d, "mnuFileSave_Click")
                                  For Each box In {"txtTitle1", "txtDesc1", "txtTitle2"}
                                      ctl(Of TextBox)(d, box).Text = ""
                                  Next
                                  answerFile(fn)
                                  click(d, "mnuFileRestore_Click")
                                  restored = {"txtTitle1", "txtDesc1", "txtTitle2"}.Select(Function(box) ctl(Of TextBox)(d, box).Text).ToArray()
                              End Sub)
        click(an, "mnuSettingsDetails_Click")
        IO.File.Delete(fn)
        ' A comma stays in its text, and no text gains a space.
        Assert.Equal({"Snow, deep", "Powder", "Lifts"}, restored)
    End Sub

    <Fact>
    Public Sub AltitudeGraphShowsTheRecordUnderThePointer()
        Dim an = makeRoute()
        click(an, "mnuViewRouteSelRecord_Click")
        If Not ctl(Of ToolStripMenuItem)(an, "mnuViewShowRec").Checked Then click(an, "mnuViewShowRec_Click")
        If ctl(Of ToolStripMenuItem)(an, "mnuViewShowP").Checked Then click(an, "mnuViewShowP_Click")
        an.Show()
        an.Refresh()
        Application.DoEvents()
        ' Half way along the altitude graph's plot (left margin to 10 pixels short of its right
        ' edge) is the middle record; the speed graph beside it has another width.
        Dim w As Integer = an.picAlt.Width - 2
        Dim x As Integer = an.altLeftMargin + (w - 10 - an.altLeftMargin) \ 2
        an.GetType().GetMethod("picAlt_MouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(an, {an.picAlt, New MouseEventArgs(MouseButtons.None, 0, x, 20, 0)})
        Assert.Equal("Record", ctl(Of Label)(an, "lblFileHeader").Text)
        Assert.InRange(CInt(an.lblfileName.Text), 145, 155)
    End Sub

    <Fact>
    Public Sub ProfileDrawsAltitudeAndSpeed()
        Dim an = makeRoute()
        an.Show()
        Dim seen As Integer
        answer(Of frmResults)(Sub(frm)
                                  Dim pb = ctl(Of PictureBox)(frm, "pbProfile")
                                  pb.Refresh()
                                  Application.DoEvents()
                                  Dim bm As New Bitmap(pb.Width, pb.Height)
                                  Using g = Graphics.FromImage(bm)
                                      g.CopyFromScreen(pb.PointToScreen(Point.Empty), Point.Empty, bm.Size)
                                  End Using
                                  For x As Integer = 0 To bm.Width - 1 Step 3
                                      For y As Integer = 0 To bm.Height - 1 Step 3
                                          If bm.GetPixel(x, y).ToArgb <> Color.White.ToArgb Then seen += 1
                                      Next
                                  Next
                              End Sub)
        click(an, "mnuViewProfile_Click")
        ' The shaded altitude covers a good part of the plot.
        Assert.True(seen > 1000, seen.ToString)
    End Sub

    <Fact>
    Public Sub TrimKeepsTheChosenRecords()
        Dim an = makeRoute()
        answer(Of frmTrim)(Sub(frm)
                               frm.cbUpdate.Checked = True
                               ctl(Of TrackBar)(frm, "tbStart").Value = 100
                               click(frm, "tbStart_Scroll")
                               ctl(Of TrackBar)(frm, "tbEnd").Value = 199
                               click(frm, "tbEnd_Scroll")
                               ctl(Of Button)(frm, "cmdClose").PerformClick()
                           End Sub)
        click(an, "mnuSettingsTrim_Click")
        ' The lift alone: records 100 to 199, climbing, no descent and no lap.
        Assert.Equal(100, an.localRecords)
        Assert.Equal(start.AddSeconds(200), an.localBinData(0).dates)
        Assert.Equal(start.AddSeconds(398), an.localBinData(99).dates)
        Assert.InRange(an.vAscending, 180, 200)
        Assert.Equal(0.0, an.vDecending)
        Assert.Equal(0, an.laps)
        Assert.True(an.changed)
    End Sub

    <Fact>
    Public Sub DeleteSegmentTakesOutTheLift()
        Dim an = makeRoute()
        Dim before As Double = km(an)
        Dim emptyDeletable As Boolean = True
        answer(Of frmDeleteSegment)(Sub(frm)
                                        ' The start slider dragged onto the end one: nothing to delete.
                                        ctl(Of CheckBox)(frm, "cbUpdate").Checked = True
                                        ctl(Of TrackBar)(frm, "tbEnd").Value = 150
                                        ctl(Of TrackBar)(frm, "tbStart").Value = 150
                                        click(frm, "tbStart_Scroll")
                                        emptyDeletable = ctl(Of Button)(frm, "cmdDelete").Enabled
                                        ctl(Of TrackBar)(frm, "tbStart").Value = 100
                                        ctl(Of TrackBar)(frm, "tbEnd").Value = 199
                                        ctl(Of Button)(frm, "cmdDelete").Enabled = True
                                        ctl(Of Button)(frm, "cmdDelete").PerformClick()
                                        ctl(Of Button)(frm, "cmsClose").PerformClick()
                                    End Sub)
        click(an, "mnuSettingsDelSeg_Click")
        Assert.False(emptyDeletable)
        Assert.Equal(200, an.records)
        ' The track keeps its one spare slot past the last record, and no stale record.
        Assert.Equal(201, an.binData.Length)
        Assert.Equal(200, an.localRecords)
        Assert.Equal(start.AddSeconds(198), an.localBinData(99).dates)
        Assert.Equal(start.AddSeconds(400), an.localBinData(100).dates)
        ' The lift's 100 steps of 11 m are gone (the gap across it adds no distance).
        Assert.InRange(before - km(an), 1.1, 1.2)
    End Sub

    <Fact>
    Public Sub DeleteInactiveDataKeepsRecordsAboveTheThreshold()
        Dim an = makeRoute()
        Dim dist As Double = an.wholeDistance
        Dim kept As New List(Of pubs.binDataType)
        Dim tail As Integer = 0
        answer(Of frmDeleteInactiveData)(Sub(frm)
                                             ' 25.0 km/h: the lift at 20 km/h goes, the runs at 40 stay.
                                             ctl(Of TrackBar)(frm, "tbSensitivity").Value = 250
                                             ctl(Of TrackBar)(frm, "tbConSeg").Value = 1
                                             ctl(Of Button)(frm, "cmdDelete").PerformClick()
                                             kept.AddRange(an.binData.Take(an.records))
                                             ' Undo brings back the route as it was.
                                             ctl(Of Button)(frm, "cmdUndo").PerformClick()
                                             ' Over 15 consecutive records, a slow record goes only
                                             ' when the 14 after it are slow too: the lift's last 14 stay.
                                             ctl(Of TrackBar)(frm, "tbConSeg").Value = 15
                                             ctl(Of Button)(frm, "cmdDelete").PerformClick()
                                             tail = an.records
                                             ctl(Of Button)(frm, "cmdUndo").PerformClick()
                                             ctl(Of Button)(frm, "cmdCancel").PerformClick()
                                         End Sub)
        click(an, "mnuSettingsInactiveData_Click")
        Assert.Equal(200, kept.Count)
        Assert.True(kept.All(Function(r) r.velocity = 40))
        Assert.Equal(start.AddSeconds(400), kept(100).dates)
        Assert.Equal(214, tail)
        Assert.Equal(300, an.records)
        Assert.Equal(300, an.localRecords)
        Assert.Equal(dist, an.wholeDistance, 9)
    End Sub

    <Fact>
    Public Sub DeleteOrphansAndUndoCoverEveryRoute()
        ' Two routes, each ending in a fragment of 5 records after a gap of over a minute.
        Dim reds = makeRoute(), blues = makeRoute(150, 4)
        For Each r In {reds, blues}
            For i As Integer = r.records - 5 To r.records - 1
                r.binData(i).dates = r.binData(i).dates.AddSeconds(100)
            Next
        Next
        Dim an As New frmAnalyse(Nothing)
        opened.Add(an)
        an.addRoute(reds)
        an.addRoute(blues)
        Dim after As New List(Of Integer)
        answer(Of frmDeleteInactiveData)(Sub(frm)
                                             ctl(Of TrackBar)(frm, "tbOrphans").Value = 10
                                             click(frm, "tbOrphans_Scroll")
                                             ctl(Of Button)(frm, "cmdDeleteOrphans").PerformClick()
                                             after.AddRange({reds.records, reds.localRecords, blues.records, blues.localRecords})
                                             ctl(Of Button)(frm, "cmdUndo").PerformClick()
                                             ctl(Of Button)(frm, "cmdCancel").PerformClick()
                                         End Sub)
        click(an, "mnuSettingsInactiveData_Click")
        ' Each route loses its fragment, and its shown records follow.
        Assert.Equal({295, 295, 145, 145}, after)
        ' Undo brings back both routes.
        Assert.Equal(300, reds.records)
        Assert.Equal(150, blues.records)
        Assert.Equal(150, blues.localRecords)
    End Sub

    <Fact>
    Public Sub TimeZoneShiftsTheTimesShown()
        Dim an = makeRoute()
        answer(Of frmTimeZone)(Sub(frm)
                                   frm.nudHours.Value = -5.5D
                                   frm.cmdOK.PerformClick()
                               End Sub)
        click(an, "mnuSettingsTZ_Click")
        Assert.Equal(-330, CInt(an.timeZoneAdjustment))
        Assert.Equal(start.AddHours(-5.5), correctedDate(an.localBinData(0).dates, an))
        Assert.True(an.changed)
        ' Cancel leaves the shift as it was.
        answer(Of frmTimeZone)(Sub(frm)
                                   frm.nudHours.Value = 2
                                   ctl(Of Button)(frm, "cmdCancel").PerformClick()
                               End Sub)
        click(an, "mnuSettingsTZ_Click")
        Assert.Equal(-330, CInt(an.timeZoneAdjustment))
    End Sub

    <Fact>
    Public Sub TrackUtilityCutsTheLapsAtTheStartLine()
        frmMain.setEdition(publics.programType.track, False)
        Try
            ' Three laps of an oval, 60 records a lap; the start line goes across record 5.
            Dim an As New frmAnalyse(Nothing)
            opened.Add(an)
            ReDim an.binData(180)
            For i As Integer = 0 To 179
                Dim a As Double = i / 60.0 * 2 * Math.PI
                initialiseBinDataRecord(an.binData(i))
                an.binData(i).dates = start.AddSeconds(i)
                an.binData(i).latitude = 46.0 + 0.001 * Math.Sin(a)
                an.binData(i).longditude = 7.0 + 0.0014 * Math.Cos(a)
                an.binData(i).altitude = 500
                an.binData(i).velocity = 40
                an.binData(i).fix = 1
            Next
            an.records = 180
            an.trimStartIdx = 0
            an.trimEndIdx = an.records
            an.addRoute(an)
            an.Show()
            Application.DoEvents()
            click(an, "mnuViewTrack_Click")
            Dim trk = Application.OpenForms.OfType(Of frmTrack).Single()
            ctl(Of TrackBar)(trk, "tbDate").Value = 5
            click(trk, "tbDate_Scroll")
            ' The map draws the start line, which gives its ends to the extraction.
            an.Refresh()
            Application.DoEvents()
            click(trk, "cmdExtract_Click")
            Dim segments = CType(GetType(frmTrack).GetField("segments", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(trk), Collection)
            ' Crossings at records 5, 65 and 125 close two laps.
            Assert.Equal(2, segments.Count)
            For Each seg As frmAnalyse In segments
                opened.Add(seg)
                Assert.InRange(seg.localRecords, 59, 62)
            Next
            Assert.InRange(CType(segments(2), frmAnalyse).duration.TotalSeconds, 59, 62)
            Dim base = CType(segments(1), frmAnalyse)
            ' The first lap closes at the crossing, within the second after its last record;
            ' the next lap goes on from the record after that crossing.
            Dim lastRec As Date = base.binData(base.records - 2).dates
            Assert.InRange(base.binData(base.records - 1).dates, lastRec, lastRec.AddSeconds(1))
            Assert.Equal(lastRec.AddSeconds(1), CType(segments(2), frmAnalyse).binData(1).dates)
            Assert.True(base.Visible)
            Assert.Equal(2, base.routeCollection.Count)
            ' The analyser that shows both laps totals them.
            Assert.InRange(base.duration.TotalSeconds, 118, 124)
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' The segments' quick statistics are left unsaved.
                If TypeOf f Is frmDataView Then GetType(frmDataView).GetField("changed", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, False)
                If TypeOf f Is frmTrack OrElse TypeOf f Is frmDataView Then f.Close()
            Next
        Finally
            frmMain.setEdition(publics.programType.ski, False)
        End Try
    End Sub

    <Fact>
    Public Sub AnimationRunsAlongTheRouteAndSavesAPoi()
        Dim an = makeRoute()
        an.Show()
        click(an, "mnuViewAnimation_Click")
        Dim anim = Application.OpenForms.OfType(Of frmAnimation).Single()
        ctl(Of Button)(anim, "cmdRun").PerformClick()
        ' It runs until the marker has moved (or a minute, for a machine that is very slow).
        waitFor(Function() an.mapLocation > 0, 60)
        ctl(Of Button)(anim, "cmdRun").PerformClick()
        ' The marker has moved along the route.
        Assert.True(an.mapLocation > 0)
        Assert.Equal(an.mapLocation.ToString, ctl(Of Label)(anim, "lblRec").Text)
        ' A point of interest named at record 50 goes into the route's data.
        ctl(Of TrackBar)(anim, "tbDate").Value = 50
        click(anim, "tbDate_Scroll")
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If f.Visible AndAlso f.Modal Then
                                        tm.Stop()
                                        Dim boxes = f.Controls.OfType(Of TextBox)().ToList()
                                        boxes(0).Text = "Top station"
                                        f.AcceptButton.PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
        ctl(Of Button)(anim, "cmdPOI").PerformClick()
        Assert.Equal("Top station", an.binData(50).poi)
        Assert.True(an.changed)
        anim.Close()
        Assert.Equal(-1, an.mapLocation)
    End Sub

    ''' <summary>
    ''' A challenge switch at the start offers the teams' table in the animation: one row a displayed
    ''' route, named from animation.txt, filled as the animation runs, uploaded under the mode's name.
    ''' </summary>
    <Theory>
    <InlineData("/Challenge", "distance.txt")>
    <InlineData("/SWC", "swc_distance.txt")>
    Public Sub ChallengeShowsTheTeamsDistancesAndUploadsThem(ByVal switch As String, ByVal uploaded As String)
        Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "ski-log data files")
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllLines(IO.Path.Combine(folder, "animation.txt"), {"2", "1001,Équipe Zürich Ålesund", "1002,Blues"})
        Assert.Equal(publics.programType.track, frmMain.editionFromArgs({"/Track", switch}))
        frmMain.setEdition(publics.programType.track, False)
        Try
            Assert.Equal(switch = "/SWC", sf.skiTheWorldChallenge)
            Assert.Equal(switch = "/Challenge", sf.challange)
            Dim reds = makeRoute(), blues = makeRoute(150, 4)
            reds.IDserial = 1001 : blues.IDserial = 1002
            Dim an As New frmAnalyse(Nothing)
            opened.Add(an)
            an.addRoute(reds)
            an.addRoute(blues)
            an.Show()
            click(an, "mnuViewAnimation_Click")
            Dim anim = Application.OpenForms.OfType(Of frmAnimation).Single()
            Assert.True(ctl(Of Button)(anim, "cmdShowDistance").Visible)
            ctl(Of Button)(anim, "cmdShowDistance").PerformClick()
            Dim table = Application.OpenForms.OfType(Of frmAnimationDistance).Single()
            Dim rows = ctl(Of DataGridView)(table, "dgvStats").Rows
            Assert.Equal({"Équipe Zürich Ålesund", "Blues"}, rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("team").Value)))
            Assert.Equal(switch = "/SWC", rows(0).Cells("vertical").Visible)
            ' The fastest run: 90 records a step, to record 299 (the end of the longer route).
            modFTP.websiteAvailable = True
            ctl(Of TrackBar)(anim, "tbSpeed").Value = 5
            click(anim, "tbSpeed_Scroll")
            ctl(Of Button)(anim, "cmdRun").PerformClick()
            waitFor(Function() ctl(Of Button)(anim, "cmdRun").Text = "Run Animation", 60)
            Assert.Equal(reds.localBinData(299).distanceSoFar * 1.852, CDbl(rows(0).Cells("distance").Value), 3)
            Assert.Equal(CDbl(reds.localBinData(299).skiedVerticalSoFar), CDbl(rows(0).Cells("vertical").Value), 3)
            ' The shorter route stays at its last record reached, record 90.
            Assert.Equal(blues.localBinData(90).distanceSoFar * 1.852, CDbl(rows(1).Cells("distance").Value), 3)
            Assert.True(CSng(rows(0).Cells("distance").Value) > CSng(rows(1).Cells("distance").Value))
            ctl(Of Button)(table, "cmdUpload").PerformClick()
            ' The upload arrives whole: the team name's UTF-8 bytes take no room from the end.
            Dim ftp As New Net.WebClient With {.Credentials = New Net.NetworkCredential(internet.ftpUsername, internet.ftpPassword), .Encoding = System.Text.Encoding.UTF8}
            Dim text As String = ftp.DownloadString(internet.ftpServer2 & uploaded)
            Assert.EndsWith(vbLf, text)
            Dim lines = text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal("2", lines(0))
            Assert.StartsWith("Équipe Zürich Ålesund, ", lines(1))
            Assert.StartsWith("Blues, ", lines(2))
            Assert.Equal(CDbl(rows(1).Cells("vertical").Value), CDbl(lines(2).Split(","c)(2)), 1)
        Finally
            For Each f In Application.OpenForms.OfType(Of frmAnimation).ToList()
                f.Close()
            Next
            sf.challange = False
            sf.skiTheWorldChallenge = False
            frmMain.setEdition(publics.programType.ski, False)
        End Try
    End Sub

    <Fact>
    Public Sub ImportPoisPutsThemOnTheNearestRecord()
        ' A file of the same day with a point of interest at record 120 (the lift).
        Dim source = makeRoute()
        source.binData(120).poi = "Lift hut"
        Dim fn As String = IO.Path.Combine(IO.Path.GetTempPath(), "analyse-poi.gbf")
        writebinFile(fn, source, True)
        Dim an = makeRoute()
        answerFile(fn)
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim forms = Application.OpenForms.Cast(Of Form).ToList()
                                If forms.Any(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible) Then Exit Sub
                                For Each f In forms.OfType(Of frmImportPOI)()
                                    If f.Visible Then
                                        tm.Stop()
                                        ctl(Of Button)(f, "cmdOK").PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
        click(an, "mnuFileImportPOIs_Click")
        tm.Stop()
        Assert.Equal("Lift hut", an.binData(120).poi)
        Assert.Equal(1, an.binData.Count(Function(r) r.poi = "Lift hut"))
        Assert.True(an.changed)
        IO.File.Delete(fn)
    End Sub

    <Fact>
    Public Sub DeletePoisBlanksTheTickedOnes()
        Dim an = makeRoute()
        an.binData(50).poi = "Cafe"
        an.binData(120).poi = "Lift hut"
        an.initialiseBinData(an)
        click(an, "cmsListPOI_Click")
        Dim frm = Application.OpenForms.OfType(Of frmDeletePOIs).Single()
        Dim list = ctl(Of CheckedListBox)(frm, "clbPOIs")
        Assert.Equal({"Cafe", "Lift hut"}, list.Items.Cast(Of String).ToArray())
        list.SelectedIndex = 0
        list.SetItemChecked(0, True)
        ctl(Of Button)(frm, "cmdOK").PerformClick()
        Assert.Equal("", an.binData(50).poi)
        Assert.Equal("Lift hut", an.binData(120).poi)
        Assert.True(an.changed)
    End Sub

    <Fact>
    Public Sub AveragerRegressionAndGforce()
        ' The averager restarts on reset and holds the last five values.
        Dim av As New averagerClass
        Assert.Equal(7.0, av.averager(7, True))
        Assert.Equal(1.0, av.averager(1, True))
        av.averager(2, False) : av.averager(3, False) : av.averager(4, False) : av.averager(5, False)
        Assert.Equal(4.0, av.averager(6, False))

        ' A steady 10% climb: 100 m per record north (in minutes of arc) and 10 m up.
        Dim an As New frmAnalyse(Nothing)
        opened.Add(an)
        an.nudGsamples.Value = 4
        an.localBinData = New pubs.binDataType(20) {}
        an.localRecords = 20
        For i As Integer = 0 To 19
            an.localBinData(i).distanceSoFar = i * 100 / 1853.18
            an.localBinData(i).altitude = 1000 + 10 * i
            an.localBinData(i).dates = start.AddSeconds(i)
            an.localBinData(i).velocity = 3.6F * i                ' 1 m/s more each second
            an.localBinData(i).latitude = 46 + i * 0.0001
            an.localBinData(i).longditude = 7
        Next
        Dim s As slopeInfo
        linearRegression(15, an, s)
        Assert.Equal(0.1, s.a, 6)
        Assert.Equal(10, s.n)
        Assert.Equal(1060.0F, s.b, 2)

        ' 1 m/s² along a straight line north: 0.102 g forwards, nothing sideways, heading 0.
        Dim g As New Gforce(an)
        Assert.Equal(1 / 9.80665, g.calcLongGforce(10, an.localBinData), 4)
        Assert.Equal(0.0F, g.calcLatGforce(10, an.localBinData), 4)
        Assert.Equal(0.0F, g.calcHeading(10, an.localBinData), 2)
        ' Turning right (east) after record 10 gives a positive sideways force.
        For i As Integer = 11 To 19
            an.localBinData(i).latitude = an.localBinData(10).latitude
            an.localBinData(i).longditude = 7 + (i - 10) * 0.0001
        Next
        Assert.True(g.calcLatGforce(10, an.localBinData) > 0)
    End Sub
End Class

Imports ValreRa

''' <summary>Two trips written by the program's own writer, and the main form the menus start from.</summary>
Public Class StatsFixture
    Implements IDisposable

    Friend ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "valrera-stats-test")
    Friend ReadOnly tripA As String
    Friend ReadOnly tripB As String
    Friend ReadOnly main As frmMain

    Public Sub New()
        sf.consoleDebug = True
        If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        IO.Directory.CreateDirectory(dir)
        frmMain.setEdition(publics.programType.ski, False)
        tripA = makeTrip(IO.Path.Combine(dir, "a.gbf"), 300)
        tripB = makeTrip(IO.Path.Combine(dir, "b.gbf"), 150)
        ' The start offers activation; Cancel it as a user would.
        Dim t = StatsTests.whenShown(Function()
                                         Dim f = Application.OpenForms.OfType(Of frmActivation).FirstOrDefault()
                                         If f Is Nothing OrElse Not f.Visible Then Return False
                                         f.DialogResult = DialogResult.Cancel
                                         Return True
                                     End Function)
        main = New frmMain()
        main.Show()
        t.Stop()
    End Sub

    ''' <summary>
    ''' A ski trip of n records, 2 s apart: a third down (2 m drop a record at 40 km/h), a third up a
    ''' lift (2 m climb, 20 km/h), a third down; filled as the imports fill an analyser and written
    ''' by writebinFile.
    ''' </summary>
    Private Shared Function makeTrip(ByVal fn As String, ByVal n As Integer) As String
        Dim an As New frmAnalyse(Nothing)
        Dim t As New Date(2026, 1, 10, 9, 0, 0, DateTimeKind.Utc)
        Dim lat As Double = 46.0, alt As Single = 2000
        ReDim an.binData(n)
        For i As Integer = 0 To n - 1
            Dim up As Boolean = i >= n \ 3 And i < 2 * n \ 3
            initialiseBinDataRecord(an.binData(i))
            an.binData(i).dates = t.AddSeconds(2 * i)
            an.binData(i).latitude = lat
            an.binData(i).longditude = 7.0
            an.binData(i).altitude = alt
            an.binData(i).velocity = If(up, 20, 40)
            an.binData(i).fix = 1
            lat += If(up, 0.0001, 0.0002)
            alt += If(up, 2, -2)
        Next
        an.records = n
        an.trimStartIdx = 0
        an.trimEndIdx = an.records
        an.addRoute(an)
        writebinFile(fn, an, True)
        StatsTests.release(an)
        Return fn
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        main.Close()
    End Sub
End Class

''' <summary>Quick statistics (frmDataView) and printing of the analyser and the statistics.</summary>
Public Class StatsTests
    Implements IClassFixture(Of StatsFixture)

    Private Const NP As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public
    Private ReadOnly fx As StatsFixture

    Public Sub New(ByVal fixture As StatsFixture)
        sf.consoleDebug = True
        frmMain.setEdition(publics.programType.ski, False)
        fx = fixture
        ' Each test starts with no recent statistics file (Quick Statistics would open it) and
        ' the default columns.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(publics.regKeyPath & "\MruListProfiles", False)
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(publics.regKeyPath)
            key.DeleteValue("statsOptions", False)
        End Using
    End Sub

#Region "Helpers"
    ''' <summary>Calls act on every tick until it returns True (a modal dialog answered).</summary>
    Friend Shared Function whenShown(ByVal act As Func(Of Boolean)) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If act() Then t.Stop()
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Types a name into the next file dialog (Mono's own form) and presses Open/Save.</summary>
    Private Shared Function answerFile(ByVal name As String) As Timer
        Return whenShown(Function()
                             For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                 If f.GetType().Name = "DialogForm" AndAlso f.Visible Then
                                     Dim dlg = f.GetType().GetField("owner", NP).GetValue(f)
                                     CType(GetType(FileDialog).GetField("fileNameComboBox", NP).GetValue(dlg), ComboBox).Text = name
                                     CType(GetType(FileDialog).GetField("openSaveButton", NP).GetValue(dlg), Button).PerformClick()
                                     Return True
                                 End If
                             Next
                             Return False
                         End Function)
    End Function

    ''' <summary>Answers the next visible form that fits with the given result and notes its text.</summary>
    Private Shared Function answerForm(ByVal fits As Func(Of Form, Boolean), ByVal result As DialogResult, ByVal seen As List(Of String)) As Timer
        Return whenShown(Function()
                             For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                 If f.Visible AndAlso fits(f) Then
                                     Dim text = f.GetType().GetField("msgbox_text", NP)
                                     seen.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                                     f.DialogResult = result
                                     Return True
                                 End If
                             Next
                             Return False
                         End Function)
    End Function

    Private Shared Function isMessage(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    ''' <summary>Closes an analyser without questions and takes it out of the program's list.</summary>
    Friend Shared Sub release(ByVal an As frmAnalyse)
        an.changed = False
        an.Close()
        If sf.globalAnalyseCollection.Contains(an.MyID) Then sf.globalAnalyseCollection.Remove(an.MyID)
        an.Dispose()
    End Sub

    ''' <summary>An analyser holding a trip, read as the program reads it, for its figures.</summary>
    Private Shared Function figures(ByVal fn As String) As frmAnalyse
        Dim an As New frmAnalyse(Nothing)
        Assert.True(readBinFile(fn, an))
        Return an
    End Function

    Private Shared Function field(Of T)(ByVal o As Object, ByVal name As String) As T
        Return CType(o.GetType().GetField(name, NP).GetValue(o), T)
    End Function

    Private Shared Sub click(ByVal frm As Form, ByVal item As String)
        field(Of ToolStripItem)(frm, "_" & item).PerformClick()
    End Sub

    Private Shared Sub invoke(ByVal frm As Form, ByVal handler As String, ByVal e As EventArgs)
        frm.GetType().GetMethod(handler, NP).Invoke(frm, {Nothing, e})
    End Sub

    ''' <summary>File > Quick Statistics on the main form, as the menu opens it.</summary>
    Private Function openQuickStats() As frmDataView
        click(fx.main, "mnuFileQuickStats")
        Application.DoEvents()
        Return sf.quickStats
    End Function

    ''' <summary>Add New Data with both trips picked in the file dialog.</summary>
    Private Sub addTrips(ByVal dv As frmDataView)
        publics.setPath(fx.tripA)
        Dim t = answerFile("""a.gbf"" ""b.gbf""")
        click(dv, "mnuFileAdd")
        t.Stop()
    End Sub

    Private Shared Function grid(ByVal dv As frmDataView) As DataGridView
        Return field(Of DataGridView)(dv, "_dgvStats")
    End Function

    Private Shared Function rowValues(ByVal dv As frmDataView) As List(Of String)
        Return grid(dv).Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))).ToList()
    End Function

    Private Shared Function cell(ByVal dv As frmDataView, ByVal row As Integer, ByVal col As String) As Object
        Return grid(dv).Rows(row).Cells(col).Value
    End Function

    Private Sub saveAs(ByVal dv As frmDataView, ByVal fn As String)
        Dim t = answerFile(fn)
        click(dv, "mnuFileSaveAs")
        t.Stop()
        ' Failing here, before anything asks whether to save, keeps a fault from leaving a dialog open.
        Assert.True(IO.File.Exists(fn) AndAlso Not field(Of Boolean)(dv, "changed"), "not saved")
    End Sub

    Private Shared Sub closeAll(ByVal dv As frmDataView)
        If dv IsNot Nothing AndAlso Not dv.IsDisposed Then
            ' Nothing to ask about: the test has saved what it means to keep.
            dv.GetType().GetField("changed", NP).SetValue(dv, False)
            dv.Close()
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>The folder cups-pdf writes to: PDF in the home that /etc/passwd gives the user.</summary>
    Private Shared Function pdfFolder() As String
        For Each line In IO.File.ReadAllLines("/etc/passwd")
            Dim p = line.Split(":"c)
            If p.Length > 5 AndAlso p(0) = Environment.UserName Then Return IO.Path.Combine(p(5), "PDF")
        Next
        Return IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
    End Function

    ''' <summary>
    ''' Waits for a whole PDF (its %%EOF written) newer than since and returns the share of dark
    ''' pixels on its first page.
    ''' </summary>
    Private Shared Function printedInk(ByVal since As Date) As Double
        Dim pdf As IO.FileInfo = Nothing
        Dim deadline = Now.AddMinutes(2)
        While (pdf Is Nothing OrElse Not IO.File.ReadAllText(pdf.FullName).TrimEnd().EndsWith("%%EOF")) AndAlso Now < deadline
            Threading.Thread.Sleep(300)
            If IO.Directory.Exists(pdfFolder()) Then
                pdf = New IO.DirectoryInfo(pdfFolder()).GetFiles("*.pdf").Where(Function(f) f.LastWriteTime >= since AndAlso f.Length > 0).OrderBy(Function(f) f.LastWriteTime).LastOrDefault()
            End If
        End While
        Assert.True(pdf IsNot Nothing, "no PDF printed")
        Dim png = IO.Path.Combine(IO.Path.GetTempPath(), "valrera-stats-page")
        Using p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftoppm", String.Format("-r 30 -f 1 -l 1 -singlefile -png ""{0}"" ""{1}""", pdf.FullName, png)) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Dim dark As Integer = 0
        Using bm As New Bitmap(png & ".png")
            For y = 0 To bm.Height - 1
                For x = 0 To bm.Width - 1
                    If bm.GetPixel(x, y).GetBrightness() < 0.6 Then dark += 1
                Next
            Next
            Return dark / (bm.Width * bm.Height)
        End Using
    End Function

    ''' <summary>File > Trip Analyser on the main form, then the analyser's File > Open of a trip.</summary>
    Private Function openTrip(ByVal fn As String) As frmAnalyse
        click(fx.main, "mnuFileAnalyse")
        Dim an = sf.globalAnalyseCollection.Cast(Of frmAnalyse).Last()
        Application.DoEvents()
        Dim t = answerFile(fn)
        click(an, "mnuFileOpen")
        t.Stop()
        Application.DoEvents()
        Return an
    End Function
#End Region

    <Fact>
    Public Sub AddNewDataShowsEachTripsFiguresAndTotals()
        Dim dv = openQuickStats()
        Try
            addTrips(dv)
            Dim an = figures(fx.tripA)
            ' Two trips, then the average and totals rows.
            Assert.Equal(4, grid(dv).RowCount)
            Assert.Equal({"a.gbf", "b.gbf", "", ""}, Enumerable.Range(0, 4).Select(Function(r) CStr(cell(dv, r, "file"))))
            Assert.Equal(an.totalDistance * 1.1507795, CDbl(cell(dv, 0, "tDist")), 3)
            Assert.Equal(an.vDecending * 3.28084, CDbl(cell(dv, 0, "descent")), 1)
            Assert.Equal(1, CInt(cell(dv, 0, "lifts")))
            Assert.True(CSng(cell(dv, 0, "descent")) > CSng(cell(dv, 1, "descent")))
            Assert.Equal("Totals", cell(dv, 3, "user"))
            Assert.Equal(CSng(cell(dv, 0, "descent")) + CSng(cell(dv, 1, "descent")), CSng(cell(dv, 3, "descent")), 2)
            Assert.Equal("  0:14:56.000", cell(dv, 3, "duration"))
            ' The longest descent is marked pink.
            Assert.Equal(Color.Pink, grid(dv).Rows(0).Cells("descent").Style.BackColor)
            release(an)
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub SaveAsNewAndOpenGiveTheSameTable()
        Dim gsf = IO.Path.Combine(fx.dir, "round.gsf")
        Dim dv = openQuickStats()
        Try
            addTrips(dv)
            Dim before = rowValues(dv)
            ' New asks to save; Yes, then cancelling Save As, keeps the table.
            Dim seen As New List(Of String)
            Dim yes = answerForm(AddressOf isMessage, DialogResult.Yes, seen)
            Dim cancel = answerForm(Function(f) f.GetType().Name = "DialogForm", DialogResult.Cancel, seen)
            click(dv, "mnuFileNew")
            yes.Stop()
            cancel.Stop()
            Assert.Equal(before, rowValues(dv))
            saveAs(dv, gsf)
            click(dv, "mnuFileNew")
            Assert.Equal(0, grid(dv).RowCount)
            Dim t = answerFile(gsf)
            click(dv, "mnuFileOpen")
            t.Stop()
            Assert.Equal(before, rowValues(dv))
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub ExportCsvWritesHeaderAndTripRows()
        Dim csv = IO.Path.Combine(fx.dir, "trips.csv")
        Dim dv = openQuickStats()
        Try
            addTrips(dv)
            saveAs(dv, IO.Path.Combine(fx.dir, "trips.gsf"))
            Dim t = answerFile(csv)
            click(dv, "mnuFileExportCSV")
            t.Stop()
            Dim lines = IO.File.ReadAllLines(csv)
            ' Header and the two trips; the average and totals rows stay out.
            Assert.Equal(3, lines.Length)
            Dim head = lines(0).Split({", "}, StringSplitOptions.None)
            Dim fileCol = Array.IndexOf(head, "File Name")
            Dim descCol = Array.IndexOf(head, "Vertical Descent (ft)")
            Assert.Equal({"a.gbf", "b.gbf"}, lines.Skip(1).Select(Function(l) l.Split({", "}, StringSplitOptions.None)(fileCol)))
            Assert.Equal(CSng(cell(dv, 1, "descent")), CSng(lines(2).Split({", "}, StringSplitOptions.None)(descCol)), 2)
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsColumnMaskShowsChosenColumnsAndIsKept()
        Dim dv = openQuickStats()
        Try
            ' Add Vertical Ascent and Serial Number (tag "&H80000"), drop File name, 2 decimals.
            Dim t = whenShown(Function()
                                  Dim f = Application.OpenForms.OfType(Of frmQuickStatsOptions).FirstOrDefault()
                                  If f Is Nothing OrElse Not f.Visible Then Return False
                                  field(Of CheckBox)(f, "_CheckBox6").Checked = True
                                  field(Of CheckBox)(f, "_CheckBox20").Checked = True
                                  field(Of CheckBox)(f, "_CheckBox2").Checked = False
                                  field(Of NumericUpDown)(f, "_nudDecimals").Value = 2
                                  field(Of Button)(f, "_cmdOK").PerformClick()
                                  Return True
                              End Function)
            click(dv, "mnuSettingsOptions")
            t.Stop()
            ' Default &H4000728F plus &H20 and &H80000, less &H2; decimals - 1 in bits 29 and 30.
            Assert.Equal(&H200872ADUI, publics.getRegKey("statsOptions", 0UI))
            closeAll(dv)
            ' A new window takes the mask from the registry.
            dv = openQuickStats()
            Dim visible = grid(dv).Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.Name)
            Assert.Equal({"user", "resort", "Dates", "ascent", "tDist", "dDist", "sSpeed", "mSpeed", "duration", "serial"}, visible)
            Assert.Equal("N2", grid(dv).Columns("tDist").DefaultCellStyle.Format)
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub RecentFilesReopenTheStatistics()
        Dim gsf = IO.Path.Combine(fx.dir, "recent.gsf")
        Dim dv = openQuickStats()
        Dim expected As List(Of String)
        Try
            addTrips(dv)
            saveAs(dv, gsf)
            expected = rowValues(dv)
            ' The window's own Recent Files (opening puts the file on the main form's list too).
            click(dv, "mnuFileNew")
            Dim recent = field(Of ToolStripMenuItem)(dv, "_mnuFileRecent")
            recent.DropDownItems(0).PerformClick()
            Assert.Equal(expected, rowValues(dv))
        Finally
            closeAll(dv)
        End Try
        ' File > Recent Files on the main form opens Quick Statistics with it.
        Dim item = fx.main.mnuFileRecent.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.ToolTipText.EndsWith(gsf))
        item.PerformClick()
        Try
            Assert.Equal(expected, rowValues(sf.quickStats))
        Finally
            closeAll(sf.quickStats)
        End Try
    End Sub

    <Fact>
    Public Sub DeleteRowAndSortKeepRowsWithTheirTrips()
        Dim dv = openQuickStats()
        Try
            addTrips(dv)
            Dim descent = grid(dv).Columns("descent").Index
            Dim header As New DataGridViewCellMouseEventArgs(descent, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            invoke(dv, "dgvStats_ColumnHeaderMouseClick", header)
            Dim first = {CStr(cell(dv, 0, "file")), CStr(cell(dv, 1, "file"))}
            invoke(dv, "dgvStats_ColumnHeaderMouseClick", header)
            ' A second click sorts the other way; each row keeps its own key.
            Assert.Equal(first.Reverse(), {CStr(cell(dv, 0, "file")), CStr(cell(dv, 1, "file"))})
            Assert.Equal("K0000", cell(dv, Array.IndexOf({CStr(cell(dv, 0, "file")), CStr(cell(dv, 1, "file"))}, "a.gbf"), "index"))
            ' Right-click over trip a's row, then Delete Row.
            Dim rowA = If(CStr(cell(dv, 0, "file")) = "a.gbf", 0, 1)
            invoke(dv, "dgvStats_CellMouseMove", New DataGridViewCellMouseEventArgs(0, rowA, 0, 0, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0)))
            Dim bDescent = CSng(cell(dv, 1 - rowA, "descent"))
            click(dv, "cmsDeleteRow")
            Assert.Equal(3, grid(dv).RowCount)
            Assert.Equal("b.gbf", cell(dv, 0, "file"))
            Assert.Equal(bDescent, CSng(cell(dv, 2, "descent")))
            ' What is saved is what is left.
            Dim gsf = IO.Path.Combine(fx.dir, "deleted.gsf")
            saveAs(dv, gsf)
            click(dv, "mnuFileNew")
            dv.openFile(gsf)
            Assert.Equal({"b.gbf", "", ""}, Enumerable.Range(0, grid(dv).RowCount).Select(Function(r) CStr(cell(dv, r, "file"))))
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub SettingsRewriteTheTable()
        Dim dv = openQuickStats()
        Try
            addTrips(dv)
            Dim miles = CSng(cell(dv, 0, "tDist"))
            click(dv, "mnuSettingsKm")
            Assert.Equal("Total Distance (Km)", grid(dv).Columns("tDist").HeaderText)
            Assert.Equal(miles / 1.1507795 * 1.852, CSng(cell(dv, 0, "tDist")), 3)
            ' Duration becomes down + up + flat time.
            Dim an = figures(fx.tripA)
            Dim sum = an.downTime + an.upTime + an.flatTime
            release(an)
            click(dv, "mnuSettingsDurationToAccumulativeTime")
            Assert.Equal(sum, TimeSpan.ParseExact(CStr(cell(dv, 0, "duration")).Trim(), "h\:mm\:ss\.fff", Nothing))
            ' Show Totals off drops the average and totals rows.
            click(dv, "mnuSettingsTotals")
            Assert.Equal(2, grid(dv).RowCount)
            ' Reset Columns puts a moved column back.
            grid(dv).Columns("file").DisplayIndex = 10
            click(dv, "mnuSettingsResetColumns")
            Assert.Equal(1, grid(dv).Columns("file").DisplayIndex)
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub InterpolationReloadsEveryTripFromItsFile()
        Dim dv = openQuickStats()
        Dim seen As New List(Of String)
        Try
            addTrips(dv)
            Dim t = answerForm(AddressOf isMessage, DialogResult.OK, seen)
            click(dv, "mnuSettingsInterpolation")
            t.Stop()
            Assert.Single(seen)
            Assert.Equal(2, seen(0).Split({"Success"}, StringSplitOptions.None).Length - 1)
            Assert.DoesNotContain("failed", seen(0))
            Assert.Equal(4, grid(dv).RowCount)
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub AnalyserSaveToQuickStatisticsAddsTheTrip()
        Dim gsf = IO.Path.Combine(fx.dir, "fromanalyser.gsf")
        Dim dv = openQuickStats()
        publics.setPath(fx.tripA)
        Dim t = answerFile("a.gbf")
        click(dv, "mnuFileAdd")
        t.Stop()
        saveAs(dv, gsf)
        closeAll(dv)
        ' With Quick Statistics closed, the analyser adds its trip to the latest statistics file.
        Dim an = openTrip(fx.tripB)
        Try
            t = answerFile(gsf)
            click(an, "mnuFileSaveQS")
            t.Stop()
        Finally
            release(an)
        End Try
        dv = openQuickStats()
        Try
            Assert.Equal({"a.gbf", "b.gbf"}, Enumerable.Range(0, 2).Select(Function(r) CStr(cell(dv, r, "file"))))
        Finally
            closeAll(dv)
        End Try
    End Sub

    <Fact>
    Public Sub PrintingTheAnalyserMakesAPdfPage()
        Dim an = openTrip(fx.tripA)
        Dim seen As New List(Of String)
        Try
            ' Page Setup and Print Preview open (and are closed unprinted).
            Dim t = answerForm(Function(f) f.GetType().Name = "DialogForm", DialogResult.Cancel, seen)
            click(an, "mnuFilePageSetup")
            t.Stop()
            ' The preview shows the page: its control fills the window.
            Dim preview As Size
            t = answerForm(Function(f)
                               If TypeOf f IsNot frmPrintPreview Then Return False
                               preview = f.Controls.OfType(Of PrintPreviewControl)().Single().Size
                               Return True
                           End Function, DialogResult.Cancel, seen)
            click(an, "mnuFilePrintPreview")
            t.Stop()
            Assert.Equal(2, seen.Count)
            Assert.True(preview.Width > 200 AndAlso preview.Height > 200, preview.ToString)
            Dim since = Now.AddSeconds(-1)
            click(an, "mnuFilePrint")
            ' The frame, the route and the two graphs.
            Assert.InRange(printedInk(since), 0.01, 0.5)
        Finally
            release(an)
        End Try
    End Sub

    <Fact>
    Public Sub PrintingQuickStatisticsMakesAPdfPage()
        Dim dv = openQuickStats()
        Dim seen As New List(Of String)
        Try
            addTrips(dv)
            Dim t = answerForm(Function(f) TypeOf f Is PrintPreviewDialog, DialogResult.Cancel, seen)
            click(dv, "mnuFilePreview")
            t.Stop()
            Assert.Single(seen)
            Dim since = Now.AddSeconds(-1)
            click(dv, "mnuFilePrint")
            ' The grid's lines and figures.
            Assert.InRange(printedInk(since), 0.005, 0.5)
        Finally
            closeAll(dv)
        End Try
    End Sub
End Class

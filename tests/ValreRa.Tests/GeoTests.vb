Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports ValreRa

''' <summary>
''' The GeoTagger (frmGErender and its dialogs, EXIFgps_info, EXIFmodGeotag, frmDuplicateImages) and
''' HedCam (frmHedCam, modHedCam, frmHedCamSync, frmHedCamExport). The route is a .gbf written by the
''' program's own writer; the pictures are JPEGs made here, one given EXIF tags by exiftool; the
''' video comes from ffmpeg's test source.
''' </summary>
Public Class GeoTests
    Implements IDisposable

    ' 61 records, one every 10 s from 10:00:00, going north-east and climbing a metre a record.
    Private Shared ReadOnly routeStart As New Date(2024, 3, 5, 10, 0, 0)
    Private ReadOnly dir As String

    Public Sub New()
        sf.consoleDebug = True
        frmMain.setEdition(publics.programType.ski, False)
        dir = Path.Combine(Path.GetTempPath(), "valrera-geo-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(dir, True)
        Catch
        End Try
    End Sub

#Region "Helpers"
    Private Function makeRoute(Optional ByVal stepSeconds As Integer = 10) As String
        Dim fn As String = Path.Combine(dir, "route.gbf")
        Dim an As New frmAnalyse(Nothing)
        pSubs.initialiseBinData(an)
        an.resort = "" : an.backDropFileName = "" : an.IDname = "" : an.MyID = "route"
        ReDim an.binData(60)
        For i As Integer = 0 To 60
            pSubs.initialiseBinDataRecord(an.binData(i))
            an.binData(i).dates = routeStart.AddSeconds(stepSeconds * i)
            an.binData(i).latitude = 51.5 + i * 0.001
            an.binData(i).longditude = -0.1 + i * 0.001
            an.binData(i).altitude = 100 + i
            an.binData(i).velocity = 20 + i
            an.binData(i).fix = 1
        Next
        an.records = 61
        an.trimEndIdx = 60
        an.displayed = True
        an.routeCollection.Add(an, an.MyID)
        pSubs.writebinFile(fn, an)
        an.Dispose()
        Return fn
    End Function

    Private Function makeJpeg(ByVal name As String, ByVal colour As Color) As String
        Dim fn As String = Path.Combine(dir, name)
        Using bm As New Bitmap(320, 240)
            Using g As Graphics = Graphics.FromImage(bm)
                g.Clear(colour)
                g.FillEllipse(Brushes.White, 100, 60, 120, 120)
            End Using
            bm.Save(fn, Imaging.ImageFormat.Jpeg)
        End Using
        Return fn
    End Function

    Private Shared Function exiftool(ByVal args As String) As String
        Dim psi As New ProcessStartInfo("exiftool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            Dim o As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return o
        End Using
    End Function

    Private Shared Function callPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If args.Length = 0 Then args = New Object() {Nothing, EventArgs.Empty}
        Return m.Invoke(target, args)
    End Function

    Private Shared Function field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        Do While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If f IsNot Nothing Then Return f.GetValue(target)
            t = t.BaseType
        Loop
        Throw New MissingFieldException(name)
    End Function

    Private Shared Function allControls(ByVal c As Control) As IEnumerable(Of Control)
        Dim l As New List(Of Control)
        For Each ch As Control In c.Controls
            l.Add(ch)
            l.AddRange(allControls(ch))
        Next
        Return l
    End Function

    ''' <summary>
    ''' Runs act while a timer answers the modal dialogs it opens, in order: each answer is tried on
    ''' the visible modal forms until it returns True. Fails if any answer went unused.
    ''' </summary>
    Private Shared Sub withDialogs(ByVal act As Action, ParamArray answers() As Func(Of Form, Boolean))
        Dim nextAnswer As Integer = 0
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               If nextAnswer >= answers.Length Then Return
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Visible AndAlso f.Modal AndAlso answers(nextAnswer)(f) Then
                                       nextAnswer += 1
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Assert.Equal(answers.Length, nextAnswer)
    End Sub

    ''' <summary>Answers Mono's open/save file dialog with a full path.</summary>
    Private Shared Function fileDialog(ByVal fn As String) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   Dim combo = allControls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   Dim ok = allControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save")
                   If combo Is Nothing OrElse ok Is Nothing Then Return False
                   combo.Text = fn
                   ok.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Answers a dialog of type T: does what set says on it, then ends it.</summary>
    Private Shared Function dialogOf(Of T As Form)(ByVal answer As Action(Of T)) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   If TypeOf f IsNot T Then Return False
                   ' Later, so that a dialog the answer opens is answered by the next tick.
                   f.BeginInvoke(Sub() answer(DirectCast(f, T)))
                   Return True
               End Function
    End Function

    ''' <summary>Answers a message box (Mono's MessageBoxForm) with its first button.</summary>
    Private Shared Function messageBox(Optional ByVal button As String = "") As Func(Of Form, Boolean)
        Return Function(f As Form)
                   If f.GetType().Name <> "MessageBoxForm" Then Return False
                   Dim b = allControls(f).OfType(Of Button).FirstOrDefault(Function(x) button = "" OrElse x.Text.Replace("&", "") = button)
                   If b Is Nothing Then Return False
                   b.PerformClick()
                   Return True
               End Function
    End Function
#End Region

#Region "GeoTagger"
    <Fact>
    Public Sub ProbeHed()
        Dim route As String = makeRoute(1)
        Dim video As String = Path.Combine(dir, "x.mp4")
        Dim psi As New ProcessStartInfo("ffmpeg", "-v error -f lavfi -i testsrc=duration=4:size=320x240:rate=25 """ & video & """") With {.UseShellExecute = False}
        Process.Start(psi).WaitForExit()
        Dim ff As String = Path.Combine(Application.StartupPath, "ffmpeg.exe")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(frmHedCam).Assembly.Location), "ffmpeg.exe"), ff, True)
        Dim frm As New frmHedCam()
        frm.Show()
        withDialogs(Sub() callPrivate(frm, "mnuFileOpenRoute_Click"), fileDialog(route))
        withDialogs(Sub() callPrivate(frm, "mnuFileOpenVideo_Click"), fileDialog(video))
        Dim player As AxWMPLib.AxWindowsMediaPlayer = field(frm, "_AWMPlayer")
        Dim sw = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < 1500
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Console.WriteLine("pos " & player.Ctlcontrols.currentPosition & " record " & CInt(field(frm, "record")))
        Dim speedo = field(frm, "speedo")
        Console.WriteLine("speedNow " & CSng(field(speedo, "speedNow")) & " change " & CSng(field(speedo, "speedChange")) & " upd " & CInt(field(speedo, "speedUpdates")))
        player.Ctlcontrols.pause()
        withDialogs(Sub() callPrivate(frm, "mnuSyncroniseSync_Click"), dialogOf(Of frmHedCamSync)(Sub(d)
                                                                                                      d.record = 10
                                                                                                      DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                                                                  End Sub))
        Console.WriteLine("after sync record " & CInt(field(frm, "record")) & " enabled " & frm.Enabled)
        Dim outFile As String = Path.Combine(dir, "out.mp4")
        withDialogs(Sub() callPrivate(frm, "mnuFileExport_Click"),
                    dialogOf(Of frmHedCamExport)(Sub(d) callPrivate(d, "mnuOptionsSelectSize_Click")),
                    dialogOf(Of frmHedCamExportInsertSize)(Sub(d)
                                                               DirectCast(field(d, "_tbSize"), TrackBar).Value = 60
                                                               callPrivate(d, "tbSize_Scroll")
                                                               DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                           End Sub),
                    dialogOf(Of frmHedCamExport)(Sub(d)
                                                     Console.WriteLine("insert " & CInt(field(d, "insertWid")) & "x" & CInt(field(d, "insertHeight")))
                                                     callPrivate(d, "mnuFileExport_Click")
                                                 End Sub),
                    fileDialog(outFile), messageBox())
        Dim probe As New ProcessStartInfo("ffprobe", "-v error -show_entries format=duration -of csv=p=0 """ & outFile & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(probe)
            Console.WriteLine("duration " & p.StandardOutput.ReadToEnd())
        End Using
        frm.Close()
        File.Delete(ff)
    End Sub

    <Fact>
    Public Sub Probe()
        Console.WriteLine("StartupPath=" & Application.StartupPath & " culture=" & Globalization.CultureInfo.CurrentCulture.Name)
        Dim route As String = makeRoute()
        Dim pic1 As String = makeJpeg("exif.jpg", Color.Blue)
        exiftool("-overwrite_original -Make=TestCam -Model=T1 ""-DateTimeOriginal=2024:03:05 10:05:03"" """ & pic1 & """")
        Dim pic2 As String = makeJpeg("plain.jpg", Color.Red)
        File.SetLastWriteTime(pic2, routeStart.AddMinutes(7))

        Dim frm As New frmGErender()
        sf.GErender = frm
        frm.Show()
        Console.WriteLine("shown")
        withDialogs(Sub() callPrivate(frm, "mnuImportRoute_Click"), fileDialog(route))
        Console.WriteLine("route")
        withDialogs(Sub() callPrivate(frm, "cmdAddPictures_Click"), fileDialog(pic1))
        withDialogs(Sub() callPrivate(frm, "cmdAddPictures_Click"), fileDialog(pic2))
        Dim dgv As DataGridView = field(frm, "_dgvPictures")
        Console.WriteLine("rows=" & dgv.RowCount)
        Dim picInfo As Collection = field(frm, "picInfo")
        For Each p As EXIFgps_info In picInfo
            Console.WriteLine(String.Join("|", p.params.Select(Function(x) x.info)))
        Next
        Dim an As frmAnalyse = field(frm, "_m_analyse")
        Console.WriteLine("records=" & an.localRecords)
        callPrivate(frm, "cmdGeocode_Click")
        For Each p As EXIFgps_info In picInfo
            Console.WriteLine(String.Join("|", p.params.Select(Function(x) x.info)))
        Next
        Dim kmz As String = Path.Combine(dir, "out.kmz")
        Dim sfd As SaveFileDialog = field(frm, "_sfd")
        Console.WriteLine("sfd " & (sfd IsNot Nothing))
        withDialogs(Sub() callPrivate(frm, "mnuExportGEfile_Click"), fileDialog(kmz))
        Console.WriteLine("kmz exists " & File.Exists(kmz))
        If File.Exists(kmz) Then
            Using z As New ZipArchive(File.OpenRead(kmz))
                For Each en In z.Entries
                    Console.WriteLine("entry " & en.FullName)
                Next
            End Using
        End If
        withDialogs(Sub() callPrivate(frm, "tsGEsaveToPicture_Click"))
        Console.WriteLine(exiftool("-n -GPSLatitude -GPSLongitude -GPSAltitude -ImageDescription """ & pic1 & """ """ & pic2 & """"))
        Console.WriteLine(String.Join(",", Directory.GetFiles(dir)))
        ' time adjust
        withDialogs(Sub() callPrivate(frm, "mnuSettingsSetCamTime_Click"), dialogOf(Of frmGEtimeAdjust)(Sub(d)
                                                                                                          DirectCast(field(d, "_nudSeconds"), NumericUpDown).Value = 20
                                                                                                          DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                                                                      End Sub))
        Console.WriteLine("cam " & CInt(field(frm, "camAdjustSeconds")) & " enabled " & frm.Enabled)
        callPrivate(frm, "cmdGeocode_Click")
        For Each p As EXIFgps_info In picInfo
            Console.WriteLine(String.Join("|", p.params.Select(Function(x) x.info)))
        Next
        ' title
        Dim cms As ContextMenuStrip = field(frm, "_cmsDGVPicture")
        field(frm, "rovingRow")
        frm.GetType().GetField("rovingRow", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, CShort(1))
        withDialogs(Sub() callPrivate(frm, "cmsDGVsetImageTitle_Click"), dialogOf(Of frmSetImageTitle)(Sub(d)
                                                                                                          d.txtImageTitle.Text = "Red ball"
                                                                                                          DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                                                                      End Sub))
        Console.WriteLine("title " & DirectCast(picInfo(2), EXIFgps_info).params(16).info & " enabled " & frm.Enabled)
        Dim cbb As ComboBox = field(frm, "_cbbIcons")
        cbb.SelectedIndex = 17
        callPrivate(frm, "dgvPictures_Click", CShort(3), CShort(1))
        callPrivate(frm, "tsGEsaveToPicture_Click")
        Console.WriteLine(exiftool("-n -GPSLatitude -GPSLongitude -GPSAltitude -ImageDescription -XMP:all """ & pic1 & """ """ & pic2 & """"))
        withDialogs(Sub() callPrivate(frm, "tsGEpictureExport_Click"), dialogOf(Of frmGEshow)(Sub(d) DirectCast(field(d, "_cmdOK"), Button).PerformClick()))
        Console.WriteLine("temp kmz " & File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "GEroute.kmz")))
        modFTP.websiteAvailable = True
        withDialogs(Sub() callPrivate(frm, "mnuExportGEserver_Click"), dialogOf(Of frmSaveFileName)(Sub(d)
                                                                                                       d.txtFileName.Text = "geotest"
                                                                                                       DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                                                                   End Sub), messageBox())
        Console.WriteLine("ftp " & File.Exists("/srv/ftp/valrera/geotest.kmz"))
        dgv.Rows(0).Cells("SelectItem").Value = 1
        callPrivate(frm, "cmdClear_Click")
        callPrivate(frm, "tsGEsaveToPicture_Click")
        Console.WriteLine(exiftool("-n -GPSLatitude -GPSLongitude -GPSAltitude -ImageDescription -XMP:all """ & pic1 & """ """ & pic2 & """"))
        frm.Close()
    End Sub
#End Region

End Class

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
        ' The open dialogs start in the last folder used (Mono's complains at one gone since).
        publics.setPath(Path.Combine(dir, "route.gbf"))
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

    ''' <summary>
    ''' Answers Mono's open/save file dialog with a full path, on the third tick it is seen: closed
    ''' sooner, the dialog's folder reader may still be running and fail on the gone window.
    ''' </summary>
    Private Shared Function fileDialog(ByVal fn As String) As Func(Of Form, Boolean)
        Dim seen As Integer = 0
        Return Function(f As Form)
                   seen += 1
                   If seen < 3 Then Return False
                   Dim combo = allControls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   Dim ok = allControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save")
                   If combo Is Nothing OrElse ok Is Nothing Then Return False
                   combo.Text = fn
                   ' Later, so that a question the dialog then asks is answered by the next tick.
                   f.BeginInvoke(Sub() ok.PerformClick())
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
    ''' <summary>
    ''' Opens the GeoTagger as frmMain's Tools > GeoTagger does and adds the route and the pictures
    ''' through their open dialogs. exif.jpg carries make, model and a date taken of 10:05:03;
    ''' plain.jpg has no EXIF and a file date of 10:07:00; late.jpg was taken after the route ended.
    ''' </summary>
    Private Function openTagger(ByRef pics As String()) As frmGErender
        Dim route As String = makeRoute()
        Dim exif As String = makeJpeg("exif.jpg", Color.Blue)
        exiftool("-overwrite_original -Make=TestCam -Model=T1 ""-DateTimeOriginal=2024:03:05 10:05:03"" """ & exif & """")
        Dim plain As String = makeJpeg("plain.jpg", Color.Red)
        File.SetLastWriteTime(plain, routeStart.AddMinutes(7))
        Dim late As String = makeJpeg("late.jpg", Color.Green)
        exiftool("-overwrite_original ""-DateTimeOriginal=2024:03:05 12:00:00"" """ & late & """")
        pics = {exif, plain, late}

        sf.GErender = New frmGErender()
        sf.GErender.Show()
        Dim frm As frmGErender = sf.GErender
        withDialogs(Sub() callPrivate(frm, "mnuImportRoute_Click"), fileDialog(route))
        For Each pic As String In pics
            withDialogs(Sub() callPrivate(frm, "cmdAddPictures_Click"), fileDialog(pic))
        Next
        Return frm
    End Function

    Private Shared Function tags(ByVal frm As frmGErender, ByVal pic As String) As EXIFgps_info
        Return DirectCast(DirectCast(field(frm, "picInfo"), Collection)(pic), EXIFgps_info)
    End Function

    ''' <summary>Closes what a test left open, answering "lose changes?" with OK.</summary>
    Private Shared Sub closeForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.IsDisposed Then Continue For
            Dim t As New Timer With {.Interval = 150}
            AddHandler t.Tick, Sub()
                                   For Each m As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       messageBox("OK")(m)
                                   Next
                               End Sub
            t.Start()
            f.Close()
            t.Stop()
            t.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub AddPicturesReadsTheirExifOrFileDate()
        Dim pics() As String = Nothing
        Dim frm As frmGErender = openTagger(pics)
        Try
            Dim dgv As DataGridView = field(frm, "_dgvPictures")
            Assert.Equal(3, dgv.RowCount)
            Assert.Equal("exif.jpg", dgv.Rows(0).Cells("Title").Value)
            Dim exif As EXIFgps_info = tags(frm, pics(0))
            Assert.Equal({"TestCam", "T1", "2024/03/05 10:05:03", "0", "0", "32"}, {exif.params(0).info, exif.params(1).info, exif.params(2).info, exif.params(7).info, exif.params(9).info, exif.params(15).info})
            ' No EXIF: the file's date stands in for the date taken.
            Dim plain As EXIFgps_info = tags(frm, pics(1))
            Assert.Equal({"", "2024/03/05 10:07:00", "320", "240"}, {plain.params(0).info, plain.params(2).info, plain.params(13).info, plain.params(14).info})
        Finally
            closeForms()
        End Try
    End Sub

    <Fact>
    Public Sub GeocodeTakesTheRoutePointNearestTheAdjustedTime()
        Dim pics() As String = Nothing
        Dim frm As frmGErender = openTagger(pics)
        Try
            callPrivate(frm, "cmdGeocode_Click")
            ' 10:05:03 is nearest the record of 10:05:00 (the 31st); 10:07:00 is the 43rd.
            Assert.Equal(getStringFromGeo(51.53, False), tags(frm, pics(0)).params(7).info)
            Assert.Equal("130.0", tags(frm, pics(0)).params(10).info)
            Assert.Equal(getStringFromGeo(-0.058, True), tags(frm, pics(1)).params(9).info)
            ' Further from the route than maxDiff: left without a position.
            Assert.Equal("0", tags(frm, pics(2)).params(7).info)
            Assert.False(tags(frm, pics(2)).changed)

            ' The camera was 23 s fast: 10:05:03 becomes 10:04:40.
            withDialogs(Sub() callPrivate(frm, "mnuSettingsSetCamTime_Click"),
                        dialogOf(Of frmGEtimeAdjust)(Sub(d)
                                                         DirectCast(field(d, "_nudSeconds"), NumericUpDown).Value = 23
                                                         DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                     End Sub))
            callPrivate(frm, "cmdGeocode_Click")
            Assert.Equal(getStringFromGeo(51.528, False), tags(frm, pics(0)).params(7).info)
            Assert.Equal("N", tags(frm, pics(0)).params(6).info)
            Assert.Equal("W", tags(frm, pics(0)).params(8).info)
        Finally
            closeForms()
        End Try
    End Sub

    <Fact>
    Public Sub SaveWritesGpsTagsTitleAndIconAndClearRemovesThem()
        Dim pics() As String = Nothing
        Dim frm As frmGErender = openTagger(pics)
        Dim read As Func(Of String) = Function() exiftool("-S -n -GPSLatitude -GPSLongitude -GPSAltitude -ImageDescription -XMP-valrera:all """ & pics(1) & """")
        Try
            callPrivate(frm, "cmdGeocode_Click")
            ' The picture list's menu, opened after the pointer crossed the column header, has no row.
            frm.GetType().GetField("rovingRow", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, CShort(-1))
            callPrivate(frm, "cmsDGVPicture_Opened")
            ' The title from the picture list's menu; the GeoTagger must take clicks again after.
            frm.GetType().GetField("rovingRow", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, CShort(1))
            withDialogs(Sub() callPrivate(frm, "cmsDGVsetImageTitle_Click"),
                        dialogOf(Of frmSetImageTitle)(Sub(d)
                                                          d.txtImageTitle.Text = "Red ball"
                                                          DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                      End Sub))
            Assert.True(frm.Enabled)
            ' The icon list draws each icon in its own place: the third lower down, above it nothing.
            Using bm As New Bitmap(40, 80), g As Graphics = Graphics.FromImage(bm)
                callPrivate(frm, "cbbIcons_DrawItem", Nothing, New DrawItemEventArgs(g, SystemFonts.DefaultFont, New Rectangle(0, 40, 40, 40), 2, DrawItemState.None))
                Dim inks = Function(y0 As Integer) Enumerable.Range(y0, 40).Any(Function(y) Enumerable.Range(0, 40).Any(Function(x) bm.GetPixel(x, y).A <> 0))
                Assert.False(inks(0))
                Assert.True(inks(40))
            End Using
            ' The pin icon: choose it in the list, click the row's icon cell.
            DirectCast(field(frm, "_cbbIcons"), ComboBox).SelectedIndex = 17
            callPrivate(frm, "dgvPictures_Click", CShort(3), CShort(1))
            callPrivate(frm, "tsGEsaveToPicture_Click")
            Dim saved As String = read()
            Assert.Contains("GPSLatitude: 51.542", saved)
            Assert.Contains("GPSLongitude: -0.058", saved)
            Assert.Contains("GPSAltitude: 142", saved)
            Assert.Contains("ImageDescription: Red ball", saved)
            Assert.Contains("IconIndex: 17", saved)
            ' The untouched picture is kept as .bak.
            Assert.True(File.Exists(Path.Combine(dir, "plain.bak")))
            ' A picture never tagged is not written.
            Assert.DoesNotContain("GPS", exiftool("-S -GPS:all """ & pics(2) & """"))

            Dim dgv As DataGridView = field(frm, "_dgvPictures")
            dgv.Rows(1).Cells("SelectItem").Value = 1
            callPrivate(frm, "cmdClear_Click")
            callPrivate(frm, "tsGEsaveToPicture_Click")
            Assert.Equal("", read().Trim)
            ' A new icon after clearing brings back neither position nor title.
            callPrivate(frm, "dgvPictures_Click", CShort(3), CShort(1))
            callPrivate(frm, "tsGEsaveToPicture_Click")
            Assert.Equal("IconIndex: 17", read().Trim)
        Finally
            closeForms()
        End Try
    End Sub

    <Fact>
    Public Sub KmzExportHoldsRouteTaggedPicturesAndIcons()
        Dim pics() As String = Nothing
        Dim frm As frmGErender = openTagger(pics)
        Dim kmz As String = Path.Combine(dir, "trip.kmz")
        Try
            callPrivate(frm, "cmdGeocode_Click")
            withDialogs(Sub() callPrivate(frm, "mnuExportGEfile_Click"), fileDialog(kmz))
            Dim kml As String
            Using z As New ZipArchive(File.OpenRead(kmz))
                Assert.Equal({"GEroute.kml", "icons/scenic_area1.png", "photo/exif.jpg", "photo/plain.jpg"}, z.Entries.Select(Function(en) en.FullName).OrderBy(Function(n) n, StringComparer.Ordinal))
                Using r As New StreamReader(z.GetEntry("GEroute.kml").Open())
                    kml = r.ReadToEnd()
                End Using
            End Using
            Assert.Contains("<name>exif</name>", kml)
            Assert.Contains("<coordinates> -0.05800000,51.54200000,0.0</coordinates>", kml)
            Assert.Contains("<href>icons/scenic_area1.png</href>", kml)
            ' The thumbnails were temporary files.
            Assert.False(File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "exif.jpg")))

            ' Export to GE: with no Google Earth it says where GEroute.kmz is.
            Dim temp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "GEroute.kmz")
            File.Delete(temp)
            withDialogs(Sub() callPrivate(frm, "tsGEpictureExport_Click"), dialogOf(Of frmGEshow)(Sub(d) DirectCast(field(d, "_cmdOK"), Button).PerformClick()))
            Assert.True(File.Exists(temp))
            ' With the viewer's open command registered (its quoted path, then "%1"), the viewer
            ' itself is started with the file.
            Dim viewer As String = Path.Combine(dir, "Google Earth", "viewer.sh"), got As String = Path.Combine(dir, "opened.txt")
            Directory.CreateDirectory(Path.GetDirectoryName(viewer))
            File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > '" & got & "'" & vbLf)
            Process.Start("chmod", "+x """ & viewer & """").WaitForExit()
            Const command As String = "HKEY_CLASSES_ROOT\Google Earth.kmlfile\shell\open\command"
            Microsoft.Win32.Registry.SetValue(command, "", """" & viewer & """ ""%1""")
            Try
                callPrivate(frm, "tsGEpictureExport_Click")
                Assert.True(waitFor(Function() File.Exists(got), 30))
            Finally
                Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree("Google Earth.kmlfile")
            End Try
            Assert.EndsWith("GEroute.kmz", File.ReadAllText(got).Trim())
        Finally
            closeForms()
        End Try
    End Sub

    <Fact>
    Public Sub KmzUploadsToTheFtpServer()
        Dim pics() As String = Nothing
        Dim frm As frmGErender = openTagger(pics)
        Dim name As String = "geotest" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Try
            callPrivate(frm, "cmdGeocode_Click")
            modFTP.websiteAvailable = True
            ' The name dialog, then the message with the address (also put on the clipboard).
            withDialogs(Sub() callPrivate(frm, "mnuExportGEserver_Click"),
                        dialogOf(Of frmSaveFileName)(Sub(d)
                                                         d.txtFileName.Text = name
                                                         DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                     End Sub),
                        messageBox())
            Dim request = CType(Net.WebRequest.Create(internet.ftpServer & name & ".kmz"), Net.FtpWebRequest)
            request.Method = Net.WebRequestMethods.Ftp.GetFileSize
            request.KeepAlive = False
            request.Credentials = New Net.NetworkCredential(internet.ftpUsername, internet.ftpPassword)
            Using response = CType(request.GetResponse(), Net.FtpWebResponse)
                Assert.True(response.ContentLength > 1000)
            End Using
            ' The local package went after the upload.
            Assert.False(File.Exists(name & ".kmz"))
        Finally
            closeForms()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsAreCheckedAndKept()
        Dim pics() As String = Nothing
        Dim frm As frmGErender = openTagger(pics)
        Try
            ' A photo size out of range is refused with a message; the good one is kept.
            withDialogs(Sub() callPrivate(frm, "mnuSettingsOptions_Click"),
                        dialogOf(Of frmGEoptions)(Sub(d)
                                                      DirectCast(field(d, "_txtPhotoSize"), TextBox).Text = "800"
                                                      DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                  End Sub),
                        messageBox(),
                        dialogOf(Of frmGEoptions)(Sub(d)
                                                      DirectCast(field(d, "_txtPhotoSize"), TextBox).Text = "320"
                                                      DirectCast(field(d, "_txtDiffTime"), TextBox).Text = "2"
                                                      DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                  End Sub))
            Assert.Equal(320UI, publics.getRegKey("photoSize", 0UI))
            Assert.True(frm.Enabled)
            ' maxDiff 2 s: 10:05:03 is 3 s from the nearest record, so it stays untagged.
            callPrivate(frm, "cmdGeocode_Click")
            Assert.Equal("0", tags(frm, pics(0)).params(7).info)
            Assert.Equal(getStringFromGeo(51.542, False), tags(frm, pics(1)).params(7).info)
        Finally
            publics.setRegKey("photoSize", 240UI)
            publics.setRegKey("maxDiff", 60UI)
            closeForms()
        End Try
    End Sub

    <Fact>
    Public Sub HelpFormsShowUntilTheBoxIsUnticked()
        publics.setRegKey("GEhelpShowMe", 1UI)
        Dim frm As New frmGErender()
        sf.GErender = frm
        Try
            frm.Show()
            Dim help As frmGEHelp = Application.OpenForms.OfType(Of frmGEHelp).Single()
            DirectCast(field(help, "_cbShowMe"), CheckBox).Checked = False
            callPrivate(help, "cmdClose_Click")
            Assert.Equal(0UI, publics.getRegKey("GEhelpShowMe", 1UI))
            Assert.False(New frmGEHelp().showMe)
            ' Manual tagging shows its own hint while enabled.
            callPrivate(frm, "cmdEnable_Click")
            Assert.True(Application.OpenForms.OfType(Of frmGEManualHelp).Single().Visible)
            callPrivate(frm, "cmdEnable_Click")
            Assert.False(Application.OpenForms.OfType(Of frmGEManualHelp).Single().Visible)
        Finally
            publics.setRegKey("GEhelpShowMe", 1UI)
            closeForms()
        End Try
    End Sub

    <Fact>
    Public Sub GeoStringConversions()
        Assert.Equal("51 deg 30' 0.00"" N", getStringFromGeo(51.5, False))
        Assert.Equal("0 deg 15' 0.00"" W", getStringFromGeo(-0.25, True))
        Assert.Equal("33 deg 52' 4.80"" S", getStringFromGeo(-33.868, False))
        ' Rounding to hundredths of a second carries into minutes and degrees.
        Assert.Equal("11 deg 0' 0.00"" E", getStringFromGeo(10.9999999, True))
        Assert.Equal(-33.868, getGeoFromString(getStringFromGeo(-33.868, False)), 6)
        Assert.Equal(-0.25, getGeoFromString("-0.25"), 9)
        Assert.Equal(151.2093, getGeoFromString("151 deg 12' 33.48"" E"), 6)
        Assert.Equal(0.0, getGeoFromString("0"))
        Assert.Equal(0.0, getGeoFromString(""))
    End Sub

    ''' <summary>
    ''' Duplicate Images opens from the Google Earth tour's Video group, which only the /Video switch
    ''' shows. The tour form is opened as the analyser's Google Earth Tour opens it.
    ''' </summary>
    <Fact>
    Public Sub DuplicateImagesFromTheTourFindsCopiesAndDeletesTheTickedOne()
        Dim a As String = makeJpeg("a.jpg", Color.Blue)
        File.Copy(a, Path.Combine(dir, "b.jpg"))
        makeJpeg("c.jpg", Color.Green)
        Dim an As New frmAnalyse(Nothing)
        Dim pair As String() = Nothing
        Dim rowsAfter As Integer = -1
        Try
            For Each switches In {({"/Ski"}), ({"/Ski", "/Video"})}
                sf.video = False
                frmMain.editionFromArgs(switches)
                Dim gex As frmGEapi = New frmGEapi(an)
                gex.thisFrm = gex
                gex.Show()
                Assert.Equal(switches.Length = 2, DirectCast(field(gex, "_gbVideo"), GroupBox).Visible)
            Next
            Dim tour As frmGEapi = Application.OpenForms.OfType(Of frmGEapi).Last()
            withDialogs(Sub() DirectCast(field(tour, "_cmdDuplicates"), Button).PerformClick(),
                        dialogOf(Of frmDuplicateImages)(Sub(d)
                                                            DirectCast(field(d, "_txtSource"), TextBox).Text = dir
                                                            callPrivate(d, "cmdCompare_Click")
                                                            Dim dgv As DataGridView = field(d, "_dgv1")
                                                            Assert.Equal(1, dgv.RowCount)
                                                            pair = {CStr(dgv.Rows(0).Cells("Image1").Value), CStr(dgv.Rows(0).Cells("Image2").Value)}
                                                            dgv.Rows(0).Cells("cb2").Value = True
                                                            callPrivate(d, "cmdDelete_Click")
                                                            rowsAfter = dgv.RowCount
                                                            d.Close()
                                                        End Sub),
                        messageBox("Yes"))
            Assert.Equal({"a.jpg", "b.jpg"}, pair.Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n))
            Assert.False(File.Exists(pair(1)))
            Assert.True(File.Exists(pair(0)))
            Assert.Equal(0, rowsAfter)
        Finally
            sf.video = False
            closeForms()
            an.Dispose()
        End Try
    End Sub
#End Region

#Region "HedCam"
    ''' <summary>
    ''' Opens HedCam as Tools > HedCam does, with a route of one record a second and a test video of
    ''' the given length (4 s unless a test needs it to play on longer).
    ''' The program runs ffmpeg.exe from its own folder, which for the tests is the runner's: the
    ''' wrapper is put there for the test.
    ''' </summary>
    Private Function openHedCam(Optional ByVal seconds As Integer = 4) As frmHedCam
        Dim route As String = makeRoute(1)
        Dim video As String = Path.Combine(dir, "x.mp4")
        Process.Start(New ProcessStartInfo("ffmpeg", "-v error -f lavfi -i testsrc=duration=" & seconds & ":size=320x240:rate=25 """ & video & """") With {.UseShellExecute = False}).WaitForExit()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(frmHedCam).Assembly.Location), "ffmpeg.exe"), wrapper, True)
        Dim frm As New frmHedCam()
        frm.Show()
        withDialogs(Sub() callPrivate(frm, "mnuFileOpenRoute_Click"), fileDialog(route))
        withDialogs(Sub() callPrivate(frm, "mnuFileOpenVideo_Click"), fileDialog(video))
        Return frm
    End Function

    Private Shared ReadOnly Property wrapper As String
        Get
            Return Path.Combine(Application.StartupPath, "ffmpeg.exe")
        End Get
    End Property

    ''' <summary>
    ''' Pauses the player, lets the route timer follow the position, and checks that the record
    ''' shown is the first one not earlier than the route time of the player's position.
    ''' </summary>
    Private Shared Function pausedRecord(ByVal frm As frmHedCam, ByVal player As AxWMPLib.AxWindowsMediaPlayer) As Integer
        player.Ctlcontrols.pause()
        callPrivate(frm, "tmrRoute_Tick")
        Dim record As Integer = CInt(field(frm, "record"))
        Dim at As Date = CDate(field(frm, "routeTime")).AddMilliseconds(player.Ctlcontrols.currentPosition * 1000)
        Dim an As frmAnalyse = frm.m_analyse
        Assert.True(an.localBinData(record).dates >= at AndAlso an.localBinData(record - 1).dates < at, "record " & record & " at " & player.Ctlcontrols.currentPosition & " s")
        Return record
    End Function

    <Fact>
    Public Sub HedCamPlaysWithTheRouteFollowingAndSyncs()
        ' A video that plays on past a slow start: at its end the player stops at 0.
        Dim frm As frmHedCam = openHedCam(30)
        Try
            Dim player As AxWMPLib.AxWindowsMediaPlayer = field(frm, "_AWMPlayer")
            ' Opening the video plays it; the route record follows the play clock.
            waitFor(Function() player.Ctlcontrols.currentPosition >= 1, 60)
            Dim record As Integer = pausedRecord(frm, player)
            Dim paused As Double = player.Ctlcontrols.currentPosition
            ' Paused, the clock and the record stay.
            Application.DoEvents()
            Assert.Equal(paused, player.Ctlcontrols.currentPosition)
            Assert.Equal(record, CInt(field(frm, "record")))
            ' Played on, the record moves on with the position.
            player.Ctlcontrols.play()
            waitFor(Function() player.Ctlcontrols.currentPosition >= paused + 1, 60)
            Assert.True(pausedRecord(frm, player) > record)
            ' Sync: the record chosen in frmHedCamSync becomes the route position.
            withDialogs(Sub() callPrivate(frm, "mnuSyncroniseSync_Click"),
                        dialogOf(Of frmHedCamSync)(Sub(d)
                                                       DirectCast(field(d, "_tbRecord"), TrackBar).Value = 10
                                                       callPrivate(d, "tbRecord_Scroll")
                                                       DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                   End Sub))
            Assert.Equal(10, CInt(field(frm, "record")))
            Assert.True(frm.Enabled)
            ' A seek takes the record at the new position: 2 s on from record 10.
            player.Ctlcontrols.pause()
            DirectCast(field(frm, "_tmrRoute"), Timer).Enabled = False
            player.Ctlcontrols.currentPosition = 2
            Assert.Equal(12, CInt(field(frm, "record")))
            ' Past the route's end: its last record, whose gauges are set at once.
            player.Ctlcontrols.currentPosition = 100
            Assert.Equal(60, CInt(field(frm, "record")))
            Assert.Equal(80 / 1.609344, CSng(field(field(frm, "speedo"), "speedNow")), 3)
            ' Synced to the film position 3 s in at record 1: no record lies that far before it,
            ' so the route starts at its first record.
            player.Ctlcontrols.currentPosition = 3
            withDialogs(Sub() callPrivate(frm, "mnuSyncroniseSync_Click"),
                        dialogOf(Of frmHedCamSync)(Sub(d)
                                                       DirectCast(field(d, "_tbRecord"), TrackBar).Value = 1
                                                       callPrivate(d, "tbRecord_Scroll")
                                                       DirectCast(field(d, "_cbSTFP"), CheckBox).Checked = True
                                                       DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                   End Sub))
            Assert.Equal(0, CInt(field(frm, "record")))
            Assert.True(frm.Enabled)
        Finally
            closeForms()
            File.Delete(wrapper)
        End Try
    End Sub

    <Fact>
    Public Sub GaugesDrawAKnownRecord()
        Dim frm As frmHedCam = openHedCam()
        Try
            DirectCast(field(frm, "_AWMPlayer"), AxWMPLib.AxWindowsMediaPlayer).Ctlcontrols.pause()
            DirectCast(field(frm, "_tmrRoute"), Timer).Enabled = False
            DirectCast(field(frm, "_tmrUpdate"), Timer).Enabled = False
            ' Record 30: 50 km/h at 130 m; the gauges ease there over the second to the next record.
            callPrivate(frm, "updateDisplay", 30)
            Dim speedo As modHedCam.speedoClass = field(frm, "speedo")
            Dim alto As modHedCam.altometerClass = field(frm, "alto")
            Assert.Equal(20, speedo.speedUpdates)
            Dim face As Image = Nothing
            For i As Integer = 1 To 20
                face = speedo.updateSpeedo()
                alto.updateAltimeter()
            Next
            Assert.Equal(50 / 1.609344, CSng(field(speedo, "speedNow")), 3)
            Assert.Equal(130 / 0.3048, CSng(field(alto, "altNow")), 2)
            Assert.Equal(New Size(600, 600), face.Size)
        Finally
            closeForms()
            File.Delete(wrapper)
        End Try
    End Sub

    <Fact>
    Public Sub ExportRefusesTheInputVideoAsItsOutput()
        Dim frm As frmHedCam = openHedCam()
        Dim video As String = Path.Combine(dir, "x.mp4")
        Dim size As Long = New FileInfo(video).Length
        Dim refused As Boolean = False
        Try
            ' The save dialog's own question (replace the file?) is answered OK.
            withDialogs(Sub() callPrivate(frm, "mnuFileExport_Click"),
                        dialogOf(Of frmHedCamExport)(Sub(d)
                                                         callPrivate(d, "mnuFileExport_Click")
                                                         refused = CBool(field(d, "cancel"))
                                                         d.Close()
                                                     End Sub),
                        fileDialog(video),
                        messageBox("OK"),
                        messageBox("OK"))
            Assert.True(refused)
            Assert.Equal(size, New FileInfo(video).Length)
        Finally
            closeForms()
            File.Delete(wrapper)
        End Try
    End Sub

    <Fact>
    Public Sub ExportMakesTheOverlayVideoWithTheChosenInsertSize()
        Dim frm As frmHedCam = openHedCam()
        Dim outFile As String = Path.Combine(dir, "out.mp4")
        Try
            withDialogs(Sub() callPrivate(frm, "mnuFileExport_Click"),
                        dialogOf(Of frmHedCamExport)(Sub(d) callPrivate(d, "mnuOptionsSelectSize_Click")),
                        dialogOf(Of frmHedCamExportInsertSize)(Sub(d)
                                                                   DirectCast(field(d, "_tbSize"), TrackBar).Value = 59
                                                                   callPrivate(d, "tbSize_Scroll")
                                                                   DirectCast(field(d, "_cmdOK"), Button).PerformClick()
                                                               End Sub),
                        dialogOf(Of frmHedCamExport)(Sub(d)
                                                         ' Sizes are made even.
                                                         Assert.Equal({60, 60}, {CInt(field(d, "insertWid")), CInt(field(d, "insertHeight"))})
                                                         callPrivate(d, "mnuFileExport_Click")
                                                     End Sub),
                        fileDialog(outFile),
                        messageBox())
            Dim probe As New ProcessStartInfo("ffprobe", "-v error -show_entries format=duration:stream=width,height -of csv=p=0 """ & outFile & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using p = Process.Start(probe)
                Dim lines = p.StandardOutput.ReadToEnd().Split({ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Equal("320,240", lines(0).Trim)
                Assert.Equal(4.0, Double.Parse(lines(1), Globalization.CultureInfo.InvariantCulture), 1)
            End Using
            ' The route inset (the light grey slot) shows the current position alone: as the marker
            ' moves up the route, its dark pixels (the route and one marker) stay about as many.
            Dim dark As New List(Of Integer)
            Dim cols As IEnumerable(Of Integer) = Nothing, rows As IEnumerable(Of Integer) = Nothing
            For Each t In {"0.5", "2", "3.5"}
                Dim png As String = Path.Combine(dir, "f" & t & ".png")
                Process.Start(New ProcessStartInfo("ffmpeg", "-v error -ss " & t & " -i """ & outFile & """ -frames:v 1 """ & png & """") With {.UseShellExecute = False}).WaitForExit()
                Using bm As New Bitmap(png)
                    Dim grey = Function(x As Integer, y As Integer) {bm.GetPixel(x, y).R, bm.GetPixel(x, y).G, bm.GetPixel(x, y).B}.All(Function(c) Math.Abs(c - 211) < 25)
                    If cols Is Nothing Then
                        cols = Enumerable.Range(0, bm.Width).Where(Function(x) Enumerable.Range(0, bm.Height).Count(Function(y) grey(x, y)) > 20).ToList()
                        rows = Enumerable.Range(0, bm.Height).Where(Function(y) cols.Count(Function(x) grey(x, y)) > 20).ToList()
                    End If
                    dark.Add((From x In cols, y In rows Where bm.GetPixel(x, y).GetBrightness < 0.35).Count)
                End Using
            Next
            Assert.All(dark, Sub(n) Assert.InRange(n, dark(0) * 0.8, dark(0) * 1.2))
            Assert.True(frm.Enabled)
        Finally
            closeForms()
            File.Delete(wrapper)
        End Try
    End Sub
#End Region

End Class

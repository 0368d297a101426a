Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports Ionic.Utils.Zip
Imports System.Drawing.Imaging

Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

#Region "Form Sub routines"

    ''' <summary>
    ''' Handles opening and adding route files. Ski and bike keep one route in this form and replace
    ''' it, so the user may cancel and the current route's key is dropped from routeCollection. The
    ''' track edition lets several files be picked, and each is read into its own new frmAnalyse
    ''' owned by this form.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        'get a filename to read
        Dim retVal As DialogResult
        Dim fileOpen As New OpenFileDialog
        Dim dataFrm As frmAnalyse
        Try
            Select Case program
                Case programType.ski, programType.bike
                    ' askIfSave comes before anything is removed, so Cancel leaves routeCollection
                    ' and the loaded route untouched.
                    retVal = askIfSave()
                    If retVal = DialogResult.Cancel Then
                        Exit Sub
                    Else
                        If MyID IsNot Nothing Then
                            ' The check avoids removing a key that is not there; the reloaded
                            ' route is added again under its own MyID.
                            If routeCollection.Contains(MyID) Then
                                routeCollection.Remove(MyID)
                            End If
                        End If
                        fileOpen.Multiselect = False
                        fileOpen.Filter = "ValreRa files|*.gbf"
                    End If
                Case programType.track
                    'now let the user load as many routes as he/she desires
                    fileOpen.Multiselect = True
                    fileOpen.Filter = "ValreRa files|*.gbf"
            End Select
            fileOpen.InitialDirectory = getPath()
            fileOpen.FilterIndex = 1
            Dim readOk As Boolean
            Dim fName As String
            Dim newFileName As String = ""
            Dim slashLoc As Short
            If fileOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
                'NEW CODE TO ALLOW SEVERAL ROUTES TO BE ADDED AT ONCE
                setPath(fileOpen.FileNames(0))
                For Each fName In fileOpen.FileNames
                    newFileName = fName
                    Select Case newFileName
                        ' Empty names are skipped without reading anything.
                        Case ""
                        Case Else
                            ' In the track edition each file gets a fresh form, so routes stay
                            ' separate; in the other editions the data is read straight into Me.
                            If program = programType.track Then
                                dataFrm = New frmAnalyse(Me)
                            Else
                                dataFrm = Me
                            End If
                            Select Case System.IO.Path.GetExtension(newFileName).ToLower()
                                Case ".gbf"
                                    With dataFrm
                                        .saveFileName = newFileName
                                        ' LastIndexOfAny returns -1 when there is no backslash, so
                                        ' the +1 below then shows the whole name.
                                        slashLoc = CShort(.saveFileName.LastIndexOfAny("\"))
                                        'default the filename to display
                                        lblfileName.Text = .saveFileName.Substring(slashLoc + 1)
                                        ' readBinFile fills dataFrm, which may be a child form.
                                        ' The menus, the label and the final figures below belong
                                        ' to Me.
                                        readOk = readBinFile(newFileName, dataFrm)
                                        If readOk Then
                                            mnuView.Enabled = True
                                            mnuViewRoute.Enabled = True
                                            mnuViewVertical.Enabled = True
                                            mnuViewZoomIn.Enabled = True
                                            mnuViewKm.Enabled = True
                                            mnuFileExport.Enabled = True
                                            mnuFileExportGE.Enabled = True
                                            mnuFileSaveQS.Enabled = True
                                            'NOTE THAT DATAFRM MAY NOT BE SAME AS ME AT PRESENT
                                            'AND MYID ALWAYS REFERS TO & ASSUMES THE WORKING ROUTE ID
                                            initialiseBinData(dataFrm)
                                            ' Only the first route loaded resets the changed flag
                                            ' and the Y-axis settings; later routes keep them.
                                            If globalAnalyseCollection.Count = 1 Then
                                                changed = False
                                                YaxisEnable = False
                                                YaxisTop = -1
                                            End If
                                            'sort out all the map overlaps
                                            Select Case program
                                                Case programType.ski, programType.bike
                                                    'only one route allowed so don't bother with complex name generation
                                                Case programType.track
                                                    Dim track As Int16 = 1
                                                    ' A route with no stored ID gets the current time as
                                                    ' its key, down to the second.
                                                    If .MyID = "" Then
                                                        'give it a unique name
                                                        .MyID = Format(Now, "HH:mm:ss-dd/MM/yyyy")
                                                    End If
                                                    ' Keys are made unique by trying increasing
                                                    ' suffixes: if "Run" and "Run-1" are both taken, the
                                                    ' loop stops at 2 and the route becomes "Run-2".
                                                    ' This matters because Add throws on a duplicate
                                                    ' key.
                                                    If routeCollection.Contains(.MyID) Then
                                                        'ensure new name is unique by querying collection
                                                        Do While routeCollection.Contains(.MyID & "-" & track)
                                                            track += CShort(1)
                                                        Loop
                                                        .MyID &= "-" & track
                                                    End If
                                                    routeCollection.Add(dataFrm, .MyID)
                                                Case Else
                                                    Exit Select
                                            End Select
                                            ' The figures over every route held (Me itself holds no data
                                            ' in the track edition, so initialiseBinData(Me) stopped short).
                                            Call calcDetails(Me)
                                            mnuFileSave.Enabled = True
                                            ' The maps are redrawn once per file read, after the
                                            ' route has its final key in routeCollection.
                                            invalidateAllMap(True)
                                        End If
                                    End With
                                ' Other extensions fall through and are ignored.
                                Case ".gmf"

                            End Select
                    End Select
                Next
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click

        Try
            ' The animation form is closed first, so it does not outlive the form that exit is
            ' closing.
            If animate IsNot Nothing Then
                animate.Close()
            End If

            Me.Close()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Save only overwrites the file the route was read from or last saved as. With no such name
    ''' the user is sent to Save As, and changed stays set.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click

        Try
            If saveFileName <> "" Then
                writebinFile(saveFileName, Me, True)
                changed = False
            Else
                MessageBox.Show("Flle not saved, use 'Save As'", _
                                "file not saved", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If
            
        Catch
            MessageBox.Show("Flle not saved (" & saveFileName & "), use 'Save As'", _
                            "file not saved", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        FileSave()
    End Sub

    Private Sub mnuFileSRMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSRMas.Click
    End Sub

    ''' <summary>
    ''' Adds the current route file to an existing Quick Stats database. It does this through a
    ''' hidden frmDataView, which opens the database, appends the file and saves it back under the
    ''' same name.
    ''' </summary>
    Private Sub mnuFileSaveQS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveQS.Click
        Dim fileSave As New SaveFileDialog
        Try
            ' The export is refused while the Quick Stats form is open.
            If quickStats IsNot Nothing Then
                MessageBox.Show("Unable to export data to Quick Stats as this utility is already open" & vbCrLf & _
                                "Please close Quick Stats and try again", _
                                "Close Quick Stats first", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                Exit Sub
            End If

            fileSave.AddExtension = False
            fileSave.AutoUpgradeEnabled = True
            ' CheckFileExists and OverwritePrompt = False together mean only an existing database
            ' can be picked, and it is written to without asking.
            fileSave.CheckFileExists = True
            fileSave.CheckPathExists = True
            fileSave.DefaultExt = "GSF"
            ' The starting file is the first entry of the Quick Stats recently-used list in the
            ' registry. When that entry is empty, the throw below goes to HandleException and no
            ' dialog is shown.
            fileSave.FileName = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski\MruListProfiles", "File 1", ""))
            If fileSave.FileName <> "" Then
                fileSave.Filter = "Quick Stats Files|*.GSF"
                ' The folder part is kept up to and including the last backslash, so
                ' "C:\stats\ski.gsf" gives "C:\stats\".
                fileSave.InitialDirectory = fileSave.FileName.Substring(0, fileSave.FileName.LastIndexOf("\") + 1)
                fileSave.OverwritePrompt = False
                fileSave.SupportMultiDottedExtensions = True
                fileSave.Title = "Save the current data to an existing Quick Stats database"

                If fileSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim dv As New frmDataView
                    Dim files() As String
                    ReDim files(0)
                    dv.fileOpenSub(fileSave.FileName)
                    ' The file added is the one named by saveFileName, so what goes in is the
                    ' route as last read or saved on disk.
                    files(0) = saveFileName
                    dv.addFileSub(files)
                    dv.fileSaveSub(fileSave.FileName)
                    dv.Close()
                    dv.Dispose()
                End If
            Else
                Throw New Exception("No default .GSF file found")
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            fileSave.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the current route's file name without folder or extension. For example
    ''' "C:\runs\day.1.gbf" gives "day.1", because only the last dot is cut.
    ''' </summary>
    Friend Function getFileName() As String
        'extract the filename only
        Dim ff As String
        ff = Me.saveFileName.Substring(Me.saveFileName.LastIndexOfAny("\") + 1)
        ' The test is > 0 rather than >= 0, so a name that starts with its only dot, such as
        ' ".gbf", is returned unchanged.
        If ff.LastIndexOf(".") > 0 Then
            ff = ff.Substring(0, ff.LastIndexOf("."))
        End If
        Return ff
    End Function
    ''' <summary>
    ''' Same stripping as above, applied to any path passed in.
    ''' </summary>
    Friend Function getFileName(ByVal fn As String) As String
        'extract the filename only
        fn = fn.Substring(fn.LastIndexOfAny("\") + 1)
        If fn.LastIndexOf(".") > 0 Then
            fn = fn.Substring(0, fn.LastIndexOf("."))
        End If
        Return fn
    End Function

    ''' <summary>
    ''' Exports the route as KML, or as compressed KMZ when the chosen extension is .kmz, in any
    ''' letter case. Any other extension writes plain KML.
    ''' </summary>
    Private Sub mnuFileExportGE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportGE.Click
        Dim useComp As Boolean = False
        Dim multi As pSubs.multiKML
        Dim docName As String
        Try
            SaveFileDialog1.InitialDirectory = getPath()
            SaveFileDialog1.Filter = "Google Compressed Files|*.kmz|Google files|*.kml"
            SaveFileDialog1.FileName = getFileName()
            If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If System.IO.Path.GetExtension(SaveFileDialog1.FileName).ToLower = ".kmz" Then
                    useComp = True
                End If
                If SaveFileDialog1.FileName <> "" Then
                    setPath(SaveFileDialog1.FileName)
                    docName = getFileName(SaveFileDialog1.FileName)
                    ' Segments are allowed only when interpolation is unchecked. allowSegments and
                    ' inColour are form state read by the KML writer, so they are set before
                    ' writeMultiKMLfile runs.
                    allowSegments = Not mnuViewInterpolation.Checked
                    multi = New pSubs.multiKML(SaveFileDialog1.FileName, _
                                     docName, _
                                     Me, pSubs.mapSourceType.googleEarth, useComp)
                    inColour = True
                    multi.writeMultiKMLfile(Me)
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuFileExportMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportMM.Click
        ' The dialog is created locally and disposed in Finally, so it is released even when the
        ' GPX writer throws.
        Dim fileSave = New SaveFileDialog
        Dim fn As String
        Try
            fileSave.InitialDirectory = getPath()
            fileSave.Filter = "Memory Map files|*.gpx|All files|*.*"
            fileSave.AddExtension = True
            fileSave.DefaultExt = "GPX"
            fileSave.OverwritePrompt = True
            fileSave.Title = "Save to .GPX file"
            fileSave.FileName = getFileName()
            If fileSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If fileSave.FileName <> "" Then
                    fn = getFileName(fileSave.FileName)
                    setPath(fileSave.FileName)
                    ' Me is passed as both the data source and the owning form; fn is the chosen
                    ' name without folder or extension.
                    writeMultiGPXfile(Me, fileSave.FileName, fn, Me)
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            fileSave.Dispose()
        End Try
    End Sub

    Private Sub mnuFileExportGPSdumpGPX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportGPSdumpGPX.Click
        Dim fn As String
        Try
            SaveFileDialog1.InitialDirectory = getPath()
            SaveFileDialog1.Filter = "GPX Way-Point files|*.gpx|All files|*.*"
            SaveFileDialog1.FileName = getFileName()
            If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If SaveFileDialog1.FileName <> "" Then
                    fn = getFileName(SaveFileDialog1.FileName)
                    setPath(SaveFileDialog1.FileName)
                    ' Writes the route as GPX way-points instead of a track, with the same naming
                    ' steps as the other exports.
                    writeMultiGPXwpFile(Me, SaveFileDialog1.FileName, fn, Me)
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuFileExportGPSdumpIGC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportGPSdumpIGC.Click
        'newly added 8/3/10
        Dim igc As frmExportICG
        ' The IGC export runs entirely in its own modal form. It is closed and disposed once
        ' ShowDialog returns.
        igc = New frmExportICG(Me)
        igc.ShowDialog(Me)
        igc.Close()
        igc.Dispose()
    End Sub

    Private Sub mnuFileExportCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportCSV.Click
        Dim saveCsv As New SaveFileDialog
        Try
            saveCsv.InitialDirectory = getPath()
            saveCsv.Filter = "CSV Files|*.csv|All files|*.*"
            saveCsv.FileName = getFileName()
            saveCsv.AddExtension = True
            saveCsv.DefaultExt = "CSV"
            saveCsv.OverwritePrompt = True
            saveCsv.Title = "Save .CSV File"
            If saveCsv.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If saveCsv.FileName <> "" Then
                    setPath(saveCsv.FileName)
                    ' Only the full path and this form are passed; the CSV writer derives
                    ' everything else from the form.
                    writeMultiCSVfile(saveCsv.FileName, Me)
                End If
            End If
            saveCsv.Dispose()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuFileExportNMEA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportNMEA.Click
        Dim fn As String
        Try
            SaveFileDialog1.InitialDirectory = getPath()
            SaveFileDialog1.Filter = "NMEA files|*.nma|All files|*.*"
            SaveFileDialog1.FileName = getFileName()
            If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If SaveFileDialog1.FileName <> "" Then
                    fn = getFileName(SaveFileDialog1.FileName)
                    setPath(SaveFileDialog1.FileName)
                    ' Same pattern as the GPX exports: remember the folder, then write the route
                    ' under the chosen path.
                    writeMultiNMEAfile(SaveFileDialog1.FileName, fn, Me)
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Google Earth tour form, from either the toolbar button or the menu. It needs an
    ''' internet connection. First it checks the installed Earth plugin's version and may offer to
    ''' replace a 7.0 build by downloading and running an installer into the temp folder.
    ''' </summary>
    Private Sub mnuFileExportGEarthTour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoogleTour.Click, mnuFileExportGEarthTour.Click
        'look for google earth plugin upgrade
        Dim gUpdate As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\GEv622.exe"
        Dim gePlug As String
        Dim gVinfo As FileVersionInfo
        Dim gP As Process
        Try
            Cursor = Cursors.WaitCursor
            ' Without a connection nothing else runs except the warning in the Else branch.
            If ping() Then
                gePlug = My.Computer.FileSystem.SpecialDirectories.ProgramFiles & "\Google\Google Earth\Plugin\geplugin.exe"
                If My.Computer.FileSystem.FileExists(gePlug) Then
                    gVinfo = FileVersionInfo.GetVersionInfo(gePlug)
                    ' Only major 7, minor 0 triggers the offer; any other version, or no plugin
                    ' file at all, goes straight to the tour form.
                    If gVinfo.FileMajorPart = 7 And gVinfo.FileMinorPart = 0 Then
                        If MessageBox.Show("The version of Google Earth you have installed is " & gVinfo.FileVersion & ". This is" & vbNewLine & _
                                            "a Beta version and has known functional issues. For more information " & vbNewLine & _
                                            "see our FAQ's at www.routetools.example/faqs.html" & vbNewLine & vbNewLine & _
                                            "We can uninstall this version and re-install an earlier stable version" & vbNewLine & _
                                            "for you would you like to do this now ?", _
                                            "Google Earth version problem", _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            gP = New Process()
                            Cursor = Cursors.WaitCursor
                            gVinfo = Nothing
                            My.Computer.Network.DownloadFile("https://www.routetools.example/GoogleEarthWin.exe", gUpdate)
                            Threading.Thread.SpinWait(10)
                            gP.StartInfo.FileName = gUpdate
                            gP.Start()
                            ' The installer is waited for, so the tour form opens only after it
                            ' exits.
                            gP.WaitForExit()
                            gP.Dispose()
                            gP = Nothing
                            Cursor = Cursors.Default
                        End If
                    End If
                End If
                Application.EnableVisualStyles()
                Dim gex As frmGEapi = New frmGEapi(Me)
                ' The tour form is given a reference to itself before it is shown.
                gex.thisFrm = gex
                Cursor = Cursors.Default
                gex.ShowDialog(Me)
                If gex IsNot Nothing Then
                    gex.Close()
                    gex.Dispose()
                End If
            Else
                Cursor = Cursors.Default
                MessageBox.Show("An internet connection is required for this feature and one cannot be found", _
                                "No Internet connection", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
            Cursor = Cursors.Default
        Finally
            ' The downloaded installer is deleted in Finally, whether the download, the install or
            ' the tour form succeeded or failed.
            If My.Computer.FileSystem.FileExists(gUpdate) Then
                My.Computer.FileSystem.DeleteFile(gUpdate)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds a KMZ of points through classGBF2KMZpoints, which reads this form through mAnalyse.
    ''' It honours the same interpolation setting as the Google Earth export.
    ''' </summary>
    Private Sub mnuFileExportKMZpoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportKMZpoints.Click
        Dim newFileName, docName As String
        Dim conv As classGBF2KMZpoints
        Try
            SaveFileDialog1.InitialDirectory = getPath()
            SaveFileDialog1.Filter = "Google Compressed Files|*.kmz"
            SaveFileDialog1.FileName = getFileName()
            If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If SaveFileDialog1.FileName <> "" Then
                    Cursor = Cursors.WaitCursor
                    setPath(SaveFileDialog1.FileName)
                    docName = getFileName(SaveFileDialog1.FileName)
                    allowSegments = Not mnuViewInterpolation.Checked
                    conv = New classGBF2KMZpoints()
                    conv.mAnalyse = Me
                    newFileName = conv.createPointsKMZ(SaveFileDialog1.FileName)
                    ' An empty return means no file was made, so the confirmation is shown only
                    ' when a path comes back, and it shows just the name after the last backslash.
                    If newFileName <> "" Then
                        MessageBox.Show("KMZ file """ & newFileName.Substring(newFileName.LastIndexOf("\") + 1) & """ has been created", _
                                        "New KMZ", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                    End If

                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            ' The wait cursor is restored in Finally, so it also clears on a cancelled dialog or
            ' an error.
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Packs the colour as 0xAARRGGBB into one unsigned value and stores it as a 64-bit registry
    ''' value. For example Crimson (A 255, R 220, G 20, B 60) is stored as &amp;HFFDC143C.
    ''' </summary>
    Private Sub setColorRegValue(ByVal subKey As String, ByVal keyName As String, ByVal col As Drawing.Color)
        Dim val As UInt32
        val = CUInt(col.A) << 24 Or _
                  CUInt(col.R) << 16 Or _
                  CUInt(col.G) << 8 Or _
                  CUInt(col.B)
        My.Computer.Registry.SetValue(subKey, keyName, val, Microsoft.Win32.RegistryValueKind.QWord)
    End Sub
    ''' <summary>
    ''' Reads a colour saved by setColorRegValue. When the value is absent, it creates the key,
    ''' stores the given default and returns that default unchanged.
    ''' </summary>
    Private Function getColourRegKey(ByVal keyName As String, ByVal col As Drawing.Color) As Drawing.Color
        Dim val As Int64
        Dim ret As Drawing.Color = col
        Try
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", keyName, Nothing) Is Nothing Then
                'create the subkey and set the colour
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\ValreRa\ValreRa-ski")
                setColorRegValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", keyName, col)
                Return ret
            End If
            'read the stored value for the colour of interest
            val = CLng(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", keyName, col))
            ' This reverses the packing: bits 24-31 are alpha, then red, green and blue, each
            ' masked to one byte.
            ret = Drawing.Color.FromArgb(CInt((val >> 24) And &HFF), _
                                            CInt((val >> 16) And &HFF), _
                                            CInt((val >> 8) And &HFF), _
                                            CInt(val And &HFF))
        Catch ex As System.Exception
            ' Errors are rethrown to the caller and not handled here.
            Throw ex
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Prepares the form for the current edition. It hides the web maps, resets the route data,
    ''' adjusts menus and panel headings, and lays out the user-data panels. When online, it loads
    ''' the same map page into both browsers.
    ''' </summary>
    Private Sub frmAnalyse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim browsStream As String
        Try
            picMap.BackColor = Color.LightGreen
            ' The map pages cover the drawn maps until their script reports ready (gmReady), as
            ' after a file is read; a page that never loads (offline, Mono) then hides nothing.
            wbAnalyse1.Visible = False
            wbAnalyse2.Visible = False
            ' Resets the form's own route data before any file is read.
            initialiseBinData(Me)
            'ensure line sizes are set to minimum specified
            mnuSettingsLineWidth.SelectedIndex = 0

            'set up online help to be local
            hpAnalyser.HelpNamespace = Application.StartupPath & "\valrera.chm"
            If ValreRaViewer Then
                'remove file save options if viewing only (i.e. an evaluation version)
                mnuFileSave.Visible = False
                mnuFileSaveAs.Visible = False
            End If

            'sort out the title bars and public class settings
            Select Case program
                Case programType.ski, programType.bike
                    mnuFileOpen.Text = "&Open"
                Case programType.track
                    mnuFileOpen.Text = "&Add Routes"
                    mnuViewTrack.Visible = True
                    mnuTrace.Visible = True
                    mnuViewTraceData.Visible = True
            End Select
            Select Case program
                Case programType.ski
                    ' Ski leaves room on the right for the downhill panel only; bike and track
                    ' leave room for both the down and up panels, plus 20 px either way.
                    scTop.SplitterDistance = scTop.Width - (panDnSpeed.Width + 20)
                Case programType.bike, programType.track
                    scTop.SplitterDistance = scTop.Width - (panDnSpeed.Width + panUpSpeed.Width + 20)
                    lblDnSpdHdr.Text = "Dn Speed Max"
                    lblDnDistHdr.Text = "Dn Distance"
                    lblDnVertHdr.Text = "Descent Vertical"
                    lblDnSlopeHdr.Text = "Av Dn Slope"
                    panUpSpeed.Visible = True
                    panUpDist.Visible = True
                    panUpVert.Visible = True
                    panUpSlope.Visible = True
                    ' For bike and track the lift heading reads "Hills" and the up-hill panels are
                    ' shown.
                    lblLift.Text = "Hills"
            End Select
            setupKm(mnuViewKm.Checked)
            setupUserData()
            Me.Text = CStr(rm.GetObject("TripAnalyserMultiRoute"))
            If ping() Then
                Me.Cursor = Cursors.WaitCursor

                'code added to load google maps and provide for two way call back
                wbAnalyse1.Dock = DockStyle.Fill
                wbAnalyse1.IsWebBrowserContextMenuEnabled = False
                wbAnalyse1.WebBrowserShortcutsEnabled = False
                wbAnalyse1.AllowWebBrowserDrop = False
                ' ObjectForScripting set to Me lets the page's script call back into this form's
                ' public members.
                wbAnalyse1.ObjectForScripting = Me

                ' Both browsers get the same page resource. Replacing the placeholder with page 0
                ' or page 1 tells each copy's script which of the two maps it is.
                browsStream = My.Resources.gmAnalyse.Replace("page = xxxxxx;", "page = 0;")
                wbAnalyse1.DocumentText = browsStream

                'set up the second map
                wbAnalyse2.Dock = DockStyle.Fill
                wbAnalyse2.IsWebBrowserContextMenuEnabled = False
                wbAnalyse2.WebBrowserShortcutsEnabled = False
                wbAnalyse2.AllowWebBrowserDrop = False
                wbAnalyse2.ObjectForScripting = Me

                browsStream = My.Resources.gmAnalyse.Replace("page = xxxxxx;", "page = 1;")
                wbAnalyse2.DocumentText = browsStream
            End If
        Catch ipr As Net.NetworkInformation.PingException
            ' These registry colour and line-width settings are read only in this handler, that is
            ' only when a ping exception reaches it.
            upDirect = getColourRegKey("upColourDirect", Color.Black)
            downDirect = getColourRegKey("downColourDirect", Color.Crimson)
            flatDirect = getColourRegKey("flatColourDirect", Color.RoyalBlue)
            upGoogle = getColourRegKey("upColourGoogle", Color.Red)
            downGoogle = getColourRegKey("downColourGoogle", Color.Green)
            flatGoogle = getColourRegKey("flatColourGoogle", Color.Blue)

            ' Line widths default to 1 for direct drawing and 2 for the web map when the registry
            ' holds no value.
            lineWidthDirect = CShort(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "lineWidthDirect", 1))
            lineWidthGoogle = CShort(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "lineWidthGoogle", 2))
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            ' The regeneration window is hidden whether loading succeeded, failed or was offline.
            If frmRegenDisplay.Visible = True Then
                frmRegenDisplay.Hide()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Shows up to four user-data panels chosen by the bits of userDataEnables: 1, 2, 4 and 8 for
    ''' panels 1 to 4. Shown panels are stacked from y = 308 in 36 px steps. For example, 5 shows
    ''' panel 1 at 308 and panel 3 at 344, with panels 2 and 4 hidden.
    ''' </summary>
    Private Sub setupUserData()
        Dim uY As Integer = 308
        ' The panels keep the 2 px left and 3 px right margins of their anchors; Mono does not
        ' anchor a hidden panel, so it misses the page's narrowing in the Ski edition.
        Dim uWidth As Integer = Summary.ClientSize.Width - 5
        If (userDataEnables And 1) <> 0 Then
            panUser1.Visible = True
            lblUserPan1.Text = userDataTitle(0)
            lblUserDesc1.Text = userDataDesc(0)
            ' A panel with no title from the data falls back to the registry entry for its index.
            ' The description is not given such a fallback.
            If userDataTitle(0) = "" Then lblUserPan1.Text = getRegKeyS("userTitle0", "")
            panUser1.Bounds = New Rectangle(2, uY, uWidth, panUser1.Height)
            uY += 36
        Else
            panUser1.Visible = False
        End If
        If (userDataEnables And 2) <> 0 Then
            panUser2.Visible = True
            lblUserPan2.Text = userDataTitle(1)
            lblUserDesc2.Text = userDataDesc(1)
            If userDataTitle(1) = "" Then lblUserPan2.Text = getRegKeyS("userTitle1", "")
            panUser2.Bounds = New Rectangle(2, uY, uWidth, panUser2.Height)
            uY += 36
        Else
            panUser2.Visible = False
        End If
        If (userDataEnables And 4) <> 0 Then
            panUser3.Visible = True
            lblUserPan3.Text = userDataTitle(2)
            lblUserDesc3.Text = userDataDesc(2)
            If userDataTitle(2) = "" Then lblUserPan3.Text = getRegKeyS("userTitle2", "")
            panUser3.Bounds = New Rectangle(2, uY, uWidth, panUser3.Height)
            uY += 36
        Else
            panUser3.Visible = False
        End If
        If (userDataEnables And 8) <> 0 Then
            panUser4.Visible = True
            lblUserPan4.Text = userDataTitle(3)
            lblUserDesc4.Text = userDataDesc(3)
            If userDataTitle(3) = "" Then lblUserPan4.Text = getRegKeyS("userTitle3", "")
            panUser4.Bounds = New Rectangle(2, uY, uWidth, panUser4.Height)
            uY += 36
        Else
            panUser4.Visible = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Converts a point's latitude and longitude into map pixels. It subtracts the view's minimum
    ''' and offset, then scales by x and y. Y is flipped because screen y grows downward: with
    ''' workingHeight 400, a latitude 0.01 above latMin + latOffset and y = 20000, the result is Y =
    ''' 400 - 200 = 200.
    ''' </summary>
    Friend Function getPoint(ByRef bd As pubs.binDataType, ByVal x As Double, ByVal y As Double, ByVal workingHeight As Integer) As Point
        Dim pt As Point = Nothing, ptt As Point
        Try
            ' A CInt overflow at extreme scales is caught below, and the point is then returned as
            ' (0, 0).
            ptt.Y = CInt(workingHeight - ((bd.latitude - latMin - latOffset) * y))
            ptt.X = CInt((bd.longditude - lonMin - lonOffset) * x)
            pt = ptt
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        Return pt
    End Function

End Class

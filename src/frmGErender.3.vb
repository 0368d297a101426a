' Manages the picture list of a geotagging form and its export to Google Earth. Imported files go
' into a grid and into picInfo, a keyed collection of EXIF GPS records. The grid row's "Path" cell
' is the key into picInfo, so a row and its record are added and removed together. Users can
' select, clear, retitle, re-icon and remove entries, show a picture's details and pin its
' position on an online or offline map. createKMZ packs the located pictures, the distinct icons
' they use and a generated KML file into a KMZ archive, which is then opened locally or uploaded;
' addPrelude writes KML icon styles from the iNames collection that createKMZ fills.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports Ionic.Utils.Zip

Partial Public Class frmGErender
    Inherits System.Windows.Forms.Form

    Private Sub cmdAddPictures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPictures.Click, mnuImportPictures.Click, tsGEaddPictures.Click
        Dim allphotos() As String
        Dim fnameFullPath As String
        Dim newPic As EXIFgps_info
        Dim ofd As New OpenFileDialog
        Dim cnt As Int16
        Dim searchKey As String

        Try
            ofd.InitialDirectory = getPath()
            ofd.Filter = "Picture files|*.jpg;*.jpeg;*.png;*.gif;*.cr2;*.nef;*.nrw;*.crw;*.cs1;*.dng;*.raw|JPEG Files|*.jpg;*.jpeg|PNG Files|*.png|GIF Files|*.gif|Canon Digital Files|*.cr2;*.crw|Nikon Digital Files|*.nef|NEC Digital Files|*.nrw|Adobe Files|*.dng|RAW RGB Files|*.raw|AllFiles|*.*"
            ofd.Multiselect = True
            ofd.Title = "Open and add picture files"
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                setPath(ofd.FileName)
                allphotos = ofd.FileNames

                pbAction.Visible = True
                pbAction.Value = 0
                pbAction.Maximum = allphotos.Length
                lblAction.Text = "Importing pictures"
                lblAction.Visible = True
                lblAction.Refresh()

                ' Each chosen file is skipped if its path is already a key in picInfo, or if
                ' checkExtension rejects its extension. Otherwise it gets a new grid row and a new
                ' EXIF record.
                For Each fnameFullPath In allphotos
                    searchKey = fnameFullPath.ToLower
                    If picInfo.Contains(fnameFullPath) = False Then
                        ' The extension is the text after the last dot, lowercased, so
                        ' "C:\p\IMG.JPG" is checked as "jpg". A path with no dot gives index 0 and
                        ' the whole path is checked.
                        If checkExtension(fnameFullPath.ToLower.Substring(fnameFullPath.LastIndexOf(".") + 1)) = True Then

                            ' RowCount is read before it grows, so cnt is the index of the new
                            ' row: with 3 rows, the new row is row 3.
                            cnt = dgvPictures.RowCount
                            dgvPictures.RowCount += 1
                            dgvPictures.Rows(cnt).Visible = True

                            newPic = New EXIFgps_info
                            newPic.getFileInfo(fnameFullPath)
                            ' The record is stored under the full path, which the grid's Path cell
                            ' repeats. Every later lookup goes from row to path to record.
                            picInfo.Add(newPic, fnameFullPath)

                            dgvPictures.Rows(cnt).Cells("Path").Value = fnameFullPath
                            dgvPictures.Rows(cnt).Cells("Title").Value = IO.Path.GetFileName(fnameFullPath)
                            dgvPictures.Rows(cnt).Cells("SelectItem").Value = 0
                            ' params(15) holds the record's icon index. It picks the picture from
                            ' imageArray and is also kept in the hidden iconIndex cell, which
                            ' createKMZ reads when it gathers icons.
                            dgvPictures.Rows(cnt).Cells("colIcon").Value = imageArray(CInt(newPic.params(15).info))
                            dgvPictures.Rows(cnt).Cells("iconIndex").Value = newPic.params(15).info
                            pbAction.Value += 1
                            pbAction.Refresh()
                            ' Lets the progress bar repaint and the window respond during a long
                            ' import.
                            Application.DoEvents()

                        End If
                    End If
                Next
                ' Export commands are enabled only after a dialog was accepted, even if every file
                ' was skipped.
                mnuFileExport.Enabled = True
                mnuExportViewGEfile.Enabled = True
                mnuExportGEserver.Enabled = True
                tsGEexportKMZ.Enabled = True
                tsGEpictureExport.Enabled = True
                Me.Cursor = Cursors.Default
            End If
        Catch excp As KeyNotFoundException
            'ignore - not in list
        Catch ex As Exception
            ' The duplicate case is recognised by the exception's message text only. Any exception
            ' ends the loop, so files after the failing one are not imported, but rows added
            ' before it stay.
            If ex.Message = "Add failed. Duplicate key value supplied." Then
                MessageBox.Show("Duplicate picture file are not allowed", "Duplicate file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                HandleException(Me.Name, ex)
            End If
        End Try
        ' These steps run after every outcome, including a cancelled dialog and a caught
        ' exception, so the progress display never stays visible.
        ofd.Dispose()
        ofd = Nothing
        pbAction.Visible = False
        lblAction.Visible = False

        ' cmdEnable is switched on only while online with at least one picture, and then takes
        ' whatever cmdEnableAccessable holds.
        If OnInternet AndAlso dgvPictures.Rows.Count > 0 Then
            cmdEnable.Enabled = cmdEnableAccessable
        End If
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub removePic(ByVal picIdx As Int16)
        Dim picPath As String
        Dim gps As EXIFgps_info
        Try
            ' The record is found through the row's Path cell. A record marked changed needs the
            ' user's consent before it is dropped.
            picPath = dgvPictures.Rows(picIdx).Cells("Path").Value
            gps = CType(picInfo.Item(picPath), EXIFgps_info)
            If gps.changed Then
                Select Case MessageBox.Show("The selected entry which is about to be removed contained unsaved data" & vbCrLf & "Remove anyway (Y/N) ?", _
                                    "Remove entry from list", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    Case DialogResult.Yes
                        ' remove regardless
                    Case DialogResult.No
                        Exit Sub
                End Select
            End If
            ' The record goes first and the row second. If the lookup or removal throws, the row
            ' stays and the grid and picInfo still match.
            picInfo.Remove(picPath)
            dgvPictures.Rows.RemoveAt(picIdx)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub cmdRemovePictures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemovePictures.Click
        Dim row As Int16 = 0
        Try
            While row < dgvPictures.RowCount
                If dgvPictures.Rows(row).Cells("SelectItem").Value <> 0 Then
                    ' The row count is compared because removePic may leave the row in place when
                    ' the user answers No. Then the loop moves on instead of asking again. For
                    ' selected rows A and C with B unselected, A is removed, the scan restarts at
                    ' row 0, passes B, removes C and restarts. The loop ends when it passes the
                    ' last row.
                    Dim countBefore As Integer = dgvPictures.RowCount
                    removePic(row)
                    If dgvPictures.RowCount < countBefore Then
                        row = 0                 ' restart removal of row 0 => user selected many items but did not select all => list is in same order
                    Else
                        row += 1
                    End If
                Else
                    row += 1
                End If
            End While
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        ' With no rows left, cmdEnable is disabled whatever state it had.
        If dgvPictures.Rows.Count = 0 Then
            cmdEnable.Enabled = False
        End If
    End Sub


    Private Sub clearPicture(ByVal picIdx As Int16)
        Dim picPath As String
        Dim gps As EXIFgps_info
        ' Clearing keeps the entry but wipes its position. Latitude, longitude and altitude become
        ' "0", the icon becomes 32 and the title becomes empty. The record is flagged both changed
        ' and cleared, and the grey title cell shows this in the grid.
        picPath = dgvPictures.Rows(picIdx).Cells("Path").Value
        gps = CType(picInfo.Item(picPath), EXIFgps_info)
        ' A value of "0" is what dgvPictures_Click treats as having no position. createKMZ also
        ' leaves it out, because it exports only values longer than 3 characters.
        gps.params(7).info = "0"
        gps.params(9).info = "0"
        gps.params(10).info = "0"
        gps.params(15).info = CStr(32)
        gps.params(16).info = ""
        gps.changed = True
        gps.clear = True
        dgvPictures.Rows(picIdx).Cells("colIcon").Value = imageArray(32)
        dgvPictures.Rows(picIdx).Cells("iconIndex").Value = 32
        dgvPictures.Rows(picIdx).Cells("Title").Style.BackColor = Color.LightGray
    End Sub


    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Dim i As Int16
        Try
            ' Only rows whose SelectItem cell is nonzero are cleared. Rows are kept, so indexes
            ' stay valid through the loop.
            For i = 0 To dgvPictures.Rows.Count - 1
                If dgvPictures.Rows(i).Cells("SelectItem").Value <> 0 Then
                    clearPicture(i)
                End If
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        If dgvPictures.Rows.Count = 0 Then
            cmdEnable.Enabled = False
        End If
    End Sub


    Private Sub cmsDGVPicture_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles cmsDGVPicture.Closing
        ' Drops the highlight that cmsDGVPicture_Opened put on the menu's target row.
        dgvPictures.ClearSelection()
    End Sub


    Private Sub cmsDGVPicture_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsDGVPicture.Opened
        dgvPictures.ClearSelection()
        ' rovingRow is the row last under the mouse. Selecting it shows which row the context menu
        ' items will act on. Over the column header it is -1: no row, so the menu closes.
        If rovingRow < 0 Then cmsDGVPicture.Close() : Exit Sub
        dgvPictures.Rows(rovingRow).Selected = True
    End Sub


    Private Sub cmsDGVcps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsDGVcps.Click
        ' Acts on rovingRow, the row that cmsDGVPicture_Opened highlighted when the menu opened.
        clearPicture(rovingRow)
    End Sub


    Private Sub cmsDGVremPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsDGVremPicture.Click
        removePic(rovingRow)
    End Sub


    Private Sub cmsDGVsetImageTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsDGVsetImageTitle.Click
        Dim picPath As String
        Dim gps As EXIFgps_info
        Dim dlg As New frmSetImageTitle

        ' The picture is shown in pbPicture while the title dialog is open, and the dialog starts
        ' with the current title, params(16).
        picPath = dgvPictures.Rows(rovingRow).Cells("Path").Value
        gps = CType(picInfo.Item(picPath), EXIFgps_info)
        pbPicture.Image = gps.GetImage(picPath)
        dlg.txtImageTitle.Text = gps.params(16).info
        dlg.ShowDialog(Me)
        ' A new title is stored only if the dialog was not cancelled and the text is not empty, so
        ' an empty entry cannot remove a title. Storing it also unsets clear, because the entry
        ' again carries user data.
        If Not dlg.cancel And dlg.txtImageTitle.Text <> "" Then
            pbPicture.Image = My.Resources.valrera_logo
            gps.params(16).info = dlg.txtImageTitle.Text
            gps.changed = True
            gps.clear = False
        End If
        dlg.Close()
        dlg.Dispose()
    End Sub


    Private Sub dgvPictures_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvPictures.CellMouseMove
        ' Tracks the row under the mouse for the context menu. RowIndex is -1 over the column
        ' header.
        rovingRow = e.RowIndex
    End Sub


    ''' <summary>
    ''' The action depends on the clicked column. Column 1 shows the picture, its details and its
    ''' map pin. Column 2 toggles the SelectItem mark between 0 and 1. Column 3 gives the row the
    ''' icon chosen in cbbIcons. Header clicks (row -1) do nothing.
    ''' </summary>
    Private Sub dgvPictures_Click(ByVal col As Short, ByVal row As Int16)
        Dim picPath As String
        Dim gps As EXIFgps_info
        Dim allnfo As New System.Text.StringBuilder
        Dim latlon(1) As Object

        Try

            If row >= 0 Then
                Select Case col
                    Case 1
                        ' rowIndex remembers the last row whose picture was shown.
                        rowIndex = row
                        picPath = dgvPictures.Rows(row).Cells("Path").Value
                        gps = CType(picInfo.Item(picPath), EXIFgps_info)
                        pbPicture.Image = gps.GetImage(picPath)
                        allnfo.AppendLine("Manufacturer - " & gps.params(0).info.ToString)
                        allnfo.AppendLine("Camera type -   " & gps.params(1).info.ToString)
                        allnfo.AppendLine("Date taken -     " & gps.params(2).info.ToString)
                        allnfo.AppendLine("Altitude -           " & gps.params(10).info.ToString)
                        allnfo.AppendLine("Latitude -          " & gps.params(7).info)
                        allnfo.AppendLine("Londitude -      " & gps.params(9).info)
                        If gps.params(16).info <> "" Then
                            allnfo.AppendLine("Image Title -     " & gps.params(16).info)
                        End If
                        rtbPictureInfo.Text = allnfo.ToString
                        ' Latitude (params(7)) and longitude (params(9)) both different from "0"
                        ' mean a usable position, so the pin is moved there. Otherwise the pin is
                        ' removed or set back to 0,0.
                        If (gps.params(7).info <> "0") And (gps.params(9).info <> "0") Then
                            If OnInternet Then
                                ' Online, the coordinates are parsed from their stored text,
                                ' formatted with eight decimals and passed to the page's createPin
                                ' script as latitude then longitude.
                                latlon(0) = Format(EXIFmodGeotag.getGeoFromString(gps.params(7).info), "#0.00000000")
                                latlon(1) = Format(EXIFmodGeotag.getGeoFromString(gps.params(9).info), "##0.00000000")
                                invoke_javascript("createPin", latlon)
                            Else
                                ' Offline, the pushpin takes longitude as x and latitude as y, and
                                ' the map is redrawn.
                                m_analyse.yellowPushpin.x = EXIFmodGeotag.getGeoFromString(gps.params(9).info)
                                m_analyse.yellowPushpin.y = EXIFmodGeotag.getGeoFromString(gps.params(7).info)
                                Me.invalidatePicMap(False)
                            End If
                        Else             ' selected picture does not have or have cleared thier lat/lon info
                            If Not OnInternet Then
                                m_analyse.yellowPushpin.x = 0
                                m_analyse.yellowPushpin.y = 0
                                Me.invalidatePicMap(False)
                            Else
                                latlon(0) = 0
                                latlon(1) = 0
                                invoke_javascript("killPin", latlon)
                            End If
                        End If
                        Thread.Sleep(100)
                    Case 2      ' toggle selection item ON/OFF)
                        If dgvPictures.Rows(row).Cells("SelectItem").Value = 0 Then
                            dgvPictures.Rows(row).Cells("SelectItem").Value = 1
                        Else
                            dgvPictures.Rows(row).Cells("SelectItem").Value = 0
                        End If
                    Case 3
                        ' SelectedIndex is -1 when no icon is chosen, and then the row is left
                        ' unchanged. Otherwise the grid cell, the hidden iconIndex cell and the
                        ' record's params(15) all get the same index, and the record is marked
                        ' changed.
                        If cbbIcons.SelectedIndex >= 0 Then
                            dgvPictures.Rows(row).Cells("colIcon").Value = imageArray(cbbIcons.SelectedIndex)
                            dgvPictures.Rows(row).Cells("iconIndex").Value = cbbIcons.SelectedIndex
                            picPath = dgvPictures.Rows(row).Cells("Path").Value
                            gps = CType(picInfo.Item(picPath), EXIFgps_info)
                            gps.params(15).info = CStr(cbbIcons.SelectedIndex)
                            gps.changed = True
                            gps.clear = False
                        End If
                End Select
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        Me.Cursor = Cursors.Default
        dgvPictures.Cursor = Cursors.Default

    End Sub


    Private Sub dgvPictures_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPictures.CellContentClick
        ' Cell clicks pass only the column and row, so dgvPictures_Click can be used without event
        ' arguments.
        dgvPictures_Click(e.ColumnIndex, e.RowIndex)
    End Sub


    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim i As Int16
        Try
            For i = 0 To dgvPictures.RowCount - 1
                dgvPictures.Rows(i).Cells("SelectItem").Value = 1
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub cmdSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNone.Click
        Dim i As Int16
        Try
            For i = 0 To dgvPictures.RowCount - 1
                dgvPictures.Rows(i).Cells("SelectItem").Value = 0
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub spTop_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles spTop.SplitterMoved
        Try
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub spBase_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles spBase.SplitterMoved
        Try
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub spBottom_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles spBottom.SplitterMoved
        Try
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the archive path, or "" after an exception. mnuExportGEserver uses the "" to skip
    ''' the upload.
    ''' </summary>
    Private Function createKMZ(ByVal zipFN As String) As String
        Dim photoNames As String
        Dim fileNameKMZ As String
        Dim idx As Int16
        Dim fname As String
        Dim zpFile As ZipFile
        Dim img As Image
        Dim imgIndex As Integer
        Dim kmlWriter As multiKML
        Dim kmlTitle As String
        Dim newX, newY As Integer
        Dim phot, scaledPhot As Bitmap
        Dim gps As EXIFgps_info
        Dim rr As Graphics

        Try
            Cursor = Cursors.WaitCursor
            pbAction.Visible = True
            ' The bar has one step per grid row, plus room for the start value and the jump once
            ' the KML is written. With 10 rows the maximum is 15, the start value is 1 and the
            ' rows take it to 11. A successful KML write then sets it to 14.
            pbAction.Maximum = dgvPictures.RowCount + 4 + 1
            pbAction.Value = 1
            lblAction.Text = "Create Google Earth .KMZ File"
            lblAction.Visible = True
            lblAction.Refresh()
            ' fNames collects every temporary file written for the archive, so all of them can be
            ' deleted at the end. iNames collects each distinct icon index, keyed by its text.
            fNames.Clear()
            iNames.Clear()

            ' An empty name means the default archive in the temp folder. An existing file is
            ' deleted so the new archive starts empty.
            If zipFN = "" Then zipFN = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & "GEroute.kmz"

            If My.Computer.FileSystem.FileExists(zipFN) Then
                My.Computer.FileSystem.DeleteFile(zipFN)
            End If
            zpFile = New ZipFile(zipFN)
            For idx = 0 To dgvPictures.RowCount - 1
                photoNames = dgvPictures.Rows(idx).Cells("Path").Value
                gps = CType(picInfo.Item(photoNames), EXIFgps_info)
                ' Only pictures whose latitude and longitude texts are longer than 3 characters
                ' are exported. Cleared values of "0" fail this test.
                If gps.params(7).info.Length > 3 And gps.params(9).info.Length > 3 Then
                    phot = gps.GetImage(photoNames)
                    ' The longer side is scaled to photoSize and the other side keeps the aspect
                    ' ratio. A 4000x3000 picture with photoSize 400 gives newY 400 and newX 300,
                    ' so the bitmap is 400 wide and 300 high. A portrait 3000x4000 picture gives a
                    ' bitmap 300 wide and 400 high.
                    If phot.Width > phot.Height Then
                        newY = photoSize
                        newX = photoSize * phot.Height / phot.Width
                    Else
                        newX = photoSize
                        newY = photoSize * phot.Width / phot.Height
                    End If

                    scaledPhot = New Bitmap(newY, newX)
                    rr = Graphics.FromImage(scaledPhot)
                    rr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    rr.DrawImage(phot, 0, 0, newY, newX)
                    ' The scaled copy is saved as JPEG in the temp folder under the grid title. A
                    ' title not ending in ".jpg" gets its extension replaced, so "IMG_1.png"
                    ' becomes "IMG_1.jpg".
                    photoNames = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & dgvPictures.Rows(idx).Cells("title").Value
                    If Not photoNames.EndsWith(".jpg") Then photoNames = photoNames.Substring(0, photoNames.LastIndexOf(".")) & ".jpg"
                    scaledPhot.Save(photoNames.Replace("\", IO.Path.DirectorySeparatorChar), Imaging.ImageFormat.Jpeg)
                    ' The second argument to AddFile is the folder inside the archive, so pictures
                    ' go under "photo" and icons under "icons".
                    zpFile.AddFile(photoNames, "photo")
                    fNames.Add(photoNames)

                    imgIndex = dgvPictures.Rows(idx).Cells("iconIndex").Value
                    ' Each icon index is added once, however many pictures use it. This gives one
                    ' PNG file and one KML style per distinct icon.
                    If iNames.Contains(CStr(imgIndex)) = False Then
                        iNames.Add(imgIndex, CStr(imgIndex))
                    End If
                    phot.Dispose()
                    scaledPhot.Dispose()
                End If

                pbAction.Value += 1
                pbAction.Refresh()
                Application.DoEvents()

            Next
            For Each p As Object In iNames
                img = imageArray(CInt(p))
                ' Icon files are named from nameArray, matching the "icons/<name>.png" references
                ' that addPrelude writes.
                photoNames = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & nameArray(CInt(p)) & ".png"
                img.Save(photoNames.Replace("\", IO.Path.DirectorySeparatorChar), Imaging.ImageFormat.Png)
                zpFile.AddFile(photoNames, "icons")
                fNames.Add(photoNames)
            Next

            fileNameKMZ = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & "GEroute.kml"
            kmlTitle = "GEgeoTaggedRoute"
            ' These shared settings shape the KML output. geocodeEnabled is set back to disable
            ' after the try block, whatever the outcome.
            allowSegments = False
            geocodeEnabled = geocodeType.enableAll
            kmlWriter = New multiKML(fileNameKMZ, kmlTitle, m_analyse, mapSourceType.geoTagging, False)

            If kmlWriter.writeMultiKMLfile(Me) Then
                pbAction.Value = pbAction.Maximum - 1
                pbAction.Refresh()
            End If

            ' The KML file goes at the archive root, next to the photo and icons folders.
            zpFile.AddFile(fileNameKMZ, "")
            fNames.Add(fileNameKMZ)

            zpFile.Save()
            zpFile.Dispose()
            ' Temporary files are deleted only after the archive has been saved and disposed.
            For Each fname In fNames
                My.Computer.FileSystem.DeleteFile(fname)
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
            zipFN = ""
        End Try

        geocodeEnabled = geocodeType.disable
        pbAction.Visible = False
        lblAction.Visible = False
        Cursor = Cursors.Default

        Return zipFN
    End Function

    Private Sub tsGEpictureExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportViewGEfile.Click, tsGEpictureExport.Click
        Dim fn As String
        Dim p As ProcessStartInfo
        Dim kmlpath As String
        Dim formGE As frmGEshow

        ' The archive is always rebuilt in the temp folder before it is viewed. createKMZ's return
        ' value is not used here.
        fn = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & "GEroute.kmz"
        Try
            createKMZ(fn)
            kmlpath = CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\Google Earth.kmlfile\shell\open\command", "", Nothing))
            ' Without a registry entry for Google Earth's KML file type, the frmGEshow form is
            ' shown instead.
            If kmlpath IsNot Nothing Then
                ' The command is the program's path, quoted when it holds spaces, then its
                ' arguments ("%1" for the file); the program alone is started.
                p = New ProcessStartInfo(System.Text.RegularExpressions.Regex.Match(kmlpath, "^""[^""]*""|^\S+").Value.Trim(""""c))
                p.WindowStyle = ProcessWindowStyle.Normal
                p.UseShellExecute = False
                ' UseShellExecute is off, so the program is started directly with the archive path
                ' as its only argument.
                p.Arguments = fn
                Process.Start(p)
            Else
                formGE = New frmGEshow
                formGE.ShowDialog()
                formGE.Close()
                formGE.Dispose()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try


    End Sub

    Private Sub mnuExportGEserver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportGEserver.Click
        Dim fname As String
        Dim zipName As String
        Dim dlg As New frmSaveFileName(frmSaveFileName.optionType.KMZonly)
        Dim webReturn As String
        Try
            ' The suggested name is a prefix plus a timestamp of the current time, to the second.
            fname = "ValreRa_" & Format(Now(), "yyMMddHHmmss")
            dlg.txtFileName.Text = fname
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                fname = dlg.txtFileName.Text
                ' The name from the dialog is passed as given, so createKMZ builds the archive at
                ' that path, not in the temp folder.
                zipName = Me.createKMZ(fname)

                If zipName <> "" Then
                    lblAction.Text = "Uploading Google Earth .KMZ File to server"
                    lblAction.Visible = True
                    lblAction.Refresh()
                    Application.DoEvents()
                    Cursor = Cursors.WaitCursor
                    ' A non-empty reply is appended to valreraSlashGooglemaps to form the download
                    ' URL, which is put on the clipboard and shown to the user. An empty reply
                    ' shows nothing.
                    webReturn = uploadToMapsFTP(zipName, True)
                    If webReturn <> "" Then

                        Me.Cursor = Cursors.Default
                        Clipboard.SetText(valreraSlashGooglemaps & webReturn, TextDataFormat.Text)
                        MessageBox.Show("Enter the URL below in your browser" & vbCrLf & _
                        "(the data has also been copied to the clipboard)" & _
                        vbCrLf & vbCrLf & valreraSlashGooglemaps & webReturn, "To download file", MessageBoxButtons.OK)
                    End If
                End If
                ' The local archive is deleted after the upload attempt, whether or not a URL came
                ' back.
                If My.Computer.FileSystem.FileExists(zipName) Then
                    My.Computer.FileSystem.DeleteFile(zipName)
                End If
            End If
            dlg.Close()
            dlg.Dispose()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            HandleException(Me.Name, ex)
        End Try
        lblAction.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes one KML Style per entry of iNames, numbered POI_1, POI_2 and so on in iNames order.
    ''' It then opens a Folder element and leaves it open for the caller to fill and close. If
    ''' iNames holds 3 then 32, POI_1 points to icons/nameArray(3).png and POI_2 to
    ''' icons/nameArray(32).png. These match the icon files createKMZ puts in the archive.
    ''' </summary>
    Private Sub addPrelude(ByRef sb As System.Text.StringBuilder)
        Dim idx As Int16

        Dim styletxt As String
        Dim st As Int16
        st = 1
        For Each idx In Me.iNames
            styletxt = "    <Style id=" & Chr(34) & "POI_" & st & Chr(34) & ">"
            sb.AppendLine(styletxt)
            sb.AppendLine("      <IconStyle>")
            sb.AppendLine("        <scale>0.7</scale>")
            sb.AppendLine("        <Icon>")
            styletxt = "          <href>" & "icons/"
            styletxt += Me.nameArray(idx) & ".png"
            styletxt += "</href>"
            sb.AppendLine(styletxt)
            sb.AppendLine("        </Icon>")
            sb.AppendLine("      </IconStyle>")
            sb.AppendLine("    </Style>")
            st += 1
        Next
        sb.AppendLine("  <Folder>")
        sb.AppendLine("    <name>My Picture Places</name>")
    End Sub
End Class

' Loads saved statistics files into the dgvStats grid from either of two layouts: a versioned
' BinaryReader layout, or an older layout read with FileGet using a fixed list of field names.
' Both loaders follow the same steps. They build one statsClass per record and add it to statsColl
' under a key from getKey(rows). They write it to the grid, then update mnuFileSave, changed and
' the MRU list. Both can offer to re-read a record's source file through a hidden frmAnalyse when
' that file was written more than 5 seconds after the record's lastMD. The rest of the file
' handles the File menu, printing the form, and column visibility and format driven by a bit mask.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmDataView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header order is an Int16 version, then four Int32 values: the column-entry count, the record
    ''' count and two more. Then come the column entries (width, mode, name), then the records. Each
    ''' value must be read in exactly this order, because a skipped or extra read shifts every later
    ''' field in the stream.
    ''' </summary>
    Private Sub fileOpenSubNewVersion(ByVal fn As String)

        Dim fs As System.IO.FileStream = Nothing
        Dim reader As System.IO.BinaryReader = Nothing
        Dim needsUpdateSave As Boolean = False

        Try

            ' openFn is set before the file is opened, so it holds fn even when opening or reading
            ' throws.
            openFn = fn
            fs = New System.IO.FileStream(fn, IO.FileMode.Open)                     'open file
            reader = New System.IO.BinaryReader(fs)                                    'set up a reader
            fs.Seek(0, System.IO.SeekOrigin.Begin)                                  'go to start of i/p file

            Dim sData As statsClass
            Dim reAnalyse As Boolean = False
            Dim versionNo As Int16 = reader.ReadInt16
            Dim rowCount As Int32 = reader.ReadInt32
            Dim stuff2 As Int32 = reader.ReadInt32
            Dim stuff3 As Int32 = reader.ReadInt32
            Dim colsCount As Int32 = reader.ReadInt32
            Dim colsName(rowCount) As String
            Dim widths(rowCount) As Int32
            Dim mode(rowCount) As Int32

            ReDim colsName(rowCount)
            ' Every column entry is read in full, so the stream ends up positioned at the first
            ' record before any record is deserialized.
            For rC As Int32 = 0 To rowCount - 1
                widths(rC) = reader.ReadInt32
                mode(rC) = reader.ReadInt32
                colsName(rC) = reader.ReadString
            Next

            For rC As Int32 = 0 To rowCount - 1
                ' Widths are applied by column name only after all entries are read, so the order
                ' of entries in the file need not match the grid's order.
                dgvStats.Columns(colsName(rC)).Width = widths(rC)
            Next

            ' stuff2 is the record count. Each record is built with the current interpolation
            ' setting, then filled by deserialize, which is given versionNo and the same key.
            For iC As Int32 = 0 To stuff2 - 1
                Dim key As String = getKey(rows)
                sData = New statsClass(key, mnuSettingsInterpolation.Checked)
                sData.deserialize(reader, versionNo, key)
                ' CInt(True) is -1 in VB. With the menu checked, a record whose stored
                ' interpolation is 0 sets the flag, and a single warning is shown after the loop
                ' rather than one per record.
                If sData.interpolation <> CInt(mnuSettingsInterpolation.Checked) Then
                    needsUpdateSave = True
                End If
                ' AndAlso short-circuits, so the prompt only appears for a full path such as
                ' "C:\x.bin" that exists. The file's write time must also be more than 5 seconds
                ' past lastMD. Relative paths are never checked.
                If sData.filePath.Length > 3 AndAlso _
                        IO.Path.IsPathRooted(sData.filePath) AndAlso _
                        My.Computer.FileSystem.FileExists(sData.filePath) AndAlso _
                        My.Computer.FileSystem.GetFileInfo(sData.filePath).LastWriteTimeUtc > (sData.lastMD.AddSeconds(5)) AndAlso _
                        MessageBox.Show(String.Format("The file ""{0}"" has been altered since it was last loaded." & vbCrLf & _
                                "Would you like this file reloaded ?", sData.filePath.Substring(sData.filePath.LastIndexOf("\") + 1)), _
                            "Reload altered File", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    ' A temporary frmAnalyse is created only to read the source file. If
                    ' readBinFile returns False, the deserialized record is kept unchanged, but
                    ' reAnalyse is still set so the save menu is enabled.
                    Dim dm As frmAnalyse = Nothing
                    Dim child As New frmAnalyse(dm)
                    child.mnuViewInterpolation.Checked = mnuSettingsInterpolation.Checked
                    If readBinFile(sData.filePath, child) Then
                        sData = New statsClass(child, sData.filePath, key, mnuSettingsInterpolation.Checked)
                    End If
                    child.Close()
                    child.Dispose()
                    reAnalyse = True
                End If
                ' The record is stored only after any reload, so statsColl holds the replacement
                ' object rather than the deserialized one.
                statsColl.Add(sData, key)

                ' The record is written to the grid using the same rows value that produced its
                ' key.
                sData.writeRow(rows, dgvStats, metric, mnuSettingsDurationToAccumulativeTime.Checked)

            Next

            ' Runs after the loop because the user column headers come from the first stored
            ' record. It does nothing when no records were loaded.
            setupColumnNames()

            setAllPinkCells()
            ' A plain load leaves Save disabled. Only a reload enables it and sets changed, and
            ' otherwise changed is left as it was.
            mnuFileSave.Enabled = False
            mnuFileSaveAs.Enabled = True
            If reAnalyse Then
                mnuFileSave.Enabled = True
                changed = True
            End If
            enableTotals(mnuSettingsTotals.Checked)
            sf.main.addNewFileToMRU(fn)
            ' The mismatch warning is shown once, after the grid is fully populated.
            If needsUpdateSave Then
                MessageBox.Show("An interpolation miss-match has been detected and the data shown" & vbCrLf & _
                                "may not be as expected. Change the Interpolation setting in the" & vbCrLf & _
                                "Settings menu to update this data", "Interpolation miss-match detected", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            ' Both objects are checked against Nothing because an exception can occur before
            ' either is created.
            If Not reader Is Nothing Then
                reader.Close()
            End If
            If Not fs Is Nothing Then
                fs.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Legacy header layout is column count, record count, window width and window height, followed
    ''' by one entry per column (size, mode, name). Each record then stores its values in the order
    ''' of the names read from the header.
    ''' </summary>
    Private Sub fileOpenSubOldVersion(ByVal fn As String)

        Dim needsUpdateSave As Boolean = False
        ' These names are overwritten by the names read from the file. They decide which
        ' statsClass member each stored value goes to.
        Dim fields() As String = {"user", "file", "resort", "Dates", "weather", "ascent", _
                                    "descent", "tDist", "uDist", "dDist", "fDist", "aSpeed", "sSpeed", _
                                    "mSpeed", "duration", "lifts", "maxLatGforce", _
                                    "maxAccellGforce", "maxDeccellGforce", "serial"}
        Dim rowCount As Integer, data As Integer, totColumns As Integer
        Dim temp1 As String = "", temp As String
        Dim fh As Integer
        Dim wid As Integer, hee As Integer
        Dim i As Integer
        Try
            openFn = fn
            fh = FreeFile()
            ' Uses the VB runtime file-number API, so the handle from FreeFile must be released by
            ' FileClose in the Finally block.
            FileOpen(fh, fn, OpenMode.Binary, OpenAccess.Read)      'open an i/p file
            FileGet(fh, totColumns)
            FileGet(fh, data)
            FileGet(fh, wid)
            FileGet(fh, hee)
            ' The saved window size is applied to the form before any columns are read.
            Me.Width = wid
            Me.Height = hee

            Dim sizes(totColumns), modes(totColumns) As Integer

            ' A failed read ends the header early. For example, if the read at i = 5 throws,
            ' totColumns becomes 4 and the later loops use columns 0 to 3 only. fields holds 20
            ' names, so a count above 20 throws when i reaches 20 and leaves 19 columns.
            Try
                For i = 0 To totColumns - 1
                    FileGet(fh, sizes(i))
                    FileGet(fh, modes(i))
                    FileGet(fh, fields(i), -1, False)
                Next
            Catch
                totColumns = i - 1  ' shortened
            End Try

            For i = 0 To totColumns - 1
                dgvStats.Columns(fields(i)).Width = sizes(i)
            Next

            temp1 = ""
            ' Values for a record are read in header order. A name that matches no Case reads
            ' nothing for that column.
            For i = 0 To data - 1
                Dim key As String = getKey(rows)
                Dim dataStruct As New statsClass(key, mnuSettingsInterpolation.Checked)
                For j As Integer = 0 To totColumns - 1
                    Dim value As String = fields(j)
                    Select Case value
                        Case "user"
                            FileGetObject(fh, dataStruct.name)
                        Case "file"
                            FileGetObject(fh, dataStruct.fileName)
                            ' A name whose second and third characters are ":\", such as
                            ' "C:\runs\a.bin", is taken as a full path and copied to filePath.
                            If dataStruct.fileName.Substring(1, 2) = ":\" Then dataStruct.filePath = dataStruct.fileName
                        Case "resort"
                            FileGetObject(fh, dataStruct.location)
                            If dataStruct.location Is Nothing Then dataStruct.location = ""
                        Case "Dates"
                            FileGetObject(fh, temp1)
                            ' The stored date text is parsed with the current culture's rules.
                            dataStruct._when = DateTime.Parse(temp1)
                        Case "weather"
                            FileGetObject(fh, dataStruct.weather)
                            If dataStruct.weather Is Nothing Then dataStruct.weather = ""
                        Case "ascent"
                            FileGetObject(fh, temp1)
                            dataStruct.vAscent = CSng(temp1)
                        Case "descent"
                            FileGetObject(fh, temp1)
                            dataStruct.vDescent = CSng(temp1)
                        Case "tDist"
                            FileGetObject(fh, temp1)
                            ' Every distance and speed value below is divided by the same
                            ' constant. For example, a stored "23.01559" becomes about 20.0.
                            dataStruct.totalDistance = CSng(temp1) / 1.150779448023543
                        Case "uDist"
                            FileGetObject(fh, temp1)
                            dataStruct.upDistance = CSng(temp1) / 1.150779448023543
                        Case "dDist"
                            FileGetObject(fh, temp1)
                            dataStruct.downDistance = CSng(temp1) / 1.150779448023543
                        Case "fDist"
                            FileGetObject(fh, temp1)
                            dataStruct.flatDistance = CSng(temp1) / 1.150779448023543
                        Case "aSpeed"
                            FileGetObject(fh, temp1)
                            dataStruct.avSpeed = CSng(temp1) / 1.150779448023543
                        Case "sSpeed"
                            FileGetObject(fh, temp1)
                            dataStruct.avDownSpeed = CSng(temp1) / 1.150779448023543
                        Case "mSpeed"
                            FileGetObject(fh, temp1)
                            dataStruct.topSpeed = CSng(temp1) / 1.150779448023543
                        Case "duration"
                            FileGetObject(fh, temp1)
                            ' Parsed from text such as "01:30:00", which gives a 90-minute
                            ' duration.
                            dataStruct.duration = TimeSpan.Parse(temp1)
                        Case "lifts"
                            FileGetObject(fh, temp1)
                            dataStruct.laps = CInt(temp1)
                        Case "maxLatGforce"
                            FileGetObject(fh, temp1)
                            dataStruct.maxLatGforce = CSng(temp1)
                        Case "maxAccellGforce"
                            FileGetObject(fh, temp1)
                            dataStruct.maxAccellGforce = CSng(temp1)
                        Case "maxDeccellGforce"
                            FileGetObject(fh, temp1)
                            dataStruct.maxDecellGforce = CSng(temp1)
                        Case "serial"
                            FileGetObject(fh, temp1)
                            dataStruct.serial = temp1
                    End Select
                Next

                ' The steps below run only for a drive-letter path to a file that exists. Every
                ' other record is added exactly as read.
                If dataStruct.filePath.Length > 3 AndAlso _
                        dataStruct.filePath.Substring(1, 2) = ":\" AndAlso _
                        My.Computer.FileSystem.FileExists(dataStruct.filePath) Then  'In old format export it's the full path

                    ' The serial is looked up from the source file only when the record lacks one.
                    ' Any exception is ignored, so the record is still added.
                    If dataStruct.serial = 0 Then 'nothing in it
                        Try
                            Dim dm As frmAnalyse = Nothing
                            Dim child As New frmAnalyse(dm)
                            child.mnuViewInterpolation.Checked = mnuSettingsInterpolation.Checked
                            If readBinFile(dataStruct.fileName, child) Then
                                dataStruct.serial = child.IDserial
                            End If
                            child.Close()
                            child.Dispose()
                            needsUpdateSave = True
                        Catch ex As Exception

                        End Try
                    End If

                    ' A zero downTime means the record has no up, down or flat times. All three
                    ' are filled from the source file, and the save flag is set so they can be
                    ' written back.
                    If dataStruct.downTime = TimeSpan.Zero Then 'nothing in it
                        Try
                            Dim dm As frmAnalyse = Nothing
                            Dim child As New frmAnalyse(dm)
                            child.mnuViewInterpolation.Checked = mnuSettingsInterpolation.Checked
                            If readBinFile(dataStruct.filePath, child) Then
                                dataStruct.downTime = child.downTime
                                dataStruct.upTime = child.upTime
                                dataStruct.flatTime = child.flatTime
                            End If
                            child.Close()
                            child.Dispose()
                            needsUpdateSave = True
                        Catch ex As Exception

                        End Try
                    End If
                    ' Same reload offer as in the versioned loader. Here it sets needsUpdateSave,
                    ' which both enables Save and marks the data as changed.
                    If My.Computer.FileSystem.GetFileInfo(dataStruct.filePath).LastWriteTimeUtc > (dataStruct.lastMD.AddSeconds(5)) AndAlso _
                            MessageBox.Show(String.Format("The file ""{0}"" has been altered since it was last loaded." & vbCrLf & _
                                    "Would you like this file reloaded ?", dataStruct.filePath.Substring(dataStruct.filePath.LastIndexOf("\") + 1)), _
                                "Reload altered File", MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        Dim dm As frmAnalyse = Nothing
                        Dim child As New frmAnalyse(dm)
                        child.mnuViewInterpolation.Checked = mnuSettingsInterpolation.Checked
                        If readBinFile(dataStruct.filePath, child) Then
                            dataStruct = New statsClass(child, dataStruct.filePath, key, mnuSettingsInterpolation.Checked)
                        End If
                        child.Close()
                        child.Dispose()
                        needsUpdateSave = True
                    End If
                End If

                ' Stored after any replacement, so statsColl and the grid hold the final object.
                statsColl.Add(dataStruct, key)

                dataStruct.writeRow(rows, dgvStats, metric, mnuSettingsDurationToAccumulativeTime.Checked)

            Next
            setAllPinkCells()
            mnuFileSave.Enabled = False
            mnuFileSaveAs.Enabled = True

            ' Unlike the versioned loader, changed is explicitly cleared when nothing was filled
            ' in or reloaded.
            If needsUpdateSave Then
                mnuFileSave.Enabled = True
                changed = True
            Else
                changed = False
            End If

            enableTotals(mnuSettingsTotals.Checked)
            sf.main.addNewFileToMRU(fn)

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            FileClose(fh)
        End Try
    End Sub
    ''' <summary>
    ''' setPath runs before loading, whatever the outcome. CSV export and MRUlist are updated only
    ''' when fileOpenSub returns OK.
    ''' </summary>
    Friend Sub openFile(ByVal fn As String)
        setPath(fn)
        If fileOpenSub(fn) = Windows.Forms.DialogResult.OK Then

            mnuFileExportCSV.Enabled = True
            MRUlist.Add(fn)
        End If
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Try
            ' Yes, No and OK all fall through to the open dialog. Only Cancel stops the open,
            ' leaving the current data loaded.
            Select Case askIfSave()
                Case DialogResult.Yes

                Case DialogResult.No

                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.OK
            End Select

            ' The dialog opens in the folder from getPath and lists only .gsf files.
            ofd.InitialDirectory = getPath()
            ofd.DefaultExt = "gsf"
            ofd.Filter = "Stats.files|*.gsf"
            ofd.Multiselect = False
            ofd.Title = "Open Quick Statistics Data Files"
            If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                openFile(ofd.FileName)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' PrintForm1 captures the form's image, so the menu strip is hidden first. Invalidate followed
    ''' by DoEvents lets the form repaint without it before printing. Finally shows the menu again
    ''' even if printing throws. Margins are set in hundredths of an inch.
    ''' </summary>
    Private Sub printIt()
        Try
            MenuStrip1.Visible = False
            PrintForm1.Form = Me
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Left = 10
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Right = 10
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Top = 10
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Bottom = 10
            PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = True

            Dim wid As Integer = Me.Width
            Dim hee As Integer = Me.Height
            'would be nice to implement this but decided there would be a problem with the columns coming out offset so now it's off


            Me.Invalidate()
            Application.DoEvents()

            PrintForm1.Print()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            MenuStrip1.Visible = True
        End Try
    End Sub
    ''' <summary>
    ''' PrintAction must be set before printIt, because printIt calls Print using whatever action is
    ''' current.
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePreview.Click
        Try
            PrintForm1.PrintAction = PrintAction.PrintToPreview
            printIt()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same order as the preview handler, but output goes to the printer.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Try
            PrintForm1.PrintAction = PrintAction.PrintToPrinter
            printIt()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Entry 1 is used as the first record. The four user column headers come from its titles and
    ''' apply to every row.
    ''' </summary>
    Private Sub setupColumnNames()
        If statsColl.Count > 0 Then
            Dim sData As statsClass = statsColl(1)      'get first entry
            dgvStats.Columns("user1").HeaderText = sData.userTitle_1
            dgvStats.Columns("user2").HeaderText = sData.userTitle_2
            dgvStats.Columns("user3").HeaderText = sData.userTitle_3
            dgvStats.Columns("user4").HeaderText = sData.userTitle_4
        End If

    End Sub

    ''' <summary>
    ''' Bit n of cols controls the visibility of the column named by columns(n). colPos doubles each
    ''' pass, so cols = 5 (binary 101) shows only columns 0 and 2. The admin-only columns are set
    ''' afterwards, overriding their bits.
    ''' </summary>
    Private Sub setupColumns(ByVal cols As UInt32)
        Dim colPos As UInt32 = 1
        Try
            For col As UInt32 = 0 To dgvStats.ColumnCount - 1
                If (cols And colPos) <> 0 Then
                    dgvStats.Columns(columns(col).name).Visible = True
                Else
                    dgvStats.Columns(columns(col).name).Visible = False
                End If
                colPos *= 2
            Next
            dgvStats.Columns("FilePath").Visible = sf.admin
            dgvStats.Columns("lastModDate").Visible = sf.admin
            dgvStats.Columns("index").Visible = sf.admin
            dgvStats.Columns("FilePath").Visible = sf.admin

            ' Bits 29 and 30 give one less than the decimal count for the distance columns. For
            ' example, units = 1 gives format "N2".
            Dim units As UInt32 = cols >> 29 And 3
            dgvStats.Columns("tDist").DefaultCellStyle.Format = String.Format("N{0}", units + 1)
            dgvStats.Columns("uDist").DefaultCellStyle.Format = String.Format("N{0}", units + 1)
            dgvStats.Columns("dDist").DefaultCellStyle.Format = String.Format("N{0}", units + 1)
            dgvStats.Columns("fDist").DefaultCellStyle.Format = String.Format("N{0}", units + 1)

            setupColumnNames()
            enableTotals(mnuSettingsTotals.Checked)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog starts from the current mask. The returned mask is applied to the grid, stored
    ''' with setRegKey, and, when the km menu is checked, gets bit &amp;H10000000 added first.
    ''' </summary>
    Private Sub mnuSettingsOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSettingsOptions.Click
        Dim change As New frmQuickStatsOptions
        Try
            change.inUse = columnsInUse
            If change.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                columnsInUse = change.inUse
                If mnuSettingsKm.Checked Then columnsInUse = columnsInUse Or &H10000000UL
                setupColumns(columnsInUse)
                setRegKey(statsOptions, columnsInUse)
                mnuFileSave.Enabled = True
                mnuFileSaveAs.Enabled = True
                ' changed is set only when the grid has rows, so an empty view is not marked as
                ' modified.
                If dgvStats.RowCount > 0 Then changed = True
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub mnuSettingsTotals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSettingsTotals.Click
        ' Applies the totals setting using the menu item's Checked state at the time of the click.
        enableTotals(mnuSettingsTotals.Checked)
    End Sub

    ''' <summary>
    ''' Each column's DisplayIndex is set back to its index in the columns array. UBound is
    ''' inclusive, so the last entry is included.
    ''' </summary>
    Private Sub mnuSettingsResetColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSettingsResetColumns.Click
        For i As Int16 = 0 To UBound(columns)
            dgvStats.Columns(columns(i).name).DisplayIndex = i
        Next
    End Sub

End Class

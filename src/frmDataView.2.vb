' Quick-Stats data view form: it restores and saves the grid's column layout, saves and opens
' stats files, exports to CSV and highlights the extreme value in each column. On load, column
' widths, order and window size come from colwid.bin in the user's documents folder, and closing
' writes them back through saveWidData in the same layout. A shared changed flag links editing to
' saving: askIfSave checks it before closing or starting a new file, and the save routines clear
' it. fileOpenSub reads the leading version number to choose between two file formats, and
' fileSaveSub and fileSaveOldVersion write those two formats.
Imports System.IO


Partial Public Class frmDataView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hidden together with mnuFileSave in viewer mode, and enabled again once a Save As succeeds.
    ''' </summary>
    Private WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem

    Private Sub frmDataView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fn As Integer
        Dim clHeading As Integer
        Dim prefs As preferances
        ' Starts with two entries so that, if colwid.bin can't be read, the loop below does
        ' nothing and both size checks see zero widths.
        Dim wArray(1) As wStruct
        Dim widFn As String

        'read the column widths and window width
        'and re-display columns

        widFn = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\ski-log data files\colwid.bin"
        Try
            ' In viewer mode both save menus are hidden, and askIfSave never prompts.
            mnuFileSave.Visible = Not sf.ValreRaViewer
            mnuFileSaveAs.Visible = Not sf.ValreRaViewer
            If My.Computer.FileSystem.FileExists(widFn) Then
                fn = FreeFile()
                FileOpen(fn, widFn, OpenMode.Binary, OpenAccess.Read)
                Try
                    ' With the dynamic-array flag, FileGet takes the array bounds from the file,
                    ' so wArray gets whatever size saveWidData wrote: one entry per column plus
                    ' width and height.
                    FileGet(fn, wArray, , True)
                Catch ex As Exception
                    ReDim wArray(1)
                Finally
                    FileClose(fn)
                End Try
                ' Stops two short of the end because the last two entries hold the window width
                ' and height, not columns. After the loop clHeading points at the width entry.
                ' Example: 10 columns give UBound 11, the loop runs 0 to 9, and entries 10 and 11
                ' are width and height.
                For clHeading = 0 To UBound(wArray) - 2
                    ' A stored width outside 20 to 200 pixels is reset to 75.
                    If wArray(clHeading).wid < 20 Or wArray(clHeading).wid > 200 Then
                        wArray(clHeading).wid = 75
                    End If
                    ' Width is matched to the column by its stored name, but display order is
                    ' applied by position, so the saved column order must match the grid's.
                    dgvStats.Columns(wArray(clHeading).name).Width = wArray(clHeading).wid
                    dgvStats.Columns(clHeading).DisplayIndex = wArray(clHeading).di
                Next
                ' The window width is applied only when it is above 200, so a zero from an
                ' unreadable file leaves the designer size in place.
                If wArray(clHeading).wid > 200 Then
                    Me.Width = wArray(clHeading).wid
                End If
                If wArray(clHeading + 1).wid > 30 Then
                    Me.Height = wArray(clHeading + 1).wid
                End If
            End If
            columnsInUse = getRegKey(statsOptions, 1073771151UI)

            ' Bit 28 (268435456) of the options value sets the km menu check, and SettingsKm acts
            ' on it.
            mnuSettingsKm.Checked = Not ((columnsInUse And 268435456UL) = 0UL)
            SettingsKm()
            Select Case sf.program
                Case publics.programType.ski 'ski
                    ' For ski, bits 16 to 18 (458752) are cleared, so those columns are never set
                    ' up. The other programs keep the value as read.
                    columnsInUse = columnsInUse And Not (458752UL)
                Case publics.programType.bike
                Case publics.programType.golf
                Case publics.programType.track
            End Select

            ' The whole options value, so the distance decimals (bits 29 and 30) chosen in Options
            ' apply again when the window opens.
            setupColumns(columnsInUse)
            prefs = preferenceOptions
            ' The interpolation menu check mirrors the interpolation flag in preferenceOptions.
            mnuSettingsInterpolation.Checked = Not ((prefs And preferances.interpolation) = 0)
            MRUlist = New classMRUlist("valrera", mnuFileRecent, 5, "MruListProfiles")
            ' The most recent file is opened automatically only if no file has been opened yet.
            ' fileOpenSub sets alreadyOpen.
            If Not alreadyOpen Then
                If MRUlist.getFirstEntry <> "" Then
                    openFile(MRUlist.getFirstEntry)
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns OK when nothing is pending or in viewer mode. Otherwise it returns the user's Yes,
    ''' No or Cancel, and callers abort on Cancel.
    ''' </summary>
    Private Function askIfSave() As DialogResult
        Dim resp As DialogResult
        Const tt As MessageBoxButtons = MessageBoxButtons.YesNoCancel
        resp = DialogResult.OK
        Try
            If changed And Not sf.ValreRaViewer Then
                resp = MessageBox.Show("Quick-Stats data has been changed, do you wish to save it ?", "Save New Data", tt, MessageBoxIcon.Information)
                Select Case resp
                    Case DialogResult.Cancel
                    Case DialogResult.Abort
                    Case DialogResult.Retry
                    Case DialogResult.Ignore
                    Case DialogResult.Yes
                        fileSaveNewVersion()
                        ' If Save As was cancelled or failed, changed is still set, so the answer
                        ' becomes Cancel and the caller stops closing or clearing unsaved data.
                        If changed Then resp = DialogResult.Cancel
                    Case DialogResult.No
                    Case Else

                End Select
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
        Return resp
    End Function

    '''<summary>store the width and order of each column in the datagridview, and the windows width and height
    ''' this data is also used by the graphing section</summary>
    Private Sub saveWidData(ByVal fn As Integer)
        Dim wArray() As wStruct
        Dim clHeading As Integer
        Try
            ' Count+1 as the upper bound gives Count+2 entries: the columns, then the window
            ' width, then the height. The load routine depends on this order.
            ReDim wArray(dgvStats.Columns.Count + 1)
            For clHeading = 0 To dgvStats.Columns.Count - 1
                wArray(clHeading).wid = dgvStats.Columns(clHeading).Width
                wArray(clHeading).name = dgvStats.Columns(clHeading).Name
                wArray(clHeading).di = dgvStats.Columns(clHeading).DisplayIndex
            Next
            ' After the For loop clHeading equals the column count, the first slot past the
            ' columns.
            wArray(clHeading).wid = Me.Width
            wArray(clHeading).name = "width"
            wArray(clHeading).di = 0
            wArray(clHeading + 1).wid = Me.Height
            wArray(clHeading + 1).name = "Height"
            wArray(clHeading + 1).di = 0
            ' The dynamic-array flag writes the bounds ahead of the data, which lets FileGet in
            ' frmDataView_Load resize its array to match.
            FilePut(fn, wArray, , True)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub frmDataView_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim fn As Integer
        Dim result As DialogResult
        Dim widFn As String

        'save columns widths and positions to file

        Try
            ' The layout file is written only when the close goes ahead. A Cancel answer vetoes
            ' the close through e.Cancel and leaves colwid.bin untouched.
            result = askIfSave()
            Select Case result
                Case DialogResult.Yes

                Case DialogResult.No

                Case DialogResult.Cancel
                    e.Cancel = True
                Case DialogResult.OK
                Case Else
            End Select
            If result <> DialogResult.Cancel Then
                widFn = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\ski-log data files\colwid.bin"
                fn = FreeFile()
                FileOpen(fn, widFn, OpenMode.Binary, OpenAccess.Write)
                saveWidData(fn)
                FileClose(fn)
                ' Listeners are notified and the owner's reference is dropped only once the form
                ' is really closing.
                RaiseEvent meClosing()
                sf.quickStats = Nothing
            End If
        Catch ex As System.NullReferenceException
            'seems to occur when valrera is starting, so ignore
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' export the datagridview to csv file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mnuFileExportCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportCSV.Click
        Dim sfd As SaveFileDialog = New SaveFileDialog()
        Dim cell As Short
        Dim row As Short
        Dim csv As StreamWriter = Nothing
        Dim preUnits As String

        Try
            sfd.InitialDirectory = getPath()
            ' Suggests the open file's name without its extension.
            sfd.FileName = openFn.Substring(0, openFn.LastIndexOf("."))
            sfd.Filter = "CSV files|*.csv|All files|*.*"
            sfd.AddExtension = True
            sfd.DefaultExt = "CSV"
            sfd.OverwritePrompt = True
            If sfd.ShowDialog(Me) = DialogResult.OK Then
                ' An existing file is deleted first. The dialog has already asked before
                ' overwriting.
                If My.Computer.FileSystem.FileExists(sfd.FileName) Then
                    My.Computer.FileSystem.DeleteFile(sfd.FileName)
                End If
                csv = New StreamWriter(sfd.FileName, False)
                For cell = 0 To dgvStats.Columns.Count - 1
                    preUnits = dgvStats.Columns(cell).HeaderText
                    ' Every field, including the last one in a row, is followed by a comma and a
                    ' space.
                    csv.Write(preUnits & ", ")
                Next
                csv.WriteLine()
                ' Row count comes from the rows field, not from the grid, so rows must match the
                ' grid's populated rows.
                For row = 0 To rows - 1
                    For cell = 0 To dgvStats.Columns.Count - 1

                        csv.Write(dgvStats.Rows(row).Cells(cell).Value.ToString & ", ")
                    Next
                    csv.WriteLine()
                Next
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            If csv IsNot Nothing Then
                csv.Close()
                csv.Dispose()
            End If
            sfd.Dispose()
        End Try
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears earlier highlighting so each quick-stats run marks only the current maxima.
    ''' </summary>
    Private Sub allCellsToWhite()
        Dim row As Short
        Dim col As Short
        Try
            For row = 0 To rows - 1
                For col = 0 To dgvStats.Columns.Count - 1
                    dgvStats.Rows(row).Cells(col).Style.BackColor = Color.White
                Next
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' set pink the largest value in a column
    ''' </summary>
    ''' <param name="col"></param>
    Private Sub setPinkCells(ByVal col As String, ByVal type As colType)
        ''pinkcells = colour max value cell in datagrid
        Dim maxTimeSpan As TimeSpan
        Dim maxValue As Single
        Dim maxCell As Short
        Dim row As Short
        Dim readTime As TimeSpan
        Dim st() As String
        Dim tempStr As String
        Try
            Select Case type
                Case colType.dates
                    maxTimeSpan = Nothing
                    For row = 0 To rows - 1
                        tempStr = dgvStats.Rows(row).Cells(col).Value
                        st = tempStr.Split(":"c)
                        ' Parses "h:m:s" into seconds. For example "1:02:30" gives 3600 + 120 + 30
                        ' = 3750 s.
                        readTime = TimeSpan.FromSeconds(CDbl(st(0)) * 3600 + CDbl(st(1)) * 60 + CDbl(st(2)))
                        If readTime > maxTimeSpan Then
                            maxTimeSpan = readTime
                            maxCell = row
                        End If
                    Next
                Case colType.times
                    maxTimeSpan = Nothing
                    For row = 0 To rows - 1
                        tempStr = dgvStats.Rows(row).Cells(col).Value
                        st = tempStr.Split(":"c)
                        ' This type uses only hours and minutes. For example "2:15" gives 8100 s,
                        ' and any seconds part is ignored.
                        readTime = TimeSpan.FromSeconds(CDbl(st(0)) * 3600 + CDbl(st(1)) * 60)
                        If readTime > maxTimeSpan Then
                            maxTimeSpan = readTime
                            maxCell = row
                        End If
                    Next
                Case colType.trackDates
                    ' Track durations mark the smallest value, the fastest time. Starting from
                    ' TimeSpan.MaxValue lets the first row always set the minimum.
                    maxTimeSpan = TimeSpan.MaxValue
                    For row = 0 To rows - 1
                        tempStr = dgvStats.Rows(row).Cells(col).Value
                        st = tempStr.Split(":"c)
                        readTime = TimeSpan.FromSeconds(CDbl(st(0)) * 3600 + CDbl(st(1)) * 60 + CDbl(st(2)))
                        If readTime < maxTimeSpan Then
                            maxTimeSpan = readTime
                            maxCell = row
                        End If
                    Next
                Case colType.timeSpan
                    maxTimeSpan = Nothing
                    For row = 0 To rows - 1
                        If CType(dgvStats.Rows(row).Cells(col).Value, System.TimeSpan) > maxTimeSpan Then
                            maxTimeSpan = CType(dgvStats.Rows(row).Cells(col).Value, System.TimeSpan)
                            maxCell = row
                        End If
                    Next
                ' Both kinds are compared as Single, so every cell in these columns must convert
                ' with CSng.
                Case colType.strings, colType.numbers
                    maxValue = 0
                    For row = 0 To rows - 1
                        If CSng(dgvStats.Rows(row).Cells(col).Value) > maxValue Then
                            maxValue = CSng(dgvStats.Rows(row).Cells(col).Value)
                            maxCell = row
                        End If
                    Next
            End Select
            dgvStats.Rows(maxCell).Cells(col).Style.BackColor = Color.Pink
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub setAllPinkCells()
        Try
            Call allCellsToWhite() 'in case do quick stats twice
            setPinkCells("ascent", colType.numbers)
            setPinkCells("descent", colType.numbers)
            setPinkCells("tDist", colType.numbers)
            setPinkCells("uDist", colType.numbers)
            setPinkCells("dDist", colType.numbers)
            setPinkCells("fDist", colType.numbers)
            setPinkCells("aSpeed", colType.numbers)
            setPinkCells("sSpeed", colType.numbers)
            setPinkCells("mSpeed", colType.numbers)
            setPinkCells("lifts", colType.numbers)
            setPinkCells("maxLatGforce", colType.numbers)
            setPinkCells("maxAccellGforce", colType.numbers)
            setPinkCells("maxDeccellGforce", colType.numbers)
            setPinkCells("downTime", colType.times)
            setPinkCells("upTime", colType.times)
            setPinkCells("flatTime", colType.times)
            ' Which kind of duration is highlighted depends on the program type. For golf no
            ' duration is highlighted.
            Select Case sf.program
                Case publics.programType.ski, publics.programType.bike
                    setPinkCells("duration", colType.dates)
                Case publics.programType.track
                    setPinkCells("duration", colType.trackDates)
                Case publics.programType.golf
            End Select
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <param name="fn"></param>
    Friend Sub fileSaveSub(ByVal fn As String)
        Dim fs As FileStream = Nothing
        Dim st As statsClass
        Dim bw As BinaryWriter = Nothing
        Dim col As Int32

        Try
            If My.Computer.FileSystem.FileExists(fn) Then
                My.Computer.FileSystem.DeleteFile(fn)
            End If
            fs = New FileStream(fn, FileMode.Create)
            bw = New BinaryWriter(fs)
            ' fileOpenSub reads the first two bytes as a UInt16 and treats values below 100 as the
            ' old format. Old files start with the column count, so the version written here must
            ' read back at 100 or more.
            bw.Write(GSFfileVersion)    'file version
            bw.Write(dgvStats.Columns.Count)
            bw.Write(statsColl.Count)
            bw.Write(Me.Width)
            bw.Write(Me.Height)
            For col = 0 To dgvStats.Columns.Count - 1
                bw.Write(dgvStats.Columns(col).Width)
                bw.Write(dgvStats.Columns(col).DisplayIndex)
                bw.Write(dgvStats.Columns(col).Name)
            Next
            For Each st In statsColl
                st.serialaise(bw)
            Next
            ' Clears changed once the data has been written.
            mnuFileSave.Enabled = False
            changed = False
        Catch ex As Exception
            ' Errors are passed up, so the menu handler or fileSaveNewVersion reports them, and
            ' changed stays set after a failed save.
            Throw ex
        Finally
            If fs IsNot Nothing Then
                ' bw is closed before fs, since the writer may still hold buffered bytes for the
                ' stream.
                bw.Close()
                fs.Close()
                fs.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Uses the form-level dialog. openFn, the menus and the MRU list are updated only after
    ''' fileSaveSub returns without throwing.
    ''' </summary>
    Private Sub fileSaveNewVersion()
        Try
            sfd.InitialDirectory = getPath()
            sfd.FileName = openFn
            If sfd.ShowDialog(Me) = DialogResult.OK Then
                setPath(sfd.FileName)
                fileSaveSub(sfd.FileName)
                openFn = sfd.FileName
                mnuFileSave.Enabled = False
                mnuFileSaveAs.Enabled = True
                changed = False
                MRUlist.Add(sfd.FileName)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Older format written with the VB FilePut routines: column count, rows, window size,
    ''' per-column width, display index and name, then every cell value. It has no version number.
    ''' </summary>
    Private Sub fileSaveOldVersion()
        Dim fn As Int32
        Dim row As Int32
        Dim col As Int32
        Try
            sfd.InitialDirectory = getPath()
            sfd.FileName = openFn
            If sfd.ShowDialog(Me) = DialogResult.OK Then
                setPath(sfd.FileName)
                fn = FreeFile()
                FileOpen(fn, sfd.FileName, OpenMode.Binary, OpenAccess.Write)
                FilePut(fn, dgvStats.Columns.Count)
                FilePut(fn, rows)
                FilePut(fn, Me.Width)
                FilePut(fn, Me.Height)
                For col = 0 To dgvStats.Columns.Count - 1
                    FilePut(fn, dgvStats.Columns(col).Width)
                    FilePut(fn, dgvStats.Columns(col).DisplayIndex)
                    ' Passing False for fixed length makes FilePut write the string with a length
                    ' prefix, so it can be read back without knowing its size.
                    FilePut(fn, dgvStats.Columns(col).Name, , False)
                Next
                For row = 0 To rows - 1
                    For col = 0 To dgvStats.Columns.Count - 1
                        ' Duration values are written as text. All other cells go through
                        ' FilePutObject, which records each value's type together with the value.
                        If dgvStats.Columns(col).Name = "duration" Then
                            FilePutObject(fn, dgvStats.Rows(row).Cells(col).Value.ToString)
                        Else
                            FilePutObject(fn, dgvStats.Rows(row).Cells(col).Value)
                        End If
                    Next
                Next
                mnuFileSave.Enabled = False
                changed = False
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            FileClose(fn)
        End Try
    End Sub

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        Try
            ' Saves straight to the current file with no dialog. Any error from fileSaveSub is
            ' reported here.
            fileSaveSub(openFn)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        fileSaveNewVersion()
    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        Dim result As DialogResult
        Try
            result = askIfSave()
            Select Case result
                Case DialogResult.Yes

                Case DialogResult.No

                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.OK
                Case Else
            End Select
            ' Reaching this point means the user answered Yes or No, or nothing was pending, so
            ' the grid, collection, file name and menus are all reset.
            dgvStats.RowCount = 0
            rows = 0
            statsColl.Clear()
            mnuFileSave.Enabled = False
            mnuFileSaveAs.Enabled = False
            openFn = ""
            changed = False
            mnuFileExportCSV.Enabled = False
            openFn = ""
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>Open Data View file</summary>
    Friend Function fileOpenSub(fn As String) As DialogResult
        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing
        Dim fileVersion As UInt16
        Dim ans As DialogResult
        Try
            If Not My.Computer.FileSystem.FileExists(fn) Then
                MessageBox.Show("File selected can't be found or accessed", "No File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ans = DialogResult.Abort
                GoTo openFileSubExit
            End If
            fs = New FileStream(fn, FileMode.Open, FileAccess.Read)
            br = New BinaryReader(fs)
            fs.Seek(0, SeekOrigin.Begin)
            fileVersion = br.ReadUInt16
            ' The reader and stream are closed before the loader runs so that it can open the same
            ' file itself. The Finally block closes them again harmlessly.
            br.Close()
            fs.Close()
            ' Old-format files start with the column count written by FilePut, and its low two
            ' bytes are below 100 for any realistic grid.
            If fileVersion < 100 Then   'old version file
                fileOpenSubOldVersion(fn)
            Else                        'new version file
                fileOpenSubNewVersion(fn)
            End If
            ' Marks that a file has been loaded, which stops frmDataView_Load from opening the
            ' most recent file over it.
            alreadyOpen = True
            ans = DialogResult.OK
        Catch ex As Exception
            HandleException(Me.Name, ex)
            ans = DialogResult.Abort
        Finally
            If br IsNot Nothing Then br.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
openFileSubExit:
        Return ans
    End Function

    ''' <summary>
    ''' Counts up from ent until the key is unused. For example, ent 3 with K0003 and K0004 already
    ''' in statsColl returns K0005. Values above 9999 simply get more digits.
    ''' </summary>
    Private Function getKey(ent As Integer) As String 'get new unique key
        Dim key As String
        key = String.Format("K{0:0000}", ent)
        While statsColl.Contains(key)
            ent += 1
            key = String.Format("K{0:0000}", ent)
        End While
        Return key
    End Function

End Class

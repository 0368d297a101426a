' Keeps a statistics grid, dgvStats, in step with statsColl, a keyed collection of per-file stats
' objects, each of which writes its own grid row. Switching units, switching the duration display
' or reloading with a new interpolation setting all clear the grid and call writeRow on every
' object again, then reapply pink cells and totals. Files are read into a hidden frmAnalyse,
' wrapped in a statsClass, added to statsColl and written as a row, and finishNewData must follow
' each batch. Sorting and deleting move grid rows with swapIt, whose row swap carries the hidden
' "index" cell that maps each row to its key.
Imports System.Globalization

Partial Public Class frmDataView
    Inherits System.Windows.Forms.Form

    Private Sub SettingsKm()
        Try
            ' metric mirrors the menu check so every writeRow call below uses the chosen units.
            metric = mnuSettingsKm.Checked

            If mnuSettingsKm.Checked Then
                ' Bit &H10000000 of columnsInUse records the km choice, and the whole value is
                ' then saved with setRegKey.
                columnsInUse = columnsInUse Or &H10000000UL
            Else
                ' The mask has every bit set except &H10000000, so the And clears only that bit
                ' and leaves the others as they were.
                columnsInUse = columnsInUse And (&HFFFFFFFFFFFFFFFFUL Xor &H10000000UL)
            End If

            setRegKey(statsOptions, columnsInUse)

            ' rows is reset so the rows are written again from the top, and it is checked
            ' afterwards to see whether any row was written.
            dgvStats.RowCount = 0
            rows = 0

            ' A header is only replaced where the column has a caption for that unit system; an
            ' empty caption leaves the current header.
            If metric Then
                For Each x In columns
                    If x.metCH <> "" Then dgvStats.Columns.Item(x.name).HeaderText = x.metCH
                Next
            Else
                For Each x In columns
                    If x.impCH <> "" Then dgvStats.Columns.Item(x.name).HeaderText = x.impCH
                Next
            End If

            For Each o As Object In statsColl
                o.writeRow(rows, dgvStats, metric, mnuSettingsDurationToAccumulativeTime.Checked)
            Next

            ' Highlighting and totals are reapplied only when at least one row exists.
            If rows > 0 Then
                setAllPinkCells()
                enableTotals(mnuSettingsTotals.Checked)
            End If
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    Private Sub mnuSettingsKm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsKm.Click
        SettingsKm()
    End Sub

    ''' <summary>
    ''' Re-reads every listed file with the new interpolation setting and replaces each statsColl
    ''' entry under its existing key.
    ''' </summary>
    Private Sub mnuSettingsInterpolation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsInterpolation.Click
        Dim success As Boolean
        Dim anal As frmAnalyse
        Dim vals As New Collection
        Dim fns() As String
        Dim key As String
        Dim sb As New Text.StringBuilder
        Dim s As statsClass
        Dim ok() As Boolean
        Dim ctr As Short = 0

        Try
            If rows = 0 Then Exit Sub

            success = True

            ' ReDim takes an upper bound, so both arrays get Count + 1 slots, and the report loop
            ' stops at UBound - 1. With 3 entries the slots are 0 to 3 and the loop reports 0 to
            ' 2.
            ReDim fns(statsColl.Count)
            ReDim ok(statsColl.Count)

            Cursor = Cursors.WaitCursor
            Refresh()
            For ctr = 0 To statsColl.Count - 1
                ' The key comes from the grid row's index cell, so files are handled in display
                ' order and fns and ok follow the grid rows.
                key = dgvStats.Rows(ctr).Cells("index").Value
                s = statsColl.Item(key)

                fns(ctr) = s.fileName
                anal = New frmAnalyse(Nothing)


                ' The checkbox is set before readBinFile so the loaded data reflects the chosen
                ' interpolation.
                anal.mnuViewInterpolation.Checked = mnuSettingsInterpolation.Checked

                If readBinFile(s.filePath, anal) Then
                    Dim s2 As New statsClass(anal, s.filePath, key, mnuSettingsInterpolation.Checked)
 
                    ' A Collection item can't be replaced in place. Remove then Add appends the
                    ' new item at the end, so after the loop statsColl follows the old display
                    ' order.
                    statsColl.Remove(key)
                    statsColl.Add(s2, key)

                    ok(ctr) = True

                    changed = True

                    mnuFileSave.Enabled = True
                Else
                    ' A failed file keeps its previous statsClass entry.
                    ok(ctr) = False
                    success = False
                End If

                anal.Close()
                anal.Dispose()
            Next

            ' Rebuilds the grid from the updated collection in the current unit system.
            Call SettingsKm()

            For ctr = 0 To UBound(fns) - 1
                Dim st As Short = 1

                If ok(ctr) Then st = 2

                ' Choose is 1-based: st = 1 picks "failed" and st = 2 picks "Success". The line
                ' break is joined onto that third argument.
                sb.AppendFormat("file {0,2} - {1, 40}, {2, 10}", ctr + 1, fns(ctr), Choose(st, "failed", "Success") & vbNewLine)
            Next

            If success = False Then
                sb.AppendLine()
                sb.AppendLine()
                sb.AppendLine("Not all the data has been successfully updated. The failed entries")
                sb.AppendLine("will need to be re-entered by hand by deleting the line and adding")
                sb.AppendLine("it in again")
            End If
            Cursor = Cursors.Default

            MessageBox.Show(sb.ToString, "Conversation results", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Cursor = Cursors.Default
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same rebuild as SettingsKm, but leaves the units and headers alone, so writeRow
    ''' gets the new duration mode.
    ''' </summary>
    Private Sub mnuSettingsDurationToAccumulativeTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSettingsDurationToAccumulativeTime.CheckedChanged
        Try
            dgvStats.RowCount = 0
            rows = 0

            For Each o As Object In statsColl
                o.writeRow(rows, dgvStats, metric, mnuSettingsDurationToAccumulativeTime.Checked)
            Next

            If rows > 0 Then
                setAllPinkCells()
                enableTotals(mnuSettingsTotals.Checked)
            End If

        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps row idx with row idx + 1 cell by cell, including values and back colours, so idx + 1
    ''' must be a valid row. The index column is swapped too, so each row keeps its key.
    ''' </summary>
    Private Sub swapIt(ByVal idx As Short)
        Dim v As Object
        Dim col As Short
        Dim c As Color

        Try
            For col = 0 To dgvStats.ColumnCount - 1
                v = dgvStats.Rows(idx).Cells(col).Value
                c = dgvStats.Rows(idx).Cells(col).Style.BackColor

                dgvStats.Rows(idx).Cells(col).Value = dgvStats.Rows(idx + 1).Cells(col).Value
                dgvStats.Rows(idx).Cells(col).Style.BackColor = dgvStats.Rows(idx + 1).Cells(col).Style.BackColor

                dgvStats.Rows(idx + 1).Cells(col).Value = v
                dgvStats.Rows(idx + 1).Cells(col).Style.BackColor = c
            Next

            mnuFileSave.Enabled = True
            changed = True
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the last cell under the pointer for the context menu. A header row (-1) leaves the
    ''' previous rowIndex in place.
    ''' </summary>
    Private Sub dgvStats_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvStats.CellMouseMove
        Try
            If e.RowIndex >= 0 Then
                rowIndex = e.RowIndex
            End If

            columnIndex = e.ColumnIndex
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try


    End Sub


    Private Sub dgvStats_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvStats.ColumnHeaderMouseClick
        ' These Static values persist between clicks. asc is 0 when the next sort is ascending and
        ' 1 when it is descending, and it flips after every click, whichever column was clicked.
        Static colSortMode, prevSortMode As DataGridViewColumn
        Static asc As Short
        Dim ci As CultureInfo = New CultureInfo("en-GB")
        Dim time1, time2 As TimeSpan
        Dim c As Short
        Dim r, j As Short
        Dim col, col1 As String
        Dim sc As StringComparer
        Dim col1Len, col2Len As Short


        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                colSortMode = dgvStats.Columns(e.ColumnIndex)

                Select Case dgvStats.Columns(e.ColumnIndex).Name
                    Case "Dates", "downTime", "upTime", "flatTime"
                        ' This is a bubble sort: each pass moves the extreme value to position j,
                        ' so j shrinks by one. With rows = 4, the passes compare c = 0 to 2, then
                        ' 0 to 1, then 0.
                        j = rows - 1

                        For r = 0 To rows - 2
                            For c = 0 To j - 1
                                If asc = 0 Then
                                    ' With asc = 0, a row is swapped when it is larger than the
                                    ' one below, which gives ascending order.
                                    If CDate(dgvStats.Rows(c).Cells(e.ColumnIndex).Value) > CDate(dgvStats.Rows(c + 1).Cells(e.ColumnIndex).Value) Then Call swapIt(c)
                                Else
                                    If CDate(dgvStats.Rows(c).Cells(e.ColumnIndex).Value) < CDate(dgvStats.Rows(c + 1).Cells(e.ColumnIndex).Value) Then Call swapIt(c)
                                End If
                            Next

                            j -= 1
                        Next

                    Case "ascent", "descent", "tDist", "uDist", "dDist", "fDist", "aSpeed", "sSpeed", "mSpeed", "lifts", "maxLatGforce", "maxAccellGforce", "maxDeccellGforce"
                        j = rows - 1

                        For r = 0 To rows - 2
                            For c = 0 To j - 1
                                If asc = 0 Then
                                    If CSng(dgvStats.Rows(c).Cells(e.ColumnIndex).Value) > CSng(dgvStats.Rows(c + 1).Cells(e.ColumnIndex).Value) Then Call swapIt(c)
                                Else
                                    If CSng(dgvStats.Rows(c).Cells(e.ColumnIndex).Value) < CSng(dgvStats.Rows(c + 1).Cells(e.ColumnIndex).Value) Then Call swapIt(c)
                                End If
                            Next

                            j -= 1
                        Next

                    Case "duration"
                        j = rows - 1

                        For r = 0 To rows - 2
                            For c = 0 To j - 1
                                ' Duration text is turned into a TimeSpan by getTime, so values
                                ' compare by time and not as text.
                                time1 = getTime(dgvStats.Rows(c).Cells(e.ColumnIndex).Value)
                                time2 = getTime(dgvStats.Rows(c + 1).Cells(e.ColumnIndex).Value)

                                If asc = 0 Then
                                    If time1 > time2 Then Call swapIt(c)
                                Else
                                    If time1 < time2 Then Call swapIt(c)
                                End If
                            Next

                            j -= 1
                        Next

                    Case "weather", "file", "user", "resort", "serial"
                        j = rows - 1

                        For r = 0 To rows - 2
                            For c = 0 To j - 1
                                ' Strings are ordered by length first, and only equal-length
                                ' strings are compared by culture. Ascending puts "b" before "aa",
                                ' and descending puts longer strings first.
                                sc = StringComparer.CurrentCulture

                                col = dgvStats.Rows(c).Cells(e.ColumnIndex).Value
                                col1 = dgvStats.Rows(c + 1).Cells(e.ColumnIndex).Value

                                col1Len = col.Length
                                col2Len = col1.Length

                                Select Case col1Len - col2Len
                                    Case Is > 0
                                        If asc = 0 Then Call swapIt(c)
                                    Case 0
                                        Select Case sc.Compare(col, col1)
                                            Case Is > 0
                                                If asc = 0 Then Call swapIt(c)
                                            Case Is < 0
                                                If asc = 1 Then Call swapIt(c)
                                        End Select
                                    Case Is < 0
                                        If asc <> 0 Then
                                            Call swapIt(c)
                                        End If
                                End Select
                            Next

                            j -= 1
                        Next

                End Select

                If prevSortMode IsNot Nothing Then
                    prevSortMode.HeaderCell.SortGlyphDirection = SortOrder.None
                End If

                ' SortOrder.Ascending is 1 and Descending is 2, so asc = 0 shows the ascending
                ' glyph.
                colSortMode.HeaderCell.SortGlyphDirection = asc + 1

                ' And 1 keeps asc toggling between 0 and 1.
                asc = ((asc + 1) And 1)

                prevSortMode = colSortMode
            End If
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a statsClass from an already loaded frmAnalyse and writes it as a new grid row. When
    ''' no key is given, one is made from the current row count.
    ''' </summary>
    Friend Sub addNewData(ByRef anal As frmAnalyse, ByVal fn As String, Optional ByVal key As String = "")
        Dim s As statsClass

        Try
            If key = "" Then
                key = getKey(rows)
            End If

            s = New statsClass(anal, fn, key, mnuSettingsInterpolation.Checked)

            statsColl.Add(s, key)
            s.writeRow(rows, dgvStats, metric, mnuSettingsDurationToAccumulativeTime.Checked)
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Must follow a batch of addNewData calls, because those calls write rows without reapplying
    ''' pink cells or totals.
    ''' </summary>
    Friend Sub finishNewData()
        Try
            setAllPinkCells()
            enableTotals(mnuSettingsTotals.Checked)

            mnuFileSave.Enabled = True
            changed = True
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    Friend Sub addFileSub(ByRef files() As String)

        ' The form's DialogResult is set to OK before any file is read.
        DialogResult = Windows.Forms.DialogResult.OK

        Try
            Cursor = Cursors.WaitCursor

            For i As Short = 0 To files.Length - 1
                Dim anal As frmAnalyse

                anal = New frmAnalyse(Nothing)

                anal.mnuViewInterpolation.Checked = mnuSettingsInterpolation.Checked

                If readBinFile(files(i), anal) Then
                    ' The key comes from the file's position in the list. Files that fail to read
                    ' are skipped without a message.
                    addNewData(anal, files(i), getKey(i))

                    ' Column names are set up once, when the first entry reaches the collection.
                    If statsColl.Count = 1 Then setupColumnNames()
                End If


                anal.Close()
                anal.Dispose()

                mnuFileExportCSV.Enabled = True
            Next

        Catch ex As Exception
            ' Errors go up to the caller instead of being handled here.
            Throw ex

        End Try
    End Sub

    Private Sub mnuFileAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileAdd.Click
        Try
            ofd.InitialDirectory = getPath()
            ofd.DefaultExt = "gbf"
            ofd.Filter = "ValreRa files|*.gbf"
            ofd.Multiselect = True
            ofd.Title = "Select list of files to be opened"

            If ofd.ShowDialog(Me) = DialogResult.OK Then
                Call addFileSub(ofd.FileNames)
                finishNewData()

                mnuFileSaveAs.Enabled = True
            End If
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try

        ' This runs after the Try, so the wait cursor set in addFileSub is cleared whether or not
        ' adding succeeded.
        Cursor = Cursors.Default
    End Sub


    Private Sub mnuFileRecent_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuFileRecent.DropDownItemClicked
        Dim x As ToolStripItem = e.ClickedItem

        Try
            ' The first two characters of the tooltip are skipped to get the file path.
            openFile(x.ToolTipText.Substring(2))

        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the entry whose key is in the hovered row, bubbles that row to the bottom with
    ''' swapIt, and then drops the last grid row.
    ''' </summary>
    Private Sub cmsDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsDeleteRow.Click
        Dim i As Short

        Try
            If rowIndex <= rows Then
                statsColl.Remove(dgvStats.Rows(rowIndex).Cells("index").Value)

                ' The last idx is RowCount - 2 so idx + 1 stays in range. With 5 rows, deleting
                ' row 1 swaps 1↔2, 2↔3 and 3↔4, and RowCount becomes 4.
                For i = rowIndex To dgvStats.RowCount - 2
                    Call swapIt(i)
                Next

                dgvStats.RowCount -= 1
                rows -= 1

                setAllPinkCells()
                enableTotals(mnuSettingsTotals.Checked)

                mnuFileSave.Enabled = True
                changed = True

                If rows = 0 Then mnuFileExportCSV.Enabled = False
            End If
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The menu is cancelled unless the last hovered row is a data row. The label shows a 1-based
    ''' row number.
    ''' </summary>
    Private Sub cms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cms.Opening
        Try
            If rowIndex < rows Then
                cmsDeleteRow.Text = "Delete Row " & rowIndex + 1
            Else
                e.Cancel = True
            End If
        Catch ex As Exception
            Call HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Parses "h:m" or "h:m:s.f" text into a TimeSpan. Parts that are missing become zero.
    ''' </summary>
    Private Function getTime(ByVal tim As String) As TimeSpan
        Dim secs() As String
        Dim times() As String = Split(tim, ":")

        If times.Length > 2 Then
            'seconds and hundreths
            secs = Split(times(2), ".")

            ' When there are seconds but no fraction, the fraction is set to 0.
            If secs.Length < 2 Then
                ReDim Preserve secs(2)
                secs(1) = 0
            End If
        Else
            ' Without a seconds part, both the seconds and the fraction are 0.
            ReDim Preserve secs(2)
            secs(0) = 0
            secs(1) = 0
        End If

        ' The fifth TimeSpan argument is milliseconds, so "1:02:03.45" becomes 1 h 2 min 3 s 45
        ' ms.
        Return New TimeSpan(0, CInt(times(0)), CInt(times(1)), CInt(secs(0)), CInt(secs(1)))
    End Function
End Class

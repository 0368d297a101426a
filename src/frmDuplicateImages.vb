' Finds byte-identical JPEG images in a chosen folder and lets the user move or delete chosen
' copies. cmdCompare_Click decodes each top-level .jpg, hashes its re-encoded bytes with SHA-256
' and lists matching pairs in dgv1, with two checkbox columns. cmdMove_Click and cmdDelete_Click
' act on the ticked files, then call deleteRows to drop ticked rows from the grid. The field
' matchingRows is shared state that tracks the grid's row count across these handlers.
' cmdSplit_Click is separate: it moves sequentially numbered picNNNNNN.jpg files into subfolders.
Imports System.Collections.ObjectModel
Imports System.Security.Cryptography

Public Class frmDuplicateImages
    Enum CompareResult
        ciCompareOk
        ciPixelMismatch
        ciSizeMismatch
    End Enum

    ''' <summary>
    ''' Count of match rows in dgv1. It is reset and grown by cmdCompare_Click, lowered by
    ''' deleteRows, and used as the progress maximum when moving or deleting.
    ''' </summary>
    Private matchingRows As Integer = 0

    ''' <summary>
    ''' Returns True only when both arrays have the same length and every byte matches. It stops at
    ''' the first differing byte, and arrays of different length are unequal without a scan.
    ''' </summary>
    Private Function isEqual(ByVal ba1() As Byte, ByVal ba2() As Byte) As Boolean
        Dim i As Int16

        Dim result As Boolean = False
        If ba1.Length = ba2.Length Then
            result = True
            For i = 0 To ba1.Length - 1
                If ba1(i) <> ba2(i) Then
                    result = False
                    Exit For
                End If
            Next
        End If
        Return result
    End Function

    Private Sub cmdCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCompare.Click
        Dim file As String
        Dim files As ReadOnlyCollection(Of String)
        Dim Hash As Byte()
        Dim i, j As Integer

        ' Converts a Bitmap to a Byte array, so the hash is taken over re-encoded image data
        ' rather than the raw file bytes.
        Dim ic As New ImageConverter()
        Dim bmp1 As Bitmap

        Dim buffer(1) As Byte

        ' instantiate a collection object
        Dim hashStore As New Collection
        ' Despite the variable name, this computes SHA-256 digests.
        Dim hashMD5 As New System.Security.Cryptography.SHA256Managed()


        Dim res As CompareResult = CompareResult.ciCompareOk

        Dim directoryFilter(0) As String
        ' specify the masks to search for
        directoryFilter(0) = "*.jpg"


        Try
            cmdCompare.Enabled = False
            pbar1.Visible = True
            pbar1.Value = 0
            lblMatch.Visible = False
            lblMatchTxt.Visible = False
            lblMatchTxt.Text = matchingRows
            dgv1.RowCount = 0
            matchingRows = 0
            ' Looks only in the chosen folder itself, not its subfolders.
            files = My.Computer.FileSystem.GetFiles(txtSource.Text, FileIO.SearchOption.SearchTopLevelOnly, directoryFilter)
            pbar1.Maximum = files.Count
            For Each file In files
                ' Disposing the bitmap after hashing releases the file lock that Image.FromFile
                ' keeps.
                bmp1 = CType(Image.FromFile(file), Bitmap)
                buffer = ic.ConvertTo(bmp1, buffer.GetType())
                Hash = hashMD5.ComputeHash(buffer)
                ' The file path is the key, so a duplicate path would raise an error. Items are
                ' stored in the same order as files.
                hashStore.Add(Hash, file, Nothing, Nothing)
                bmp1.Dispose()

                pbar1.Value += 1
                ' Lets the form repaint the progress bar during the long hashing loop.
                Application.DoEvents()

            Next
            pbar1.Visible = False

            ' Each hash is compared only with the next ten hashes in collection order. For
            ' example, with 15 files, i = 1 checks j = 2 to 11, and i = 10 checks j = 11 to 15.
            ' The last item only ever appears as j.
            For i = 1 To files.Count - 1
                For j = i + 1 To Math.Min(i + 10, files.Count)

                    If Me.isEqual(hashStore.Item(i), hashStore.Item(j)) Then
                        matchingRows += 1
                        ' Grows the grid one row at a time, so the new row index is always
                        ' matchingRows - 1.
                        dgv1.RowCount = matchingRows
                        dgv1.Rows(matchingRows - 1).Cells("Image1").Value = files(i - 1)
                        dgv1.Rows(matchingRows - 1).Cells("Image2").Value = files(j - 1)
                        dgv1.Rows(matchingRows - 1).Cells("cb1").Value = False
                        dgv1.Rows(matchingRows - 1).Cells("cb2").Value = False

                        Application.DoEvents()

                    End If
                Next

            Next

            If matchingRows > 0 Then
                cmdDelete.Enabled = True
                cmdMove.Enabled = True
            End If

            ' Returning here still runs the Finally block, which shows the final match count and
            ' re-enables the button.
            Return
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            lblMatch.Visible = True
            lblMatchTxt.Visible = True
            lblMatchTxt.Text = matchingRows
            cmdCompare.Enabled = True
        End Try
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Try
            fbd1.SelectedPath = txtSource.Text
            fbd1.ShowNewFolderButton = False
            If fbd1.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSource.Text = fbd1.SelectedPath
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub dgv1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellClick
        ' A negative row index means the header was clicked, which has no file paths.
        If e.RowIndex < 0 Then Exit Sub
        ' Clicking either path column previews both images of the pair side by side.
        If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then
            pb1.Load(dgv1.Rows(e.RowIndex).Cells("Image1").Value)
            pb2.Load(dgv1.Rows(e.RowIndex).Cells("Image2").Value)
        End If
    End Sub

    Private Sub dgv1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv1.ColumnHeaderMouseClick
        Dim myBool As Boolean
        Dim myRow As Integer
        ' Row 0 is read below, so an empty grid must exit first.
        If dgv1.RowCount = 0 Then Exit Sub
        ' Header click on column 0 or column 4 toggles the whole checkbox column. The new state is
        ' the inverse of row 0's value, so mixed columns all become the opposite of the first row.
        If e.ColumnIndex = 0 Then
            myBool = dgv1.Rows(0).Cells("cb1").Value
            For myRow = 0 To dgv1.RowCount - 1
                dgv1.Rows(myRow).Cells("cb1").Value = Not myBool

            Next myRow

        ElseIf e.ColumnIndex = 4 Then
            myBool = dgv1.Rows(0).Cells("cb2").Value
            For myRow = 0 To dgv1.RowCount - 1
                dgv1.Rows(myRow).Cells("cb2").Value = Not myBool

            Next myRow
        End If
    End Sub

    ''' <summary>
    ''' Removes every row where either checkbox is ticked. It shifts all later rows' cell values up
    ''' one place and then drops the last row. Row is only advanced when the current row is kept,
    ''' because the shift brings a new row into the same index.
    ''' </summary>
    Private Sub deleteRows()
        Dim row As Integer
        Dim col As Integer
        Dim ctr As Integer

        Try
            row = 0
            While row < dgv1.RowCount
                If (dgv1.Rows(row).Cells("cb1").Value Or dgv1.Rows(row).Cells("cb2").Value) Then
                    'delete row
                    For ctr = row To dgv1.RowCount - 2
                        For col = 0 To dgv1.ColumnCount - 1
                            dgv1.Rows(ctr).Cells(col).Value = dgv1.Rows(ctr + 1).Cells(col).Value
                        Next
                    Next
                    dgv1.RowCount -= 1
                    ' Keeps matchingRows equal to the grid's row count after each removal.
                    matchingRows -= 1
                Else
                    row += 1
                End If

            End While
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMove.Click
        Dim row As Integer
        Dim fileName As String
        Try
            fbd1.SelectedPath = txtSource.Text
            fbd1.ShowNewFolderButton = True
            If fbd1.ShowDialog = Windows.Forms.DialogResult.OK Then
                pbar1.Visible = True
                pbar1.Value = 0
                ' One progress step per grid row, since matchingRows equals the row count.
                pbar1.Maximum = matchingRows
                lblMatch.Visible = False
                lblMatchTxt.Visible = False
                For row = 0 To dgv1.RowCount - 1

                    'move the files
                    If dgv1.Rows(row).Cells("cb1").Value Then
                        fileName = dgv1.Rows(row).Cells("Image1").Value
                        ' Keeps the last backslash and the name. For example, C:\img\a.jpg becomes
                        ' \a.jpg, which can then be appended directly to the selected folder path.
                        fileName = fileName.Substring(fileName.LastIndexOf("\"))
                        ' The file may already be gone, for instance when it appears in an earlier
                        ' row that has also been handled.
                        If My.Computer.FileSystem.FileExists(dgv1.Rows(row).Cells("Image1").Value) Then
                            If Not My.Computer.FileSystem.FileExists(fbd1.SelectedPath & fileName) Then
                                My.Computer.FileSystem.MoveFile(dgv1.Rows(row).Cells("Image1").Value, fbd1.SelectedPath & fileName)
                            Else
                                ' When the destination already has a file of the same name, the
                                ' source is deleted instead of moved.
                                My.Computer.FileSystem.DeleteFile(dgv1.Rows(row).Cells("Image1").Value)
                            End If
                        End If
                    End If
                    If dgv1.Rows(row).Cells("cb2").Value Then
                        fileName = dgv1.Rows(row).Cells("Image2").Value
                        fileName = fileName.Substring(fileName.LastIndexOf("\"))
                        If My.Computer.FileSystem.FileExists(dgv1.Rows(row).Cells("Image2").Value) Then
                            If Not My.Computer.FileSystem.FileExists(fbd1.SelectedPath & fileName) Then
                                My.Computer.FileSystem.MoveFile(dgv1.Rows(row).Cells("Image2").Value, fbd1.SelectedPath & fileName)
                            Else
                                My.Computer.FileSystem.DeleteFile(dgv1.Rows(row).Cells("Image2").Value)
                            End If
                        End If
                    End If
                    pbar1.Value += 1
                    Application.DoEvents()
                Next
                ' Ticked rows are removed only after all file operations have finished, so row
                ' indexes stay stable during the loop.
                deleteRows()
                pbar1.Visible = False
                lblMatch.Visible = True
                lblMatchTxt.Visible = True
                lblMatchTxt.Text = matchingRows
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim row As Integer
        Try
            If MessageBox.Show("Delete select files, are you sure ?", "Delete files", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                pbar1.Visible = True
                pbar1.Value = 0
                pbar1.Maximum = matchingRows
                lblMatch.Visible = False
                lblMatchTxt.Visible = False
                For row = 0 To dgv1.RowCount - 1

                    'delete the files
                    If dgv1.Rows(row).Cells("cb1").Value Then
                        If My.Computer.FileSystem.FileExists(dgv1.Rows(row).Cells("Image1").Value) Then
                            ' Files are deleted only if they still exist, so a path listed in
                            ' several rows is deleted once without raising an error.
                            My.Computer.FileSystem.DeleteFile(dgv1.Rows(row).Cells("Image1").Value)
                        End If
                    End If
                    If dgv1.Rows(row).Cells("cb2").Value Then
                        If My.Computer.FileSystem.FileExists(dgv1.Rows(row).Cells("Image2").Value) Then
                            My.Computer.FileSystem.DeleteFile(dgv1.Rows(row).Cells("Image2").Value)
                        End If
                    End If
                    pbar1.Value += 1
                    Application.DoEvents()
                Next
                deleteRows()
                pbar1.Visible = False
                lblMatch.Visible = True
                lblMatchTxt.Visible = True
                lblMatchTxt.Text = matchingRows
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSplit.Click
        Dim sourceFolder As String
        Dim destFolder As String
        Dim files As ReadOnlyCollection(Of String)
        Dim i As Integer
        Dim foldCtr As Integer
        Dim filCtr As Integer
        Dim j As Integer

        Dim directoryFilter(0) As String
        ' specify the masks to search for
        directoryFilter(0) = "*.jpg"

        ' Each destination subfolder receives at most this many numbered files.
        Dim filesPerFolder As Integer = 350

        Try
            fbd1.SelectedPath = txtSource.Text
            fbd1.ShowNewFolderButton = True

            If fbd1.ShowDialog = Windows.Forms.DialogResult.OK Then
                files = My.Computer.FileSystem.GetFiles(fbd1.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, directoryFilter)
                pbar1.Visible = True
                pbar1.Value = 0
                pbar1.Maximum = files.Count
                lblMatch.Visible = False
                lblMatchTxt.Visible = False
                foldCtr = 0
                ' Loop i walks block starts 0, 350, 700 and so on, up to the number of .jpg files
                ' found in the chosen folder.
                For i = 0 To files.Count - 1 Step filesPerFolder
                    ' get the last file
                    filCtr = i + filesPerFolder - 1
                    ' Searches down from the block's last number for the highest pic file that
                    ' exists in the chosen folder, e.g. i = 350 starts at pic000699.jpg. The file
                    ' count also comes from the chosen folder.
                    Do While filCtr >= 0
                        If My.Computer.FileSystem.FileExists(fbd1.SelectedPath & String.Format("\pic{0}.jpg", Format(filCtr, "000000"))) Then
                            Exit Do
                        End If
                        filCtr -= 1
                    Loop
                    ' No numbered file was found at or below the block end, so no later block is
                    ' processed.
                    If filCtr < 0 Then Exit For
                    j = filCtr
                    ' Folder names are three-digit zero-padded. For example, the third block goes
                    ' to \fol002.
                    destFolder = String.Format("\fol{0}", Format(foldCtr, "000"))
                    For filCtr = i To j
                        ' Gaps in the numbering are skipped. Only existing files between the block
                        ' start and the highest found number are moved.
                        If My.Computer.FileSystem.FileExists(fbd1.SelectedPath & String.Format("\pic{0}.jpg", Format(filCtr, "000000"))) Then
                            My.Computer.FileSystem.MoveFile(fbd1.SelectedPath & String.Format("\pic{0}.jpg", Format(filCtr, "000000")), fbd1.SelectedPath & destFolder & String.Format("\pic{0}.jpg", Format(filCtr, "000000")))
                        End If
                    Next
                    foldCtr += 1
                    ' The bar advances a fixed 400 per block and is capped at the maximum, so it
                    ' does not track the exact number of files moved.
                    pbar1.Value = Math.Min(pbar1.Value + 400, pbar1.Maximum)
                Next

                pbar1.Visible = False
                pbar1.Value = 0
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


End Class

' Shows a grid with one row per team, holding its distance, vertical and a bar image, and lets the
' rows be sorted and uploaded. The constructor takes parallel serial and index arrays plus a
' maximum distance. Load then fills one row per serial and swaps in names read from a text file in
' My Documents. updateDistance finds each row by its serial and idx cell values, so it works after
' sorting has moved rows, but it needs Load to have run first. Header clicks bubble-sort the rows
' in place, and the upload button sends the grid's current order as text.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class frmAnimationDistance

    ''' <summary>
    ''' Taken from the length of the serial array; it sets the grid row count in Load.
    ''' </summary>
    Private teams As Integer
    Private scores() As Single
    Private serials() As Integer
    Private index() As Integer
    Private startIndex() As Integer
    ''' <summary>
    ''' The score that would fill the whole graphic column; updateDistance divides by it to size
    ''' each bar.
    ''' </summary>
    Private maxDistance As Single
    ''' <summary>
    ''' One entry from animation.txt, pairing a transmitter serial with the display name for that
    ''' row.
    ''' </summary>
    Friend Class teamNames
        Friend serial As Integer       'serial number
        Friend name As String       'the name

        Sub New(ByVal s As Integer, ByVal n As String)
            serial = s
            name = n
        End Sub
    End Class


    ''' <summary>
    ''' ser and idx are read position by position in Load, so element x of each belongs to grid row
    ''' x.
    ''' </summary>
    Sub New(ByVal ser() As Integer, ByVal idx() As Integer, ByVal maxDist As Single)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        teams = ser.Length
        ReDim scores(teams)
        ReDim startIndex(teams)
        serials = ser
        maxDistance = maxDist
        index = idx

        ' ReDim gives an upper bound of teams, so this zeroes teams + 1 elements.
        For x As Short = 0 To UBound(startIndex)
            startIndex(x) = 0
        Next
    End Sub

     ''' <summary>
     ''' Hides instead of closing, so the form instance and its grid values are kept.
     ''' </summary>
     Private Sub cmdHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHide.Click
          Me.Hide()
     End Sub

    Private Sub frmAnimationDistance_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Starts with one empty slot, so the name lookup below still runs and matches nothing when
        ' the file is absent.
        Dim teamName(0) As teamNames
        Dim redImage As Bitmap
        Dim numTeams As Short

        Try
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\ski-log data files\" & "animation.txt") Then
                'load the team names
                Dim line As String
                Dim splitted() As String
                Dim idx As Short = 0
                FileOpen(1, My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\ski-log data files\" & "animation.txt", OpenMode.Input)
                Try

                    ' The file holds a count, then "serial,name" lines. Reading stops after that
                    ' many entries or at end of file. ReDim leaves one extra slot as Nothing,
                    ' which the lookup skips.
                    line = LineInput(1)    'first line is the amount of transmitters
                    numTeams = CShort(line)
                    ReDim teamName(numTeams)
                    While Not EOF(1)
                        line = LineInput(1)
                        splitted = line.Split(",")
                        teamName(idx) = New teamNames(CInt(splitted(0)), splitted(1))
                        idx += 1
                        If idx >= numTeams Then
                            Exit While
                        End If
                    End While
                Catch ex As Exception
                    ' A bad line stops reading but keeps the names already loaded. Finally still
                    ' closes handle 1.
                    HandleException(Me.Name, ex)
                Finally
                    FileClose(1)
                End Try
            End If

            dgvStats.RowCount = teams
            ' A 1-pixel-wide starting bar sized from row 0. If there are no teams this throws, and
            ' the outer Catch handles it.
            redImage = New Bitmap(1, dgvStats.Rows.Item(0).Height)

            If sf.skiTheWorldChallenge Then
                dgvStats.Columns("Vertical").Visible = True
            End If

            For x As Short = 0 To teams - 1
                dgvStats.Rows.Item(x).Cells("team").Value = x + 1        'number the teams
                dgvStats.Rows.Item(x).Cells("serial").Value = serials(x)    'store the serial numbers
                dgvStats.Rows.Item(x).Cells("idx").Value = index(x)    'store the index numbers
                dgvStats.Rows.Item(x).Cells("distance").Value = 0.0
                dgvStats.Rows.Item(x).Cells("vertical").Value = 0.0
                ' Each row gets its own copy, so updateDistance can dispose one row's image
                ' without touching the others.
                dgvStats.Rows.Item(x).Cells("graphic").Value = New Bitmap(redImage)
                ' A matching serial replaces the row number with the name. Without a match, row x
                ' keeps the number x + 1.
                For y As Short = 0 To UBound(teamName)
                    If Not teamName(y) Is Nothing Then
                        If teamName(y).serial = serials(x) Then
                            dgvStats.Rows.Item(x).Cells("team").Value = teamName(y).name
                            Exit For
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the values and background colours of rows idx and idx + 1 column by column. The row
    ''' objects stay in place, so idx must be below the last row.
    ''' </summary>
    Private Sub swapIt(ByVal idx As Short)
        Dim item As Object
        Dim back As System.Drawing.Color
        Try
            For x As Short = 0 To dgvStats.ColumnCount - 1
                item = dgvStats.Rows.Item(idx).Cells(x).Value
                back = dgvStats.Rows.Item(idx).Cells(x).Style.BackColor
                dgvStats.Rows.Item(idx).Cells(x).Value = dgvStats.Rows.Item(idx + 1).Cells(x).Value
                dgvStats.Rows.Item(idx).Cells(x).Style.BackColor = dgvStats.Rows.Item(idx + 1).Cells(x).Style.BackColor
                dgvStats.Rows.Item(idx + 1).Cells(x).Value = item
                dgvStats.Rows.Item(idx + 1).Cells(x).Style.BackColor = back
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Numbers compare as Single and sort before text, and text uses String.Compare. For example, 5
    ''' against "abc" gives -1, and "2.5" against 10 gives a negative result.
    ''' </summary>
    Private Function compareCells(ByVal a As Object, ByVal b As Object) As Integer
        If IsNumeric(a) AndAlso IsNumeric(b) Then Return CSng(a).CompareTo(CSng(b))
        If IsNumeric(a) Then Return -1
        If IsNumeric(b) Then Return 1
        Return String.Compare(CStr(a), CStr(b))
    End Function

    Private ascend As Short
    Private previousColumn As DataGridViewColumn
    Private currentColumn As DataGridViewColumn

    Private Sub dgvStats_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvStats.ColumnHeaderMouseClick
        Dim x As Short        'general usage
        Dim y As Short        'general usage
        Dim j As Short        'keeps track of how far down list to go
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                currentColumn = dgvStats.Columns.Item(e.ColumnIndex)
                Select Case e.ColumnIndex
                    ' Only columns 0 to 3 sort; clicks on any other header change nothing.
                    Case Is <= 3      'scores
                        ' j shrinks after each pass because the extreme value has already bubbled
                        ' to the bottom. With 4 teams, the passes compare 3, 2, then 1 pair.
                        j = teams - 1
                        For x = 0 To teams - 2
                            For y = 0 To j - 1
                                If ascend = 0 Then
                                    If compareCells(dgvStats.Rows.Item(y).Cells(e.ColumnIndex).Value, dgvStats.Rows.Item(y + 1).Cells(e.ColumnIndex).Value) > 0 Then
                                        swapIt(y)
                                    End If
                                Else
                                    If compareCells(dgvStats.Rows.Item(y).Cells(e.ColumnIndex).Value, dgvStats.Rows.Item(y + 1).Cells(e.ColumnIndex).Value) < 0 Then
                                        swapIt(y)
                                    End If
                                End If
                            Next y
                            j -= 1
                        Next
                        If previousColumn IsNot Nothing Then
                            previousColumn.HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.None 'turn off the old header arrow   
                        End If
                        ' An ascend of 0 sorts ascending and sets glyph 1; an ascend of 1 sorts
                        ' descending and sets glyph 2. ascend is shared by all columns, so a newly
                        ' clicked column continues the alternation.
                        currentColumn.HeaderCell.SortGlyphDirection = ascend + 1
                        ascend = (ascend + 1) And 1         'toggle the sort order
                        previousColumn = currentColumn
                End Select
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Each entry x is matched to the row whose serial and idx cells both equal ser(x) and idx(x),
    ''' because sorting may have moved rows away from their original positions.
    ''' </summary>
    Friend Sub updateDistance(ByVal scores() As Single, ByVal vertical() As Single, ByVal ser() As Integer, ByVal idx() As Integer)
        Dim j() As Integer
        Dim redImage As Bitmap
        Dim drawer As Graphics
        Dim oldImage As Image

        Try
            ReDim j(scores.Length)       'keeps track of which element to look at next

            For x As Short = 0 To scores.Length - 2
                For y As Short = 0 To scores.Length - 2
                    If dgvStats.Rows.Item(y).Cells("serial").Value = ser(x) And dgvStats.Rows.Item(y).Cells("idx").Value = idx(x) Then
                        ' The shown distance is the raw score scaled by this constant, so a score
                        ' of 10 shows as 18.52 with the N2 format.
                        dgvStats.Rows.Item(y).Cells("distance").Value = scores(x) * 1.852
                        dgvStats.Rows.Item(y).Cells("vertical").Value = vertical(x)        'vertical as is as there is no conversion
                        ' The width is the column width times score over maxDistance, at least 1
                        ' pixel. A width of 200, a score of 5 and a maxDistance of 20 give a
                        ' 50-pixel bar.
                        redImage = New Bitmap(Math.Max(CInt(CSng(dgvStats.Columns("graphic").Width * scores(x)) / CSng(maxDistance)), 1), dgvStats.Rows.Item(y).Height)
                        drawer = Graphics.FromImage(redImage)
                        'draw the bar for this score
                        drawer.FillRectangle(Brushes.Blue, 0, 0, redImage.Width, redImage.Height)
                        drawer.Dispose()
                        ' The previous bitmap is disposed only after the new one is in the cell.
                        oldImage = TryCast(dgvStats.Rows.Item(y).Cells("graphic").Value, Image)
                        dgvStats.Rows.Item(y).Cells("graphic").Value = redImage
                        If oldImage IsNot Nothing Then oldImage.Dispose()
                        ' Only the first matching row is updated for each entry.
                        Exit For
                    End If
                Next y
            Next x

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a count line, then one "team, distance, vertical" line per row in the grid's current
    ''' sort order.
    ''' </summary>
    Private Sub cmdUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpload.Click
        Dim results As New Text.StringBuilder
        Dim fileName As String = "notUsed.txt"

        results.AppendLine(CStr(teams))           'put the number of teams on the first line
        For x As Integer = 0 To dgvStats.RowCount - 1
            ' The custom "#" formats drop trailing zeros and render a zero value as an empty
            ' field.
            results.AppendLine(String.Format("{0}, {1:#####.##}, {2:#####.#}", dgvStats.Rows.Item(x).Cells("team").Value, dgvStats.Rows.Item(x).Cells("Distance").Value, dgvStats.Rows.Item(x).Cells("Vertical").Value))
        Next

        If sf.challange Then
            fileName = "distance.txt"
        End If

        ' Checked after the other flag, so when both are set this file name wins.
        If sf.skiTheWorldChallenge Then
            fileName = "swc_distance.txt"
        End If

        ' A failed upload only shows a message; the text is not kept or retried.
        If Not uploadFileToFTP(results.ToString, fileName, webSiteName.net) Then
            MessageBox.Show("failed to upload data to server", "Upload failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
End Class

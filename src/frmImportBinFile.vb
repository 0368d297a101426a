''' <summary>
''' A dialog that imports a text dump of logger memory into the frmAnalyse form passed to the
''' constructor, by decoding hex records from lines that carry the "$PMTK182" tag. cmdImport_Click
''' resets the counters and the analysis data, then calls analyseDataTask directly on the UI thread,
''' which reads the file line by line, fills analyse.binData and calls endDownload when the stream
''' ends. Timer1 shows the elapsed time while the run-time label is visible, and cmdClose doubles as
''' Abort while an import runs. The time-zone combo sets the hour offset applied to each decoded
''' timestamp.
''' </summary>
Public Class frmImportBinFile

    ''' <summary>
    ''' Replaced by the chosen file's name, with its folder part removed, on each import.
    ''' </summary>
    Friend filename As String = "binary_dump.gbf"
    ''' <summary>
    ''' Records still expected: each block header adds its count, and each consumed or skipped
    ''' record subtracts one, so it never counts records already stored.
    ''' </summary>
    Dim totalRecords As Integer
    Dim blockCount As Integer
    ''' <summary>
    ''' Records dropped during the current import, reported by endDownload; reset to zero by
    ''' cmdImport_Click.
    ''' </summary>
    Dim errorRecords As Integer
    Dim startTime As DateTime
    Dim hAnalyseDataTask As Threading.Thread
    ''' <summary>
    ''' Hour offset added to decoded timestamps, kept equal to the combo index minus 12.
    ''' </summary>
    Dim localTimeZone As Short = 0
    Dim analyse As frmAnalyse

    ''' <summary>
    ''' Keeps the calling analysis form, whose binData array, records count and display this dialog
    ''' fill in and refresh.
    ''' </summary>
    Public Sub New(ByRef caller As frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        analyse = caller
    End Sub

    ''' <summary>
    ''' Runs on each activation, so the elapsed-time timer and the Close button are re-enabled
    ''' whenever the dialog comes back into view.
    ''' </summary>
    Private Sub frmImportBinFile_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Timer1.Enabled = True
            cmdClose.Enabled = True
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub frmImportBinFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting the index raises SelectedIndexChanged, so index 12 also sets localTimeZone to 0
        ' hours.
        If cbTimeZone.SelectedIndex = -1 Then
            cbTimeZone.SelectedIndex = 12
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            ' The caption tells the two modes apart: "Close" only hides the form so it can be
            ' shown again, while during an import it reads "Abort" and clicking disables both
            ' buttons.
            If cmdClose.Text = "Close" Then
                Timer1.Enabled = False
                Me.Hide()
            Else
                cmdClose.Enabled = False
                cmdImport.Enabled = False
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub endDownload()
        Try
            If errorRecords <> 0 Then
                MessageBox.Show("Some errors where encountered in the data stream during the " + vbCrLf + _
                                "download and " + CStr(errorRecords) + " records were ignored." + vbCrLf + vbCrLf + _
                                "It is recommended that you select Settings->Configure ValreRa" + vbCrLf + _
                                "from the main screen and initialise your ValreRa." + vbCrLf + vbCrLf + _
                                "If this error persists then please inform ValreRa" + vbCrLf + _
                                "via the support page on the website www.support-site.example." + vbCrLf + vbCrLf + _
                                " Refer to the DownLoad section of the manual for more" + vbCrLf + _
                                "information on this error", "Download data errors", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Puts the dialog back into its idle state: progress labels hidden and both buttons
            ' restored for a new import.
            lblInRecCnt.Visible = False
            lblInRecLbl.Visible = False
            lblRT.Visible = False
            lblRunTime.Visible = False
            cmdClose.Text = "Close"
            cmdClose.Enabled = True
            cmdImport.Text = "Start Import"
            cmdImport.Enabled = True
            lblAborting.Visible = False
            ' The trim window is reset to span every record decoded, from 0 to analyse.records.
            analyse.trimStartIdx = 0
            analyse.trimEndIdx = analyse.records
            analyse.initialiseBinData(analyse)
            analyse.lblfileName.Text = ""

            ' The analysis form is shown only if hidden, and its map is then invalidated so the
            ' new data is drawn.
            If Not analyse.Visible Then
                analyse.Show(sf.main)
            End If
            analyse.invalidateAllMap(True)
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If lblRunTime.Visible Then
                ' Example: 125 seconds since startTime shows "02:05 Secs"; past 99 minutes the
                ' minute field simply grows wider.
                Dim elapsedTime As Integer = DateDiff(DateInterval.Second, startTime, Now)
                lblRunTime.Text = Format(elapsedTime \ 60, "00") + ":" + Format(elapsedTime Mod 60, "00") + " Secs"
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub analyseDataTask(ByVal sr As IO.StreamReader)
        Dim tmpData As String
        ' Static locals keep their values across calls and imports; blockCounter and xoff reset
        ' only when a line with value 0 arrives, and bufferData only at a block header.
        Static blockTotal As Integer
        Static recordLength As Integer
        Static blockCounter As Integer
        Static recordFormat As Integer
        Dim packtType As Integer
        Dim temp As String
        Dim idx As Integer
        Static xoff As Boolean
        Static bufferData As String

        ' read from the stream any data available

        Try
            Do While Not sr.EndOfStream
                ' Parsing runs on the UI thread, so DoEvents lets the timer, labels and buttons
                ' respond; cmdImport stays disabled meanwhile so this method is not entered again.
                System.Windows.Forms.Application.DoEvents()
                tmpData = sr.ReadLine
                ' Only lines with the tag at offset 2 are parsed; all other lines are skipped.
                If tmpData.Length >= 10 AndAlso tmpData.Substring(2, 8) = "$PMTK182" Then
                    'PMTK182,6,03C0, FFFFFFFF,00000003,0000,01FD,00000001,00000000,FFFFFFFF,1402,FFFFFFFF,00000000,00000000,0003D0EF,*3E
                    tmpData = tmpData.Remove(0, 13)

                    ' After the first 13 characters are dropped, the next 8 hex characters give
                    ' packtType, and Remove(0, 9) drops them with the comma after them.
                    packtType = pSubs.hex2int(tmpData.Substring(0, 8), False)
                    tmpData = tmpData.Remove(0, 9)

                    ' A value of 0 restarts storage at slot 0 of binData.
                    If packtType = 0 Then
                        blockCounter = 0
                        xoff = False
                    End If
                    ' A value whose low 16 bits are zero starts a block whose data opens with a
                    ' header: a 4-character record count, then an 8-character format.
                    If (packtType And &HFFFF) = 0 Then
                        bufferData = ""
                        blockTotal = pSubs.hex2int(tmpData.Substring(0, 4), True)
                        ' A count of &HFFFF sets xoff and ends reading, so endDownload runs with
                        ' what was stored.
                        If blockTotal <> &HFFFF Then
                            totalRecords = totalRecords + blockTotal
                        Else
                            blockTotal = 0
                            xoff = True
                            Exit Do
                        End If
                        ' The upper bound is records stored plus records still expected, so every
                        ' slot the loop can fill exists.
                        ReDim Preserve analyse.binData(blockCounter + totalRecords)
                        recordFormat = pSubs.hex2int(tmpData.Substring(4, 8), True)
                        recordLength = pSubs.getRecordLength(recordFormat)

                        ' Skips the rest of the block header (&H400 hex characters) so the buffer
                        ' starts at the first record.
                        tmpData = tmpData.Remove(0, &H400)
                    End If

                    ' The last three characters are dropped: the "*" and two-character checksum
                    ' seen in the sample line.
                    bufferData = bufferData + tmpData.Substring(0, tmpData.Length - 3)
                    While blockTotal > 0
                        ' Waits for more lines until the buffer holds a full marker (32
                        ' characters) or a full record, whichever is shorter.
                        If bufferData.Length < Math.Min(32, recordLength) Then Exit While

                        ' Data starting with "FFFFFFFF", or no records left to expect, empties the
                        ' buffer and waits for the next line unless reading should stop.
                        If bufferData.Substring(0, 8) = "FFFFFFFF" Or totalRecords <= 0 Then
                            If totalRecords <= 0 Then
                                ' With nothing left to expect, reading ends only at a line whose
                                ' low 16 bits are &HF800.
                                If (packtType And &HFFFF) = &HF800 Then Exit Do
                            ElseIf xoff Then
                                Exit Do
                            End If
                            bufferData = ""
                            Exit While
                        ElseIf bufferData.Substring(0, 14) = "AAAAAAAAAAAAAA" Then
                            temp = bufferData.Substring(14, 10)
                            bufferData = bufferData.Remove(0, 32)
                            ' Only type 2 is acted on: it changes the format, and so the length,
                            ' of the records that follow.
                            Select Case pSubs.hex2int(temp.Substring(0, 2), False)
                                Case 2
                                    recordFormat = pSubs.hex2int(temp.Substring(2, 8), True)
                                    recordLength = pSubs.getRecordLength(recordFormat)
                                Case 6

                                Case 3, 4, 5, 7

                                Case Else

                            End Select
                        ElseIf bufferData.Length >= recordLength Then
                            lblInRecCnt.Text = CStr((CDbl(lblInRecCnt.Text) + 1))
                            Me.Refresh()
                            tmpData = bufferData.Substring(0, recordLength)
                            ' A whole record holds the separator "2A" four characters from its
                            ' end, followed by two more characters; without it the buffer is
                            ' resynchronised below.
                            If tmpData.Substring(recordLength - 4, 2) = "2A" Then
                                bufferData = bufferData.Remove(0, recordLength)
                                'buffer is available with relavent data for the next valid record
                                initialiseBinDataRecord(analyse.binData(blockCounter))
                                ' Any failure while decoding counts an error and leaves
                                ' blockCounter unchanged, so the next good record overwrites the
                                ' partly filled slot.
                                Try
                                    ' Fields are taken in ascending bit order and each one is
                                    ' removed after reading, so every field present must be
                                    ' removed, even unused ones, to keep later fields aligned.
                                    If recordFormat And &H1 Then
                                        ' "1/1/1970" reads the same with either day/month order.
                                        ' Example: a value of 86400 gives 2 Jan 1970, moved by the
                                        ' chosen time zone.
                                        analyse.binData(blockCounter).dates = "1/1/1970"
                                        analyse.binData(blockCounter).dates = analyse.binData(blockCounter).dates.AddSeconds(CDbl(pSubs.hex2int(tmpData.Substring(0, 8), True))).AddHours(localTimeZone)
                                        tmpData = tmpData.Remove(0, 8)
                                    End If
                                    If recordFormat And &H2 Then
                                        analyse.binData(blockCounter).fix = pSubs.hex2int(tmpData.Substring(0, 4), True)
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H4 Then
                                        analyse.binData(blockCounter).latitude = pSubs.hex2dbl(tmpData.Substring(0, 16), True)
                                        tmpData = tmpData.Remove(0, 16)
                                    End If
                                    If recordFormat And &H8 Then
                                        analyse.binData(blockCounter).longditude = CDbl(pSubs.hex2dbl(tmpData.Substring(0, 16), True))
                                        tmpData = tmpData.Remove(0, 16)
                                    End If
                                    If recordFormat And &H10 Then
                                        analyse.binData(blockCounter).altitude = pSubs.hex2sng(tmpData.Substring(0, 8), False)
                                        tmpData = tmpData.Remove(0, 8)
                                    End If
                                    If recordFormat And &H20 Then
                                        analyse.binData(blockCounter).velocity = pSubs.hex2sng(tmpData.Substring(0, 8), False) * 1.0402
                                        tmpData = tmpData.Remove(0, 8)
                                    End If
                                    ' Fields with these bits are present in the record but not
                                    ' stored; removing their width keeps the next field at
                                    ' position 0.
                                    If recordFormat And &H40 Then
                                        tmpData = tmpData.Remove(0, 8)
                                    End If
                                    If recordFormat And &H80 Then
                                        analyse.binData(blockCounter).dgps = pSubs.hex2int(tmpData.Substring(0, 4), True)
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H100 Then
                                        tmpData = tmpData.Remove(0, 8)
                                    End If
                                    If recordFormat And &H200 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H400 Then
                                        analyse.binData(blockCounter).hdop = pSubs.hex2int(tmpData.Substring(0, 4), True)
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H800 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H1000 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H2000 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H4000 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H8000 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H10000 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H20000 Then
                                        analyse.binData(blockCounter).rcr = pSubs.hex2int(tmpData.Substring(0, 4), True)
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H40000 Then
                                        tmpData = tmpData.Remove(0, 4)
                                    End If
                                    If recordFormat And &H80000 Then
                                        tmpData = tmpData.Remove(0, 16)
                                    End If
                                    ' A slot is counted in blockCounter and analyse.records only
                                    ' after every field present has been read.
                                    blockCounter += 1
                                    analyse.records += 1
                                Catch ex As Exception
                                    errorRecords += 1
                                End Try
                            Else
                                ' Resync: find a "2A" with another "2A" exactly recordLength
                                ' further on, i.e. the end of one record followed by the end of
                                ' the next.
                                idx = 0
                                Do
                                    idx = bufferData.IndexOf("2A", idx)
                                    If idx >= 0 Then
                                        ' The next record's "2A" is not in the buffer yet: wait for more lines.
                                        If idx + recordLength + 2 > bufferData.Length Then Exit While
                                        If bufferData.Substring(idx + recordLength, 2) = "2A" Then Exit Do
                                        idx = idx + 2
                                    Else
                                        Exit While
                                    End If
                                Loop
                                ' Example: recordLength 40, match at idx 76: 76 \ 40 = 1 whole
                                ' record skipped here, errorRecords rises by 2, and 80 characters
                                ' are removed; with the decrement below, two records leave
                                ' totalRecords.
                                totalRecords = totalRecords - idx \ recordLength
                                blockTotal = blockTotal - idx \ recordLength
                                errorRecords += idx \ recordLength + 1
                                ' A record ending at idx ends 4 characters later ("2A" plus two),
                                ' so removing idx + 4 leaves the next record at the buffer start.
                                bufferData = bufferData.Remove(0, idx + &H4)
                            End If
                            ' Each good or failed record reduces both counts, so blockTotal
                            ' reaching zero ends the inner loop for that block.
                            totalRecords -= 1
                            blockTotal -= 1
                        Else
                            Exit While
                        End If
                    End While

                End If
            Loop
            ' Reached only when the loop ends without an exception; an error goes to
            ' HandleException and skips endDownload.
            endDownload()
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        Finally
            ' close and dispose file
            sr.Close()
            ' The reader is closed in Finally so the file is released on success and on error
            ' alike.
            sr.Dispose()
        End Try
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Try
            ' Cancel is set first, so the result stays Cancel if the file dialog is dismissed or
            ' the import fails before analyseDataTask sets OK.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            ogdBinImport.InitialDirectory = getPath()
            If ogdBinImport.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                filename = ogdBinImport.FileName
                ' Keeps only the text after the last backslash, i.e. the file name without its
                ' folder.
                filename = filename.Remove(0, filename.LastIndexOf("\") + 1)
                lblInRecCnt.Visible = True
                lblInRecCnt.Text = CStr(0)
                lblInRecLbl.Visible = True
                lblRT.Visible = True
                lblRunTime.Visible = True
                lblRunTime.Text = CStr(0)
                startTime = Now
                initialiseBinData(analyse)
                blockCount = 0
                ' The array starts small; analyseDataTask grows it at each block header as record
                ' counts become known.
                ReDim analyse.binData(1)
                analyse.records = 0
                cmdClose.Text = "Abort"
                cmdClose.Enabled = True
                cmdImport.Enabled = False
                analyse.changed = True
                errorRecords = 0
                totalRecords = 0
                ' The stream is handed to analyseDataTask, which closes and disposes it when it
                ' finishes.
                analyseDataTask(New IO.StreamReader(ogdBinImport.OpenFile))
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cbTimeZone_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTimeZone.SelectedIndexChanged
        ' Example: index 12 gives 0, index 0 gives -12, and index 15 gives +3 hours.
        localTimeZone = cbTimeZone.SelectedIndex - 12
    End Sub
End Class

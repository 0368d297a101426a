''' <summary>
''' A dialog for picking one record of the analysis form's localBinData, either with the trackbar or
''' by searching forward or backward for records whose rcr value has bit 8 set. It shows the
''' corrected date and time of the chosen record. With rbTwo checked, a search only stops at the
''' second of two flagged records that lie at most five records apart. When a search reaches the end
''' of the data, a Yes/No prompt lets it wrap around. The caller sets record before the form loads
''' and reads record, cancel and filmPosition after it closes.
''' </summary>
Public Class frmHedCamSync
    Friend cancel As Boolean = False
    Private m_analyse As frmAnalyse
    ''' <summary>
    ''' This must be a valid index of localBinData before Load runs, because Load copies it into the
    ''' trackbar.
    ''' </summary>
    Friend record As Integer
    Friend filmPosition As Boolean = False

    Public Sub New(ByVal anal As frmAnalyse)
        InitializeComponent()
        m_analyse = anal
    End Sub

    Private Sub frmHedCamSync_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setDates()
        ' The maximum is the last index, so every trackbar value can index localBinData.
        tbRecord.Maximum = m_analyse.localBinData.Length - 1
        tbRecord.Value = record
    End Sub

    Private Sub setDates()
        Dim time As Date = m_analyse.localBinData(record).dates
        ' The raw date goes through pSubs.correctedDate before formatting, and is corrected
        ' separately for the date and the time labels.
        lblDate.Text = Format(pSubs.correctedDate(time, m_analyse), "dd/MMM/yyyy")
        lblTime.Text = Format(pSubs.correctedDate(time, m_analyse), "HH:mm:ss")

    End Sub

    Private Sub tbRecord_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRecord.Scroll
        record = tbRecord.Value
        setDates()
    End Sub

    Private Sub cmdFindSyncForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindSyncForward.Click

        Dim j As Integer
        Dim count As Integer
        Dim found As Boolean = False
        Dim i As Integer

        i = record
        cmdFindSyncForward.Enabled = False
        Do

            found = False

            ' The forward search begins just after the current record and runs to localRecords
            ' inclusive. After a Yes answer, i is -1, so the next pass starts at 0.
            For j = i + 1 To m_analyse.localRecords
                With m_analyse.localBinData(j)
                    If (.rcr And 8) Then
                        If rbTwo.Checked = True Then
                            ' The first flagged record arms found and zeroes count. The next
                            ' flagged record matches if count is still 5 or less. Example: flags
                            ' at 10 and 15 give count 5 at record 15, so 15 is chosen; flags at 10
                            ' and 16 do not match, because the pair is dropped first.
                            If found = False Then
                                found = True
                                count = 0
                            Else
                                If count <= 5 Then
                                    cmdFindSyncForward.Enabled = True
                                    Exit Do
                                End If
                            End If
                        Else
                            Exit Do
                        End If
                    End If
                End With

                count += 1
                ' After more than five records without a second flag, the pair is abandoned, so
                ' the next flag starts a new pair.
                If count > 5 Then found = False

            Next j

            If MessageBox.Show("End of data reached and Tag not found" + vbCrLf + _
                               "Continue from begining ?", "End of data", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                cmdFindSyncForward.Enabled = True
                Exit Sub
            End If
            i = -1
        Loop
        cmdFindSyncForward.Enabled = True
        ' After Exit Do, j holds the matching record, which is the second of a pair in two-flag
        ' mode.
        record = j
        setDates()
        tbRecord.Value = record
    End Sub

    Private Sub cmdFindSyncBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindSyncBack.Click
        Dim j As Integer
        Dim count As Integer
        Dim found As Boolean = False
        Dim i As Integer

        ' The backward search begins one record before the current one. From record 0 it starts at
        ' localRecords instead.
        i = record - 1
        If i < 0 Then i = m_analyse.localRecords
        cmdFindSyncBack.Enabled = False
        Do

            found = False

            For j = i To 0 Step -1
                With m_analyse.localBinData(j)
                    If (.rcr And 8) Then
                        If rbTwo.Checked = True Then
                            If found = False Then
                                found = True
                                count = 0
                            Else
                                If count <= 5 Then
                                    cmdFindSyncBack.Enabled = True
                                    Exit Do
                                End If
                            End If
                        Else
                            Exit Do
                        End If
                    End If
                End With

                count += 1
                If count > 5 Then found = False

            Next j

            If MessageBox.Show("End of data reached and Tag not found" + vbCrLf + _
                               "Continue from end ?", "End of data", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                cmdFindSyncBack.Enabled = True
                Exit Sub
            End If
            ' On wrap-around, the search restarts from localRecords.
            i = m_analyse.localRecords
        Loop
        cmdFindSyncBack.Enabled = True
        record = j
        setDates()
        tbRecord.Value = record
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Closing a dialog leaves the form undisposed, so the caller can still read record, cancel
        ' and filmPosition. (Hide alone leaves HedCam disabled under Mono.)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' cancel is never reset inside the form, so a True value tells the caller that Cancel was
        ' pressed.
        cancel = True
        Me.Close()
    End Sub

    Private Sub cbSTFP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSTFP.CheckedChanged
        filmPosition = cbSTFP.Checked
    End Sub
End Class

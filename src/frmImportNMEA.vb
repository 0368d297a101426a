''' <summary>
''' Reads an NMEA log into the caller's binData array and shows how many track records were built.
''' </summary>
Public Class frmImportNMEA
    Friend filename As String
    Dim analyse As frmAnalyse
    Public Sub New(ByRef caller As frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        analyse = caller
    End Sub
    ''' <summary>
    ''' The file dialog opens as soon as the form loads. The Import button can reopen it.
    ''' </summary>
    Private Sub frmImportNMEA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        import()
    End Sub
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        import()
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub GPGGA(ByRef info As String, ByRef bd As pubs.binDataType)
        Dim part() As String
        Dim part2() As String
        Try
            ' The checksum after '*' is dropped, so the last comma field is not polluted by it.
            part = info.Split(New Char() {"*"c})
            part2 = part(0).Split(New Char() {","c})
            If part2.Length > 10 And part2(9) <> "" And part2(11) <> "" Then
                ' Altitude is GGA field 9 (above mean sea level) plus field 11 (geoid separation),
                ' e.g. 120.5 + 47.3 = 167.8.
                bd.altitude = CSng(part2(9)) + CSng(part2(11))
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub import()
        Dim record As String
        Dim rec As Integer
        Dim nmaStream As IO.StreamReader = Nothing
        rec = 0
        Try
            If ofdNMEA.ShowDialog() = Windows.Forms.DialogResult.OK Then
                filename = ofdNMEA.FileName.Substring(ofdNMEA.FileName.LastIndexOf("\") + 1)
                lblInRecCnt.Enabled = True
                lblInRecLbl.Enabled = True
                cmdImport.Enabled = False
                cmdExit.Enabled = False
                nmaStream = New IO.StreamReader(ofdNMEA.OpenFile())
                While Not nmaStream.EndOfStream
                    record = nmaStream.ReadLine()
                    record = record.TrimStart(New Char() {" "c})
                    If record.Length > 4 Then
                        ' There is always one spare slot past rec. A GGA line writes altitude into
                        ' the slot before the RMC line that completes it.
                        ReDim Preserve analyse.binData(rec + 1)
                        Select Case record.Substring(0, 6).ToUpper
                            Case "$GPGGA"
                                GPGGA(record, analyse.binData(rec))
                            Case "$GPGSA"
                            Case "$GPGSV"
                            Case "$GPRMC"
                                ' Only a valid RMC line closes a record and advances rec. Fix is
                                ' forced to 2 and the fields RMC lacks are zeroed.
                                If GPRMC(record, analyse.binData(rec)) Then
                                    analyse.binData(rec).cog = 0
                                    analyse.binData(rec).dgps = 0
                                    analyse.binData(rec).fix = 2
                                    analyse.binData(rec).hdop = 0
                                    analyse.binData(rec).rcr = 0
                                    rec += 1
                                    lblInRecCnt.Text = CStr(rec)
                                    lblInRecCnt.Refresh()
                                End If
                        End Select
                    End If
                End While
                analyse.records = rec
                ' Fewer than four records returns Ignore rather than OK.
                If rec > 3 Then
                    DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    DialogResult = System.Windows.Forms.DialogResult.Ignore
                End If
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        Finally
            ' The stream is released even when parsing throws.
            If nmaStream IsNot Nothing Then
                nmaStream.Close()
                nmaStream.Dispose()
            End If
        End Try
    End Sub
End Class

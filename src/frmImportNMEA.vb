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
            If part2.Length > 11 AndAlso part2(9) <> "" AndAlso part2(11) <> "" Then
                ' Altitude is GGA field 9 (above mean sea level) plus field 11 (geoid separation),
                ' e.g. 120.5 + 47.3 = 167.8.
                bd.altitude = CSng(Val(part2(9)) + Val(part2(11)))
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads a $GPRMC sentence into bd: UTC date and time, latitude and longitude in signed decimal
    ''' degrees (S and W negative) and speed in km/h (knots x 1.852). Other fields of bd are left as
    ''' they are, so the altitude from the GGA line before it stays. Returns True only for a sentence
    ''' with status A (valid fix), a date, a time and a position; a void (V) or short one gives False.
    ''' </summary>
    Private Function GPRMC(ByRef info As String, ByRef bd As pubs.binDataType) As Boolean
        Dim part() As String
        Dim part2() As String
        Dim deg As Double
        Try
            ' The checksum after '*' is dropped, as in GPGGA.
            part = info.Split(New Char() {"*"c})
            part2 = part(0).Split(New Char() {","c})
            ' Fields: 1 hhmmss.sss, 2 status, 3 ddmm.mmmm, 4 N/S, 5 dddmm.mmmm, 6 E/W, 7 knots,
            ' 8 course, 9 ddmmyy.
            If part2.Length < 10 OrElse part2(2) <> "A" OrElse part2(1).Length < 6 OrElse part2(9).Length <> 6 _
               OrElse part2(3) = "" OrElse part2(5) = "" Then
                Return False
            End If
            bd.dates = New Date(2000 + CInt(part2(9).Substring(4, 2)), CInt(part2(9).Substring(2, 2)), CInt(part2(9).Substring(0, 2)), _
                                CInt(part2(1).Substring(0, 2)), CInt(part2(1).Substring(2, 2)), 0).AddSeconds(Val(part2(1).Substring(4)))
            ' ddmm.mmmm: "4807.038" is 48 degrees and 7.038 minutes.
            deg = Val(part2(3))
            bd.latitude = Int(deg / 100) + (deg - Int(deg / 100) * 100) / 60
            If part2(4) = "S" Then bd.latitude = -bd.latitude
            deg = Val(part2(5))
            bd.longditude = Int(deg / 100) + (deg - Int(deg / 100) * 100) / 60
            If part2(6) = "W" Then bd.longditude = -bd.longditude
            bd.velocity = CSng(Val(part2(7)) * 1.852)
            Return True
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
        Return False
    End Function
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
                    If record.Length > 5 Then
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
            ' The stream is released, and the buttons given back, even when parsing throws.
            cmdImport.Enabled = True
            cmdExit.Enabled = True
            If nmaStream IsNot Nothing Then
                nmaStream.Close()
                nmaStream.Dispose()
            End If
        End Try
    End Sub
End Class

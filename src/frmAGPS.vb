' Lets the user check how long the receiver's assisted-GPS data stays valid, and upload a fresh
' EPO file to it. A status query goes out on load or on request, and pmtk707 turns the reply into
' a days-and-hours figure. An update downloads the file over FTP into SATinfo, switches the port
' to binary mode and resets blockCnt. From then on, binary2404 parses each binary packet it is
' given and drives createEOPmess, which sends the file three 60-byte records at a time until a
' terminating response arrives and NMEA mode is restored. Label and cursor updates go through
' Invoke-aware helpers because they can be called off the UI thread.
Imports System.ComponentModel
Imports System.IO
Imports System.Net

Public Class frmAGPS
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Width = cmdExit.Location.X + cmdExit.Width + 48
        Me.Height = cmdExit.Location.Y + cmdExit.Height + 71
    End Sub

    Private Sub restoreNMEAmode()
        Try
            ' Sends the switch-back command only while the port is flagged binary, so a second
            ' call, such as on close after a finished upload, sends nothing extra.
            If sf.m_CommPort.NMEAMode = False Then
                pSubs.wComms(sf.SendMtkBinCmd)
                sf.m_CommPort.NMEAMode = True
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub frmAGPS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Returns the port to NMEA mode if the form closes mid-upload; cmdExit only hides the
            ' form, which does not raise FormClosing.
            restoreNMEAmode()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub frmAGPS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            lblStatus.Text = "Downloading AGPS status from ValreRa"
            getAGPSdata()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub getAGPSdata()
        Try
            ' Only sends the query; the reply arrives separately and is decoded by pmtk707.
            pSubs.wComms("$PMTK607*33")
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Delegate Sub updateLblStatusCallback(ByVal [mess] As String)

    Private Sub updateLblStatus(ByVal mess As String)
        Try
            ' Re-enters itself on the UI thread through Invoke when called from another thread,
            ' such as while handling a device reply.
            If Me.InvokeRequired Then
                Dim d As New updateLblStatusCallback(AddressOf updateLblStatus)
                Invoke(d, New Object() {mess})
            Else
                lblStatus.Text = mess
                lblStatus.Refresh()
                ' Lets pending messages run so the new text shows even while the UI thread is
                ' busy.
                Application.DoEvents()
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Delegate Sub updatecursorCallback()

    Private Sub updateCursorStatus()
        Try
            If Me.InvokeRequired Then
                Dim d As New updatecursorCallback(AddressOf updateCursorStatus)
                Me.Invoke(d)
            Else
                ' Only resets the cursor; the wait cursor is set in cmsUpdate_Click.
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Friend Sub pmtk707(ByRef [command] As String)
        Dim backslash() As String
        ' Drops the checksum after '*' and splits the rest on commas; field 4 is used as a week
        ' count and field 5 as seconds.
        backslash = [command].Split(CChar("*"))
        Dim parts() As String
        parts = backslash(0).Split(CChar(","))
        Try
            ' Counts from the GPS time origin, so week 2000 with 0 seconds gives 6 Jan 1980 plus
            ' 14000 days. The difference from now is shown as whole days and hours, and goes
            ' negative once that time has passed.
            Dim epoch As New Date(1980, 1, 6)
            epoch = epoch.AddDays(CDbl(parts(4)) * 7)
            epoch = epoch.AddSeconds(CDbl(parts(5)))
            Dim remainingDays As TimeSpan = epoch.Subtract(Date.Now)
            updateLblStatus("AGPS data remaining = " & CStr(remainingDays.Days) & " Days " & CStr(remainingDays.Hours) & " Hours")
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Number of 180-byte packets already sent. It is reset by cmsUpdate_Click, advanced by
    ''' createEOPmess and read by binary2404.
    ''' </summary>
    Dim blockCnt As Int16
    Friend Sub binary2404(ByRef [command] As Byte())
        Dim destBlock, cmdPkt, lenPkt As UInt16
        Try
            ' Words are read at byte offsets 0, 2 and 4, but only the one at offset 4 selects the
            ' action; byte 8 carries the result code.
            lenPkt = pSubs.bin2int16([command], 0)
            cmdPkt = pSubs.bin2int16([command], 2)
            destBlock = pSubs.bin2int16([command], 4)
            Select Case destBlock
                Case 1
                    ' Result 3 also marks the port as back in NMEA mode; result 2 only clears the
                    ' wait cursor.
                    Select Case [command](8)
                        Case 3
                            sf.m_CommPort.NMEAMode = True
                            updateCursorStatus()
                        Case 2
                            updateCursorStatus()
                    End Select
                Case 2
                    Dim epu_response As UInt16 = pSubs.bin2int16([command], 6)
                    Select Case [command](8)
                        ' Result 0 aborts the upload: NMEA mode is restored and the current
                        ' blockCnt is reported.
                        Case 0
                            restoreNMEAmode()
                            updateLblStatus(String.Format("EPU Upload filed on block {0}", blockCnt))
                            updateCursorStatus()
                        Case 1
                            epu_response = pSubs.bin2int16([command], 6)
                            ' 65535 is the same bit pattern as the -1 index createEOPmess sends
                            ' once the data is exhausted, and it ends the upload. Any other value
                            ' sends the next packet, so each such response advances blockCnt by
                            ' one.
                            If epu_response = 65535 Then
                                restoreNMEAmode()
                                updateLblStatus("Upload sequence complete")
                                updateCursorStatus()
                            Else
                                createEOPmess()
                            End If
                    End Select
                Case 1000
                Case 1001
                    ' Starts with block 0 only when nothing has been sent yet, so a repeated 1001
                    ' packet mid-upload does not restart the sequence.
                    If (blockCnt) = 0 Then
                        createEOPmess()
                    End If
                Case 722
            End Select
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Hide()
    End Sub

    Private Sub cmdQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuery.Click
        Try
            getAGPSdata()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Function DownloadFromFTP(ByVal filename As String, ByRef buff As Byte()) As Boolean
        Const bufflen As Integer = 10000
        Dim buffer As Byte() = New Byte(bufflen) {}
        Dim rc As Boolean
        Dim readcount As Integer
        Dim reqFTP As FtpWebRequest
        Dim response As FtpWebResponse = Nothing
        Dim reader As Stream
        Dim totalLen As Integer = 0

        ' Writes land in the caller's array through a fixed-size MemoryStream, so a file larger
        ' than buff makes Write throw; the catch then shows the error and the function returns
        ' False.
        Dim ms As New MemoryStream(buff)
        Dim sw As New BinaryWriter(ms)
        Try
            rc = False
            reqFTP = CType(WebRequest.Create(internet.ftpServer & filename), FtpWebRequest)
            reqFTP.Method = WebRequestMethods.Ftp.DownloadFile 'RETR
            reqFTP.Credentials = New NetworkCredential(internet.ftpUsername, internet.ftpPassword)
            response = CType(reqFTP.GetResponse(), FtpWebResponse)
            reader = response.GetResponseStream()
            Do
                ' Reads chunks of up to 10001 bytes until Read returns 0 at end of stream.
                readcount = reader.Read(buffer, 0, buffer.Length)
                If readcount = 0 Then Exit Do
                sw.Write(buffer, 0, readcount)
                totalLen += readcount
            Loop
            sw.Close()
            ms.Close()
            ms.Dispose()
            response.Close()
            rc = True
            Return True
        Catch ex As Exception
            MessageBox.Show("Failed to get EPO file from FTP server" + vbCrLf + ex.Message, "FTP Transfer error", _
MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Covers the failure path; on success the response has already been closed.
            If response IsNot Nothing Then response.Close()
        End Try
    End Function
    Dim SATinfo() As Byte

    Private Sub cmsUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsUpdate.Click
        Try
            ' An upper bound of 60*896 gives 53761 bytes: 896 records of 60 bytes plus one extra
            ' byte.
            ReDim SATinfo(0 To 60 * 896)  '14 days of SAT info as 896 records each 60 bytes long
            lblStatus.Text = "Down loading AGPS data file"
            lblStatus.Refresh()
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            If DownloadFromFTP("MTK7d.EPO", SATinfo) Then
                lblStatus.Text = "Up loading AGPS data file to ValreRa" + ControlChars.CrLf + "Changing to binary mode"
                ' The port is flagged binary and blockCnt reset, but no data is sent yet; the
                ' first packet goes out from binary2404 when a 1001 packet arrives with blockCnt
                ' at 0.
                pSubs.wComms("$PMTK253,1,115200*00")
                sf.m_CommPort.NMEAMode = False
                sf.m_CommPort.flushPort()
                blockCnt = 0
            Else
                lblStatus.Text = "Failed to retrieve EPO data from FTP server"
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub formatEPOblock(ByRef stw As BinaryWriter, ByVal blockNum As Integer)
        Try
            ' A record starts at blockNum*60. From SATinfo.Length-1 (53760, record 896) onward,
            ' zeros are written instead, so the packet keeps its size.
            Dim startByte As Integer = blockNum * 60
            If Not SATinfo Is Nothing Then
                If (startByte < (SATinfo.Length - 1)) Then
                    Dim i As Integer
                    For i = 0 To 59
                        stw.Write(SATinfo(startByte + i))
                    Next
                Else
                    Dim i As Integer
                    For i = 0 To 59
                        stw.Write(CByte(0))
                    Next
                End If
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub createEOPmess()
        ' Packet layout, 191 bytes: header, length, type 722 and block index as little-endian
        ' Shorts, then three 60-byte records (offsets 8–187), checksum at 188 and a 2-byte
        ' trailer.
        Dim mess(0 To 190) As Byte
        Try
            Dim ms As New MemoryStream(mess)
            Dim sw As New BinaryWriter(ms)
            Array.Clear(mess, 0, mess.Length)
            sw.Write(CShort(&H2404)) 'MTK header
            sw.Write(CShort(191)) 'length
            sw.Write(CShort(722)) 'EPO packet
            ' With 53761 bytes, blockCnt 298 (53640) still sends its index, while 299 (53820)
            ' sends -1 with records that are all zero-padded.
            If (blockCnt * 60 * 3) > (SATinfo.Length - 1) Then
                sw.Write(CShort(-1))
            Else
                sw.Write(CShort(blockCnt)) 'block index
            End If
            formatEPOblock(sw, blockCnt * 3 + 0)
            formatEPOblock(sw, blockCnt * 3 + 1)
            formatEPOblock(sw, blockCnt * 3 + 2)
            blockCnt += 1
            Dim chks As Byte = 0
            Dim i As Int16
            ' XOR over bytes 2 through 187; byte 188 is still zero from Array.Clear, so including
            ' it changes nothing.
            For i = 2 To 188
                chks = chks Xor mess(i)
            Next
            sw.Write(chks)
            sw.Write(CShort(&HA0D)) 'MTK trailer
            sw.Close()
            ms.Close()
            ms.Dispose()
            pSubs.wComms(mess)
            ' Progress is bytes sent divided by SATinfo.Length, so after the first packet it is
            ' 180*100/53761, about 0.3%.
            updateLblStatus(String.Format("Upload status {0}% complete", Format(((blockCnt * 60 * 3 * 100) / SATinfo.Length), "##0.0")))
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Sends one packet for the current blockCnt outside the response sequence; any
            ' exception is discarded.
            createEOPmess()
        Catch
        End Try
    End Sub
End Class

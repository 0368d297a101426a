''' <summary>
''' Downloads the logger's memory: $PMTK182,2,7/8/10 ask for its log status, memory used and
''' record count; $PMTK182,7,addr,len asks for a block, answered by $PMTK182,8,addr,hex data.
''' The records are decoded into a new trip analyser as frmImportBinFile reads a dump file.
''' </summary>
Public Class frmDownload
    ''' <summary>Bytes asked for in each $PMTK182,7 request: one $PMTK182,8 reply.</summary>
    Private Const blockSize As Integer = &H800
    ''' <summary>Replies that fail in a row for one block before the download stops.</summary>
    Private Const maxTries As Integer = 5
    Private memUsed_ As Integer = -1
    Private mem() As Byte
    Private nextAddr As Integer
    Private downloading As Boolean
    Private errors As Integer
    Private tries As Integer
    Private lastReply As Date

    Private Sub frmDownload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If sf.m_CommPort Is Nothing OrElse Not sf.m_CommPort.isOpen() Then
            prompt("The logger is not connected")
            Exit Sub
        End If
        wComms(addChkSum("$PMTK182,2,7*"))
        wComms(addChkSum("$PMTK182,2,8*"))
        wComms(addChkSum("$PMTK182,2,10*"))
    End Sub

    Private Sub frmDownload_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        sf.download = Nothing
    End Sub

    ''' <summary>$PMTK182,3,7 / 3,8 / 3,10 replies and $PMTK182,8 data; called on the serial thread.</summary>
    Friend Sub pmtk182(ByVal idx As Integer, ByRef mes As String)
        Try
            Dim s As String = mes.Substring(idx).TrimEnd()
            Dim f() As String = s.Split("*"c)(0).Split(","c)
            If f(1) = "3" Then
                Select Case f(2)
                    Case "7"
                        ' Bit 1 of the log status is set while the logger is logging.
                        prompt(If((Convert.ToInt32(f(3), 16) And 2) <> 0, "The logger is logging", "The logger is not logging"))
                    Case "8"
                        memUsed_ = Convert.ToInt32(f(3), 16)
                        memUsed(CStr(memUsed_))
                    Case "10"
                        recordCount(CStr(Convert.ToInt32(f(3), 16)))
                End Select
            ElseIf f(1) = "8" AndAlso downloading Then
                lastReply = Now
                Dim addr As Integer = Convert.ToInt32(f(2), 16)
                If addr < nextAddr Then Exit Sub ' a block already read, sent again
                If Not chkSumOK(s) OrElse addr <> nextAddr OrElse f(3).Length <> 2 * Math.Min(blockSize, mem.Length - addr) Then
                    errorCount("Bad block at " & Hex(addr))
                    Exit Sub
                End If
                For i As Integer = 0 To f(3).Length \ 2 - 1
                    mem(addr + i) = Convert.ToByte(f(3).Substring(2 * i, 2), 16)
                Next
                nextAddr = addr + f(3).Length \ 2
                tries = 0
                inRecCnt()
            End If
        Catch ex As Exception
            errorCount(ex.Message)
        End Try
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        If downloading Then
            downloading = False
            cmdDownload.Text = "Download"
            prompt("Download aborted")
            Exit Sub
        End If
        If memUsed_ <= 0 Then
            prompt("There is nothing in the logger to download")
            Exit Sub
        End If
        ReDim mem(memUsed_ - 1)
        nextAddr = 0
        errors = 0
        tries = 0
        lblErrors.Text = "0"
        pbDownload.Maximum = memUsed_
        pbDownload.Value = 0
        downloading = True
        cmdDownload.Text = "Abort"
        prompt("Downloading")
        requestBlock()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        downloading = False
        Me.Close()
    End Sub

    Private Sub requestBlock()
        lastReply = Now
        wComms(addChkSum("$PMTK182,7," & Hex(nextAddr).PadLeft(8, "0"c) & "," & Hex(Math.Min(blockSize, mem.Length - nextAddr)).PadLeft(8, "0"c) & "*"))
    End Sub

    ''' <summary>A block has come in: shows the count and asks for the next one, or ends.</summary>
    Private Sub inRecCnt()
        If Me.InvokeRequired Then
            Me.Invoke(New inRecCntCallBack(AddressOf inRecCnt))
        Else
            lblInRecCnt.Text = CStr(nextAddr)
            pbDownload.Value = nextAddr
            If Not downloading Then Exit Sub
            If nextAddr >= mem.Length Then
                endDownload()
            Else
                requestBlock()
            End If
        End If
    End Sub

    ''' <summary>A bad or missing reply: asks for the block again, or stops after maxTries.</summary>
    Private Sub errorCount(ByVal mes As String)
        If Me.InvokeRequired Then
            Me.Invoke(New errorCountCallBack(AddressOf errorCount), New Object() {mes})
        Else
            errors += 1
            lblErrors.Text = CStr(errors)
            If Not downloading Then Exit Sub
            tries += 1
            If tries >= maxTries Then
                downloading = False
                cmdDownload.Text = "Download"
                prompt(mes & ": download stopped")
            Else
                requestBlock()
            End If
        End If
    End Sub

    Private Sub tmrDownload_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDownload.Tick
        If downloading AndAlso Now > lastReply.AddSeconds(5) Then errorCount("No reply for the block at " & Hex(nextAddr))
    End Sub

    Private Sub recordCount(ByVal mes As String)
        If Me.InvokeRequired Then
            Me.Invoke(New recordCountCallBack(AddressOf recordCount), New Object() {mes})
        Else
            lblRecords.Text = mes
        End If
    End Sub

    Private Sub memUsed(ByVal mes As String)
        If Me.InvokeRequired Then
            Me.Invoke(New memUsedCallBack(AddressOf memUsed), New Object() {mes})
        Else
            lblMemUsed.Text = mes & " bytes"
        End If
    End Sub

    Private Sub prompt(ByVal mes As String)
        If Me.InvokeRequired Then
            Me.Invoke(New promptCallBack(AddressOf prompt), New Object() {mes})
        Else
            lblStatus.Text = mes
        End If
    End Sub

    ''' <summary>Decodes the memory read into a new trip analyser and shows it, as frmImportBinFile does.</summary>
    Private Sub endDownload()
        If Me.InvokeRequired Then
            Me.Invoke(New endDownloadCallBack(AddressOf endDownload))
        Else
            Try
                downloading = False
                cmdDownload.Text = "Download"
                Dim analyse As New frmAnalyse(Nothing)
                ' The download is the analyser's own route, as for the bin import.
                analyse.routeCollection.Add(analyse, analyse.MyID)
                initialiseBinData(analyse)
                Dim bad As Integer = decodeLog(mem, analyse)
                If bad <> 0 Then
                    MessageBox.Show(CStr(bad) & " records in the download were bad and were ignored.", "Download data errors", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                analyse.changed = True
                analyse.trimStartIdx = 0
                analyse.trimEndIdx = analyse.records
                analyse.initialiseBinData(analyse)
                analyse.lblfileName.Text = ""
                analyse.Show(sf.main)
                analyse.invalidateAllMap(True)
                closeMe()
            Catch ex As Exception
                publics.HandleException(Me.Name, ex)
            End Try
        End If
    End Sub

    Private Sub closeMe()
        If Me.InvokeRequired Then
            Me.Invoke(New closeMeCallBack(AddressOf closeMe))
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Decodes a memory dump into an.binData and an.records, the way frmImportBinFile reads one:
    ''' each 64 KB sector starts with a 512-byte header (record count, 16 bits, FFFF when unwritten;
    ''' record format, 32 bits), then records: the fields of the format's bits in bit order
    ''' (sizes as pSubs.getRecordLength counts them), then "*" and a checksum byte. A 16-byte marker
    ''' (AA x7, type, value, BB x4) of type 2 changes the format. FFFFFFFF is unwritten memory.
    ''' Returns the number of bad records.
    ''' </summary>
    Friend Shared Function decodeLog(ByVal mem() As Byte, ByVal an As frmAnalyse) As Integer
        Dim fieldSize() As Integer = {4, 2, 8, 8, 4, 4, 4, 2, 4, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 8}
        Dim bad As Integer = 0
        Dim n As Integer = 0
        ReDim an.binData(0)
        For sector As Integer = 0 To mem.Length - 7 Step &H10000
            Dim count As Integer = BitConverter.ToUInt16(mem, sector)
            If count = &HFFFF Then Exit For
            Dim format As Integer = BitConverter.ToInt32(mem, sector + 2)
            Dim recLen As Integer = getRecordLength(format) \ 2
            Dim sectorEnd As Integer = Math.Min(sector + &H10000, mem.Length)
            ReDim Preserve an.binData(n + count)
            Dim p As Integer = sector + &H200
            Do While count > 0 AndAlso p + Math.Min(16, recLen) <= sectorEnd
                If BitConverter.ToUInt32(mem, p) = &HFFFFFFFFUI Then Exit Do
                If p + 16 <= sectorEnd AndAlso BitConverter.ToUInt32(mem, p) = &HAAAAAAAAUI AndAlso mem(p + 4) = &HAA AndAlso mem(p + 5) = &HAA AndAlso mem(p + 6) = &HAA Then
                    If mem(p + 7) = 2 Then
                        format = BitConverter.ToInt32(mem, p + 8)
                        recLen = getRecordLength(format) \ 2
                    End If
                    p += 16
                    Continue Do
                End If
                If p + recLen > sectorEnd Then Exit Do
                If mem(p + recLen - 2) = &H2A Then
                    Try
                        initialiseBinDataRecord(an.binData(n))
                        Dim q As Integer = p
                        For bit As Integer = 0 To 19
                            If (format And (1 << bit)) <> 0 Then
                                With an.binData(n)
                                    Select Case bit
                                        Case 0 : .dates = New Date(1970, 1, 1).AddSeconds(BitConverter.ToInt32(mem, q))
                                        Case 1 : .fix = BitConverter.ToUInt16(mem, q)
                                        Case 2 : .latitude = BitConverter.ToDouble(mem, q)
                                        Case 3 : .longditude = BitConverter.ToDouble(mem, q)
                                        Case 4 : .altitude = BitConverter.ToSingle(mem, q)
                                        Case 5 : .velocity = BitConverter.ToSingle(mem, q) * 1.0402
                                        Case 7 : .dgps = BitConverter.ToUInt16(mem, q)
                                        Case 10 : .hdop = BitConverter.ToUInt16(mem, q)
                                        Case 17 : .rcr = BitConverter.ToUInt16(mem, q)
                                    End Select
                                End With
                                q += fieldSize(bit)
                            End If
                        Next
                        n += 1
                    Catch ex As Exception
                        bad += 1
                    End Try
                    p += recLen
                Else
                    ' Find a "*" with another one a record length later; the records skipped are bad.
                    Dim q As Integer = p + 1
                    Do While q + recLen < sectorEnd AndAlso Not (mem(q) = &H2A AndAlso mem(q + recLen) = &H2A)
                        q += 1
                    Loop
                    If q + recLen >= sectorEnd Then Exit Do
                    bad += (q - p) \ recLen + 1
                    count -= (q - p) \ recLen
                    p = q + 2
                End If
                count -= 1
            Loop
        Next
        an.records = n
        Return bad
    End Function
End Class

' Stands in for the GPS data logger (a device: a MediaTek-based ValreRa logger) that comms.vb,
' frmDownload, frmOptimize, frmMemClear, frmPosition, frmAGPS and frmDeviceID talk to. It runs on
' one end of a pseudo-terminal pair; the program opens the other end as its serial port:
'   socat pty,raw,echo=0,link=/tmp/com3 pty,raw,echo=0,link=/tmp/dev3 &
'   mono LoggerStandIn.exe /tmp/dev3 track.csv [--bad-block]
' Its log memory holds the track it is given: a CSV file (time,latitude,longitude,altitude,speed:
' ISO UTC time, decimal degrees, metres, km/h; a header line is skipped) or an NMEA file ($GPRMC,
' with the altitude of the $GPGGA of the same time). It answers, with NMEA checksums:
'   $PMTK605 -> $PMTK705 (firmware AXN_1.0-B_1.3_C01: an iB747Plus)
'   $PTSI002,0 -> $PTSI002,0,JBu0063<name> (serial 99, so never a genuine device); $PTSI002,1 -> $PTSI002,3,WriteOK
'   $PMTK182,2,n -> $PMTK182,3,n,v (2 format hex, 3/4/5 intervals in tenths, 7 status, 8 memory used hex, 9 flash id, 10 records hex)
'   $PMTK182,1,n,v -> $PMTK001,182,1,3; $PMTK182,6,1 (erase) -> $PMTK001,182,6,3; $PMTK182,9 -> $PMTK001,182,9,3
'   $PMTK182,7,addr,len -> $PMTK182,8,addr,hex data (0x800 bytes a line), then $PMTK001,182,7,3
'   $PTSI760,0 -> $PTSI760,0,v (log at power on); $PTSI760,1,v -> $PTSI760,3,WriteOK
'   $PMTK607 -> $PMTK707 (EPO status); $PMTK101/102/103 -> $PMTK010,001
'   $PMTK253,1,115200 -> binary mode: packet 1001, then EPO packets 722 are acknowledged with 2;
'   binary packet 253 (back to NMEA) is acknowledged with 1.
' and sends $GPRMC, $GPGGA, $GPGSA and $GPGSV every second along the track while in NMEA mode.
' With --bad-block the first $PMTK182,8 reply goes out with a wrong checksum (a malformed reply).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading

Module Program
    Private Class trackPoint
        Public time As Date
        Public lat, lon As Double
        Public alt, speed As Single
    End Class

    Private ReadOnly inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly fieldSize() As Integer = {4, 2, 8, 8, 4, 4, 4, 2, 4, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 8}
    Private track As New List(Of trackPoint)
    ''' <summary>The log memory: 32 sectors of 64 KB, each a 512-byte header and records.</summary>
    Private mem(&H200000 - 1) As Byte
    Private memUsed As Integer
    Private recordCount As Integer
    Private logFormat As Integer = &H3F
    Private intervals() As Integer = {0, 0, 0, 50, 0, 0}
    Private autoLog As Integer = 0
    Private idName As String = "StandIn Logger"
    Private epoEnd As Date = Date.MinValue
    Private binaryMode As Boolean
    Private badBlock As Boolean
    Private outStream As FileStream
    Private ReadOnly writeLock As New Object

    Sub Main(ByVal args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: mono LoggerStandIn.exe <pty, e.g. /tmp/dev3> <track.csv | track.nmea>")
            Environment.Exit(2)
        End If
        readTrack(args(1))
        badBlock = args.Contains("--bad-block")
        buildMemory()
        Dim inStream As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        outStream = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Console.WriteLine("Logger stand-in on {0}: {1} records, {2} bytes of log", args(0), recordCount, memUsed)
        Dim t As New Thread(AddressOf positionLoop)
        t.IsBackground = True
        t.Start()
        readLoop(inStream)
    End Sub

    Private Sub readTrack(ByVal fileName As String)
        For Each line As String In File.ReadAllLines(fileName)
            Dim f() As String = line.Split("*"c)(0).Split(","c)
            Try
                If f(0) = "$GPRMC" AndAlso f(2) = "A" Then
                    Dim p As New trackPoint
                    p.time = Date.ParseExact(f(9) & f(1).Split("."c)(0), "ddMMyyHHmmss", inv)
                    p.lat = nmeaDegrees(f(3), f(4))
                    p.lon = nmeaDegrees(f(5), f(6))
                    p.speed = CSng(Double.Parse(f(7), inv) * 1.852)
                    track.Add(p)
                ElseIf f(0) = "$GPGGA" AndAlso track.Count > 0 Then
                    If track(track.Count - 1).time.ToString("HHmmss") = f(1).Split("."c)(0) Then track(track.Count - 1).alt = Single.Parse(f(9), inv)
                ElseIf f.Length >= 4 AndAlso Not f(0).StartsWith("$") Then
                    Dim p As New trackPoint
                    p.time = Date.Parse(f(0), inv, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal)
                    p.lat = Double.Parse(f(1), inv)
                    p.lon = Double.Parse(f(2), inv)
                    p.alt = Single.Parse(f(3), inv)
                    If f.Length > 4 Then p.speed = Single.Parse(f(4), inv)
                    track.Add(p)
                End If
            Catch ex As FormatException
                ' a header or a line that is not a point
            End Try
        Next
    End Sub

    Private Function nmeaDegrees(ByVal v As String, ByVal hemi As String) As Double
        Dim x As Double = Double.Parse(v, inv)
        Dim d As Double = Math.Floor(x / 100) + (x - Math.Floor(x / 100) * 100) / 60
        Return If(hemi = "S" Or hemi = "W", -d, d)
    End Function

    Private Function recordLength(ByVal format As Integer) As Integer
        Dim n As Integer = 2 ' "*" and the checksum
        For bit As Integer = 0 To 19
            If (format And (1 << bit)) <> 0 Then n += fieldSize(bit)
        Next
        Return n
    End Function

    ''' <summary>Writes the track as log records: each sector's header holds its record count and format.</summary>
    Private Sub buildMemory()
        For i As Integer = 0 To mem.Length - 1
            mem(i) = &HFF
        Next
        Dim recLen As Integer = recordLength(logFormat)
        Dim perSector As Integer = (&H10000 - &H200) \ recLen
        Dim addr As Integer = 0
        For k As Integer = 0 To track.Count - 1
            If k Mod perSector = 0 Then
                Dim sector As Integer = (k \ perSector) * &H10000
                Array.Copy(BitConverter.GetBytes(CUShort(Math.Min(perSector, track.Count - k))), 0, mem, sector, 2)
                Array.Copy(BitConverter.GetBytes(logFormat), 0, mem, sector + 2, 4)
                addr = sector + &H200
            End If
            Dim rec As New List(Of Byte)
            Dim p As trackPoint = track(k)
            For bit As Integer = 0 To 19
                If (logFormat And (1 << bit)) = 0 Then Continue For
                Dim b() As Byte
                Select Case bit
                    Case 0 : b = BitConverter.GetBytes(CInt((p.time - New Date(1970, 1, 1)).TotalSeconds))
                    Case 1 : b = BitConverter.GetBytes(2US) ' SPS fix
                    Case 2 : b = BitConverter.GetBytes(p.lat)
                    Case 3 : b = BitConverter.GetBytes(p.lon)
                    Case 4 : b = BitConverter.GetBytes(p.alt)
                    Case 5 : b = BitConverter.GetBytes(p.speed)
                    Case 10 : b = BitConverter.GetBytes(90US) ' HDOP 0.9
                    Case 17 : b = BitConverter.GetBytes(1US) ' logged by time
                    ' Every field other than time, fix, position, altitude, speed, HDOP and the
                    ' log reason is written as zero bytes, where a real logger stores measured
                    ' values in them.
                    Case Else : b = New Byte(fieldSize(bit) - 1) {}
                End Select
                rec.AddRange(b)
            Next
            Dim chk As Byte = 0
            For Each x As Byte In rec
                chk = chk Xor x
            Next
            rec.Add(&H2A)
            rec.Add(chk)
            rec.CopyTo(mem, addr)
            addr += recLen
        Next
        memUsed = addr
        recordCount = track.Count
    End Sub

    Private Sub readLoop(ByVal s As Stream)
        Dim buf(4095) As Byte
        Dim pending As New List(Of Byte)
        Do
            Dim n As Integer = s.Read(buf, 0, buf.Length)
            If n <= 0 Then
                Thread.Sleep(50)
                Continue Do
            End If
            pending.AddRange(buf.Take(n))
            Do
                If binaryMode Then
                    Dim start As Integer = pending.IndexOf(4)
                    If start < 0 Then
                        pending.Clear()
                        Exit Do
                    End If
                    pending.RemoveRange(0, start)
                    If pending.Count < 4 Then Exit Do
                    Dim len As Integer = pending(2) Or (CInt(pending(3)) << 8)
                    If pending(1) <> &H24 OrElse len < 9 OrElse len > 1024 Then
                        pending.RemoveAt(0)
                        Continue Do
                    End If
                    If pending.Count < len Then Exit Do
                    Dim pkt() As Byte = pending.GetRange(0, len).ToArray()
                    pending.RemoveRange(0, len)
                    binaryPacket(pkt)
                Else
                    Dim lf As Integer = pending.IndexOf(10)
                    If lf < 0 Then Exit Do
                    Dim line As String = Encoding.ASCII.GetString(pending.GetRange(0, lf + 1).ToArray()).Trim()
                    pending.RemoveRange(0, lf + 1)
                    Dim d As Integer = line.IndexOf("$"c)
                    If d >= 0 Then command(line.Substring(d))
                End If
            Loop
        Loop
    End Sub

    Private Sub command(ByVal s As String)
        Console.WriteLine("< " & s)
        Dim f() As String = s.Substring(1).Split("*"c)(0).Split(","c)
        Select Case f(0)
            Case "PMTK605"
                send("PMTK705,AXN_1.0-B_1.3_C01,0001,TSI_747A+,1.0")
            Case "PTSI002"
                If f(1) = "0" Then
                    ' Type JB, serial 0063 hex (99): outside the genuine range, whatever is written.
                    send("PTSI002,0,JBu0063" & idName.PadRight(20).Replace(" ", "^"))
                ElseIf f(1) = "1" Then
                    If f.Length > 2 AndAlso f(2).Length > 7 AndAlso f(2)(2) = "u"c Then idName = f(2).Substring(7).Replace("^", " ").TrimEnd()
                    send("PTSI002,3,WriteOK")
                End If
            Case "PTSI760"
                If f(1) = "0" Then
                    send("PTSI760,0," & autoLog)
                ElseIf f(1) = "1" Then
                    autoLog = CInt(f(2))
                    send("PTSI760,3,WriteOK")
                End If
            Case "PMTK182"
                Select Case f(1)
                    Case "1"
                        Dim n As Integer = CInt(f(2))
                        If n = 2 Then
                            Dim fmt As Integer = Convert.ToInt32(f(3), 16)
                            If fmt <> logFormat AndAlso memUsed > 0 Then
                                ' A format change is written into the log as a marker record.
                                For i As Integer = 0 To 6
                                    mem(memUsed + i) = &HAA
                                Next
                                mem(memUsed + 7) = 2
                                Array.Copy(BitConverter.GetBytes(fmt), 0, mem, memUsed + 8, 4)
                                For i As Integer = 12 To 15
                                    mem(memUsed + i) = &HBB
                                Next
                                memUsed += 16
                            End If
                            logFormat = fmt
                        ElseIf n >= 3 AndAlso n <= 5 Then
                            intervals(n) = CInt(f(3))
                        End If
                        send("PMTK001,182,1,3")
                    Case "2"
                        Select Case CInt(f(2))
                            Case 2 : send("PMTK182,3,2," & logFormat.ToString("X8"))
                            Case 3, 4, 5 : send("PMTK182,3," & f(2) & "," & intervals(CInt(f(2))))
                            Case 6 : send("PMTK182,3,6,1")
                            Case 7 : send("PMTK182,3,7," & If(autoLog = 1, "2", "0"))
                            Case 8 : send("PMTK182,3,8," & memUsed.ToString("X8"))
                            Case 9 : send("PMTK182,3,9,C22015")
                            Case 10 : send("PMTK182,3,10," & recordCount.ToString("X8"))
                        End Select
                    Case "6"
                        Thread.Sleep(500)
                        For i As Integer = 0 To mem.Length - 1
                            mem(i) = &HFF
                        Next
                        memUsed = 0
                        recordCount = 0
                        send("PMTK001,182,6,3")
                    Case "7"
                        Dim addr As Integer = Convert.ToInt32(f(2), 16)
                        Dim last As Integer = Math.Min(addr + Convert.ToInt32(f(3), 16), mem.Length)
                        Do While addr < last
                            Dim n As Integer = Math.Min(&H800, last - addr)
                            Dim body As String = "PMTK182,8," & addr.ToString("X8") & "," & BitConverter.ToString(mem, addr, n).Replace("-", "")
                            If badBlock Then
                                badBlock = False
                                writeBytes(Encoding.ASCII.GetBytes("$" & body & "*00" & vbCrLf))
                            Else
                                send(body)
                            End If
                            addr += n
                        Loop
                        send("PMTK001,182,7,3")
                    Case "9"
                        send("PMTK001,182,9,3")
                End Select
            Case "PMTK607"
                Dim gpsEpoch As New Date(1980, 1, 6)
                If epoEnd = Date.MinValue Then
                    send("PMTK707,0,0,0,0,0,0,0,0,0")
                Else
                    Dim s0 As TimeSpan = epoEnd.AddDays(-7) - gpsEpoch, s1 As TimeSpan = epoEnd - gpsEpoch
                    send(String.Format(inv, "PMTK707,56,{0},{1},{2},{3},{0},{1},{2},{3}", Math.Floor(s0.TotalDays / 7), CLng(s0.TotalSeconds) Mod 604800, Math.Floor(s1.TotalDays / 7), CLng(s1.TotalSeconds) Mod 604800))
                End If
            Case "PMTK253"
                binaryMode = True
                sendBinary(1001, New Byte() {253, 0, 3})
            Case "PMTK101", "PMTK102", "PMTK103"
                send("PMTK010,001")
        End Select
    End Sub

    Private Sub binaryPacket(ByVal p() As Byte)
        Dim id As Integer = p(4) Or (CInt(p(5)) << 8)
        Dim chk As Byte = 0
        For i As Integer = 2 To p.Length - 4
            chk = chk Xor p(i)
        Next
        Dim ok As Boolean = (chk = p(p.Length - 3))
        Console.WriteLine("< binary {0}, {1} bytes{2}", id, p.Length, If(ok, "", ", bad checksum"))
        Select Case id
            Case 722
                ' EPO block: sequence number, then 3 x 60 bytes; sequence FFFF ends the upload.
                If ok AndAlso p(6) = &HFF AndAlso p(7) = &HFF Then epoEnd = Date.UtcNow.AddDays(7)
                sendBinary(2, New Byte() {p(6), p(7), If(ok, 1, 0)})
            Case 253
                sendBinary(1, New Byte() {253, 0, 3})
                If p(6) = 0 Then binaryMode = False
        End Select
    End Sub

    Private Sub send(ByVal body As String)
        Dim chk As Byte = 0
        For Each c As Char In body
            chk = chk Xor CByte(AscW(c))
        Next
        Dim line As String = "$" & body & "*" & chk.ToString("X2")
        If line.Length < 200 Then Console.WriteLine("> " & line)
        writeBytes(Encoding.ASCII.GetBytes(line & vbCrLf))
    End Sub

    ''' <summary>MTK binary packet: 04 24, length, id, data, XOR of length..data, 0D 0A.</summary>
    Private Sub sendBinary(ByVal id As Integer, ByVal data() As Byte)
        Dim len As Integer = data.Length + 9
        Dim p(len - 1) As Byte
        p(0) = 4 : p(1) = &H24
        p(2) = CByte(len And &HFF) : p(3) = CByte(len >> 8)
        p(4) = CByte(id And &HFF) : p(5) = CByte(id >> 8)
        data.CopyTo(p, 6)
        For i As Integer = 2 To len - 4
            p(len - 3) = p(len - 3) Xor p(i)
        Next
        p(len - 2) = &HD : p(len - 1) = &HA
        Console.WriteLine("> binary {0}", id)
        writeBytes(p)
    End Sub

    Private Sub writeBytes(ByVal b() As Byte)
        SyncLock writeLock
            outStream.Write(b, 0, b.Length)
            outStream.Flush()
        End SyncLock
    End Sub

    ''' <summary>The position along the track, one point a second, stamped with the time now.</summary>
    Private Sub positionLoop()
        Dim k As Integer = 0
        Do
            Thread.Sleep(1000)
            If binaryMode OrElse track.Count = 0 Then Continue Do
            ' The track repeats from its first point once it runs out, and the NMEA time and date
            ' come from the clock now, not from the track point.
            Dim p As trackPoint = track(k Mod track.Count)
            k += 1
            Dim now As Date = Date.UtcNow
            Dim lat As String = nmea(p.lat, True), lon As String = nmea(p.lon, False)
            Dim t As String = now.ToString("HHmmss.fff", inv)
            SyncLock writeLock
                send(String.Format(inv, "GPRMC,{0},A,{1},{2},{3:0.00},0.00,{4},,,A", t, lat, lon, p.speed / 1.852, now.ToString("ddMMyy", inv)))
                send(String.Format(inv, "GPGGA,{0},{1},{2},1,08,0.9,{3:0.0},M,47.0,M,,", t, lat, lon, p.alt))
                ' The DOP and satellite sentences are fixed text, the same every second, where a
                ' real receiver reports the satellites it is actually tracking.
                send("GPGSA,A,3,02,05,09,12,15,18,21,26,,,,,1.5,0.9,1.2")
                send("GPGSV,2,1,08,02,45,050,40,05,30,110,38,09,60,200,42,12,15,300,33")
                send("GPGSV,2,2,08,15,70,020,45,18,25,160,36,21,40,250,39,26,10,340,30")
            End SyncLock
        Loop
    End Sub

    ''' <summary>Degrees as NMEA ddmm.mmmm,N (or dddmm.mmmm,E).</summary>
    Private Function nmea(ByVal deg As Double, ByVal isLat As Boolean) As String
        Dim a As Double = Math.Abs(deg)
        Dim d As Integer = CInt(Math.Floor(a))
        Dim m As Double = (a - d) * 60
        Return d.ToString(If(isLat, "00", "000")) & m.ToString("00.0000", inv) & "," & If(isLat, If(deg < 0, "S", "N"), If(deg < 0, "W", "E"))
    End Function
End Module

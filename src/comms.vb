' Drives a serial link to a device that sends NMEA text and a framed binary protocol, and turns
' the incoming bytes into calls on handler objects reached through sf. com_DataReceived reads
' bytes into classIpbuff blocks and queues them in receivedInfo under a lock; it is raised by
' SerialPort or called from the parser thread. dataReceivedTask is a thread started by the
' constructor that drains that queue, joins the text in rBuff, cuts it at line feeds and
' dispatches each sentence by its prefix. When NMEAMode is False the same thread reads binary
' frames straight from the port instead. The thread runs from construction until Dispose sets
' datareceivedTreadState, so it keeps polling while no port is open, and open, close and write
' manage the SerialPort held in com.
Option Strict Off
Option Explicit On

Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Text

Public Class comms
    Implements IDisposable
    ''' <summary>
    ''' Declared WithEvents so that assigning a new SerialPort in open wires up the Handles clauses
    ''' below; close sets it to Nothing, after which only isOpen and bytesToRead tolerate the
    ''' missing port.
    ''' </summary>
    Private WithEvents com As System.IO.Ports.SerialPort

    ''' <summary>
    ''' Reloaded with 3 after every text line the parser consumes and with 5 after every pass
    ''' through binary mode, whether or not a frame arrived in that pass.
    ''' </summary>
    Friend noCommsTimer As Int16
    ''' <summary>
    ''' Filled from the fourth comma field of a $PMTK182,3,9 sentence; see the example at that
    ''' branch.
    ''' </summary>
    Friend IDcode As String
    ''' <summary>
    ''' Five slots, 0 to 4, taken from fields 1 to 5 of a $PMTK705 sentence; slots beyond what a
    ''' shorter sentence supplies keep whatever an earlier sentence left there.
    ''' </summary>
    Friend firmware(4) As String

    'configuration items
    Friend port As Int16 = -1
    ''' <summary>
    ''' Chooses the receive path: True means text lines are read in com_DataReceived and parsed, and
    ''' False means the parser thread reads binary frames itself while com_DataReceived reads
    ''' nothing.
    ''' </summary>
    Friend NMEAMode As Boolean = True
    Friend NMEAdata As Boolean = False
    ''' <summary>
    ''' Set to Now each time the parser thread finds at least one queued buffer to process.
    ''' </summary>
    Friend commDate As Date = Nothing

    ''' <summary>
    ''' Holds decoded text across reads, so a sentence split between two reads is joined again;
    ''' after parsing, it keeps only the part after the last line feed.
    ''' </summary>
    Private rBuff As String = ""

    ''' <summary>
    ''' First-in, first-out queue of classIpbuff blocks; com_DataReceived adds and the parser thread
    ''' removes, both inside SyncLock on this collection. Visual Basic Collection indexes start at
    ''' 1.
    ''' </summary>
    Private receivedInfo As New Collection
    Private receivedBinaryInfo As New Collection
    Private hDataReceicedTask As System.Threading.Thread
    ''' <summary>
    ''' Stop flag for the parser thread; Dispose sets it to True, and the thread checks it between
    ''' buffers and after each idle sleep.
    ''' </summary>
    Private datareceivedTreadState As Boolean = False

    <DllImport("kernel32.dll")> Private Shared Function BuildCommDCB(ByVal lpDef As String, ByRef lpDCB As pubs.DCB) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function ClearCommError(ByVal hFile As Int32, ByVal lpErrors As Int32, ByVal l As Int32) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function CloseHandle(ByVal hObject As Int32) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function CreateEvent(ByVal lpEventAttributes As Int32, ByVal bManualReset As Int32, ByVal bInitialState As Int32, <MarshalAs(UnmanagedType.LPStr)> ByVal lpName As String) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function CreateFile(<MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String, ByVal dwDesiredAccess As Int32, ByVal dwShareMode As Int32, ByVal lpSecurityAttributes As Int32, ByVal dwCreationDisposition As Int32, ByVal dwFlagsAndAttributes As Int32, ByVal hTemplateFile As Int32) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function EscapeCommFunction(ByVal hFile As Int32, ByVal ifunc As Long) As Boolean
    End Function

    <DllImport("kernel32.dll")> Private Shared Function FormatMessage(ByVal dwFlags As Int32, ByVal lpSource As Int32, ByVal dwMessageId As Int32, ByVal dwLanguageId As Int32, <MarshalAs(UnmanagedType.LPStr)> ByVal lpBuffer As String, ByVal nSize As Int32, ByVal Arguments As Int32) As Int32
    End Function

    Private Declare Ansi Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (ByVal dwFlags As Int32, ByVal lpSource As Int32, ByVal dwMessageId As Int32, ByVal dwLanguageId As Int32, ByVal lpBuffer As StringBuilder, ByVal nSize As Int32, ByVal Arguments As Int32) As Int32

    <DllImport("kernel32.dll")> Public Shared Function GetCommModemStatus(ByVal hFile As System.Int32, ByRef lpModemStatus As Int32) As System.Boolean
    End Function

    <DllImport("kernel32.dll")> Private Shared Function GetCommState(ByVal hCommDev As Int32, ByRef lpDCB As pubs.DCB) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function GetCommTimeouts(ByVal hFile As Int32, ByRef lpCommTimeouts As pubs.COMMTIMEOUTS) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function GetLastError() As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function GetOverlappedResult(ByVal hFile As Int32, ByRef lpOverlapped As pubs.OVERLAPPED, ByRef lpNumberOfBytesTransferred As Int32, ByVal bWait As Int32) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function PurgeComm(ByVal hFile As Int32, ByVal dwFlags As Int32) As Int32
    End Function
    <DllImport("kernel32.dll")> Private Shared Function ReadFile(ByVal hFile As Int32, ByVal Buffer() As Byte, ByVal nNumberOfBytesToRead As Int32, ByRef lpNumberOfBytesRead As Int32, ByRef lpOverlapped As pubs.OVERLAPPED) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function SetCommTimeouts(ByVal hFile As Int32, ByRef lpCommTimeouts As pubs.COMMTIMEOUTS) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function SetCommState(ByVal hCommDev As Int32, ByRef lpDCB As pubs.DCB) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function SetupComm(ByVal hFile As Int32, ByVal dwInQueue As Int32, ByVal dwOutQueue As Int32) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function SetCommMask(ByVal hFile As Int32, ByVal lpEvtMask As Int32) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function WaitCommEvent(ByVal hFile As Int32, ByRef Mask As pubs.EventMasks, ByRef lpOverlap As pubs.OVERLAPPED) As Int32
    End Function

    <DllImport("kernel32.dll")> Private Shared Function WaitForSingleObject(ByVal hHandle As Int32, ByVal dwMilliseconds As Int32) As Int32
    End Function
    <DllImport("kernel32.dll")> Private Shared Function WriteFile(ByVal hFile As Int32, ByVal Buffer() As Byte, ByVal nNumberOfBytesToWrite As Int32, ByRef lpNumberOfBytesWritten As Int32, ByRef lpOverlapped As pubs.OVERLAPPED) As Int32
    End Function

    ''' <summary>
    ''' Base for channel errors and carries a message with an optional inner exception;
    ''' IOTimeoutException derives from it, so a Catch of this type also receives timeouts.
    ''' </summary>
    Public Class CIOChannelException
        Inherits ApplicationException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

        Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class

    Public Class IOTimeoutException
        Inherits CIOChannelException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

        Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class

    ''' <summary>
    ''' Derives from ApplicationException directly, so a Catch of CIOChannelException does not
    ''' receive it.
    ''' </summary>
    Public Class CommException
        Inherits ApplicationException

        Public Sub New(ByVal Reason As String)
            MyBase.New(Reason)
        End Sub
    End Class

    ''' <summary>
    ''' Starts the parser thread at once, before any port exists; bytesToRead returns 0 while com is
    ''' Nothing, so the thread just idles in 10 ms sleeps. The thread is not marked as a background
    ''' thread, so it keeps the process alive until Dispose stops it.
    ''' </summary>
    Friend Sub New()
        hDataReceicedTask = New Threading.Thread(AddressOf Me.dataReceivedTask)
        hDataReceicedTask.Start()
    End Sub

    Protected disposed As Boolean = False
    ''' <summary>
    ''' Empties the receive queue and raises the stop flag; it leaves the port as it is, so close
    ''' must still be called. parserRunning shows when the thread has actually left its loop.
    ''' </summary>
    Friend Overridable Overloads Sub Dispose()
        receivedInfo.Clear()
        GC.SuppressFinalize(Me)
        datareceivedTreadState = True
        disposed = True
    End Sub

    ''' <summary>
    ''' One block of received bytes: info has 8193 slots (0 to 8192) and ipCount says how many of
    ''' them hold data.
    ''' </summary>
    Private Class classIpbuff
        Friend ipCount As Int32
        Friend info(8192) As Byte
        Friend Sub New()
            ipCount = 0
            Array.Clear(info, 0, info.Length)
        End Sub

    End Class

    Private Sub com_DataError(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles com.ErrorReceived
    End Sub

    ''' <summary>
    ''' Runs on the SerialPort event thread, or on the parser thread with both arguments Nothing.
    ''' The Static busy flag makes any call that arrives while a read is in progress return without
    ''' reading, and the bytes stay in the driver buffer for the next event or poll. In binary mode
    ''' nothing is read here, which leaves the bytes for the binary parser.
    ''' </summary>
    Private Sub com_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles com.DataReceived
        Dim inBuff As New classIpbuff
        Static busy As Boolean = False
        Try
            If NMEAMode Then
                If busy = False Then
                    busy = True
                    ' Read copies whatever is waiting, up to UBound(info) = 8192 bytes, and
                    ' returns the count; a fresh buffer per call means queued blocks are never
                    ' overwritten.
                    inBuff.ipCount = Me.com.Read(inBuff.info, 0, UBound(inBuff.info))
                    If sf.main Is Nothing = False Then sf.main.CommsState(inBuff.ipCount)
                    If sf.consoleDebug Then System.Console.WriteLine(String.Format("C-{0} {1}{2}", Format(Now, "ss.fff").ToString, "BytesToRead received = ", inBuff.ipCount))
                    ' Empty reads are not queued, so the consumer never receives a block with
                    ' ipCount 0 from here.
                    If inBuff.ipCount > 0 Then
                        SyncLock receivedInfo
                            receivedInfo.Add(inBuff)
                        End SyncLock
                    End If
                    busy = False
                Else
                    busy = busy
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error occured while receiving ValreRa data string" & vbCrLf & ex.Message, "Serial ValreRa data error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes pubs.validNMEAstring before each position sentence is handled: True for sf.iBlue
    ''' values iB747Plus, iB747Plus1v3, iB747Pro or NotSetToAnything; also True for type1, type2 or
    ''' type3 when sf.useOldSkiLog is set; otherwise False.
    ''' </summary>
    Private Sub checkValidNMEAstring()
        pubs.validNMEAstring = False
        If sf.iBlue = publics.iBlueType.iB747Plus Or sf.iBlue = publics.iBlueType.iB747Plus1v3 Or sf.iBlue = publics.iBlueType.iB747Pro Or sf.iBlue = publics.iBlueType.NotSetToAnything Then
            pubs.validNMEAstring = True
        ElseIf sf.useOldSkiLog Then
            If sf.useOldSkiLog Then
                If sf.iBlue = publics.iBlueType.type1 Or sf.iBlue = publics.iBlueType.type2 Or sf.iBlue = publics.iBlueType.type3 Then
                    pubs.validNMEAstring = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Body of the parser thread; it loops until the stop flag is seen. In text mode it drains the
    ''' queue, appends ASCII text to rBuff and handles every complete line; in binary mode it hunts
    ''' for frames on the port. Any exception from a handler ends up in the outer Catch and does not
    ''' stop the loop.
    ''' </summary>
    Private Sub dataReceivedTask()
        Dim sNMEAstring As String = ""
        Dim sLen, sIndex As Integer
        Dim dRecievedBuff As String
        Dim rxInfo As classIpbuff
        Dim enc As New Text.ASCIIEncoding
        ' High-water mark of the queue length, reported with every CommQueue call; it never
        ' decreases.
        Static rxBuffUseCount As Int16 = 0
        Do
            Try
                If NMEAMode Then
                    ' Mono never raises DataReceived, so the port is polled here.
                    If receivedInfo.Count = 0 AndAlso bytesToRead() > 0 Then com_DataReceived(Nothing, Nothing)
                    ' Idle path: reports an empty queue with the peak, sleeps 10 ms and only then
                    ' checks the stop flag, so an idle thread exits within about one sleep after
                    ' Dispose.
                    If receivedInfo.Count = 0 Then
                        If sf.main Is Nothing = False Then sf.main.CommQueue(0, rxBuffUseCount)
                        System.Threading.Thread.Sleep(10)
                        If datareceivedTreadState = True Then Exit Do
                    Else
                        commDate = Now
                        Do While receivedInfo.Count > 0
                            ' Leaving by Exit Sub here and by Exit Do elsewhere both end the
                            ' thread, because nothing follows the outer loop.
                            If datareceivedTreadState = True Then Exit Sub
                            SyncLock receivedInfo
                                If receivedInfo.Count > rxBuffUseCount Then rxBuffUseCount = receivedInfo.Count
                                If sf.main Is Nothing = False Then sf.main.CommQueue(receivedInfo.Count, rxBuffUseCount)
                                ' The oldest block is taken and removed inside the same lock, so
                                ' the producer cannot slip in between.
                                rxInfo = receivedInfo.Item(1)
                                receivedInfo.Remove(1)
                            End SyncLock
                            sLen = rxInfo.ipCount
                            If sLen > 0 Then
                                ' ASCIIEncoding turns each byte above 0x7F into "?", so only 7-bit
                                ' text reaches the parser.
                                dRecievedBuff = enc.GetString(rxInfo.info, 0, sLen)
                                rBuff &= dRecievedBuff
                            End If
                            rxInfo = Nothing

                            ' Lines end at the line feed (0x0A); a carriage return before it stays
                            ' part of the line.
                            sIndex = rBuff.IndexOf(Chr(&HA))
                            Do While sIndex > -1
                                Try
                                    ' The line keeps its line feed. Example: rBuff =
                                    ' "xx$GPGGA,1*5C" & vbCrLf & "$GPR" gives the line
                                    ' "xx$GPGGA,1*5C" & vbCrLf, and rBuff becomes "$GPR", which
                                    ' waits for the next read.
                                    sNMEAstring = rBuff.Substring(0, sIndex + 1)
                                    If sf.consoleDebug Then System.Console.WriteLine(String.Format("R-{0} {1}", Format(Now, "ss.fff").ToString, sNMEAstring))
                                    If rBuff.Length > sIndex Then
                                        rBuff = rBuff.Remove(0, sIndex + 1)
                                    Else
                                        rBuff = ""
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Drops everything before the first "$", so "xx$GPGGA" becomes
                                ' "$GPGGA"; a line with no "$" shrinks to an empty string and is
                                ' then skipped by the length test.
                                Do While sNMEAstring(0) <> "$"
                                    sNMEAstring = sNMEAstring.Remove(0, 1)
                                    If sNMEAstring.Length = 0 Then Exit Do
                                Loop

                                ' Lines of five characters or fewer after stripping are not
                                ' dispatched, but they still fall through to the label and reload
                                ' noCommsTimer.
                                If Len(sNMEAstring) > 5 Then
                                    pubs.deadLoopCtr = 50
                                    ' Each prefix is looked for anywhere in the line, and the
                                    ' first match in this order wins and jumps to the label.
                                    ' sIndex is reused here as the match position passed to the
                                    ' handler, which is why the label searches rBuff again before
                                    ' the loop tests it. Every handler call is skipped when its
                                    ' target object is Nothing.
                                    sIndex = sNMEAstring.IndexOf("$GPRMC")
                                    If sIndex >= 0 Then
                                        checkValidNMEAstring()
                                        If sf.position Is Nothing = False Then sf.position.GPRMC(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$GPGGA")
                                    If sIndex >= 0 Then
                                        checkValidNMEAstring()
                                        If sf.position Is Nothing = False Then sf.position.GPGGA(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$GPVTG")
                                    If sIndex >= 0 Then
                                        checkValidNMEAstring()
                                        If sf.position Is Nothing = False Then sf.position.GPVTG(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$GPGSA")
                                    If sIndex >= 0 Then
                                        checkValidNMEAstring()
                                        If sf.position Is Nothing = False Then sf.position.GPGSA(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$GPGSV")
                                    If sIndex >= 0 Then
                                        checkValidNMEAstring()
                                        If sf.position Is Nothing = False Then sf.position.GPGSV(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    ' The four $PMTK182,3,n sentences for n from 2 to 5 all go to
                                    ' the same sf.optimize handler, which receives the whole line
                                    ' and can tell them apart.
                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,2")
                                    If sIndex >= 0 Then
                                        If sf.optimize Is Nothing = False Then sf.optimize.pmtk182(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,3")
                                    If sIndex >= 0 Then
                                        If sf.optimize Is Nothing = False Then sf.optimize.pmtk182(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,4")
                                    If sIndex >= 0 Then
                                        If sf.optimize Is Nothing = False Then sf.optimize.pmtk182(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,5")
                                    If sIndex >= 0 Then
                                        If sf.optimize Is Nothing = False Then sf.optimize.pmtk182(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PTSI760")
                                    If sIndex >= 0 Then
                                        If sf.optimize Is Nothing = False Then sf.optimize.ptsi760(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,7")
                                    If sIndex >= 0 Then
                                        If sf.download Is Nothing = False Then sf.download.pmtk182(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,8")
                                    If sIndex >= 0 Then
                                        If sf.download Is Nothing = False Then sf.download.pmtk182(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,9")
                                    If sIndex >= 0 Then
                                        ' Example: "$PMTK182,3,9,ABC*1F" is cut at "*" to
                                        ' "$PMTK182,3,9,ABC", split into "$PMTK182", "3", "9",
                                        ' "ABC", and IDcode becomes "ABC". Fewer than four fields
                                        ' raises an exception that the outer Catch handles.
                                        Dim sArgs() As String = sNMEAstring.Split("*")
                                        Dim sParameters() As String = sArgs(0).Split(",")
                                        IDcode = sParameters(3)
                                        GoTo validNMEAstring
                                    End If

                                    ' This sentence goes to sf.download when that object exists
                                    ' and otherwise to sf.main.
                                    sIndex = sNMEAstring.IndexOf("$PMTK182,3,10")
                                    If sIndex >= 0 Then
                                        If sf.download Is Nothing = False Then
                                            sf.download.pmtk182(sIndex, sNMEAstring)
                                        Else
                                            sf.main.pmtk182(sIndex, sNMEAstring)
                                        End If
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK182,8")
                                    If sIndex >= 0 Then
                                        If sf.download Is Nothing = False Then sf.download.pmtk182(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK001,182,6")
                                    If sIndex >= 0 Then
                                        If sf.memClear Is Nothing = False Then sf.memClear.pmtk001(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK001,182,9")
                                    If sIndex >= 0 Then
                                        If sf.optimize Is Nothing = False Then sf.optimize.pmtk001(sIndex, sNMEAstring)
                                        GoTo validNMEAstring
                                    End If

                                    ' Matching this prefix counts the line as handled, so it is
                                    ' not echoed by the unmatched-line debug output.
                                    sIndex = sNMEAstring.IndexOf("$PMTK704,")
                                    If sIndex >= 0 Then
                                        Dim sArgs() As String = sNMEAstring.Split("*")
                                        Dim sParameters() As String = sArgs(0).Split(",")
                                        GoTo validNMEAstring
                                    End If

                                    ' Example: "$PMTK705,A,B,C*hh" yields the fields $PMTK705, A,
                                    ' B, C; firmware(0)="A", firmware(1)="B", firmware(2)="C", and
                                    ' slots 3 and 4 are left as they were because the field count
                                    ' is 4.
                                    sIndex = sNMEAstring.IndexOf("$PMTK705,")
                                    If sIndex >= 0 Then
                                        Dim sArgs() As String = sNMEAstring.Split("*")
                                        Dim sParameters() As String = sArgs(0).Split(",")
                                        firmware(0) = sParameters(1)
                                        If sParameters.Length >= 3 Then firmware(1) = sParameters(2)
                                        If sParameters.Length >= 4 Then firmware(2) = sParameters(3)
                                        If sParameters.Length >= 5 Then firmware(3) = sParameters(4)
                                        If sParameters.Length >= 6 Then firmware(4) = sParameters(5)
                                        ' firmware(0) selects sf.iBlue; for "AXN_1.30-B_1.3_C01"
                                        ' the choice depends on firmware(2), and sf.iBlue is left
                                        ' unchanged if that matches neither case. For an unknown
                                        ' value the modal message box holds up this thread until
                                        ' it is dismissed, while com_DataReceived keeps queuing.
                                        Select Case firmware(0)
                                            Case "AXN_1.0-B_1.3_C01"
                                                sf.iBlue = publics.iBlueType.iB747Plus
                                            Case "AXN_1.30-B_1.3_C01"
                                                Select Case firmware(2)
                                                    Case "TSI_747A+"
                                                        sf.iBlue = publics.iBlueType.iB747Plus1v3
                                                    Case "TSI_747PROs"
                                                        sf.iBlue = publics.iBlueType.iB747Pro
                                                End Select
                                            Case "B-core_1.1"
                                                sf.iBlue = publics.iBlueType.type3
                                            Case "M-core_1.94"
                                                sf.iBlue = publics.iBlueType.type2
                                            Case "M-core_1.8"
                                                sf.iBlue = publics.iBlueType.type1
                                            Case Else
                                                MessageBox.Show("Error 28E. The firmware version of this ValreRa-SkiLog device is" & vbCrLf & _
                                                   "of an unknown type. Some functions may not functions as expected." & vbCrLf & vbCrLf & _
                                                   "Please contact www.devicesupport.example and send a technical support note" & vbCrLf & _
                                                   "with your serial number and the following """ & firmware(0) & """", "Unknown Firmware", MessageBoxButtons.OK)
                                                sf.iBlue = publics.iBlueType.type0
                                        End Select
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PMTK707,")
                                    If sIndex >= 0 Then
                                        Try
                                            ' Any exception thrown by the sf.AGPS handler,
                                            ' including the one raised when sf.AGPS is Nothing, is
                                            ' ignored here and does not reach the outer Catch.
                                            sf.AGPS.pmtk707(sNMEAstring)
                                        Catch ex As Exception
                                        End Try
                                        GoTo validNMEAstring
                                    End If

                                    sIndex = sNMEAstring.IndexOf("$PTSI002")
                                    If sIndex >= 0 Then
                                        sf.deviceID.ptsi002(sNMEAstring)
                                        GoTo validNMEAstring
                                    Else
                                        ' Lines that match no prefix are only written to the
                                        ' console, and only when consoleDebug is set.
                                        If sf.consoleDebug Then System.Console.WriteLine(String.Format("N-{0} {1}", Format(Now, "ss.fff").ToString, sNMEAstring))
                                    End If
                                End If
validNMEAstring:
                                ' Looks for the next complete line in what remains of rBuff; -1
                                ' ends the inner loop and the thread moves on to the next queued
                                ' buffer.
                                sIndex = rBuff.IndexOf(Chr(&HA))
                                noCommsTimer = 3
                            Loop
                        Loop
                    End If
                Else
                    ' Binary frame state: dataBuff holds one frame of up to 101 bytes, and blen is
                    ' 0 while hunting for a header and 1 once the header and length bytes are in.
                    ' Being Static, both survive across passes of the outer loop, so a partly
                    ' received frame resumes where it stopped.
                    Static dataBuff(100) As Byte
                    Static blen As Int16 = 0
                    If datareceivedTreadState = True Then Exit Do

                    ' while looking for 2404 binary we drop out on anything else here
                    Do
                        ' Header hunt: nothing is read until at least four bytes are waiting. Then
                        ' one byte is read; if it is 0x04 a second byte is read; if that is 0x24
                        ' the two length bytes follow and the state moves to 1. Any other byte is
                        ' dropped, and the loop tries again at once.
                        Select Case blen
                            Case 0
                                If com.BytesToRead >= 4 Then
                                    Me.com.Read(dataBuff, 0, 1)
                                    If dataBuff(0) = 4 Then
                                        Me.com.Read(dataBuff, 1, 1)
                                        If dataBuff(1) = &H24 Then
                                            Me.com.Read(dataBuff, 2, 2)
                                            blen = 1
                                        End If
                                    End If
                                Else
                                    System.Threading.Thread.Sleep(10)
                                    Exit Do
                                End If
                            Case 1
                                ' Frame length as read from bytes 2 and 3, counting the whole
                                ' frame including the 4 header bytes. Values below 4 or above 101
                                ' (dataBuff.Length) send the parser back to header hunting.
                                ' Example: length 12 waits until 8 more bytes are available and
                                ' reads them into slots 4 to 11.
                                Dim binLen As Int16 = pSubs.bin2int16(dataBuff, 2)
                                If binLen < 4 OrElse binLen > dataBuff.Length Then
                                    blen = 0
                                ElseIf Me.com.BytesToRead >= (binLen - 4) Then
                                    Me.com.Read(dataBuff, 4, binLen - 4)
                                    Try
                                        Dim ss As String = ""
                                        ' Builds a hex dump of the frame without leading zeros,
                                        ' for example "4, 24, C, 0, "; it is only printed when
                                        ' consoleDebug is set.
                                        For n As Int16 = 0 To binLen - 1
                                            ss &= Hex(dataBuff(n))
                                            ss &= ", "
                                        Next
                                        If sf.consoleDebug Then System.Console.WriteLine(String.Format("R-{0} {1}", Format(Now, "ss.fff").ToString, ss))
                                        ' Receives the whole 101-byte buffer; bytes past the frame
                                        ' length still hold data left from earlier frames.
                                        sf.AGPS.binary2404(dataBuff)
                                    Catch ex As Exception
                                    End Try
                                    ' Returns to header hunting after each frame, and the inner
                                    ' loop keeps going while more data is waiting.
                                    blen = 0
                                Else
                                    System.Threading.Thread.Sleep(10)
                                    Exit Do
                                End If
                        End Select
                    Loop
                    noCommsTimer = 5
                End If
            Catch ex As Exception
                ' Any exception from parsing or from a handler lands here; queued buffers still
                ' waiting are thrown away, but rBuff keeps its partial text and the outer loop
                ' continues.
                MessageBox.Show("Error occured while parsing serial data string" & vbCrLf & ex.Message, "Serial parser error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                receivedInfo.Clear()
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Creates a new SerialPort on every call and configures it for 8 data bits, no parity and one
    ''' stop bit (the integer 1 becomes StopBits.One under Option Strict Off). Failures are shown in
    ''' a message box and not rethrown, so callers must check isOpen afterwards.
    ''' </summary>
    Public Sub open(ByVal port As String, ByVal baudRate As Int32)
        Try
            Me.com = New SerialPort

            ' Sets the driver's receive buffer to 2048 bytes; com_DataReceived can still request
            ' up to 8192 bytes in one read.
            Me.com.ReadBufferSize = 2048
            ' No XOn/XOff: the tty would swallow 0x11/0x13 bytes of the binary (AGPS) packets.
            Me.com.Handshake = IO.Ports.Handshake.RequestToSend
            Me.com.DtrEnable = True
            ' The port name is built from a number, so port 3 becomes "com3"; a name (e.g. a device path) is used as it is.
            Me.com.PortName = If(IsNumeric(port), "com" & port, port)
            Me.com.BaudRate = baudRate
            Me.com.Parity = IO.Ports.Parity.None
            Me.com.DataBits = 8
            Me.com.StopBits = 1
            Me.com.RtsEnable = True
            Me.com.Open()
            If sf.consoleDebug Then System.Console.WriteLine(String.Format("C-{0} {1} {2} {3}", Format(Now, "ss.fff").ToString, "port", port, "open"))

        Catch ex As Exception
            MsgBox("Can't open com port" & vbCrLf & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' These setters act on the current port and throw a NullReferenceException when com is
    ''' Nothing, either before open or after close.
    ''' </summary>
    Friend Sub setHandShake(ByVal opt As System.IO.Ports.Handshake)
        Me.com.Handshake = opt
    End Sub
    Friend Sub setBaudRate(ByVal rate As Int32)
        Me.com.BaudRate = rate
    End Sub
    Friend Sub setSoptBits(ByVal stops As StopBits)
        Me.com.StopBits = stops
    End Sub

    ''' <summary>
    ''' Returns the number of bytes still waiting in the driver's output buffer.
    ''' </summary>
    Friend Function getSendBuffer() As Integer
        Dim cnt As Integer
        cnt = Me.com.BytesToWrite
        Return cnt
    End Function

    ''' <summary>
    ''' Returns 0 on any exception, including when com is Nothing or the port is closed, which lets
    ''' the parser thread poll safely at any time.
    ''' </summary>
    Friend Function bytesToRead() As Integer
        Dim i As Integer
        Try
            i = Me.com.BytesToRead()
        Catch ex As Exception
            i = 0
        End Try
        Return i
    End Function
    ''' <summary>
    ''' Records progress in pubs.comsTaskState: 13 on success, or 12 when an exception escapes.
    ''' Called with com already Nothing, com.IsOpen throws, the state becomes 12 and the Finally
    ''' block has nothing to do.
    ''' </summary>
    Friend Sub close()
        Try
            pubs.comsTaskState = 5
            pubs.comsTaskState = 6
            If com.IsOpen Then
                pubs.comsTaskState = 7
                If com.IsOpen Then
                    pubs.comsTaskState = 8
                    pubs.comsTaskState = 9
                    Try
                        ' An error from Close is ignored so that Dispose below still runs.
                        com.Close()
                    Catch ex As Exception
                    End Try
                    com.Dispose()
                    com = Nothing
                    System.Threading.Thread.Sleep(25)
                    GC.Collect(2, GCCollectionMode.Forced)
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                    pubs.comsTaskState = 10
                    pubs.comsTaskState = 11
                End If
                If sf.consoleDebug Then System.Console.WriteLine(String.Format("C-{0} {1}", Format(Now, "ss.fff").ToString, "port closed"))
            Else
                If sf.consoleDebug Then System.Console.WriteLine(String.Format("C-{0} {1}", Format(Now, "ss.fff").ToString, "Request to close a closed port"))
            End If
            pubs.comsTaskState = 13
        Catch ex As Exception
            pubs.comsTaskState = 12
            If sf.consoleDebug Then System.Console.WriteLine(String.Format("C-{0} {1}", Format(Now, "ss.fff").ToString, "port closing error"))
        Finally
            ' Also disposes a port that exists but was never opened, so after close returns com is
            ' always Nothing.
            If com Is Nothing = False Then
                com.Dispose()
                com = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes wc bytes from the start of wb and blocks as SerialPort.Write does. When no port is
    ''' open it writes nothing and returns True; write errors are rethrown to the caller.
    ''' </summary>
    Friend Function write(ByVal wb() As Byte, ByRef wc As Int32) As Boolean
        write = True
        Try
            If com IsNot Nothing AndAlso com.IsOpen Then
                com.Write(wb, 0, wc)
            Else
                write = True
            End If
        Catch ex As Exception
            write = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Encodes the text as ASCII, replacing non-ASCII characters with "?", and passes Buffer.Length
    ''' as the byte count; for plain ASCII text that count equals the number of encoded bytes.
    ''' </summary>
    Friend Function write(ByVal Buffer As String) As Boolean
        Dim wb() As Byte
        Dim enc As New Text.ASCIIEncoding
        wb = enc.GetBytes(Buffer)
        Try
            Return Me.write(wb, Buffer.Length)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tests the port by opening "COM" followed by the number at the given baud rate and closing it
    ''' again; it returns True only if Open succeeds, and any exception gives False. A port that is
    ''' already open, including one opened by this class, reports False because serial ports open
    ''' exclusively.
    ''' </summary>
    Public Function IsPortAvailable(ByVal ComPort As Int32, ByVal baudrate As Int32) As Boolean
        Dim testPort As New SerialPort
        Try
            testPort = New SerialPort()
            testPort.BaudRate = baudrate
            testPort.DataBits = 8
            testPort.Parity = IO.Ports.Parity.None
            testPort.PortName = "COM" & ComPort
            testPort.StopBits = StopBits.One
            testPort.Open()
            testPort.DtrEnable = True
            testPort.RtsEnable = True
            testPort.Close()
            testPort.Dispose()
            System.Threading.Thread.Sleep(10)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Flushes the output stream and throws away the partial line held in rBuff; it leaves the
    ''' receive queue as it is.
    ''' </summary>
    Friend Sub flushPort()
        Me.com.BaseStream.Flush()
        Me.rBuff = ""
    End Sub

    ''' <summary>
    ''' Empties the driver's input and output buffers; text already queued or held in rBuff is not
    ''' affected.
    ''' </summary>
    Friend Sub discardPort()
        Me.com.DiscardInBuffer()
        Me.com.DiscardOutBuffer()
        If sf.consoleDebug Then System.Console.WriteLine(String.Format("C-{0} {1}", Format(Now, "ss.fff").ToString, "port data discarded"))
    End Sub

    ''' <summary>
    ''' Safe to call at any time: it returns False when no SerialPort exists.
    ''' </summary>
    Friend Function isOpen() As Boolean
        If com Is Nothing = True Then Return False
        Return com.IsOpen
    End Function

    ''' <summary>True until the parser thread has left its loop after Dispose.</summary>
    Friend Function parserRunning() As Boolean
        Return hDataReceicedTask.IsAlive
    End Function

    Public Sub Dispose1() Implements IDisposable.Dispose

    End Sub

End Class

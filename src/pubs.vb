Option Explicit On

Imports System.Runtime.InteropServices

Module pubs
    Public SP As System.IO.FileStream
    Public rSP As System.IO.TextReader
    Public wSP As System.IO.TextWriter
    Public fs As System.IO.FileStream
    Public wFs As System.IO.TextWriter
    Friend writeString As String

    Public dFs As System.IO.FileStream
    Public wBW As System.IO.BinaryWriter

    Enum upDown As Short
        flat = 0
        up = 1
        down = 2
    End Enum

    ''' <summary>
    ''' The numeric codes differ from upDown, where down is 2 rather than 0, so values must not be
    ''' cast from one enum to the other.
    ''' </summary>
    Friend Enum dirType As Byte
        down = 0
        up = 1
    End Enum

    ''' <summary>
    ''' These are the Win32 EscapeCommFunction codes for driving the RTS, DTR and break lines.
    ''' </summary>
    Public Enum Lines As Integer
        SetRts = 3
        ClearRts = 4
        SetDtr = 5
        ClearDtr = 6
        ResetDev = 7
        SetBreak = 8
        ClearBreak = 9
    End Enum

    ''' <summary>
    ''' These bits match those returned by Win32 GetCommModemStatus and can be tested with And.
    ''' </summary>
    <Flags()> _
    Public Enum ModemStatusBits As Integer
        ClearToSendOn = &H10
        DataSetReadyOn = &H20
        RingIndicatorOn = &H40
        CarrierDetect = &H80 'Mask: &H80 Aka: RLSD, DCD 
    End Enum
    Public Enum Mode As Integer
        NonOverlapped = 0
        Overlapped = 1
    End Enum

    ''' <summary>
    ''' These are the Win32 PurgeComm flags. Combine them with Or to abort and clear both directions
    ''' in one call.
    ''' </summary>
    Public Enum PurgeBuffers As Integer
        TxAbort = &H1
        RXAbort = &H2
        TxClear = &H4
        RXClear = &H8
    End Enum


    ''' <summary>
    ''' The values are bits per second, so they can be stored straight into DCB.BaudRate.
    ''' </summary>
    Public Enum baudRates As Integer
        rate110 = 110
        rate300 = 300
        rate600 = 600
        rate1200 = 1200
        rate2400 = 2400
        rate4800 = 4800
        rate9600 = 9600
        rate19200 = 19200
        rate38400 = 38400
        rate115200 = 115200
    End Enum

    ''' <summary>
    ''' These are the Win32 DCB parity byte values, 0 to 3.
    ''' </summary>
    Public Enum DataParity As Integer
        Parity_None = 0
        Pariti_Odd = 1
        Parity_Even = 2
        Parity_Mark = 3
    End Enum

    Public Enum DataStopBit As Integer
        StopBit_1 = 1
        StopBit_2 = 2
    End Enum

    ''' <summary>
    ''' These are the Win32 SetCommMask event bits. Combine them with Or.
    ''' </summary>
    <Flags()> _
    Public Enum EventMasks As Int32
        RxChar = 1
        RXFlag = 2
        TxBufferEmpty = 4
        ClearToSend = 8
        DataSetReady = 16
        ReceiveLine = 32
        [Break] = 64
        StatusError = 128
        Ring = 256
    End Enum
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure COMMTIMEOUTS
        Dim ReadIntervalTimeout As Integer
        Dim ReadTotalTimeoutMultiplier As Integer
        Dim ReadTotalTimeoutConstant As Integer
        Dim WriteTotalTimeoutMultiplier As Integer
        Dim WriteTotalTimeoutConstant As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure DCB
        ''' <summary>
        ''' With Pack 1 the fields add up to 28 bytes, which is the size Win32 expects in DCBlength.
        ''' </summary>
        Dim DCBlength As Integer
        Dim BaudRate As Integer
        ''' <summary>
        ''' The DCB flag bits such as fBinary, fParity and the flow-control settings are all packed
        ''' into this one Integer.
        ''' </summary>
        Dim fBitFields As Integer
        Dim wReserved As Int16
        Dim XonLim As Int16
        Dim XoffLim As Int16
        Dim ByteSize As Byte
        Dim Parity As Byte
        Dim StopBits As Byte
        Dim XonChar As Byte
        Dim XoffChar As Byte
        Dim ErrorChar As Byte
        Dim EofChar As Byte
        Dim EvtChar As Byte
        Dim wReserved2 As Int16
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure COMMCONFIG
        Dim dwSize As Integer
        Dim wVersion As Int16
        Dim wReserved As Int16
        Dim dcbx As DCB
        Dim dwProviderSubType As Integer
        Dim dwProviderOffset As Integer
        Dim dwProviderSize As Integer
        Dim wcProviderData As Byte
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure OVERLAPPED
        Dim Internal As Integer
        Dim InternalHigh As Integer
        Dim Offset As Integer
        Dim OffsetHigh As Integer
        Dim hEvent As Integer
    End Structure


    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure posnUItype
        Dim latitude As String
        Dim longditude As String
        Dim UTCdate As String
        Dim UTCtime As String
        Dim speed As String
        Dim course As String
        Dim altitude As String
        Dim fix As String
    End Structure

    Public posnUI As posnUItype
    ' code for a H551 GPS receiver on a serial port
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure binDataType
        Dim dates As Date       '20 bytes
        Dim latitude As Double  '28 bytes - decimal degrees
        Dim longditude As Double '36 bytes - decimal degrees
        Dim hdop As Short       '38 bytes - max of 300
        Dim dgps As Short       '40 bytes 0=invalid 1=OK
        Dim fix As Short        '42 bytes 0=invalid 1=GPS 2=DGPS
        Dim altitude As Single  '46 bytes metres
        Dim velocity As Single  '50 bytes
        Dim cog As Integer      '54 bytes degrees
        Dim rcr As Short        '56 bytes 
        Dim poi As String       '58 bytes points of interest
        Dim poiPicture As String  ' displayed with POI
        Dim poiCatagory As Short  ' displayed with POI
        Dim poiColour As Color      ' colour of the POI catagory number (a colour from the sounds)
        Dim poiAngle As Short
        Dim actualRecord As Integer ' the record number in the original file 
        'the following depend on the type of track - these variables are in addition to the required records above 
        Dim distanceSoFar As Double  '80 bytes
        Dim downDistanceSoFar As Double '88 bytes
        Dim skiedVerticalSoFar As Double '96 bytes
        Dim latGforce As Single     '100 bytes
        Dim lonGforce As Single  '        '104 bytes
        Dim heading As Single      '    108 bytes
        Dim runTime As Long      '20 bytes for the runno - from the record number 112 bytes
        Dim vDir As upDown  ' vertical direction (flat, down, up) - 114 bytes

    End Structure


    ' QSTAR / CA format file
    <StructLayout(LayoutKind.Sequential, Pack:=1)> Friend Structure rmcType
        ''' <summary>
        ''' The fields of an NMEA RMC sentence, in sentence order, kept as raw text.
        ''' </summary>
        Dim timeInfo As String
        Dim status As Char
        Dim latitude As String
        Dim n_s As Char
        Dim longditude As String
        Dim e_w As Char
        Dim speed As String
        Dim heading As String
        Dim dateInfo As String
        Dim magVar As String
        Dim declination As Char
        Dim mode As Char
        Dim checksum As String
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> Friend Structure vtgType
        Dim heading As String
        Dim hUnits As Char
        Dim mHeading As String
        Dim mhUnits As Char
        Dim speedKnots As String
        Dim skUnits As Char
        Dim speedKPH As String
        Dim skphUnits As Char
        Dim mode As Char
        Dim checksum As String

    End Structure


    ' The following structure matches the way the G-star data is represented in slow time
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
        Friend Structure downloadUItype
        Dim records As String
        Dim ID As String
        Dim progress As Integer
        Dim message As String
        Dim cmdDownload As Boolean
        Dim cmdClearLog As Boolean

    End Structure
    Public dnld As downloadUItype

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure ggaType
        Dim timeInfo As String
        Dim latitude As String
        Dim n_s As Char
        Dim longditude As String
        Dim e_w As Char
        Dim fix As Char
        Dim ss As String
        Dim hdop As String
        Dim altitude As String
        Dim aUnits As Char
        Dim geoidSep As String
        Dim gUnits As Char
        Dim aodc As String
        Dim diffRefStID As String
        Dim checksum As String
    End Structure


    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Friend Structure triggersType
        Dim valid As Short
        Dim text1 As String
        Dim text2 As String
        Dim text3 As String
        Dim text4 As String
    End Structure
    Public trig As triggersType

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Private Structure commsBufferType
        Dim busy As Boolean
        Dim info As String
    End Structure

    Friend Class commsBufferClass
        ' this is a buffer between the Q* data being received from USB and being processed
        ' it allows time for the gaps in NMEA data needed to keep track of the current sentance and messages.

        Private blockCount As Integer
        ''' <summary>
        ''' Declared with upper bound 32, so 33 slots exist (0 to 32), but setNextInfo masks its
        ''' index with And 31 and only ever fills slots 0 to 31.
        ''' </summary>
        Private buff(32) As commsBufferType
        Private blocksUsedCrt As Short
        Private abortFlag As Boolean
        Private mValid As Boolean
        Private mReady As Boolean

        Friend Sub New()
            initialise()
        End Sub

        Public ReadOnly Property blocksUsed() As Short
            Get
                Return blocksUsedCrt
            End Get
        End Property

        Public Property valid() As Boolean
            Get
                Return mValid
            End Get
            Set(ByVal dValue As Boolean)
                mValid = dValue
            End Set
        End Property

        Public Property ready() As Boolean
            Get
                Return mReady
            End Get
            Set(ByVal rValue As Boolean)
                mReady = rValue
            End Set
        End Property

        ' called before Q* started
        Friend Sub initialise()
            ' Also run from New. It resets valid to True and ready to False and empties every
            ' slot, including index 32.
            blockCount = 0
            abortFlag = False
            blocksUsedCrt = 0
            mValid = True
            mReady = False
            For tIdx As Short = 0 To UBound(buff)
                buff(tIdx).busy = False
                buff(tIdx).info = ""
            Next
        End Sub

        Public Property blockCnt() As Integer
            Get
                Return blockCount
            End Get
            Set(ByVal valueBlockCnt As Integer)
                blockCount = valueBlockCnt
            End Set
        End Property

        Public Property abort() As Boolean
            Get
                Return abortFlag
            End Get
            Set(ByVal bValue As Boolean)
                abortFlag = bValue
            End Set
        End Property

        ''' <summary>
        ''' Reading an item consumes it: the slot is freed and blocksUsed drops by one, even if the
        ''' slot was not busy. Each index should therefore be read once per write.
        ''' </summary>
        Default Public ReadOnly Property buffer(ByVal idx As Integer) As String
            Get
                buff(idx).busy = False
                blocksUsedCrt -= 1S
                Return buff(idx).info
            End Get
        End Property

        ''' <summary>
        ''' Returns "" when nothing is waiting, which looks the same as a received empty line. Use
        ''' the status overload when that difference matters.
        ''' </summary>
        Friend Function getNextInfo() As String
            ' The scan starts at the slot after the last one written, which holds the oldest line,
            ' so lines come back in the order written even once blockCount has wrapped past 31.
            For n As Short = 0 To 31
                Dim tIdx As Integer = (blockCount + n) And 31
                If buff(tIdx).busy Then
                    buff(tIdx).busy = False
                    blocksUsedCrt -= 1S
                    Return buff(tIdx).info
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Status overload. The status reports the buffer-wide mValid flag, not anything stored
        ''' with that particular line.
        ''' </summary>
        Friend Function getNextInfo(ByRef info As String) As Short
            'ref status: 0=no data, 1=valid, 2=invalid
            For n As Short = 0 To 31
                Dim tIdx As Integer = (blockCount + n) And 31
                If buff(tIdx).busy Then
                    buff(tIdx).busy = False
                    blocksUsedCrt -= 1S
                    info = buff(tIdx).info
                    If mValid Then
                        Return 1
                    Else
                        Return 2
                    End If
                End If
            Next
            ' info is left as the caller passed it when no slot is busy.
            Return 0
        End Function

        ''' <summary>
        ''' Writes to the slot after the last one written. For example, blockCount 33 And 31 selects
        ''' slot 1. A slot still holding an unread line is overwritten, and blocksUsed is
        ''' incremented anyway.
        ''' </summary>
        Friend Sub setNextInfo(ByVal info As String)

            buff(blockCount And 31).info = info
            buff(blockCount And 31).busy = True
            blockCount += 1
            blocksUsedCrt += 1S
        End Sub

        ''' <summary>
        ''' The caller chooses the slot through idx, but blockCount still advances. Mixing this with
        ''' the one-argument overload can make the two disagree on the next slot.
        ''' </summary>
        Friend Sub setNextInfo(ByVal idx As Integer, ByVal info As String, ByVal valid As Boolean, ByVal ready As Boolean)
            buff(idx And 31).info = info
            buff(idx And 31).busy = True
            ' Sticky: a single invalid line clears mValid, and it stays False until initialise
            ' runs or valid is set again.
            If valid = False Then mValid = False
            ' Also sticky: ready is only ever raised here, never cleared except by initialise or
            ' the setter.
            If ready Then mReady = True
            blockCount += 1
            blocksUsedCrt += 1S
        End Sub
    End Class
    Friend cBuffer As commsBufferClass
    Friend comsTaskState As Short ' used to log when the Coms Task reads another line from the receive buffer

    Public fileSize As Integer ' the size of the files in use (NOT THE FILE SYSTEM)

    Friend validNMEAstring As Boolean
    Friend writeArray(0) As Byte
    Friend deadLoopCtr As Short = 50

End Module

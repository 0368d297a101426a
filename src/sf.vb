''' <summary>
''' The program's shared state: the open forms that other parts reach, the serial port, the
''' edition and the settings read at the start.
''' </summary>
Module sf
    Friend main As frmMain
    Friend download As frmDownload
    Friend optimize As frmOptimize
    Friend memClear As frmMemClear
    Friend position As frmPosition
    Friend AGPS As frmAGPS
    Friend deviceID As frmDeviceID
    Friend GErender As frmGErender
    Friend quickStats As frmDataView
    ''' <summary>The edition's strings (ski, Bike, Track; Demo for the evaluation version).</summary>
    Friend rm As Resources.ResourceManager
    Friend program As publics.programType = publics.programType.ski
    Friend iBlue As publics.iBlueType = publics.iBlueType.NotSetToAnything
    Friend useOldSkiLog As Boolean = False
    Friend globalAnalyseCollection As New Collection
    Friend consoleDebug As Boolean = False
    ''' <summary>True for the evaluation (view only) version; only a licence read at the start clears it.</summary>
    Friend ValreRaViewer As Boolean = True
    Friend admin As Boolean = False
    Friend IDname As String = ""
    Friend IDserial As Integer = 0
    Friend m_CommPort As comms
    Friend skiTheWorldChallenge As Boolean = False
    Friend challange As Boolean = False
    Friend osVer As Version = Environment.OSVersion.Version
    ''' <summary>MTK binary packet 253 that returns the logger to NMEA output at 115200 baud.</summary>
    Friend SendMtkBinCmd As Byte() = mtkBinPacket(253, New Byte() {0, &H0, &HC2, &H1, &H0})
    Friend video As Boolean = False
    ''' <summary>Set before a $PTSI002,0 query so that the reply opens frmDeviceID.</summary>
    Friend UpdateID As Boolean = False
    Friend GEsmoothing As Int16 = 1
    Friend GMsmoothing As Int16 = 1

    ''' <summary>Frames an MTK binary packet: 04 24, length, id, data, XOR checksum, 0D 0A.</summary>
    Friend Function mtkBinPacket(ByVal id As Short, ByVal data As Byte()) As Byte()
        Dim len As Integer = data.Length + 9
        Dim mess(len - 1) As Byte
        mess(0) = &H4 : mess(1) = &H24
        mess(2) = CByte(len And &HFF) : mess(3) = CByte(len >> 8)
        mess(4) = CByte(id And &HFF) : mess(5) = CByte((id >> 8) And &HFF)
        Array.Copy(data, 0, mess, 6, data.Length)
        Dim chks As Byte = 0
        For i As Integer = 2 To len - 4
            chks = chks Xor mess(i)
        Next
        mess(len - 3) = chks
        mess(len - 2) = &HD : mess(len - 1) = &HA
        Return mess
    End Function
End Module

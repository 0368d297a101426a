' Imports a GPX track file into the calling trip analyser. The chosen file is read line by line, a
' GPX 1.0 namespace is rewritten to 1.1, and the text is saved to a temporary file that
' XmlSerializer turns into a gpxType. Each point of each track segment becomes one binData record
' on the caller's analyser. Speeds missing from the file are then filled from the distance and
' time to the next point. The dialog result tells the caller whether more than three records were
' read, and the temporary file is deleted in every case.
Imports System.Xml.XPath
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization

Public Class frmImportGPX
    Inherits System.Windows.Forms.Form

    Friend filename As String
    Private analyse As frmAnalyse

    ''' <summary>
    ''' Records are written straight into the caller's binData array and records count, so the
    ''' caller sees the imported data once this dialog closes.
    ''' </summary>
    Sub New(ByRef caller As frmAnalyse)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        analyse = caller
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' The import starts as soon as the form loads, so the file dialog appears at once; the Import
    ''' button runs it again with rec back at 0.
    ''' </summary>
    Private Sub frmImportNMEA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        import()
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        import()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub import()

        Dim rec As Integer = 0
        Dim minTime As Date
        ' The temporary file has a fixed name, so each import overwrites it before reading and
        ' deletes it at the end.
        Dim tempFilename As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & "temp.gpx"
        Dim filestream As FileStream = Nothing
        Dim serializer As XmlSerializer
        Dim distance As Double
        ' Stays 1 unless a GPX 1.0 namespace is seen, in which case speeds are multiplied by 3.6.
        Dim speedFactor As Single = 1
        Try

            Dim gpx As gpxType
            Dim s As String
            Dim noOfFields As Integer

            Dim track As trkType
            Dim segment As trksegType
            Dim waypoint As wptType

            ' Ignore is the result if the file cannot be deserialized, because the inner Catch
            ' exits with it unchanged.
            Me.DialogResult = DialogResult.Ignore

            If ofdGPX.ShowDialog() = Windows.Forms.DialogResult.OK Then

                filename = ofdGPX.FileName.Substring(ofdGPX.FileName.LastIndexOf("\") + 1)

                Dim sb As New Text.StringBuilder
                FileOpen(1, ofdGPX.FileName, OpenMode.Input)
                While Not EOF(1)
                    s = LineInput(1)
                    ' The rewrite lets the 1.1 gpxType classes read 1.0 files.
                    If s.Contains("http://www.topografix.com/GPX/1/0") Then
                        s = s.Replace("http://www.topografix.com/GPX/1/0", "http://www.topografix.com/GPX/1/1")
                        ' GPX 1.0 gives <speed> in m/s; the analyser keeps km/h.
                        speedFactor = 3.6F
                    End If
                    sb.Append(s & vbCrLf)
                End While
                FileClose(1)

                My.Computer.FileSystem.WriteAllText(tempFilename, sb.ToString, False)

                lblInRecCnt.Enabled = True
                lblInRecLbl.Enabled = True
                cmdImport.Enabled = False
                cmdExit.Enabled = False
                ' The form is shown so the record counter can be watched during the import.
                MyBase.Show()

                filestream = New FileStream(tempFilename, FileMode.Open)
                Dim trksegcnt As Integer = 0
                serializer = New XmlSerializer(GetType(gpxType))

                gpx = New gpxType

                Try
                    Dim settings As New XmlReaderSettings()
                    ' DTDs are ignored and no resolver is set, so no outside references are
                    ' fetched while parsing.
                    settings.DtdProcessing = DtdProcessing.Ignore
                    settings.XmlResolver = Nothing
                    gpx = CType(serializer.Deserialize(XmlReader.Create(filestream, settings)), gpxType)

                Catch ex As Exception

                    MsgBox("Unable to convert the GPX file - ensure that it conforms to GPX 1.1 " & _
                           "(http://www.topografix.com/GPX/1/1 and try again")

                    ' Exit Sub still runs the Finally block, which closes the stream and deletes
                    ' the temporary file.
                    Exit Sub

                End Try

                For Each track In gpx.trk

                    Try

                        If track.trkseg Is Nothing Then Continue For

                        ' trksegcnt counts points, not segments. After the first point is read,
                        ' any later track that starts at or before that point's time ends the
                        ' loop. For example, if the first track starts at 10:00 and the next at
                        ' 09:30, the second track is not read.
                        If trksegcnt > 0 AndAlso track.trkseg.Length > 0 AndAlso track.trkseg(0).trkpt IsNot Nothing AndAlso _
                           track.trkseg(0).trkpt.Length > 0 AndAlso track.trkseg(0).trkpt(0).time <= minTime Then

                            Exit For

                        End If

                        For Each segment In track.trkseg

                            If segment.trkpt Is Nothing OrElse segment.trkpt.Length = 0 Then Continue For

                            ' The array grows by the segment's point count before its points are
                            ' read. With rec = 0 and 50 points, binData(50) gives 51 slots, one
                            ' spare past the last record.
                            ReDim Preserve analyse.binData(rec + segment.trkpt.Length)

                            For Each waypoint In segment.trkpt

                                initialiseBinDataRecord(analyse.binData(rec))
                                With analyse
                                    .binData(rec).latitude = Convert.ToDouble(waypoint.lat)
                                    .binData(rec).longditude = Convert.ToDouble(waypoint.lon)
                                    .binData(rec).altitude = Convert.ToSingle(waypoint.ele)
                                    .binData(rec).dates = waypoint.time
                                    If waypoint.speedSpecified = True Then
                                        .binData(rec).velocity = Convert.ToSingle(waypoint.speed) * speedFactor
                                    Else
                                        ' -1 marks a missing speed for the fill-in pass below.
                                        .binData(rec).velocity = -1
                                    End If


                                    .binData(rec).fix = 2
                                    rec += 1
                                    lblInRecCnt.Text = rec
                                    lblInRecCnt.Refresh()
                                    ' Events are pumped every tenth point so the counter and the
                                    ' form stay responsive.
                                    If trksegcnt Mod 10 = 0 Then
                                        Application.DoEvents()
                                    End If
                                    If trksegcnt = 0 Then
                                        minTime = waypoint.time
                                    End If
                                    trksegcnt += 1
                                End With

                            Next
                        Next

                    Catch ex As Exception

                        Throw

                    End Try

                Next

                ' The last record has no successor and keeps -1 if it had no speed. For example,
                ' 0.5 km over 36 s (0.01 h) gives 50 km/h. Points with equal or reversed times get
                ' 0.
                For ctr = 0 To rec - 2

                    With analyse
                        If .binData(ctr).velocity < 0 Then
                            distance = calcDistance(New PointF(.binData(ctr).longditude, .binData(ctr).latitude), _
                            New PointF(analyse.binData(ctr + 1).longditude, analyse.binData(ctr + 1).latitude)) / 1000
                            If analyse.binData(ctr + 1).dates.Subtract(.binData(ctr).dates).TotalHours > 0 Then
                                .binData(ctr).velocity = CSng(distance / _
                                analyse.binData(ctr + 1).dates.Subtract(.binData(ctr).dates).TotalHours)
                            Else
                                .binData(ctr).velocity = 0
                            End If
                        End If
                    End With

                Next

                ' The count excludes the spare slot left past the last record.
                analyse.records = rec

                If rec > 3 Then

                    Me.DialogResult = DialogResult.OK

                Else

                    Me.DialogResult = DialogResult.Ignore

                End If

            Else

                ' Cancel means the user closed the file dialog without choosing a file.
                Me.DialogResult = DialogResult.Cancel

            End If

        Catch ex As Exception

            HandleException(Me.Name, ex)

        Finally

            If filestream IsNot Nothing Then

                If filestream.CanRead Then

                    filestream.Close()

                End If

                filestream.Dispose()

            End If

            System.Threading.Thread.Sleep(100)

            Application.DoEvents()

            ' The temporary file is removed whether or not the import succeeded.
            If My.Computer.FileSystem.FileExists(tempFilename) Then

                My.Computer.FileSystem.DeleteFile(tempFilename)

            End If


        End Try

    End Sub

End Class

''' <summary>
''' Imports a KML track into the calling analysis form: the user sets a start date, time and rate,
''' then picks a file, and each coordinate tuple under a coordinates tag becomes one record in the
''' caller's binData array. Records are timestamped from the start time and spaced by the chosen
''' rate in seconds. The constructor must receive the caller, because the import writes binData and
''' records on it directly. The caller learns the outcome from DialogResult: OK when more than three
''' points were read, Ignore for three or fewer, and Cancel from the exit button.
''' </summary>
Public Class frmImportKML
    ''' <summary>
    ''' Holds only the name after the last backslash of the chosen path, so "C:\tracks\ride.kml"
    ''' gives "ride.kml".
    ''' </summary>
    Friend filename As String
    Private analyse As frmAnalyse

    Public Sub New(ByRef caller As frmAnalyse)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        analyse = caller

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmImportKML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The rate in seconds is the selected index plus one, so index 0 gives 1 second and index
        ' 2 gives 3 seconds.
        cbRate.SelectedIndex = 0 'set default to 1 second.
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        'import user selected KML file
        Dim line As String
        Dim sr As System.IO.StreamReader = Nothing
        Dim startDateTime As Date
        Dim star As Integer
        Dim inrec As Integer = 0
        Dim lastTag As String = ""
        Dim parts() As String

        Try
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                startDateTime = dtpDate.Value.Date
                startDateTime = startDateTime.Add(dtpTime.Value.TimeOfDay)
                Me.filename = ofd.FileName.Substring(ofd.FileName.LastIndexOf("\") + 1)

                lblInRecCnt.Enabled = True
                lblInRecLbl.Enabled = True
                Me.cmdImport.Enabled = False
                Me.cmdExit.Enabled = False

                ' Seconds added to the timestamp after each stored point.
                star = cbRate.SelectedIndex + 1

                ' The array is always kept one slot longer than the records stored, because each
                ' point grows it to upper bound inrec+1 before writing index inrec.
                ReDim analyse.binData(1) 'set array to 2 (0 and 1)

                sr = New System.IO.StreamReader(ofd.OpenFile())

                While Not sr.EndOfStream
                    line = sr.ReadLine
                    If line <> "" Then
                        line = line.TrimStart(" ")
                        line = line.TrimStart(vbTab)
                        If line <> "" AndAlso line(0) = "<" Then   ' Line is a KML Header so remember the tag
                            ' The rest of this line and later lines count as coordinates only when
                            ' this text, up to the first ">", is exactly "<coordinates>".
                            lastTag = line.Substring(0, line.IndexOf(">"c) + 1)
                            ' For "<coordinates>1,2,3 4,5,6</coordinates>" this leaves "1,2,3
                            ' 4,5,6</coordinates>", and the next step cuts that at the closing
                            ' tag.
                            line = line.Substring(lastTag.Length)
                        End If
                        If line.IndexOf("<"c) >= 0 Then line = line.Substring(0, line.IndexOf("<"c))
                        If line <> "" Then
                            ' lastTag carries over between lines, so coordinate lines after a lone
                            ' "<coordinates>" line keep being parsed until another tag line
                            ' appears.
                            Select Case lastTag
                                Case "<coordinates>"   ' we have a coordinate so expand array and store
                                    For Each number In line.Split(" ")
                                        If number <> "" AndAlso number(0) <> "<" Then
                                            ReDim Preserve analyse.binData(inrec + 1)
                                            lblInRecCnt.Text = inrec + 1
                                            lblInRecCnt.Refresh()
                                            ' DoEvents lets the counter repaint during long
                                            ' imports; the buttons were disabled first, so clicks
                                            ' cannot start a second import.
                                            System.Windows.Forms.Application.DoEvents()

                                            ' Each tuple is longitude,latitude,altitude; a tuple
                                            ' without altitude gets altitude 0.
                                            parts = number.Split(",")
                                            analyse.binData(inrec).dates = startDateTime
                                            analyse.binData(inrec).altitude = If(parts.Length > 2, Single.Parse(parts(2), System.Globalization.CultureInfo.InvariantCulture), 0.0F)
                                            analyse.binData(inrec).cog = 0
                                            analyse.binData(inrec).dgps = 0
                                            analyse.binData(inrec).fix = 2
                                            analyse.binData(inrec).hdop = 0
                                            ' The invariant culture makes "51.5" parse with a dot
                                            ' on any locale; a tuple without a latitude throws and
                                            ' is handled by the Catch block below.
                                            analyse.binData(inrec).latitude = Double.Parse(parts(1), System.Globalization.CultureInfo.InvariantCulture)
                                            analyse.binData(inrec).longditude = Double.Parse(parts(0), System.Globalization.CultureInfo.InvariantCulture)
                                            analyse.binData(inrec).rcr = 0
                                            analyse.binData(inrec).velocity = 0
                                            inrec += 1
                                            ' With a start of 10:00:00 and rate 2, points get
                                            ' 10:00:00, 10:00:02, 10:00:04 and so on.
                                            startDateTime = startDateTime.AddSeconds(star)
                                        End If
                                    Next
                                Case "</coordinates>" ' cannot see if another array is coming so lets wait for next tag

                            End Select
                        End If
                    End If
                End While

                ' records is set even when the import is rejected as too short.
                analyse.records = inrec
                If inrec > 3 Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Ignore
                End If
            End If
        Catch ex As Exception
            Call HandleException(Me.Name, ex)
        Finally
            ' A reader exists only once a file was opened, so the form closes with the result set
            ' above; otherwise the user cancelled the file dialog or opening failed, and the
            ' buttons are re-enabled to allow another try.
            If Not sr Is Nothing Then
                sr.Close()
                sr.Dispose()
                Me.Close()
            Else
                Me.cmdImport.Enabled = True
                Me.cmdExit.Enabled = True
            End If
        End Try
    End Sub

End Class

Partial Public Class frmImportDAT

    Dim datFiles() As String
    Dim analyse As frmAnalyse

    Public Sub New()
        InitializeComponent()
        AddHandler cmdImport.Click, AddressOf cmdImport_Click
    End Sub

    Private Sub cmdFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFiles.Click

        ' Browsing starts in a folder under My Documents; the Import button stays disabled until
        ' at least one file has been chosen.
        ofdb.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\skilog data files"
        If ofdb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            datFiles = ofdb.FileNames
            If datFiles.Length > 0 Then
                cmdImport.Enabled = True
            Else
                cmdFiles.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the chosen CSV files, in name order, into a new trip analyser and shows it. The layout is
    ''' the one the analyser's Export to CSV writes (pSubs.writeMultiCSVfile): a header line, then
    ''' "Record #, Date, Latitude, Longitude, Altitude(m), Speed(kph), distanceSoFar (m), Fix" with
    ''' the date as "dd/MMM/yyy HH:mm:ss.f" (en-GB; read back as "yyyy", the same text, which Mono
    ''' parses where it does not parse "yyy") and the fix as getFix's text (the admin layout
    ''' adds two columns before Fix). Lines that do not read as a record (the header, blank or bad
    ''' lines) are skipped. Distances are worked out again by the analyser.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim gb As New Globalization.CultureInfo("en-GB")
        Dim rec As Integer = 0
        Dim fileCnt As Integer = 0
        Dim parts() As String
        Dim recDate As Date
        Dim sr As IO.StreamReader = Nothing

        Try
            Cursor = Cursors.WaitCursor
            cmdImport.Enabled = False
            cmdFiles.Enabled = False
            analyse = New frmAnalyse(Nothing)
            initialiseBinData(analyse)
            ReDim analyse.binData(1)
            analyse.records = 0
            Array.Sort(datFiles)
            For Each fn As String In datFiles
                fileCnt += 1
                lblFiles.Text = CStr(fileCnt)
                sr = New IO.StreamReader(fn)
                While Not sr.EndOfStream
                    parts = sr.ReadLine.Split(","c)
                    If parts.Length >= 8 AndAlso IsNumeric(parts(0)) AndAlso _
                       Date.TryParseExact(parts(1).Trim, "dd/MMM/yyyy HH:mm:ss.f", gb, Globalization.DateTimeStyles.None, recDate) Then
                        ' As in the other imports, one spare slot is kept past the last record.
                        ReDim Preserve analyse.binData(rec + 1)
                        initialiseBinDataRecord(analyse.binData(rec))
                        With analyse.binData(rec)
                            .actualRecord = CInt(parts(0))
                            .dates = recDate
                            .latitude = Val(parts(2))
                            .longditude = Val(parts(3))
                            .altitude = CSng(Val(parts(4)))
                            .velocity = CSng(Val(parts(5)))
                            .fix = fixFromText(parts(parts.Length - 1).Trim)
                        End With
                        rec += 1
                        If rec Mod 100 = 1 Then
                            lblRecs.Text = CStr(rec)
                            lblDate.Text = Format(recDate, "dd/MM/yyyy")
                            lblTime.Text = Format(recDate, "HH:mm:ss")
                            Me.Refresh()
                            Application.DoEvents()
                        End If
                    End If
                End While
                sr.Close()
                sr = Nothing
            Next
            lblRecs.Text = CStr(rec)
            analyse.records = rec
            ' As the logger import does: the trim range covers every record, then the analyser
            ' takes the data as its own route and is shown.
            analyse.trimStartIdx = 0
            analyse.trimEndIdx = analyse.records
            analyse.addRoute(analyse)
            analyse.lblfileName.Text = ""
            analyse.Show(sf.main)
            analyse.invalidateAllMap(True)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            If sr IsNot Nothing Then sr.Close()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The fix code back from getFix(Int16)'s text: "3DFix" is 3, otherwise each "+"-joined name
    ''' sets the bit of its place in getFix's name list, so "SPS" gives 2, "DGPS" 4 and "SPS+PPS" 10.
    ''' </summary>
    Private Function fixFromText(ByVal s As String) As Short
        Dim fix As Short = 0
        If s = "3DFix" Then Return 3
        For Each name As String In s.Split("+"c)
            If name <> "" Then fix = fix Or CShort(2 ^ getFix(name))
        Next
        Return fix
    End Function

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdFiles.Enabled = True
    End Sub
End Class

''' <summary>
''' IGC (flight log) export: collects the pilot and glider details that make the file's header
''' records, then asks for a file name and writes the displayed routes as B records
''' (writeMultiICGFile) between that header and the footer.
''' </summary>
Public Class frmExportICG
    Private analyse As frmAnalyse

    Public Sub New(ByRef an As frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        analyse = an
        txtPilot.Text = an.IDname
    End Sub

    ''' <summary>
    ''' The A record (logger: X for an unapproved make) and the H records of an IGC file. The date
    ''' is that of the first record, as logged (UTC), like the B record times.
    ''' </summary>
    Friend Function header() As String
        Dim sb As New System.Text.StringBuilder
        Dim flightDate As Date = Now.ToUniversalTime
        If analyse.localRecords > 0 Then flightDate = analyse.localBinData(0).dates
        sb.AppendLine("AXVR001 ValreRa")
        sb.AppendLine("HFDTE" & Format(flightDate, "ddMMyy"))
        sb.AppendLine("HFPLTPILOTINCHARGE:" & txtPilot.Text)
        sb.AppendLine("HFGTYGLIDERTYPE:" & txtGliderType.Text)
        sb.AppendLine("HFGIDGLIDERID:" & txtGliderID.Text)
        sb.AppendLine("HFDTM100GPSDATUM:WGS-1984")
        sb.AppendLine("HFCIDCOMPETITIONID:" & txtCompID.Text)
        sb.Append("HFCCLCOMPETITIONCLASS:" & txtCompClass.Text)
        Return sb.ToString
    End Function

    ''' <summary>An L (comment) record naming the program, after the B records.</summary>
    Friend Function footer() As String
        Return "LXVR Created by ValreRa " & Format(Now, "dd/MM/yyyy HH:mm:ss")
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim fileSave As New SaveFileDialog
        Try
            fileSave.InitialDirectory = getPath()
            fileSave.Filter = "IGC files|*.igc|All files|*.*"
            fileSave.DefaultExt = "igc"
            fileSave.AddExtension = True
            fileSave.OverwritePrompt = True
            fileSave.Title = "Save .IGC file"
            fileSave.FileName = analyse.getFileName()
            If fileSave.ShowDialog(Me) = DialogResult.OK AndAlso fileSave.FileName <> "" Then
                setPath(fileSave.FileName)
                writeMultiICGFile(Me, fileSave.FileName, analyse.getFileName(fileSave.FileName), analyse, header(), footer())
                Me.DialogResult = DialogResult.OK
                Me.Hide()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            fileSave.Dispose()
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub
End Class

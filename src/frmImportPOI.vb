''' <summary>
''' Attaches points of interest from one or more chosen files to the nearest records of the calling
''' analysis form. Each file is read into a temporary analysis form. Every labelled record there is
''' matched to the closest point of the caller's track, and the label is copied only when that point
''' lies within 50 metres. The caller is then marked as changed and its map is redrawn.
''' </summary>
Public Class frmImportPOI


    Dim analyse As frmAnalyse

    Public Sub New(ByRef caller As frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        analyse = caller
    End Sub
    Private Sub frmImportPOI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dist As Single
        Dim closest As Integer
        Dim minDist As Single
        ' A separate form holds each imported file's records, so reading a file never touches the
        ' caller's data; it is closed and disposed in Finally.
        Dim gtAnalyse As New frmAnalyse(Nothing)
        Try
            ofd.InitialDirectory = publics.getPath
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                publics.setPath(ofd.FileNames(0))
                Cursor = Cursors.WaitCursor
                For Each fn As String In ofd.FileNames
                    If pSubs.readBinFile(fn, gtAnalyse) Then
                        gtAnalyse.initialiseBinData(gtAnalyse)
                        For i As Integer = 0 To gtAnalyse.localRecords
                            If gtAnalyse.localBinData(i).poi <> "" Then
                                minDist = Single.MaxValue
                                closest = -1
                                ' Linear search over every caller record, measuring straight-line
                                ' distance in raw degrees; closest stays -1 only if no record is
                                ' nearer than Single.MaxValue.
                                For j As Integer = 0 To analyse.localRecords
                                    dist = Math.Sqrt((analyse.localBinData(j).latitude - gtAnalyse.localBinData(i).latitude) ^ 2 + (analyse.localBinData(j).longditude - gtAnalyse.localBinData(i).longditude) ^ 2)
                                    If dist < minDist Then
                                        minDist = dist
                                        closest = j
                                    End If
                                Next
                                ' Scales degrees to metres: a gap of 0.0003 degrees gives about
                                ' 33.4 m, which is under 50, so the label is copied.
                                minDist = CSng(minDist * 111190.8) ' conversion to meters
                                If minDist < 50 Then
                                    analyse.localBinData(closest).poi = gtAnalyse.localBinData(i).poi
                                    ' actualRecord links the local record to its binData entry, so
                                    ' both arrays carry the same label.
                                    analyse.binData(analyse.localBinData(closest).actualRecord).poi = gtAnalyse.localBinData(i).poi
                                    analyse.changed = True
                                    lblImports.Text += 1
                                End If
                            End If
                        Next
                    End If
                Next
            Else
                Me.Hide()
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        Finally
            Cursor = Windows.Forms.Cursors.Default
            gtAnalyse.Close()
            gtAnalyse.Dispose()
            ' The map is redrawn even when the dialog was cancelled or an exception was handled.
            analyse.invalidateAllMap(True)
        End Try
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Hide()
    End Sub
End Class

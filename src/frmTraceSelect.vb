''' <summary>
''' Shows one grid row for each route in the calling analysis form's routeCollection, so the user
''' can choose the default trace and switch traces on or off. The grid is filled on load from the
''' caller's 1-based collection, so grid row r belongs to collection item r+1. Clicks write straight
''' back to the caller's defaultTrace and to each route's displayed flag. Each visibility change is
''' followed by initialiseBinData and invalidateAllMap(True), which rebuild the data and redraw the
''' map. Closing asks for confirmation when the default trace is hidden.
''' </summary>
Public Class frmTraceSelect
    ''' <summary>
    ''' The form whose routes and defaultTrace this dialog reads and changes; it is set once in the
    ''' constructor.
    ''' </summary>
    Private analyse As frmAnalyse

    Public Sub New(ByRef caller As frmAnalyse)
        InitializeComponent()
        analyse = caller
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Only allow non-visible trace as default if user comes back after exit on it
        ' Hope he remembers !
        If dgvTrace.Rows(analyse.defaultTrace - 1).Cells("visibleTrace").Value = False Then
            If MessageBox.Show("Default trace is not visible, OK to exit ?", "Default Trace", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub

    Private Sub frmTraceSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Setting the row count first creates the rows that the loop then fills by index.
            dgvTrace.RowCount = analyse.routeCollection.Count
            For i As Short = 1 To analyse.routeCollection.Count
                Dim tempAnalyse As frmAnalyse = analyse.routeCollection.Item(i)
                With tempAnalyse
                    dgvTrace.Rows(i - 1).Cells("index").Value = i
                    ' Only the default row is set True here; the DefaultTrace cells of the other
                    ' rows are left unset.
                    If i = analyse.defaultTrace Then dgvTrace.Rows(i - 1).Cells("DefaultTrace").Value = True
                    If .displayed Then
                        dgvTrace.Rows(i - 1).Cells("visibleTrace").Value = True
                    Else
                        dgvTrace.Rows(i - 1).Cells("visibleTrace").Value = False
                    End If
                    dgvTrace.Rows(i - 1).Cells("nameT").Value = .MyID
                End With
            Next i
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub dgvTrace_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTrace.CellClick
        Try
            ' Clicks on the header give RowIndex -1 and are ignored.
            If e.RowIndex < 0 Then Exit Sub
            Select Case e.ColumnIndex
                ' Column 1 is the default column; clicking row 2 sets defaultTrace to 3 and clears
                ' every other tick, so only one row stays marked.
                Case 1
                    analyse.defaultTrace = CShort(e.RowIndex + 1)
                    For i As Short = 0 To dgvTrace.RowCount - 1
                        If i = e.RowIndex Then
                            dgvTrace.Rows(i).Cells("DefaultTrace").Value = True
                        Else
                            dgvTrace.Rows(i).Cells("DefaultTrace").Value = False
                        End If
                    Next i
                ' Column 2 flips visibility in both the grid cell and the route, then rebuilds the
                ' bin data and redraws so the map matches.
                Case 2
                    dgvTrace.Rows(e.RowIndex).Cells("visibleTrace").Value = Not dgvTrace.Rows(e.RowIndex).Cells("visibleTrace").Value
                    Dim tempAnalyse As frmAnalyse = analyse.routeCollection(e.RowIndex + 1)
                    tempAnalyse.displayed = Not tempAnalyse.displayed

                    analyse.initialiseBinData(analyse)
                    analyse.invalidateAllMap(True)

            End Select
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Gives every row and route the same visibility, then rebuilds and redraws once after the loop
    ''' rather than once for each row.
    ''' </summary>
    Private Sub setAllSelections(ByVal sel As Boolean)
        Try
            For i As Short = 0 To dgvTrace.RowCount - 1
                dgvTrace.Rows(i).Cells("visibleTrace").Value = sel
                Dim tempAnalyse As frmAnalyse = analyse.routeCollection(i + 1)
                tempAnalyse.displayed = sel
            Next i
            analyse.initialiseBinData(analyse)
            analyse.invalidateAllMap(True)
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        setAllSelections(True)
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        setAllSelections(False)
    End Sub
End Class

''' <summary>
''' A dialog that removes slow records and short, time-isolated runs of records from the routes held
''' by the main analysis form. The sliders pass the speed threshold, the run length and the orphan
''' size to that form and redraw its map. The two delete buttons compact each displayed route's
''' binData in place, then call initialiseBinData and calcDetails. Before the first edit, every
''' route's records and trim bounds are copied into backup. Undo restores them by position and
''' empties the backup. Closing resets inactivity to 0.
''' </summary>
Public Class frmDeleteInactiveData
    Dim analyse As frmAnalyse
    Dim bu As buClass
    ''' <summary>
    ''' Holds one buClass per route, in routeCollection order. Undo relies on this order when it
    ''' pairs entries by index.
    ''' </summary>
    Dim backup As New Collection
    ''' <summary>
    ''' A snapshot of one route: a copy of its records and its trim bounds.
    ''' </summary>
    Private Class buClass
        Friend bindata() As binDataType
        Friend trimStartIdx As Integer, trimEndIdx As Integer
    End Class

    Public Sub New(ByRef mainAnal As frmAnalyse)
        InitializeComponent()
        analyse = mainAnal
    End Sub

    ''' <summary>
    ''' Turns the slider into a speed threshold. One slider step is a tenth of a unit. When the km
    ''' menu item is unchecked, the value is scaled by the miles-to-kilometres factor, so a value of
    ''' 50 gives 5.0 in km view and about 8.05 otherwise.
    ''' </summary>
    Private Function getSensitivity() As Single
        If analyse.mnuViewKm.Checked = True Then
            Return tbSensitivity.Value / 10
        Else
            Return (tbSensitivity.Value * 1.609344) / 10
        End If
    End Function
    ''' <summary>
    ''' Counts orphans first and passes the current slider settings to the main form before setting
    ''' the slider maximum.
    ''' </summary>
    Private Sub frmDeleteInactiveData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateOrphans()
        analyse.inactivity = getSensitivity()
        analyse.consecutiveSegments = tbConSeg.Value
        If analyse.mnuViewKm.Checked = True Then
            tbSensitivity.Maximum = 450
        Else
            tbSensitivity.Maximum = 300
        End If
        analyse.invalidateAllMap(True)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' A zero threshold turns off the inactivity marking on the map before the dialog goes
        ' away.
        analyse.inactivity = 0
        analyse.invalidateAllMap(True)
        ' The caption becomes "Close" only after a delete has run, so the caller gets OK when the
        ' data has changed.
        If cmdCancel.Text = "Close" Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub tbSensitivity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSensitivity.Scroll
        lblSens.Text = Format(tbSensitivity.Value / 10, "#0.0")
        analyse.inactivity = getSensitivity()
        analyse.invalidateAllMap(True)
    End Sub

    Private Sub tbConSeg_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbConSeg.Scroll
        lblConSeg.Text = tbConSeg.Value
        analyse.consecutiveSegments = tbConSeg.Value
        analyse.invalidateAllMap(True)
    End Sub

    ''' <summary>
    ''' Drops each record in a displayed route's trimmed range whose own speed and the speeds of the
    ''' next tbConSeg.Value - 1 records are all at or below the threshold.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim datum As frmAnalyse, loop1 As Integer, loop2 As Integer
        Try
            For Each datum In analyse.routeCollection
                With datum
                    ' save copy for undo, of each route, before its first edit
                    If backup.Count < analyse.routeCollection.Count Then
                        bu = New buClass
                        ' The upper bound equals the source length, giving one spare element. Undo
                        ' subtracts two when restoring records: that element and the empty slot
                        ' after the last record.
                        ReDim bu.bindata(.binData.Length)
                        .binData.CopyTo(bu.bindata, 0)
                        bu.trimStartIdx = .trimStartIdx
                        bu.trimEndIdx = .trimEndIdx
                        backup.Add(bu)
                        cmdUndo.Enabled = True
                    End If
                    If .displayed = True Then
                        Dim counter As Integer = 0
                        For loop1 = .trimStartIdx To .trimEndIdx
                            ' Look-ahead window: with a window of 3, speeds 0, 0, 5 and a
                            ' threshold of 1, the record is kept because the third one exceeds the
                            ' threshold.
                            For loop2 = 0 To tbConSeg.Value - 1
                                ' Stops the look-ahead once the index passes the records count.
                                If loop1 + loop2 > .records Then
                                    Exit For
                                End If
                                If .binData(loop1 + loop2).velocity > getSensitivity() Then
                                    ' Kept records are packed from index 0. counter never passes
                                    ' loop1, so each write lands below every index still to be
                                    ' read.
                                    .binData(counter) = .binData(loop1)
                                    counter = counter + 1
                                    Exit For
                                End If
                            Next
                        Next
                        ' Records outside the old trim range are dropped, so the kept ones now
                        ' span the whole array.
                        .trimStartIdx = 0
                        .trimEndIdx = counter - 1
                        ' The array keeps counter + 1 elements, one more than the records kept.
                        ReDim Preserve .binData(counter)
                        .records = counter
                        .initialiseBinData(datum)
                    End If
                End With
            Next
            analyse.calcDetails(analyse)
            analyse.invalidateAllMap(True)
            analyse.changed = True
            cmdCancel.Text = "Close"
            updateOrphans()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Splits each displayed route's trimmed range at every gap of more than 60 seconds between
    ''' neighbouring records. It counts the runs no longer than tbOrphans.Value and enables the
    ''' orphan delete button when there are any.
    ''' </summary>
    Private Sub updateOrphans()
        Dim datum As frmAnalyse, loop1 As Integer, startIdx As Integer, orphans As Integer = 0
        Try
            For Each datum In analyse.routeCollection
                With datum
                    If .displayed = True Then
                        startIdx = .trimStartIdx
                        ' Routes spanning 60 or fewer trimmed indices are not checked.
                        If .trimEndIdx - .trimStartIdx > 60 Then
                            For loop1 = .trimStartIdx + 1 To .trimEndIdx
                                ' TimeSpan ticks are 100 ns, so dividing by 10,000,000 gives the
                                ' gap in seconds.
                                If .binData(loop1).dates.Subtract(.binData(loop1 - 1).dates).Ticks / 10000000 > 60 Then
                                    ' Example: trim range 0 to 100, a gap between records 4 and 5,
                                    ' slider 10. At loop1 = 5 the run length is 5, which counts as
                                    ' one orphan. The final run gives 95 and is not counted.
                                    If loop1 - startIdx <= tbOrphans.Value Then
                                        orphans = orphans + 1
                                    End If
                                    startIdx = loop1
                                End If
                            Next
                            ' When the loop ends, loop1 is trimEndIdx + 1, so this compares
                            ' trimEndIdx - startIdx for the last run.
                            If loop1 - 1 - startIdx <= tbOrphans.Value Then
                                orphans = orphans + 1
                            End If
                        End If
                    End If
                End With
            Next
            lblOrphCnt.Text = orphans
            If orphans > 0 Then
                lblOrphans.Enabled = True
                cmdDeleteOrphans.Enabled = True
            Else
                lblOrphans.Enabled = False
                cmdDeleteOrphans.Enabled = False
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbOrphans_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOrphans.Scroll
        lblOrphans.Text = tbOrphans.Value
        analyse.orphanedSegments = tbOrphans.Value
        updateOrphans()
    End Sub

    ''' <summary>
    ''' Uses the same gap splitting as updateOrphans. It copies only the runs longer than the slider
    ''' down to trimStartIdx and removes the others.
    ''' </summary>
    Private Sub cmdDeleteOrphans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteOrphans.Click
        Dim datum As frmAnalyse, loop1 As Integer, start As Integer, toStart As Integer, loop2 As Integer
        Try
            For Each datum In analyse.routeCollection
                With datum
                    If backup.Count < analyse.routeCollection.Count Then
                        bu = New buClass
                        ReDim bu.bindata(.binData.Length)
                        .binData.CopyTo(bu.bindata, 0)
                        bu.trimStartIdx = .trimStartIdx
                        bu.trimEndIdx = .trimEndIdx
                        backup.Add(bu)
                        cmdUndo.Enabled = True
                    End If
                    If .displayed = True Then
                        start = .trimStartIdx
                        ' toStart never runs ahead of start, so copying runs downward never
                        ' overwrites records that are still unread.
                        toStart = .trimStartIdx
                        If .trimEndIdx - .trimStartIdx > 60 Then
                            For loop1 = .trimStartIdx + 1 To .trimEndIdx
                                If .binData(loop1).dates.Subtract(.binData(loop1 - 1).dates).Ticks / 10000000 > 60 Then
                                    If loop1 - start > tbOrphans.Value Then
                                        For loop2 = start To loop1 - 1
                                            .binData(toStart) = .binData(loop2)
                                            toStart = toStart + 1
                                        Next
                                    End If
                                    start = loop1
                                End If
                            Next
                            If loop1 - 1 - start > tbOrphans.Value Then
                                For loop2 = start To loop1 - 1
                                    .binData(toStart) = .binData(loop2)
                                    toStart = toStart + 1
                                Next
                            End If
                            ' Records before trimStartIdx stay in place. Anything after the last
                            ' kept record is cut off, and one spare slot is left.
                            ReDim Preserve .binData(toStart)
                            .trimEndIdx = toStart - 1
                            .records = toStart
                        End If
                    End If
                End With
                ' This runs for every route, displayed or not, after each one is processed.
                datum.initialiseBinData(datum)
                analyse.calcDetails(analyse)
            Next
            analyse.invalidateAllMap(True)
            analyse.changed = True
            updateOrphans()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Puts each route back from its snapshot, matched by position. The route collection must still
    ''' have the same count and order as when the snapshot was taken.
    ''' </summary>
    Private Sub cmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndo.Click
        Dim routeDatum As frmAnalyse, loop1 As Integer, buDatum As buClass = New buClass
        Try
            ' Collection indices start at 1, so the routes and backup entries line up from 1 to
            ' Count.
            For loop1 = 1 To analyse.routeCollection.Count
                routeDatum = analyse.routeCollection(loop1)
                buDatum = backup.Item(loop1)
                ' The route gets back its own length, without the snapshot's spare element.
                ReDim routeDatum.binData(buDatum.bindata.Length - 2)
                Array.Copy(buDatum.bindata, routeDatum.binData, routeDatum.binData.Length)
                routeDatum.trimStartIdx = buDatum.trimStartIdx
                routeDatum.trimEndIdx = buDatum.trimEndIdx
                routeDatum.records = buDatum.bindata.Length - 2
                routeDatum.initialiseBinData(routeDatum)
            Next
            analyse.calcDetails(analyse)
            analyse.invalidateAllMap(True)
            analyse.changed = True
            cmdUndo.Enabled = False
            ' Clearing the backup lets the next delete take new snapshots.
            backup.Clear()
            updateOrphans()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

End Class

' Event handlers and helpers on the route analyser form, covering the route and trace context
' menus, the trace list, the animation marker, Y-axis limits and the summary/bar toggles. Most
' handlers change shared form state, such as the myPreferance bit mask, routeCollection,
' defaultTrace, showSummary or the useOld…PicMap flags, and then invalidate the affected pictures
' so the next paint uses the new state. routeCollection is a keyed Collection with 1-based
' positions, and menu item Tags hold those positions. Whenever a menu lists traces (mnuTrace,
' cmsTrace), its items are rebuilt from the collection each time it opens. Removing traces writes
' the remaining routes to a temporary file and posts a reload to the main form before this form
' closes.
Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

    '\\ all globalvariables for this form

    Friend Class trackclass
        ''' <summary>
        ''' The start and stop positions begin at -1, and both lines begin disabled, until the
        ''' caller assigns values.
        ''' </summary>
        Friend trackStart As Integer = -1
        Friend trackStop As Integer = -1
        Friend lineLength As Single = 10
        Friend startEnabled As Boolean = False
        Friend stopEnabled As Boolean = False
        ''' <summary>
        ''' Four separate locat positions, each created when the trackclass instance is made.
        ''' </summary>
        Friend paLoc As New locat
        Friend pbloc As New locat
        Friend pcLoc As New locat
        Friend pdLoc As New locat
        Friend startAngle As Integer = 0
        Friend stopAngle As Integer = 0
        Enum startStopType As Short
            startLine
            stopLine
        End Enum
    End Class
    ''' <summary>
    ''' Output target used when drawing, so one drawing routine can serve the screen, a printer or a
    ''' graphics surface.
    ''' </summary>
    Friend Enum printerType As Int16
        screen
        printer
        graphics
        normal
    End Enum
    Friend Enum rotationType As Int16
        programmed
        image
    End Enum
    ''' <summary>
    ''' Selects what the graph's horizontal axis is scaled by: elapsed time, distance travelled or
    ''' record number.
    ''' </summary>
    Public Enum xAxisType As Int16
        xAxisByTime
        xAxisByDistance
        xAxisByRecord
    End Enum

    Private Sub cmsRouteGrids_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsRouteGrids.Click
        ' The menu is closed first so it is not left open over the map while it is redrawn.
        cmsRoute.Hide()
        If cmsRouteGrids.Checked Then
            ' OR sets the showGrids bit and And Not clears only that bit, leaving other preference
            ' bits alone; e.g. with grids and POI both on, unchecking grids leaves only POI.
            myPreferance = myPreferance Or preferances.showGrids
        Else
            myPreferance = myPreferance And Not preferances.showGrids
        End If
        ' The combined mask is copied to preferenceOptions before the redraw, so the redraw sees
        ' the new setting.
        preferenceOptions = myPreferance
        invalidateAllMap(True)
    End Sub
    Private Sub cmsPOI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsPOI.Click
        If cmsPOI.Checked Then
            myPreferance = myPreferance Or preferances.showPOI
        Else
            myPreferance = myPreferance And Not preferances.showPOI
        End If
        preferenceOptions = myPreferance
        cmsRoute.Hide()
        invalidateAllMap(True)
        gmPOI()
    End Sub
    Private Sub cmsRoute_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsRoute.Opening
        ' The context menu's check marks are copied from the matching View menu items so both
        ' menus show the same state.
        cmsRouteInterpolation.Checked = mnuViewInterpolation.Checked
        cmsRouteDetails.Checked = mnuViewDetails.Checked
        cmsRouteFilter.Checked = mnuViewFilter.Checked
        cmsRouteKm.Checked = mnuViewKm.Checked
        cmsRouteRotate.Enabled = Not mnuViewMaps.Checked
        ' Rotation is allowed on tabs 0 and 1 only, and the Y-axis setup item is shown only on tab
        ' 3; other tab indices keep the values set above.
        Select Case tbAnalyse.SelectedIndex
            Case 0, 1
                cmsRouteRotate.Enabled = True
                cmsRouteSetupYAxis.Visible = False
            Case 3
                cmsRouteRotate.Enabled = False
                cmsRouteSetupYAxis.Visible = True
            Case 2
                cmsRouteRotate.Enabled = False
                cmsRouteSetupYAxis.Visible = False
        End Select
    End Sub
    Private Sub cmsListPOI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsListPOI.Click
        Dim frm As New frmDeletePOIs(Me)
        ' The whole of this form's bin data is handed over, from record 0 to localRecords.
        frm.initialisePOI(localBinData, 0, localRecords)
        frm.Show(Me)
    End Sub
    Private Sub cmsListMyPlaces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsListMyPlaces.Click
        Dim frm As New frmDeletePOIs(Me)
        frm.initialiseMP(localBinData, 0, localRecords)
        frm.Show(Me)
        gmPOI()
    End Sub
    Private Sub mnuViewAnimation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewAnimation.Click
        Try
            Dim ananalyse As frmAnalyse
            Dim maxRecords As Int32 = 0
            ' The animation is sized to the longest route held: the largest localRecords of any
            ' form in routeCollection.
            For Each ananalyse In routeCollection
                If ananalyse.localRecords > maxRecords Then maxRecords = ananalyse.localRecords
            Next
            animate = New frmAnimation(Me) 'set it to animate the selected trace 
            animate.SpeedKm = mnuViewKm.Checked
            animate.zoomFactor = zoom
            animate.initialise(localBinData, 0, maxRecords)  'set it to animate the selected trace
            animate.Show(Me)
        Catch ex As Exception
            ' Any failure while building or showing the animation form goes to the shared
            ' exception handler, not to the user as an unhandled error.
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Friend Sub setAminateMarker(ByVal lat As Single, ByVal lon As Single)
        Dim args(1) As Object
        ' A marker is only sent when the maps view is both checked and enabled, and it goes to the
        ' map on the currently selected tab.
        If mnuViewMaps.Checked And mnuViewMaps.Enabled Then
            args(0) = lat                             ' push in the relevent latitude
            args(1) = lon                             ' and longditudes
            invoke_javascript("newMarker", args, tbAnalyse.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Overload that looks up the position itself; index must be a valid position in localBinData
    ''' or the array access throws.
    ''' </summary>
    Friend Sub setAminateMarker(ByVal index As Int32)
        Dim args(1) As Object
        If mnuViewMaps.Checked And mnuViewMaps.Enabled Then
            args(0) = localBinData(index).latitude                             ' push in the relevent latitude
            args(1) = localBinData(index).longditude                             ' and longditudes
            invoke_javascript("newMarker", args, tbAnalyse.SelectedIndex)
        End If
    End Sub
    Friend Sub killAminateMarker()
        Dim args(0) As Object
        ' The marker is cleared on both map tabs, 0 and 1, because setAminateMarker may have
        ' placed it on whichever of them was selected.
        invoke_javascript("killMarker", args, 0)
        invoke_javascript("killMarker", args, 1)
    End Sub
    Private Sub mnuViewTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTrack.Click
        Try
            Dim frm As New frmTrack(Me)
            frm.Show(Me)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub mnuViewTraceData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTraceData.Click
        Dim ifrm As New frmTraceSelect(Me)
        ' Modal, so the selection form is finished with before it is disposed.
        ifrm.ShowDialog(Me)
        ifrm.Dispose()
    End Sub
    Private Sub cmsRouteSetupYAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsRouteSetupYAxis.Click
        Dim frm As New frmSetupYaxis
        frm.StartPosition = FormStartPosition.CenterScreen
        ' The current limits and the km/miles choice seed the dialog; after it closes the three
        ' values are read back unconditionally, then both the altitude and speed graphs are
        ' redrawn.
        frm.setupYaxisInit(YaxisTop, yAxisBottom, YaxisEnable, mnuViewKm.Checked)
        frm.ShowDialog(Me)
        YaxisTop = frm.iTop
        yAxisBottom = frm.iBottom
        YaxisEnable = frm.bEnabled
        frm.Close()
        frm.Dispose()
        invalidateAltMap(True)
        invalidateSpeedMap(True)
    End Sub
    Private Sub timUpdateHold_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timUpdateHold.Tick
        ' Counts delayMouseMove down by one per tick and stops at zero, so it measures a hold-off
        ' period after mouse moves.
        If delayMouseMove > 0 Then delayMouseMove -= 1
    End Sub
    Friend Sub addRoute(ByVal newRoute As frmAnalyse)
        Try
            ' The maps are invalidated and the view and export menus enabled before the route's
            ' data is prepared.
            invalidateAllMap(True)
            mnuView.Enabled = True
            mnuViewRoute.Enabled = True
            mnuViewVertical.Enabled = True
            mnuViewZoomIn.Enabled = True
            mnuViewKm.Enabled = True
            mnuFileExport.Enabled = True
            mnuFileExportGE.Enabled = True
            initialiseBinData(newRoute)
            ' When the collection holds exactly one route at this point (before newRoute is added
            ' below), manual Y-axis limits are switched off and YaxisTop reset to -1.
            If routeCollection.Count = 1 Then
                YaxisEnable = False
                YaxisTop = -1
            End If
            changed = True
            ' The MyID key test avoids Collection.Add raising an error for a duplicate key when
            ' the same route is added twice.
            If Not routeCollection.Contains(newRoute.MyID) Then routeCollection.Add(newRoute, newRoute.MyID)
            ' The figures are worked out over the routes now held, the new one included.
            calcDetails(Me)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' One handler for all three check boxes: any change redraws the speed graph.
    ''' </summary>
    Private Sub chkSpeed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSpeed.CheckedChanged, chkLatG.CheckedChanged, chkLonG.CheckedChanged
        invalidateSpeedMap(True)
        'enable the sample speed to display the Local G fubction
        nudGsamples.Enabled = chkLonG.Checked
    End Sub
    Private Sub mnuTrace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrace.Click
        Try
            ' The first two drop-down items are fixed entries and are kept; every item after them
            ' is disposed and rebuilt from routeCollection.
            While mnuTrace.DropDownItems.Count > 2                   'to empty the drop down
                mnuTrace.DropDownItems.Item(2).Dispose()
            End While
            Dim index As Int16 = 1
            Dim anAnalyse As frmAnalyse
            For Each anAnalyse In routeCollection
                Dim newItem As New ToolStripMenuItem("segment" & index)

                newItem.Checked = anAnalyse.displayed
                newItem.CheckOnClick = True

                ' The default trace is shown in bold so it stands out in the list.
                If index = defaultTrace Then newItem.Font = New Font("Tahoma", 8.25, FontStyle.Bold) _
                Else newItem.Font = New Font("Tahoma", 8.25, FontStyle.Regular)
                newItem.Name = "Comm Ports"
                newItem.Size = New System.Drawing.Size(152, 22)
                Dim theDate As DateTime
                Try
                    ' The label time comes from MyID when it parses as a date, otherwise from the
                    ' first record's date; either way timeZoneAdjustment minutes are added, e.g.
                    ' 60 turns 13:00:00 into 14:00:00.
                    theDate = Date.Parse(anAnalyse.MyID)
                    theDate = theDate.AddMinutes(timeZoneAdjustment)
                Catch ex As Exception
                    theDate = anAnalyse.localBinData(0).dates.AddMinutes(timeZoneAdjustment)
                End Try
                newItem.Text = Format$(theDate, "HH:mm:ss-dd/MM/yyyy")
                ' Tag holds the 1-based position in routeCollection, which the click handler uses
                ' to find the route.
                newItem.Tag = index
                mnuTrace.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {newItem})

                index += 1
            Next
            Exit Sub
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub mnuTrace_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuTrace.DropDownItemClicked
        Dim clickedItem As ToolStripItem = e.ClickedItem
        ' The fixed items carry no Tag, which converts to 0, so the index > 0 test ignores them.
        Dim index As Int16 = clickedItem.Tag
        If index > 0 Then
            Dim anAnalyse As frmAnalyse = routeCollection.Item(index)
            ' Toggles whether the route is shown, then recalculates the figures and redraws so
            ' both reflect the new set of displayed routes.
            anAnalyse.displayed = Not anAnalyse.displayed
            calcDetails(Me)
            invalidateAllMap(True)
        End If

    End Sub
    Private Sub mnuTraceSetDefaultTrace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTraceSetDefaultTrace.Click
        Dim frm As New frmSetDefaultTrace(Me, defaultTrace)
        ' defaultTrace only changes when the dialog returns OK.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            defaultTrace = frm.dTrace
            frm.Close()
            frm.Dispose()
            frm = Nothing
        Else
            frm.Dispose()
        End If
    End Sub
    Private Sub mnuTraceRemoveTrace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTraceRemoveTrace.Click
        Dim frm As New frmRemoveTrace(Me, defaultTrace)
        Dim lbTraces As ListBox
        Dim index As Int16 = 0
        Dim item As Int16
        Dim fname As String
        Dim items As ListBox.SelectedIndexCollection
        Try
            If frm.ShowDialog = DialogResult.OK Then
                lbTraces = frm.lbTraces
                If lbTraces.SelectedItems.Count > 0 Then
                    If MessageBox.Show("Are you sure you want to remove the selected traces ?", "Are you sure", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                        items = lbTraces.SelectedIndices
                        ' List box indices are 0-based and collection positions 1-based, hence the
                        ' +1; walking backwards means earlier removals cannot shift positions
                        ' still to be removed.
                        For item = items.Count - 1 To 0 Step -1
                            routeCollection.Remove(items.Item(item) + 1)           ' remove any select trace from the routeCollection
                        Next
                        ' Keeps the default trace within range, e.g. with 5 traces, default 5 and
                        ' 2 removed, it becomes 3.
                        If defaultTrace > routeCollection.Count Then defaultTrace = routeCollection.Count
                        'now re-generate the display
                        fname = My.Computer.FileSystem.SpecialDirectories.Temp & "\tempTrackFile.gbf"
                        ' The regenerating notice is shown and painted, and DoEvents lets it
                        ' appear before the file is written.
                        frmRegenDisplay.Show()
                        frmRegenDisplay.Refresh()
                        Application.DoEvents()
                        ' Any old temporary file is deleted first, then the remaining routes are
                        ' written to it and set as the main form's file to open.
                        If My.Computer.FileSystem.FileExists(fname) Then My.Computer.FileSystem.DeleteFile(fname)
                        writebinFile(fname, Me, True)
                        sf.main.initialFilePath = fname
                        ' The reload is posted through the synchronisation context so it runs
                        ' after this handler returns and this form has closed.
                        context.Post(AddressOf sf.main.reLoadAnalyser, True)
                        Me.Close()

                    End If
                End If
            End If
            frm.Close()

            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub mnuTrace_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrace.MouseEnter
        ' Records whether the pointer is over the Trace menu; cmsTrace_Opening only lets its menu
        ' open while this is True.
        mnuTraceMouseOver = True
    End Sub
    Private Sub mnuTrace_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrace.MouseLeave
        mnuTraceMouseOver = False
    End Sub
    Private Sub cmsTrace_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsTrace.ItemClicked
        ' The clicked item's Tag, its 1-based route position, becomes the default trace.
        defaultTrace = e.ClickedItem.Tag
    End Sub
    Private Sub cmsTrace_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsTrace.Opening
        If mnuTraceMouseOver Then
            Try
                Dim index As Int16 = 1
                Dim anAnalyse As frmAnalyse
                ' The menu is rebuilt every time it opens, so it always matches routeCollection
                ' and the current default trace.
                cmsTrace.Items.Clear()
                For Each anAnalyse In routeCollection
                    Dim newItem As New ToolStripMenuItem("segment" & index)
                    newItem.Checked = anAnalyse.displayed
                    If index = defaultTrace Then newItem.Font = New Font("Tahoma", 8.25, FontStyle.Bold) Else newItem.Font = New Font("Tahoma", 8.25, FontStyle.Regular)
                    newItem.Name = "Segment1ToolStripMenuItem"
                    newItem.Size = New System.Drawing.Size(152, 22)
                    Dim theDate As DateTime
                    Try
                        theDate = Date.Parse(anAnalyse.MyID)
                        theDate = theDate.AddMinutes(timeZoneAdjustment)
                    Catch ex As Exception
                        theDate = anAnalyse.localBinData(0).dates.AddMinutes(timeZoneAdjustment)
                    End Try

                    newItem.Text = Format$(theDate, "HH:mm:ss-dd/MM/yyyy")
                    newItem.Tag = index
                    cmsTrace.Items.Add(newItem)
                    index += 1
                Next
                Exit Sub
            Catch ex As Exception
                HandleException(Me.Name, ex)
            End Try
        Else
            ' Cancelling stops the menu from opening when the pointer is not over the Trace menu.
            e.Cancel = True
        End If
    End Sub
    Private Sub cmsSummaryCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSummaryCopy.Click
        cmsSummaryCopyHandler(Me)
    End Sub
    Private Sub cmsSummaryCopyCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSummaryCopyCSV.Click
        cmsSummaryCopyCSVHandler(Me)
    End Sub
    Private Sub cmsShowSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsShowSummary.Click, mnuDetailsShowSummary.Click
        ' showSummary chooses between the summary and the bar view; tab 0 switches the details tab
        ' page, and other tabs repaint their details picture.
        showSummary = True
        Select Case tbAnalyse.SelectedIndex
            Case 0
                tcDetails.SelectedIndex = 0
                tcDetails.Invalidate()
            Case 1
                pbDetailsR.Invalidate()
            Case 2
                pbDetailsS.Invalidate()
            Case 3
                pbDetailsA.Invalidate()
        End Select
    End Sub
    Private Sub cmsShowBars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsShowBars.Click, mnuDetailsShowBars.Click
        ' Same as above, but selects the bar view, which is page 1 on tab 0.
        showSummary = False
        Select Case tbAnalyse.SelectedIndex
            Case 0
                tcDetails.SelectedIndex = 1
                tcDetails.Invalidate()
            Case 1
                pbDetailsR.Invalidate()
            Case 2
                pbDetailsS.Invalidate()
            Case 3
                pbDetailsA.Invalidate()
        End Select
    End Sub
    Private Sub nudGsamples_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudGsamples.GotFocus
        ' Focus is passed straight back to picMap so the number box does not keep it.
        picMap.Focus()
    End Sub
    Private Sub nudGsamples_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudGsamples.ValueChanged
        ' The bin data is prepared again with the new sample count before the speed graph is
        ' redrawn.
        initialiseBinData(Me)
        picMap.Focus()
        invalidateSpeedMap(True)
    End Sub
    Private Sub cmdLoadGEmaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadGEmaps.Click
        Try
            Try
                Cursor = Cursors.WaitCursor
                ' The maps dialog only opens if ping() reports a connection; the cursor is reset
                ' before the modal dialog so the wait cursor is not shown while it is open.
                If ping() Then
                    Application.EnableVisualStyles()
                    Dim ifrm As New frmGEmaps(Me)
                    ifrm.thisFrm = ifrm
                    ifrm.an = Me
                    Cursor = Cursors.Default
                    ifrm.ShowDialog(Me)
                    ifrm.Close()
                    ifrm.Dispose()
                Else
                    MessageBox.Show("An internet connection is required for this feature and one cannot be found", "No Internet connection",
                                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                HandleException(Me.Name, ex)
            End Try
        Finally
            ' Finally resets the cursor on every path, including failures and the no-connection
            ' message.
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub cmsRouteSmooth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsRouteSmooth.Click, mnuViewSmooth.Click
        ' Shared by both menus: the clicked item's check state is copied to the other one so they
        ' stay in step.
        If sender.name.equals("mnuViewSmooth") Then
            cmsRouteSmooth.Checked = mnuViewSmooth.Checked
        Else
            mnuViewSmooth.Checked = cmsRouteSmooth.Checked
        End If
        ' Only the graphs on the current tab have their useOld…PicMap flag cleared before
        ' invalidating, so the next paint does not reuse the earlier picture and the smoothing
        ' change is shown.
        Select Case tbAnalyse.SelectedIndex
            Case 0
                useOldAltPicMap = False
                useOldRoutePicMap = False
                useOldSpeedPicMap = False
                picMap.Invalidate()
                picSpeed.Invalidate()
                picAlt.Invalidate()
            Case 1
                useOldRoutePicMap = False
                picMap2.Invalidate()
                pbDetailsR.Invalidate()
            Case 2
                useOldSpeedPicMap = False
                picSpeed2.Invalidate()
                pbDetailsS.Invalidate()
            Case 3
                useOldAltPicMap = False
                picAlt2.Invalidate()
                pbDetailsA.Invalidate()
        End Select
    End Sub
End Class

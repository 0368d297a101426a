' Paints the analysis form's statistics labels, summary tables and speed columns, and handles
' zooming and drag-panning of the speed, altitude and route pictures. The summary and speed-column
' drawing runs through the pbStatus_Paint_ and tcDetails_Paint_ pairs, and the speed-column object
' is created on first paint. Zooming in or out scales the shared zoom factor by 1.5, rescales
' every picture's scroll bars around their centre, then repaints all maps. Panning turns the mouse
' drag into scroll bar moves on mouse up. Option Strict Off lets handlers read sender.width and
' similar members late-bound.
Option Strict Off
Option Explicit On

Imports System.Math
Imports ValreRa.publics
Imports ValreRa.SearchMap

Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends an altitude pan. The horizontal drag is scaled by the slider's visible span over the
    ''' picture width less 50 pixels. Example: Value 100, LargeChange 200, width 450, dX +80 gives
    ''' 200*80/400 = 40, so Value becomes 60. The result is clamped between 0 and
    ''' Maximum-LargeChange+5. The Double is implicitly converted to Integer.
    ''' </summary>
    Private Sub picAlt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picAlt.MouseUp, picAlt2.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left Then mDownAlt = False
        sender.Cursor = Cursors.Default
        If pan Then
            Dim dX As Integer = e.X - loc.X
            Dim dY As Integer = e.Y - loc.Y

            ' update slider controls
            hsbPicAlt.Value = Math.Min(Math.Max(hsbPicAlt.Value - (hsbPicAlt.LargeChange * (dX / (sender.width - 50))), 0), hsbPicAlt.Maximum - hsbPicAlt.LargeChange + 5)

            ' Both altitude pictures share one pan, so the second slider moves by its own span but
            ' uses the same drag.
            hsbPicAlt2.Value = Math.Min(Math.Max(hsbPicAlt2.Value - (hsbPicAlt2.LargeChange * (dX / (sender.width - 50))), 0), hsbPicAlt2.Maximum - hsbPicAlt2.LargeChange + 5)
            invalidateAltMap(True)
            pan = False
        End If
    End Sub
    ''' <summary>
    ''' Shows the speed under the cursor. getSpeed maps the X position within the bar width to a
    ''' speed and a total percentage.
    ''' </summary>
    Private Sub pbSpeedBars_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSpeedBars.MouseMove
        Try
            If (speedColumbs IsNot Nothing) Then
                lblFileHeader.Text = "Speed"
                Dim speed As modSpeedColumbs.SpeedColumbs.speedInfo = speedColumbs.getSpeed(e.X, sender.width)
                If mnuViewKm.Checked Then
                    lblfileName.Text = String.Format("{0} kph, {1}%", Format(speed.speed, "#,##0.0"), Format(speed.total, "##0.0"))
                Else
                    ' The speed from getSpeed is treated as km/h and divided by 1.609344 km per
                    ' mile for mph.
                    lblfileName.Text = String.Format("{0} mph, {1}%", Format(speed.speed / 1.609344, "#,##0.0"), Format(speed.total, "##0.0"))
                End If
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' draw speed message box
    ''' </summary>
    Private Sub tcDetails_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles tcDetails.Invalidated
        ' Any invalidation of the tab control refreshes the labels, and through tcDetails_Paint_
        ' also the speed columns.
        tcDetails_Paint_(sender.width, sender.height, sender.visible, Color.White)
    End Sub

    ''' <summary>
    ''' Resizes the sender before drawing. The summary size depends on the program type, and any
    ''' other type keeps its current size. Non-summary view only sets the height.
    ''' </summary>
    Private Sub pbStatus_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbDetailsR.Paint, pbDetailsS.Paint, pbDetailsA.Paint
        ' need to move for ski
        If showSummary Then
            Select Case sf.program
                Case publics.programType.ski
                    sender.height = 150
                    sender.width = 208
                Case publics.programType.bike, publics.programType.track
                    sender.height = 220
                    sender.width = 216
            End Select
        Else
            sender.height = 170
        End If

        ' The sender size is read after the resize above, so the drawing uses the new size.
        pbStatus_Paint_(e.Graphics, sender.width, sender.height, sender.visible, Color.White)
    End Sub

    ''' <summary>
    ''' Chooses table or column drawing from showSummary. Width and height arrive as Short, so sizes
    ''' beyond 32767 would overflow.
    ''' </summary>
    Private Sub pbStatus_Paint_(ByVal g As System.Drawing.Graphics, ByVal w As Short, ByVal h As Short, ByVal visible As Boolean, ByVal col As System.Drawing.Color)
        If showSummary Then
            pbStatus_Paint_tables(g, visible, col, Me)
        Else
            pbStatus_Paint_columns(g, w, h, visible, col, Me)
        End If
    End Sub

    Private Sub tcDetails_Paint_(ByVal w As Short, ByVal h As Short, ByVal visible As Boolean, ByVal col As System.Drawing.Color)
        tcDetails_Paint_tables(visible)
        pbSpeedBars.Invalidate() ' invalidate the speed columbs too
    End Sub
    Private Sub pbSpeedBars_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbSpeedBars.Paint
        tcDetails_Paint_columns(e.Graphics, sender.width, sender.height, sender.visible, Color.White)
    End Sub
    Private Sub tcDetails_Paint_columns(ByRef g As Graphics, ByVal w As Short, ByVal h As Short, ByVal visible As Boolean, ByVal col As System.Drawing.Color)
        ' The speed-column object is created on first paint only and reused afterwards.
        If (speedColumbs Is Nothing) Then speedColumbs = New SpeedColumbs(Me, 51)
        speedColumbs.drawColumns(g, w, 1, h, col)
    End Sub
    ''' <summary>
    ''' Fills the statistics labels only when visible. Unit factors are chosen once and reused for
    ''' every figure.
    ''' </summary>
    Private Sub tcDetails_Paint_tables(ByVal visible As Boolean)
        Try
            If visible Then

                Dim multd, multa, multv As Double
                If mnuViewKm.Checked Then
                    ' Distances are scaled by km per nautical mile. Altitude and speed values pass
                    ' through unchanged.
                    multd = 1.852 : multa = 1 : multv = 1
                Else ' show miles
                    ' Miles use statute miles per nautical mile, feet per metre and miles per km.
                    multd = 1.150779448023543 : multa = 3.2808399200439453 : multv = 0.621371192237334
                End If

                lblDnSpd.Text = Format(topSpeedDown * multv, "#,##0.0")
                If downTime.TotalHours > 0.0 Then
                    ' Average speed is scaled distance over hours. Example: 10 units of distance
                    ' in 0.5 h gives 10*1.852/0.5 = 37.04 km/h, shown "37.0". A zero time shows
                    ' "0.0" instead of dividing by zero.
                    lblDnSpdAv.Text = Format(downDistance * multd / downTime.TotalHours, "#,##0.0")
                Else
                    lblDnSpdAv.Text = "0.0"
                End If
                lblUpSpd.Text = Format(topSpeedUp * multv, "#,##0.0")
                If upTime.TotalHours > 0.0 Then
                    lblUpSpdAv.Text = Format(upDistance * multd / upTime.TotalHours, "#,##0.0")
                Else
                    lblUpSpdAv.Text = "0.0"
                End If
                lblFlatSpd.Text = Format(topSpeedFlat * multv, "#,##0.0")
                If flatTime.TotalHours > 0.0 Then
                    lblFlatSpdAv.Text = Format(flatDistance * multd / flatTime.TotalHours, "#,##0.0")
                Else
                    lblFlatSpdAv.Text = "0.0"
                End If
                If duration.TotalHours > 0.0 Then
                    lblTotalSpdAv.Text = Format(wholeDistance * multd / duration.TotalHours, "#,##0.0")
                Else
                    lblTotalSpdAv.Text = "0.0"
                End If

                ' For ski the down distance label shows skiedDistance. Every other program shows
                ' downDistance.
                Select Case sf.program
                    Case publics.programType.ski
                        lblDnDist.Text = Format(skiedDistance * multd, "##,##0.0#")
                    Case publics.programType.bike, publics.programType.track
                        lblDnDist.Text = Format(downDistance * multd, "##,##0.0#")
                    Case Else
                        lblDnDist.Text = Format(downDistance * multd, "##,##0.0#")
                End Select
                lblUpDist.Text = Format(upDistance * multd, "##,##0.0#")
                lblFlatDist.Text = Format(flatDistance * multd, "##,##0.0#")
                lblDistance.Text = Format(wholeDistance * multd, "##,##0.0#") & If(mnuViewKm.Checked, " km", " mi")
                lblDnVert.Text = Format(vDecending * multa, "##,##0.0")
                lblLifts.Text = laps.ToString
                lblUpVert.Text = Format(vAscending * multa, "##,##0.0")
                lblDnSlope.Text = Format(downSlope, "#0%")
                lblUpSlope.Text = Format(upSlope, "#0%")

                Dim s As String
                ' Accumulative mode sums only down, up and flat time, so pauses are excluded.
                ' Otherwise the whole duration is shown.
                If mnuViewDurationToAccumulativeTime.Checked Then
                    Dim ts As TimeSpan = downTime + upTime + flatTime 'time in motion
                    ' Days*24+Hours gives total hours, and TotalSeconds Mod 60 keeps tenths of a
                    ' second. Example: 1 day 2 h 5 m 7.25 s gives hours 26.
                    s = String.Format("{0,2: 0}:{1,2:00}:{2,2:00.0}", ts.Days * 24 + ts.Hours, ts.Minutes, ts.TotalSeconds Mod 60)
                Else
                    s = String.Format("{0,2: 0}:{1,2:00}:{2,2:00.0}", duration.Days * 24 + duration.Hours, duration.Minutes, duration.TotalSeconds Mod 60)
                End If
                ' Tested against the whole duration even in accumulative mode.
                If duration.TotalHours >= 1000 Then s = "> 1000 hours"

                lblDuration.Text = s
                ' Rounded to whole minutes before splitting. Example: 125.6 minutes becomes 126,
                ' shown as 2 and 06.
                lblDurationDown.Text = String.Format("{0,2: 0}:{1,2:00}", CInt(downTime.TotalMinutes) \ 60, CInt(downTime.TotalMinutes) Mod 60)
                lblDurationUp.Text = String.Format("{0,2: 0}:{1,2:00}", CInt(upTime.TotalMinutes) \ 60, CInt(upTime.TotalMinutes) Mod 60)
                lblDurationFlat.Text = String.Format("{0,2: 0}:{1,2:00}", CInt(flatTime.TotalMinutes) \ 60, CInt(flatTime.TotalMinutes) Mod 60)
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' MAP STUFF ''' MAP STUFF ''' MAP STUFF ''' MAP STUFF ''' MAP STUFF ''' MAP STUFF ''' MAP STUFF ''' MAP STUFF ''' MAP STUFF 

    Private Sub scTop_Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles scTop.Resize
        ' The flag is cleared before invalidating, so the paint that follows sees it false.
        useOldRoutePicMap = False
        picMap.Invalidate()
    End Sub
    ''' <summary>
    ''' scBottom.Resize is handled twice, once for the speed picture and once for the altitude
    ''' picture.
    ''' </summary>
    Private Sub scBottom_Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles scBottom.Resize
        useOldSpeedPicMap = False
        picSpeed.Invalidate()
    End Sub
    Private Sub scBottom_Panel2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles scBottom.Resize
        useOldAltPicMap = False
        picAlt.Invalidate()
    End Sub
    ''' <summary>
    ''' Shows the bars when zoomed in and hides them at zoom 1 or less. Returns True only if a bar's
    ''' visibility changed. When shown, maxW and maxH shrink by the bar sizes so the caller draws
    ''' inside them. hsb is required and vsb may be Nothing. Exceptions are reported and give False.
    ''' </summary>
    Friend Function showScrollBars(ByRef vsb As VScrollBar, ByRef hsb As HScrollBar, ByRef maxW As Integer, ByRef maxH As Integer) As Boolean
        ' shows/hides scroll bars on the Speed/Alt/RouteMap TabPages
        showScrollBars = False

        Try
            If zoom <= 1.0 Then ' hide scroll bar if any
                If vsb IsNot Nothing Then
                    If vsb.Visible Then showScrollBars = True
                    vsb.Visible = False : vsb.Refresh()
                End If
                If hsb.Visible Then showScrollBars = True
                hsb.Visible = False : hsb.Refresh()
            Else
                If vsb IsNot Nothing Then
                    If vsb.Visible = False Then showScrollBars = True
                    vsb.Visible = True
                    maxW = maxW - vsb.Width
                End If
                If hsb.Visible = False Then showScrollBars = True
                hsb.Visible = True
                maxH = maxH - hsb.Height
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Sets each bar's visible span to Maximum/z. When zoomed, it shifts Value by half the span
    ''' change to keep the view centred. Example: Maximum 1000, z from 1.5 to 2.25 changes
    ''' LargeChange 667 to 444, so Value grows by 111. At z equal to 1 or below 1 the span covers
    ''' everything and Value resets to 0.
    ''' </summary>
    Private Sub adjustScrollBars(ByVal z As Single, ByRef vsb As VScrollBar, ByRef hsb As HScrollBar)
        If z >= 1.0 Then
            Dim x As Integer
            If vsb IsNot Nothing Then
                With vsb
                    x = .LargeChange
                    .LargeChange = .Maximum / z
                    If z > 1.0 Then
                        .Value = Math.Max(.Value + (x - .LargeChange) \ 2, 0)
                    Else
                        .Value = 0
                    End If
                End With
            End If
            If hsb IsNot Nothing Then
                With hsb
                    x = .LargeChange
                    .LargeChange = .Maximum / z
                    If z > 1.0 Then
                        .Value = Math.Max(.Value + (x - .LargeChange) \ 2, 0)
                    Else
                        .Value = 0
                    End If
                End With
            End If
        Else ' scrollbars are disabled - put them to max
            If vsb IsNot Nothing Then vsb.LargeChange = vsb.Maximum : vsb.Value = 0
            If hsb IsNot Nothing Then hsb.LargeChange = hsb.Maximum : hsb.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' The static flag stops re-entry while a zoom is being applied, and Finally clears it even on
    ''' the early Exit Sub.
    ''' </summary>
    Private Sub zoomOut()
        Static doingOUT As Boolean = False

        Try
            If Not doingOUT Then
                doingOUT = True
                If mnuViewZoomOut.Enabled Then
                    ' From 1 the steps are 0.667 then 0.444. The next call fails the test,
                    ' disables the menu item and leaves zoom unchanged.
                    If zoom > 0.5 Then
                        zoom = zoom / 1.5
                    Else
                        mnuViewZoomOut.Enabled = False
                        Exit Sub
                    End If
                    mnuViewZoomIn.Enabled = True
                    ' Snaps to exactly 1 so repeated multiply and divide by 1.5 cannot leave a
                    ' value like 0.9999. That keeps the zoom equal to 1 branches working.
                    If zoom > 0.9 And zoom < 1.1 Then zoom = 1
                    ' Every map, altitude and speed scroll bar is rescaled before repainting, so
                    ' all pictures share one zoom.
                    adjustScrollBars(zoom, vsbPicMap, hsbPicMap)
                    adjustScrollBars(zoom, vsbPicMap2, hsbPicMap2)
                    adjustScrollBars(zoom, Nothing, hsbPicAlt)
                    adjustScrollBars(zoom, Nothing, hsbPicAlt2)
                    adjustScrollBars(zoom, Nothing, hsbPicSpeed)
                    adjustScrollBars(zoom, Nothing, hsbPicSpeed2)
                    invalidateAllMap(True)
                    If animate IsNot Nothing Then animate.UpdateZoom(zoom)
                End If
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        Finally
            doingOUT = False
        End Try

    End Sub
    Private Sub zoomIn()
        Static doingIN As Boolean = False

        Try
            If Not doingIN Then
                doingIN = True
                If mnuViewZoomIn.Enabled Then
                    ' From 1 the twelfth step gives about 129.7. That is at least 100, so the menu
                    ' item is disabled after it is applied.
                    zoom = zoom * 1.5
                    If zoom >= 100 Then mnuViewZoomIn.Enabled = False
                    mnuViewZoomOut.Enabled = True
                    If zoom > 0.9 And zoom < 1.1 Then zoom = 1
                    adjustScrollBars(zoom, vsbPicMap, hsbPicMap)
                    adjustScrollBars(zoom, vsbPicMap2, hsbPicMap2)
                    adjustScrollBars(zoom, Nothing, hsbPicAlt)
                    adjustScrollBars(zoom, Nothing, hsbPicAlt2)
                    adjustScrollBars(zoom, Nothing, hsbPicSpeed)
                    adjustScrollBars(zoom, Nothing, hsbPicSpeed2)
                    invalidateAllMap(True)
                    If animate IsNot Nothing Then animate.UpdateZoom(zoom)
                End If
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        Finally
            doingIN = False
        End Try

    End Sub
    ''' <summary>
    ''' Panning starts only when zoomed in with the left button. It records the press point and
    ''' resets pan and panShift. MouseUp moves the sliders only if pan is True by then.
    ''' </summary>
    Friend Sub picMap_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMap.MouseDown, picMap2.MouseDown
        Try
            If zoom > 1 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                mDownPic = True
                loc.X = e.X : loc.Y = e.Y
                sender.Cursor = Cursors.NoMove2D
                pan = False
                panShift.X = 0 : panShift.Y = 0
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Converts the drag into slider moves, using the same clamping as the altitude pan. On the
    ''' first route picture the moves are scaled by 1.1 horizontally and 1.03 vertically. The second
    ''' picture is not scaled.
    ''' </summary>
    Friend Sub picMap_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMap.MouseUp, picMap2.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then mDownPic = False
        sender.Cursor = Cursors.Default
        If pan Then
            Dim dX As Integer = e.X - loc.X
            Dim dY As Integer = e.Y - loc.Y

            ' update slider controls
            hsbPicMap.Value = Math.Min(Math.Max(hsbPicMap.Value - (hsbPicMap.LargeChange * 1.1 * (dX / sender.width)), 0), hsbPicMap.Maximum - hsbPicMap.LargeChange + 5)

            hsbPicMap2.Value = Math.Min(Math.Max(hsbPicMap2.Value - (hsbPicMap2.LargeChange * (dX / sender.width)), 0), hsbPicMap2.Maximum - hsbPicMap2.LargeChange + 5)

            vsbPicMap.Value = Math.Min(Math.Max(vsbPicMap.Value - (vsbPicMap.LargeChange * 1.03 * (dY / sender.height)), 0), vsbPicMap.Maximum - vsbPicMap.LargeChange + 5)

            vsbPicMap2.Value = Math.Min(Math.Max(vsbPicMap2.Value - (vsbPicMap2.LargeChange * (dY / sender.height)), 0), vsbPicMap2.Maximum - vsbPicMap2.LargeChange + 5)

            ' Only the route maps are repainted here, not the altitude or speed pictures.
            invalidatePicMap(True)
            pan = False
        End If
    End Sub

End Class

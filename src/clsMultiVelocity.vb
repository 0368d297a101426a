''' <summary>
''' The trip analyser's speed graph: the speed of every displayed route (filtered when Filtered Data
''' is checked) against time, distance or record (see clsMultiGraph), in the route's up/down/flat
''' colours, in km/h or mph. On the track edition's speed tab the G-force boxes add the lateral and
''' longitudinal G on a scale of their own (shown at the right), and the speed line follows Show
''' Speed. While the inactive-data dialog is open its threshold is drawn as a red line.
''' </summary>
Friend Class clsMultiVelocity
    Inherits clsMultiGraph

    Friend Sub New(ByVal owner As frmAnalyse, ByVal routes As Collection, ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer, ByVal p As frmAnalyse.printerType, ByVal tlhc As Point)
        MyBase.New(owner, routes, g, w, h, p, tlhc)
    End Sub

    Friend Sub Velocity()
        Dim sb As HScrollBar = owner.hsbPicSpeed
        Try
            If owner.tbAnalyse.SelectedIndex = 2 Then sb = owner.hsbPicSpeed2
            If owner.mnuViewKm.Checked Then
                draw(owner.picSpeedBitMap, owner.useOldSpeedPicMap, owner.picSpeedImageValid, sb, owner.speedLeftMargin, 1, "Speed (km/h)")
            Else
                draw(owner.picSpeedBitMap, owner.useOldSpeedPicMap, owner.picSpeedImageValid, sb, owner.speedLeftMargin, 1 / 1.609344, "Speed (mph)")
            End If
        Catch ex As Exception
            HandleException("clsMultiVelocity", ex)
        End Try
    End Sub

    Protected Overrides Function yValue(ByVal f As frmAnalyse, ByVal i As Integer) As Double
        Return getSpeed(owner.mnuViewFilter.Checked, f, i)
    End Function

    Protected Overrides Sub setYRange()
        yMin = 0
        yMax = Math.Max(yMax, owner.inactivity) * 1.05
    End Sub

    Protected Overrides Sub drawData(ByVal gr As Graphics)
        Dim f As frmAnalyse
        Dim i As Integer
        Dim showSpeed As Boolean = Not owner.chkSpeed.Visible OrElse owner.chkSpeed.Checked
        Dim showLat As Boolean = owner.chkLatG.Visible AndAlso owner.chkLatG.Checked
        Dim showLon As Boolean = owner.chkLonG.Visible AndAlso owner.chkLonG.Checked
        Dim gMax As Double = 0.5

        If showLat OrElse showLon Then
            For Each f In routes
                If f.displayed Then
                    For i = 0 To f.localRecords - 1
                        gMax = Math.Max(gMax, Math.Max(Math.Abs(f.localBinData(i).latGforce), Math.Abs(f.localBinData(i).lonGforce)))
                    Next
                End If
            Next
            Dim y0 As Single = yPix(0, -gMax, gMax)
            gr.DrawLine(Pens.Gray, leftMargin, y0, workingWidth, y0)
            gr.DrawString(Format(gMax, "+0.0 G"), New Font("Arial", 8), Brushes.Black, workingWidth - 40, topMargin)
            gr.DrawString(Format(-gMax, "0.0 G"), New Font("Arial", 8), Brushes.Black, workingWidth - 40, topMargin + workingHeight - 14)
        End If

        For Each f In routes
            If f.displayed AndAlso f.localRecords > 1 Then
                Dim yv(f.localRecords - 1) As Double
                If showSpeed Then
                    For i = 0 To f.localRecords - 1
                        yv(i) = getSpeed(owner.mnuViewFilter.Checked, f, i)
                    Next
                    drawRuns(gr, owner, f, plotPoints(f, yv, yMin, yMax), Nothing, 1)
                End If
                If showLat Then
                    For i = 0 To f.localRecords - 1
                        yv(i) = f.localBinData(i).latGforce
                    Next
                    drawRuns(gr, owner, f, plotPoints(f, yv, -gMax, gMax), Pens.DarkOrange, 1)
                End If
                If showLon Then
                    For i = 0 To f.localRecords - 1
                        yv(i) = f.localBinData(i).lonGforce
                    Next
                    drawRuns(gr, owner, f, plotPoints(f, yv, -gMax, gMax), Pens.DarkViolet, 1)
                End If
            End If
        Next

        If owner.inactivity > 0 Then
            Dim y As Single = yPix(owner.inactivity, yMin, yMax)
            gr.DrawLine(Pens.Red, leftMargin, y, workingWidth, y)
        End If
    End Sub
End Class

''' <summary>
''' The trip analyser's altitude graph: the altitude of every displayed route against time,
''' distance or record (see clsMultiGraph), in the route's up/down/flat colours, in metres or feet,
''' between the fixed limits of frmSetupYaxis when they are enabled.
''' </summary>
Friend Class clsMultiVertical
    Inherits clsMultiGraph

    Friend Sub New(ByVal owner As frmAnalyse, ByVal routes As Collection, ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer, ByVal p As frmAnalyse.printerType, ByVal tlhc As Point)
        MyBase.New(owner, routes, g, w, h, p, tlhc)
    End Sub

    Friend Sub Vertical()
        Dim sb As HScrollBar = owner.hsbPicAlt
        Try
            If owner.tbAnalyse.SelectedIndex = 3 Then sb = owner.hsbPicAlt2
            If owner.mnuViewKm.Checked Then
                draw(owner.picAltBitMap, owner.useOldAltPicMap, owner.picAltImageValid, sb, owner.altLeftMargin, 1, "Altitude (m)")
            Else
                draw(owner.picAltBitMap, owner.useOldAltPicMap, owner.picAltImageValid, sb, owner.altLeftMargin, 3.280839895013123, "Altitude (ft)")
            End If
        Catch ex As Exception
            HandleException("clsMultiVertical", ex)
        End Try
    End Sub

    Protected Overrides Function yValue(ByVal f As frmAnalyse, ByVal i As Integer) As Double
        Return f.localBinData(i).altitude
    End Function

    Protected Overrides Sub setYRange()
        If owner.YaxisEnable AndAlso owner.YaxisTop > owner.yAxisBottom Then
            yMin = owner.yAxisBottom
            yMax = owner.YaxisTop
        Else
            Dim pad As Double = (yMax - yMin) * 0.05 + 1
            yMin -= pad
            yMax += pad
        End If
    End Sub

    Protected Overrides Sub drawData(ByVal gr As Graphics)
        Dim f As frmAnalyse
        For Each f In routes
            If f.displayed AndAlso f.localRecords > 1 Then
                Dim yv(f.localRecords - 1) As Double
                For i As Integer = 0 To f.localRecords - 1
                    yv(i) = f.localBinData(i).altitude
                Next
                drawRuns(gr, owner, f, plotPoints(f, yv, yMin, yMax), Nothing, 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' With the X axis by distance, the slope found under the mouse (getInclinationFromCloc) is
    ''' drawn on the default trace as a red line over the records it was fitted to.
    ''' </summary>
    Protected Overrides Sub drawOverlay(ByVal gr As Graphics)
        If owner.xAxis = frmAnalyse.xAxisType.xAxisByDistance AndAlso slope.n > 1 Then
            Dim f As frmAnalyse = CType(routes(CInt(owner.defaultTrace)), frmAnalyse)
            If slope.startidx >= 0 AndAlso slope.endIdx < f.localRecords AndAlso slope.startidx < slope.endIdx Then
                Dim d0 As Double = f.localBinData(slope.startidx).distanceSoFar
                Dim d1 As Double = f.localBinData(slope.endIdx).distanceSoFar
                Dim a0 As Double = f.localBinData(slope.startidx).altitude
                Dim a1 As Double = a0 + slope.a * (d1 - d0) * 1853.18
                gr.DrawLine(New Pen(Color.Red, 2), xPix(d0), yPix(a0, yMin, yMax), xPix(d1), yPix(a1, yMin, yMax))
            End If
        End If
    End Sub
End Class

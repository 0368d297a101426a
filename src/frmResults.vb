''' <summary>
''' The Profile view: the altitude (shaded) and speed (red line) of the default trace against the
''' distance covered, in the analyser's units.
''' </summary>
Public Class frmResults
    ''' <summary>
    ''' Each paint reads the analyser's default trace and its km menu item afresh, so changes to
    ''' them show at the next repaint.
    ''' </summary>
    Private analyse As frmAnalyse

    Public Sub New(ByRef an As frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        analyse = an
        Me.Text = "Profile - " & an.getFileName()
    End Sub

    Private Sub pbProfile_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbProfile.Paint
        Const leftM As Integer = 55, rightM As Integer = 55, topM As Integer = 20, bottomM As Integer = 30
        Dim g As Graphics = e.Graphics
        Dim route As frmAnalyse
        Dim i, n As Integer
        Dim x, maxX As Double
        ' maxS starts at 1, so the speed scale always divides by at least 1 even when no record is
        ' faster.
        Dim minA As Single = Single.MaxValue, maxA As Single = Single.MinValue, maxS As Single = 1

        Try
            g.Clear(Color.White)
            route = CType(analyse.routeCollection(CInt(analyse.defaultTrace)), frmAnalyse)
            n = route.localRecords
            Dim w As Integer = pbProfile.ClientSize.Width - leftM - rightM
            Dim h As Integer = pbProfile.ClientSize.Height - topM - bottomM
            ' Fewer than two records cannot make a line, and a plot under 10 pixels has no room.
            ' In either case the picture is left plain white.
            If n < 2 Or w < 10 Or h < 10 Then Exit Sub

            Dim km As Boolean = analyse.mnuViewKm.Checked
            ' These factors change only the labels, not the drawn shapes. distanceSoFar is in
            ' minutes of arc, so 10 becomes 18.52 km or about 11.51 miles.
            Dim distF As Double = If(km, 1.852, 1.150779448023543)
            Dim altF As Double = If(km, 1, 3.280839895013123)
            Dim spdF As Double = If(km, 1, 1 / 1.609344)

            ' distanceSoFar is not advanced across gaps, so the running maximum is the distance.
            Dim dist(n - 1) As Double
            For i = 0 To n - 1
                With route.localBinData(i)
                    ' The running maximum also stops X from moving backwards. For example, values
                    ' 3.0 then 2.9 plot as 3.0 and 3.0.
                    x = Math.Max(x, .distanceSoFar)
                    dist(i) = x
                    minA = Math.Min(minA, .altitude)
                    maxA = Math.Max(maxA, .altitude)
                    maxS = Math.Max(maxS, .velocity)
                End With
            Next
            maxX = dist(n - 1)
            Dim byDistance As Boolean = maxX > 0
            ' With no distance covered, records are spread evenly by index. For n = 5, maxX = 4
            ' and X runs 0 to 4.
            If Not byDistance Then maxX = n - 1
            ' A range under 1 m is widened to 1 so the altitude scaling never divides by zero.
            If maxA - minA < 1 Then maxA = minA + 1

            ' alt has two points more than line: the bottom-right and bottom-left corners, which
            ' close the shaded area along the baseline.
            Dim alt(n + 1) As PointF, line(n - 1) As PointF, spd(n - 1) As PointF
            For i = 0 To n - 1
                x = If(byDistance, dist(i), i)
                ' With w = 400, maxX = 8 and x = 2, X is 55 + 100 = 155. minA maps to the bottom
                ' (topM + h) and maxA to topM.
                line(i) = New PointF(leftM + CSng(x / maxX * w), topM + h - CSng((route.localBinData(i).altitude - minA) / (maxA - minA) * h))
                alt(i) = line(i)
                ' Speed uses the same X as the altitude point. 0 sits on the baseline and maxS at
                ' the top.
                spd(i) = New PointF(line(i).X, topM + h - CSng(route.localBinData(i).velocity / maxS * h))
            Next
            alt(n) = New PointF(line(n - 1).X, topM + h)
            alt(n + 1) = New PointF(leftM, topM + h)
            g.FillPolygon(Brushes.LightSteelBlue, alt)
            g.DrawLines(Pens.SteelBlue, line)
            ' As in the speed graph, what falls outside the plot (a speed of -1 where none was
            ' logged) is cut off at its frame.
            g.SetClip(New Rectangle(leftM, topM, w, h + 1))
            g.DrawLines(Pens.Red, spd)
            g.ResetClip()
            ' The frame is drawn after the fills, so it stays on top of them.
            g.DrawRectangle(Pens.Black, leftM, topM, w, h)

            Dim f As New Font("Tahoma", 8)
            Dim farRight As New StringFormat
            farRight.Alignment = StringAlignment.Far
            g.DrawString("Altitude", f, Brushes.SteelBlue, leftM, 3)
            g.DrawString("Speed", f, Brushes.Red, leftM + w, 3, farRight)
            g.DrawString(Format(maxA * altF, "0") & If(km, " m", " ft"), f, Brushes.Black, leftM - 2, topM, farRight)
            g.DrawString(Format(minA * altF, "0") & If(km, " m", " ft"), f, Brushes.Black, leftM - 2, topM + h - 12, farRight)
            g.DrawString(Format(maxS * spdF, "0") & If(km, " km/h", " mph"), f, Brushes.Black, leftM + w + 2, topM)
            g.DrawString("0", f, Brushes.Black, leftM + w + 2, topM + h - 12)
            g.DrawString("0", f, Brushes.Black, leftM, topM + h + 2)
            ' With no distance covered, the X label counts records instead of distance.
            If byDistance Then
                g.DrawString(Format(maxX * distF, "0.0#") & If(km, " km", " miles"), f, Brushes.Black, leftM + w, topM + h + 2, farRight)
            Else
                g.DrawString(CStr(n - 1) & " records", f, Brushes.Black, leftM + w, topM + h + 2, farRight)
            End If
            f.Dispose()
            farRight.Dispose()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub pbProfile_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProfile.Resize
        ' The scale depends on ClientSize, so the whole plot is redrawn at the new size.
        pbProfile.Invalidate()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class

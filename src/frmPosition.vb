''' <summary>
''' Shows a GPS receiver's position data on screen. NMEA sentences are passed in, possibly from
''' another thread, and are marshalled onto the UI thread, split into comma fields and written to
''' labels and to the shared posnUI record. GSV sentences fill the sats table, which is indexed by
''' satellite number and holds each satellite's latest elevation, azimuth and SNR plus a ring of
''' past positions. When a GSV group is complete, pbGlobe is invalidated; its Paint handler draws
''' the sky plot from that table and rebuilds the signal-bar image in pc3Dview. Closing only hides
''' the form, so the table and trails persist between showings.
''' </summary>
Public Class frmPosition
    ''' <summary>
    ''' Elevation and azimuth in degrees as read from GSV; an elevation of -1 marks a satellite that
    ''' is not shown.
    ''' </summary>
    Private Structure aleAzi
        Dim elevation As Short
        Dim azimuth As Short
    End Structure
    Private Structure satsStruct
        ''' <summary>
        ''' Set to 2 each time the satellite appears in GSV and counted down at the start of each
        ''' new group. After two whole groups without it, the start of the third sets elevation to
        ''' -1.
        ''' </summary>
        Dim loopCount As Short
        Dim loc As aleAzi
        ''' <summary>
        ''' Allocated with 513 entries on first sighting. Only indices 0 to 511 are written, because
        ''' trailIdx wraps with And 511.
        ''' </summary>
        Dim trail As aleAzi()
        ''' <summary>
        ''' Index of the newest trail entry. It starts at 511 so that the first stored point lands
        ''' at index 0.
        ''' </summary>
        Dim trailIdx As Short
        Dim snr As Short
    End Structure
    ''' <summary>
    ''' 129 entries indexed directly by the satellite ID field of GSV. An ID above 128 raises an
    ''' exception, which GPGSV's Catch handles.
    ''' </summary>
    Dim sats(128) As satsStruct
    Private Sub frmPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Help file is looked up beside the executable; cmdHelp_Click reads this namespace.
        hpPosition.HelpNamespace = Application.StartupPath & "\valrera.chm"

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Hidden, not disposed, so the satellite table and trails survive.
        Me.Hide()
    End Sub

    Private Sub frmPosition_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Cancelling the close keeps this instance alive; it is hidden through position
            ' instead.
            e.Cancel = True
            position.Visible = False

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Friend Sub GPRMC(ByVal x As Integer, ByRef info As String)   '120 
        Dim sendData() As String
        Dim sendDatarmc() As String
        Try
            ' When called off the UI thread, the method re-enters itself through Invoke with the
            ' same arguments, so labels are only touched on the UI thread.
            If Me.InvokeRequired Then
                Dim d As New GPRMCCallBack(AddressOf GPRMC)
                Me.Invoke(d, New Object() {x, info})
            Else
                ' Drops the checksum after '*', then splits the fields; field 0 is the sentence
                ' ID. Any bad field throws into the empty Catch, and the later labels keep their
                ' old text.
                sendData = info.Split("*")
                sendDatarmc = sendData(0).Split(",")
                ' Field 7 is speed in knots; one knot is 1.852 km/h, so "10.0" shows as "18.5
                ' km/h".
                If sendDatarmc(7) <> "" Then
                    posnUI.speed = sendDatarmc(7)
                    lblSpeed.Text = Format(CDbl(posnUI.speed) * 1.852, "##0.0 km/h")
                End If
                posnUI.course = sendDatarmc(8)
                lblCourse.Text = posnUI.course
                ' Field 1 is hhmmss.sss. For "123519.000", the insert at 4 gives "1235:19.000" and
                ' the insert at 2 gives "12:35:19.000". Removing four characters from the '.' then
                ' leaves "12:35:19". Inserting at 4 first keeps position 2 unchanged.
                posnUI.UTCtime = sendDatarmc(1)
                posnUI.UTCtime = posnUI.UTCtime.Insert(4, ":")
                posnUI.UTCtime = posnUI.UTCtime.Insert(2, ":")
                posnUI.UTCtime = posnUI.UTCtime.Remove(posnUI.UTCtime.IndexOf("."), 4)
                lblTime.Text = posnUI.UTCtime
                ' Field 9 is ddmmyy, so "230394" becomes "23/03/94".
                posnUI.UTCdate = sendDatarmc(9)
                posnUI.UTCdate = posnUI.UTCdate.Insert(4, "/")
                posnUI.UTCdate = posnUI.UTCdate.Insert(2, "/")
                lblDate.Text = posnUI.UTCdate
                If sendDatarmc(3) <> "" Then
                    posnUI.latitude = sendDatarmc(3)
                    ' Puts '^' two characters before the '.', which separates degrees from
                    ' minutes: "4807.038" becomes "48^07.038". Leading zeros are then trimmed; if
                    ' the degrees were all zeros, "0" is put back before the '^'. Fields 3 and 4
                    ' hold the value and the hemisphere letter.
                    posnUI.latitude = posnUI.latitude.Insert(posnUI.latitude.IndexOf(".") - 2, "^")
                    posnUI.latitude = posnUI.latitude.TrimStart("0"c)
                    If posnUI.latitude.Chars(0) = "^" Then
                        posnUI.latitude = "0" & posnUI.latitude
                    End If
                    posnUI.latitude = posnUI.latitude & "' " & sendDatarmc(4)
                    lblLatitude.Text = posnUI.latitude
                End If
                If sendDatarmc(5) <> "" Then
                    posnUI.longditude = sendDatarmc(5)
                    ' Same formatting as latitude, so "01131.000" becomes "011^31.000", then
                    ' "11^31.000". Fields 5 and 6 hold the value and the hemisphere letter.
                    posnUI.longditude = posnUI.longditude.Insert(posnUI.longditude.IndexOf(".") - 2, "^")
                    posnUI.longditude = posnUI.longditude.TrimStart("0"c)
                    If posnUI.longditude.Chars(0) = "^" Then
                        posnUI.longditude = "0" & posnUI.longditude
                    End If
                    posnUI.longditude = posnUI.longditude & "' " & sendDatarmc(6)
                    lblLongditude.Text = posnUI.longditude
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Friend Sub GPGGA(ByVal x As Integer, ByRef info As String)    '121
        Dim sendData() As String
        Dim sendDatagga() As String
        Try
            If Me.InvokeRequired Then
                Dim d As New GPGGACallBack(AddressOf GPGGA)
                Me.Invoke(d, New Object() {x, info})
            Else
                sendData = info.Split("*")
                ' Field 9 is the altitude above mean sea level, field 10 its unit and field 11 the
                ' geoid separation.
                sendDatagga = sendData(0).Split(",")
                If sendDatagga.Length > 10 Then
                    If sendDatagga(9) <> "" And sendDatagga(11) <> "" And sendDatagga(10) <> "" Then
                        If cbMSL.Checked Then
                            posnUI.altitude = CStr(CSng(sendDatagga(9))) & sendDatagga(10)
                        Else
                            ' Adding the geoid separation gives height above the WGS84 ellipsoid:
                            ' 545.4 plus 46.9 shows as "592.3M".
                            posnUI.altitude = CStr(CSng(sendDatagga(9)) + CSng(sendDatagga(11))) & sendDatagga(10)
                        End If
                    End If
                End If
                ' Runs even when the fields were empty, so the label shows the last stored
                ' altitude.
                lblAltitude.Text = posnUI.altitude
            End If
        Catch ex As Exception
            ' A parse failure clears the stored altitude; the label takes it on the next sentence
            ' that reaches the assignment.
            posnUI.altitude = ""
        End Try
    End Sub
    Friend Sub GPVTG(ByVal x As Integer, ByRef info As String)   '122
        Dim sendData() As String
        Dim sendDatavtg() As String
        Try
            ' Same thread marshalling as GPRMC.
            If Me.InvokeRequired Then
                Dim d As New GPVTGCallBack(AddressOf GPVTG)
                Me.Invoke(d, New Object() {x, info})
            Else
                sendData = info.Split("*")
                sendDatavtg = sendData(0).Split(",")
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Friend Sub GPGSA(ByVal x As Integer, ByRef info As String)  '123
        Dim sendData() As String
        Dim sendDatagsa() As String
        ' Field 2 is the fix mode, from 1 to 3. Indices 0 and 1 both read "No Fix", so mode 1 maps
        ' to "No Fix", 2 to "2D fix" and 3 to "3D fix". Any other value throws into the empty
        ' Catch.
        Dim fix1() As String = {"No Fix", "No Fix", "2D fix", "3D fix"}
        Try
            If Me.InvokeRequired Then
                Dim d As New GPGSACallBack(AddressOf GPGSA)
                Me.Invoke(d, New Object() {x, info})
            Else
                sendData = info.Split("*")
                sendDatagsa = sendData(0).Split(",")
                posnUI.fix = fix1(CInt(sendDatagsa(2)))
                lblFix.Text = posnUI.fix
                ' Fields 15 to 17 follow the twelve satellite-ID slots.
                lblPDOP.Text = sendDatagsa(15)
                lblHDOP.Text = sendDatagsa(16)
                lblVDOP.Text = sendDatagsa(17)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Friend Sub GPGSV(ByVal x As Integer, ByRef info As String)  '125
        Dim sendData() As String
        Dim sendDatagsv() As String
        Dim i As Short
        Dim j As Short
        Try
            If Me.InvokeRequired Then
                Dim d As New GPGSVCallBack(AddressOf GPGSV)
                Me.Invoke(d, New Object() {x, info})
            Else
                sendData = info.Split("*")
                sendDatagsv = sendData(0).Split(",")
                ' Field 2 is the message number within the group (field 1 is the count). Message 1
                ' begins a new group, so every satellite is aged once per group here.
                If sendDatagsv(2) = 1 Then
                    For i = 0 To UBound(sats)
                        If sats(i).loopCount = 0 Then
                            sats(i).loc.elevation = -1
                        Else
                            sats(i).loopCount -= 1
                        End If
                    Next
                End If
                ' From field 4 on, each satellite takes four fields: ID, elevation, azimuth and
                ' SNR.
                For i = 4 To sendDatagsv.Length - 1 Step 4
                    j = CType(sendDatagsv(i), Short)
                    sats(j).loopCount = 2
                    If sats(j).trail Is Nothing Then    'need to init array for trail
                        ReDim sats(j).trail(512)
                        sats(j).trailIdx = 511
                    End If
                    ' Any non-numeric field, such as an empty SNR, hides the satellite from both
                    ' the plot and the bars by setting -1.
                    If IsNumeric(sendDatagsv(i + 1)) And IsNumeric(sendDatagsv(i + 2)) And IsNumeric(sendDatagsv(i + 3)) Then
                        sats(j).loc.elevation = sendDatagsv(i + 1)
                        sats(j).loc.azimuth = sendDatagsv(i + 2)
                        sats(j).snr = sendDatagsv(i + 3)
                        With sats(j)
                            ' A point is appended only when it differs from the newest trail
                            ' entry, so repeated reports do not fill the ring. The index wraps
                            ' from 511 to 0, since 512 And 511 = 0, which overwrites the oldest
                            ' point.
                            If CBool(.trail(.trailIdx).elevation <> sendDatagsv(i + 1)) Or CBool(.trail(.trailIdx).azimuth <> sendDatagsv(i + 2)) Then
                                .trailIdx = (.trailIdx + 1) And 511
                                .trail(.trailIdx).elevation = sendDatagsv(i + 1)
                                .trail(.trailIdx).azimuth = sendDatagsv(i + 2)
                            End If
                        End With
                    Else
                        sats(j).loc.elevation = -1
                        sats(j).loc.azimuth = -1
                        sats(j).snr = -1
                    End If
                Next
                ' The plot is repainted only on the last message of a group, so it always shows a
                ' complete set.
                If sendDatagsv(1) = sendDatagsv(2) Then
                    pbGlobe.Invalidate()
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub pbGlobe_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbGlobe.Paint

        ' 2π, used to turn degrees into radians.
        Const PI2 As Double = 6.28318530717958
        Dim w As Short = pbGlobe.Width - 4              'dist across globe
        Dim h As Short = pbGlobe.Height - 4             'dist down globe
        Dim gf As New Font("ariel", 12)                 'used in globe section
        Dim f As Short = w \ 2                          'centre of globe x axis
        Dim g As Short = h \ 2                          'centre of globe y axis
        Dim dataPen As New Pen(Color.Black, 2)          'used on sat trails
        ' Off-screen image for the signal-bar strip, handed to pc3Dview at the end.
        Dim bm As New Bitmap(pc3Dview.Width, pc3Dview.Height)
        Dim g2 As Graphics = Graphics.FromImage(bm)
        Dim centrex, centrey As Short
        Dim elevation, i, az, cnt, loopTo As Short
        Dim theta As Double
        Dim pt1, pt2 As Point
        Dim bsh As Brush
        Dim lbl As String

        Try
            e.Graphics.Clear(Color.White)
            If cbShowGlobe.Checked Then
                e.Graphics.DrawImage(My.Resources.World, -20, -20, w + 40, h + 40)
            End If
            e.Graphics.DrawLine(Pens.Black, 10, g, w - 10, g)                        'dark horiz line
            e.Graphics.DrawLine(Pens.Black, f, 5, f, h - 5)
            ' Rings of radius h/4 and h/2.5 around the centre.
            e.Graphics.DrawEllipse(Pens.Black, CSng(f - h / 4), CSng(g - h / 4), CSng(2 * h / 4), CSng(2 * h / 4))
            e.Graphics.DrawEllipse(Pens.Black, CSng(f - h / 2.5), CSng(g - h / 2.5), CSng(2 * h / 2.5), CSng(2 * h / 2.5))
            e.Graphics.DrawString("N", gf, Brushes.Black, f, 2)
            e.Graphics.DrawString("S", gf, Brushes.Black, f, h - 20)
            e.Graphics.DrawString("W", gf, Brushes.Black, 2, g)
            e.Graphics.DrawString("E", gf, Brushes.Black, w - 20, g)
            
            gf.Dispose()
            gf = New Font("Ariel", 9)
            ' Static, so the outline is built from bm's size on the first paint only. It traces
            ' the floor and back wall of the strip, set back by (8, -6).
            Static ct() As Point = New Point() {New Point(1, bm.Height - 4), _
                                    New Point(1, 7), _
                                    New Point(9, 1), _
                                    New Point(9, bm.Height - 10), _
                                    New Point(1, bm.Height - 4), _
                                    New Point(bm.Width - 10, bm.Height - 4), _
                                    New Point(bm.Width - 2, bm.Height - 10), _
                                    New Point(9, bm.Height - 10)}
            g2.Clear(Color.White)
            ' A tension of 0 makes the curve run straight between points.
            g2.FillClosedCurve(Brushes.LightBlue, ct, Drawing2D.FillMode.Winding, 0)
            g2.DrawCurve(Pens.Black, ct, 0)
            
            'first satillite trails
            If cbShowTrails.Checked Then
                For i = 0 To UBound(sats)           'for each satillite
                    If sats(i).loc.elevation >= 0 AndAlso sats(i).trail IsNot Nothing Then      'if satillite being tracked
                        'draw each segment
                        theta = PI2 * sats(i).trail(0).azimuth / 360
                        ' Polar mapping: the radius is 90 − elevation pixels, and the angle is
                        ' azimuth clockwise from north. Azimuth 90 with elevation 30 gives radius
                        ' 60 at (f+60, g), so the zenith sits at the centre.
                        pt1.X = f + Math.Sin(theta) * (90 - sats(i).trail(0).elevation)
                        pt1.Y = g - Math.Cos(theta) * (90 - sats(i).trail(0).elevation)
                        ' The walk goes in array order from index 0 and stops at the first (0, 0)
                        ' entry, which is a slot never written.
                        For cnt = 1 To UBound(sats(i).trail)    'for each point on trail
                            loopTo = i : az = cnt
                            If CBool((sats(loopTo).trail(az).elevation = 0) And (sats(loopTo).trail(az).azimuth = 0)) Then
                                Exit For
                            End If
                            theta = PI2 * sats(loopTo).trail(az).azimuth / 360
                            pt2.X = f + Math.Sin(theta) * (90 - sats(loopTo).trail(az).elevation)
                            pt2.Y = g - Math.Cos(theta) * (90 - sats(loopTo).trail(az).elevation)

                            e.Graphics.DrawLine(dataPen, pt1, pt2)
                            pt1 = pt2
                        Next
                    End If
                Next
            End If
            'now draw dots for each satellite
            If cbShowSats.Checked Then
                For i = 0 To UBound(sats)           'for each satillite
                    If sats(i).loc.elevation >= 0 Then      'if satillite being tracked
                        theta = PI2 * sats(i).loc.azimuth / 360
                        ' Subtracting 10 centres the 20-pixel dot on the mapped point.
                        centrex = f + Math.Sin(theta) * (90 - sats(i).loc.elevation) - 10
                        centrey = g - Math.Cos(theta) * (90 - sats(i).loc.elevation) - 10
                        ' Blue when the satellite has a signal, grey when SNR is 0.
                        If sats(i).snr > 0 Then
                            bsh = Brushes.Blue
                        Else
                            bsh = Brushes.LightSlateGray
                        End If
                        e.Graphics.FillEllipse(bsh, centrex, centrey, 20, 20)
                        e.Graphics.DrawEllipse(dataPen, centrex, centrey, 20, 20)
                        lbl = CType(i, String)
                        e.Graphics.DrawString(lbl, gf, Brushes.White, centrex + 2, centrey + 2)
                    End If
                Next
            End If
            'next work out sats tracked
            cnt = 0
            For i = 0 To UBound(sats)           'for each satillite
                If sats(i).loc.elevation >= 0 Then      'if satillite being tracked
                    cnt += 1
                End If
            Next
            'now draw bars with signal strength
            Dim barWidth As Single = (bm.Width - 16) / cnt
            az = 0
            For i = 0 To UBound(sats)           'for each satillite
                If sats(i).loc.elevation >= 0 Then      'if satillite being tracked
                    ' SNR is treated as a percentage of the strip height. Each bar starts 6 pixels
                    ' in and is 10 pixels narrower than its slot, which leaves a gap.
                    drawcol(g2, sats(i).snr / 100 * (bm.Height - 6), az * barWidth + 6, barWidth - 10, bm.Height - 4, i)
                    az += 1
                End If
            Next
            ' The new image is installed before the old one is disposed, so the PictureBox never
            ' holds a disposed image.
            Dim oldImage As Image = pc3Dview.Image
            pc3Dview.Image = bm
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            gf.Dispose()
            dataPen.Dispose()
            g2.Dispose()
            ' bm is disposed only when it was not handed to pc3Dview.
            If pc3Dview.Image IsNot bm Then bm.Dispose()
        End Try
        
    End Sub

    ''' <summary>
    ''' Draws one signal bar in the 3-D strip: a blue box standing on the strip's floor at x, height
    ''' pixels tall and width wide, with its top and right faces set back by the same (8, -6) depth
    ''' as the floor drawn in pbGlobe_Paint, and the satellite number on it.
    ''' </summary>
    Private Sub drawcol(ByVal g As Graphics, ByVal height As Single, ByVal x As Single, ByVal width As Single, ByVal bottom As Single, ByVal sat As Short)
        Dim top As Single = bottom - height
        Dim f As New Font("Ariel", 7)
        Try
            ' An SNR of 0 or -1 draws nothing but still takes a slot.
            If height <= 0 Or width <= 0 Then Exit Sub
            ' Top face, lighter, then right face, darker, then the front; this order lets the
            ' front overlap the joins.
            g.FillPolygon(Brushes.SkyBlue, New PointF() {New PointF(x, top), New PointF(x + 8, top - 6), _
                                                       New PointF(x + width + 8, top - 6), New PointF(x + width, top)})
            g.FillPolygon(Brushes.DarkBlue, New PointF() {New PointF(x + width, top), New PointF(x + width + 8, top - 6), _
                                                        New PointF(x + width + 8, bottom - 6), New PointF(x + width, bottom)})
            g.FillRectangle(Brushes.Blue, x, top, width, height)
            g.DrawRectangle(Pens.Black, x, top, width, height)
            ' The number goes inside the bar when it fits, else just above it.
            If height >= 12 Then
                g.DrawString(CStr(sat), f, Brushes.White, x, bottom - 12)
            Else
                g.DrawString(CStr(sat), f, Brushes.Black, x, top - 18)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            f.Dispose()
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            ' Opens the position topic inside the help file set on load.
            System.Windows.Forms.Help.ShowHelp(Me, hpPosition.HelpNamespace, HelpNavigator.Topic, "valrera v5.0\position.htm")
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub cmdHot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHot.Click
        ' The two hex digits after '*' are the NMEA checksum of the text between '$' and '*'.
        ' Editing the command means recomputing them.
        wComms("$PMTK101*32")
    End Sub
    Private Sub cmdWarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWarm.Click
        wComms("$PMTK102*31")
    End Sub
    Private Sub CmdCold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCold.Click
        wComms("$PMTK103*30")
    End Sub
    Private Sub cbMSL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMSL.CheckedChanged
        ' Only the label changes here; the displayed altitude switches mode on the next GGA
        ' sentence.
        If cbMSL.Checked Then
            lblMSL.Text = "Altitude Mode = MSL"
        Else
            lblMSL.Text = "Altitude Mode = WGS84"
        End If
    End Sub
End Class

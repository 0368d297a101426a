''' <summary>
''' Renders animated instrument gauges as bitmaps: an altimeter, a speedometer, a compass rose and a
''' combined multi-function display, each built on a shared helper base class. Every gauge uses the
''' same two-step protocol. A draw method, or drawUpdate, which first jumps to a start value and
''' then targets a final one, stores a per-frame step and a frame count. Each call to the matching
''' update method then advances the value one step, redraws and returns an image. Digit readouts are
''' cut from a strip of numerals by calcRect, whose moveNextWheel flag lets a wheel roll only when
''' every lower wheel shows 9. Needles and dials are turned by DrawImageRotatedAroundCenter.
''' </summary>
Module modHedCam

    Friend Class miscFunctionsClass
        ''' <summary>
        ''' Carries state between calcRect calls: callers set it True before the lowest wheel, and
        ''' calcRect keeps it True only while each wheel drawn shows 9, so higher wheels roll only
        ''' when every lower wheel is about to carry.
        ''' </summary>
        Friend moveNextWheel As Boolean
        ''' <summary>
        ''' Returns the source rectangle in the numeral strip for one wheel: a band of height h
        ''' centered on numGap*(value+1.5), shifted by part of a digit when the wheel rolls. For
        ''' example numGap 59, value 3, h 150 and no roll gives y = 177 + 88.5 - 75 = 190.5, which
        ''' CInt rounds to 190. After a handled exception it returns an empty Rectangle.
        ''' </summary>
        Friend Function calcRect(ByVal numGap As Short, ByVal value As Short, ByVal units As Single, ByVal wid As Short, _
                          ByVal h As Short) As Rectangle

            Dim fraction As Single
            Dim new_value As Single
            Dim y As Integer
            new_value = value
            Try
                ' Only the last fifth of the remainder rolls a wheel: units in (8,10) maps to a
                ' fraction in (0,1), e.g. units 9 gives 0.5, a half-digit shift; units of 8 or
                ' less leave fraction 0.
                If units > 8 Then fraction = CSng(units - 8) / 2
                ' The flag is read before it is updated, so this wheel rolls only if every wheel
                ' drawn before it in the same frame was at 9.
                If moveNextWheel Then
                    new_value += fraction

                    ' The test uses the integer digit, not the rolled value, so only a 9 passes
                    ' the carry on. At 1299 on the altimeter the 9 wheel becomes 9.5 and keeps the
                    ' flag, the 2 wheel becomes 2.5 and clears it, and higher wheels stay put.
                    If value > 8 Then
                        moveNextWheel = True
                    Else
                        moveNextWheel = False
                    End If
                End If
                ' Math.Max clamps the band's top at 0 so a low digit with a tall window does not
                ' start above the strip.
                y = CInt(Math.Max(0, numGap * new_value + numGap * 1.5 - h \ 2))
                '                              X    Y  wid    height
                calcRect = New Rectangle(0, y, wid, h)
            Catch err As Exception : Call HandleException("calcRect", err)
            End Try
        End Function
        ''' <summary>
        ''' Same roll and carry logic as calcRect, but returns only a top coordinate,
        ''' numGap*(value+1.9) - h clamped at 0; it also changes moveNextWheel, so calling it
        ''' between calcRect calls alters the carry chain.
        ''' </summary>
        Friend Function calcHeight(ByVal numGap As Short, ByVal value As Short, ByVal units As Single, ByVal wid As Short, _
                          ByVal h As Short) As Integer
            Dim fraction As Single
            Dim new_value As Single
            new_value = value
            Try
                If units > 8 Then fraction = CSng(units - 8) / 2
                If moveNextWheel Then
                    new_value += fraction

                    If value > 8 Then
                        moveNextWheel = True
                    Else
                        moveNextWheel = False
                    End If
                End If
                Return CInt(Math.Max(0, numGap * new_value + numGap * 1.9 - h))
            Catch err As Exception : Call HandleException("calcHeight", err)
            End Try
        End Function
        ''' <summary>
        ''' Angle is in radians. Rotates img about center and returns a new square bitmap whose side
        ''' is the larger of the image's width and height, created from the source's Graphics so it
        ''' takes that resolution. The caller owns the result and must dispose it; after a handled
        ''' exception it is still returned with whatever was drawn.
        ''' </summary>
        Friend Shared Function DrawImageRotatedAroundCenter(ByVal center As Point, _
                                       ByRef img As Image, _
                                       ByVal angle As Double) As Image
            Dim imgGr As Drawing.Graphics = Drawing.Graphics.FromImage(img)
            Dim bmp As New Bitmap(Math.Max(img.Width, img.Height), Math.Max(img.Width, img.Height), _
                imgGr)
            ' The source Graphics is needed only to build bmp and is released at once.
            imgGr.Dispose()

            Dim g As Drawing.Graphics = Graphics.FromImage(bmp)

            Dim corners() As Point
            Try
                Dim X1 As Point
                ' Corners are taken relative to the image center so RotatePoint turns them about
                ' it. Three suffice because DrawImage with three points maps the image onto a
                ' parallelogram given by its upper-left, upper-right and lower-left corners.
                X1 = New Point(CInt(-img.Width / 2), CInt(-img.Height / 2))
                Dim p1 As Point = RotatePoint(X1, angle)
                X1 = New Point(CInt(img.Width / 2), CInt(-img.Height / 2))
                Dim p2 As Point = RotatePoint(X1, angle)
                X1 = New Point(CInt(-img.Width / 2), CInt(img.Height / 2))
                Dim p3 As Point = RotatePoint(X1, angle)

                ' Adding center moves the rotated corners from the origin to the pivot point
                ' inside bmp.
                corners = New Point() {p1 + CType(center, Size), _
                                       p2 + CType(center, Size), _
                                       p3 + CType(center, Size)}
                'draw to the graphics object
                g.DrawImage(img, corners)
            Catch err As Exception : Call HandleException("DrawImageRotatedAroundCenter", err)
            Finally
                g.Dispose()
            End Try
            Return bmp

        End Function
        ''' <summary>
        ''' In screen coordinates, where y grows downward, a positive angle turns a point
        ''' counterclockwise: at π/2, (1,0) maps to (0,-1). Callers pass 2π minus a fraction of a
        ''' turn, which reads as a clockwise turn: at 3π/2, (0,-1) maps to (1,0). Results are
        ''' rounded to whole pixels by CInt.
        ''' </summary>
        Private Shared Function RotatePoint(ByVal p As Point, ByVal angle As Double) As Point
            ' # x = x cos(angle) + y sin(angle) 
            ' # y = -x sin(angle) + y cos(angle) 

            Dim x As Integer = CInt(p.X * Math.Cos(angle) + p.Y * Math.Sin(angle))
            Dim y As Integer = CInt(-p.X * Math.Sin(angle) + p.Y * Math.Cos(angle))

            Return New Point(x, y)
        End Function

    End Class
    ''' <summary>
    ''' Altimeter with four digit wheels and two hands, moved toward a target by drawAltimeter and
    ''' advanced one frame per updateAltimeter call.
    ''' </summary>
    Friend Class altometerClass
        Inherits miscFunctionsClass
        ''' <summary>
        ''' altNow is the value shown, altChange the step added per frame and altUpdates the frames
        ''' left; updateAltimeter redraws only while altUpdates is above 0.
        ''' </summary>
        Private altNow As Single
        Private altChange As Single
        Private altUpdates As Integer
        Private bmF As New Bitmap(My.Resources.altimeterFace)
        ''' <summary>
        ''' Strip of numerals read through calcRect with digits spaced 59 pixels apart.
        ''' </summary>
        Private bmN As New Bitmap(My.Resources.altimeterNumbers)
        ''' <summary>
        ''' Canvas that updateAltimeter composes and returns, with the face's size and the face's
        ''' Graphics resolution; the same instance is returned on every call.
        ''' </summary>
        Private bm As New Bitmap(bmF.Width, bmF.Height, Drawing.Graphics.FromImage(bmF))
        Private g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)
        Private c As New Bitmap(My.Resources.altimeterArrowLarge)
        Private b As New Bitmap(My.Resources.altimeterArrowSmall)
        Private gb As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(b)
        ''' <summary>
        ''' With no frames pending it returns bm unchanged, showing the previous frame.
        ''' </summary>
        Friend Function updateAltimeter() As Image
            Dim value As Short
            Dim tmpgr As Graphics = Nothing
            Dim ones As Short
            Dim tens As Short
            Dim hund As Short
            Dim thou As Short
            Dim remainder As Single
            Try
                If altUpdates > 0 Then

                    altUpdates -= 1
                    tmpgr = System.Drawing.Graphics.FromImage(bm)
                    ' Clearing first means areas not drawn this frame keep no pixels from the
                    ' previous frame.
                    tmpgr.Clear(Color.Transparent)
                    altNow += altChange

                    ' CShort overflows for altitudes of 32768 or more; the exception is handled
                    ' and bm is returned cleared.
                    value = CShort(Math.Truncate(altNow))
                    ' Despite their names, the wheels take the ten-thousands, thousands, hundreds
                    ' and tens digits, e.g. 12345 gives 1, 2, 3, 4; the units part is not a wheel
                    ' but drives the roll through remainder.
                    thou = CShort(value \ 10000)
                    hund = CShort((value Mod 10000) \ 1000)
                    tens = CShort((value Mod 1000) \ 100)
                    ones = CShort((value Mod 100) \ 10)

                    ' For positive altitudes remainder lies in [0,10), and calcRect starts rolling
                    ' the lowest wheel once it passes 8.
                    remainder = altNow Mod 10

                    ' Starts the carry chain, so the lowest wheel rolls whenever remainder exceeds
                    ' 8.
                    moveNextWheel = True

                    ' Wheels are drawn right to left into windows 150 pixels high at y 170, from x
                    ' 298 plus one numeral width per position. They must go from lowest to highest
                    ' digit for moveNextWheel to carry correctly.
                    tmpgr.DrawImage(bmN, New Rectangle(298 + bmN.Width * 3, 170, bmN.Width, 150), calcRect(59, ones, remainder, CShort(bmN.Width), 150), GraphicsUnit.Pixel)
                    tmpgr.DrawImage(bmN, New Rectangle(298 + bmN.Width * 2, 170, bmN.Width, 150), calcRect(59, tens, remainder, CShort(bmN.Width), 150), GraphicsUnit.Pixel)
                    tmpgr.DrawImage(bmN, New Rectangle(298 + bmN.Width * 1, 170, bmN.Width, 150), calcRect(59, hund, remainder, CShort(bmN.Width), 150), GraphicsUnit.Pixel)
                    tmpgr.DrawImage(bmN, New Rectangle(298 + bmN.Width * 0, 170, bmN.Width, 150), calcRect(59, thou, remainder, CShort(bmN.Width), 150), GraphicsUnit.Pixel)

                    ' The face is drawn over the wheels, so numerals show only where the face
                    ' leaves them uncovered.
                    tmpgr.DrawImage(bmF, 0, 0)
                    ' The large hand turns clockwise once per 100 units; e.g. altNow 1225 gives 25
                    ' Mod 100, a quarter turn from its image's resting position.
                    Using rot As Image = DrawImageRotatedAroundCenter(New Point(c.Width \ 2, c.Height \ 2), c, (Math.PI * 2 - (Math.PI * 2) * (altNow Mod 100) / 100))
                        tmpgr.DrawImage(rot, CInt((bm.Width - c.Width) \ 2), CInt((bm.Height - c.Height) \ 2))
                    End Using
                    ' The small hand turns once per 1000 units.
                    Using rot As Image = DrawImageRotatedAroundCenter(New Point(b.Width \ 2, b.Height \ 2), b, (Math.PI * 2 - (Math.PI * 2) * (altNow Mod 1000) / 1000))
                        tmpgr.DrawImage(rot, CInt((bm.Width - b.Width) \ 2), CInt((bm.Height - b.Height) \ 2))
                    End Using

                End If
            Catch err As Exception : Call HandleException("updateAltimeter", err)
            Finally
                If tmpgr IsNot Nothing Then tmpgr.Dispose()
            End Try
            Return bm
        End Function

        ''' <summary>
        ''' With count above 0 the step is (alt - altNow)/count: from 1000 to 1500 over 10 frames
        ''' each update adds 50, and the tenth reaches 1500. A count of 0 or below jumps straight to
        ''' alt and queues one frame so the next update redraws it.
        ''' </summary>
        Friend Sub drawAltimeter(ByVal alt As Single, ByVal count As Integer)
            Try
                If count < 0 Then altNow = alt : altUpdates = 1 : altChange = 0 : Exit Sub
                altUpdates = count
                If altUpdates > 0 Then
                    altChange = (alt - altNow) / altUpdates
                Else
                    altNow = alt
                    altChange = 0
                    altUpdates = 1
                End If
            Catch err As Exception : Call HandleException("drawAltimeter", err)
            End Try
        End Sub
        ''' <summary>
        ''' Jumping to startAlt first makes the animation begin there rather than at whatever is
        ''' showing; it then runs to finalAlt over Count frames.
        ''' </summary>
        Friend Sub drawUpdate(ByVal startAlt As Single, ByVal finalAlt As Single, ByVal Count As Integer)
            drawAltimeter(startAlt, -1)
            drawAltimeter(finalAlt, Count)
        End Sub

    End Class

    ''' <summary>
    ''' Speedometer with three wheels and one needle whose full scale switches between 100 and 1000.
    ''' </summary>
    Friend Class speedoClass
        Inherits miscFunctionsClass
        ''' <summary>
        ''' One full needle turn equals highSpeed; the value also picks which face image is drawn.
        ''' </summary>
        Private highSpeed As Integer = 100
        Private speedNow As Single
        Private speedChange As Single
        Friend speedUpdates As Integer
        Private bmF As New Bitmap(My.Resources.speedMeterFace)
        Private bmN As New Bitmap(My.Resources.altimeterNumbers)
        Private bm As New Bitmap(bmF.Width, bmF.Height, Drawing.Graphics.FromImage(bmF))
        Private g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)
        Private c As New Bitmap(My.Resources.speedoNeedle)
        ''' <summary>
        ''' In the shown code b serves only for its size, used to center the needle; it is three
        ''' pixels wider than the needle in each direction.
        ''' </summary>
        Private b As New Bitmap(c.Width + 3, c.Width + 3)
        Private s, units, tens, hund As Short
        Private Const window As Short = 298
        Private Const numGap As Short = 59
        Private fraction As Single
        ''' <summary>
        ''' Unlike the altimeter, bm is not cleared, so each frame is drawn on top of the previous
        ''' one.
        ''' </summary>
        Friend Function updateSpeedo() As Image
            Try
                If speedUpdates > 0 Then
                    speedUpdates -= 1
                    speedNow += speedChange
                    ' These wheels are the true hundreds, tens and units; the tenths, scaled to
                    ' 0..10 in fraction, drive the roll. At 19.9 the wheels are 0, 1, 9 with
                    ' fraction about 9, so the 9 and the 1 both shift half a digit.
                    s = CShort(Math.Truncate(speedNow))
                    hund = CShort((s Mod 1000) \ 100)
                    tens = CShort((s Mod 100) \ 10)
                    units = CShort(s Mod 10)
                    fraction = (speedNow Mod 1) * 10

                    ' Hysteresis: the scale widens above 60 and narrows below 40, so a speed near
                    ' one threshold does not flip the face every frame. It runs before drawing so
                    ' face and needle scale agree within the frame.
                    Select Case highSpeed
                        Case 100
                            If speedNow > 60 Then
                                highSpeed = 1000
                                bmF = New Bitmap(My.Resources.speedMeterFace2)
                            End If
                        Case 1000
                            If speedNow < 40 Then
                                highSpeed = 100
                                bmF = New Bitmap(My.Resources.speedMeterFace)
                            End If
                    End Select
                    moveNextWheel = True
                    ' Same window layout as the altimeter, with three wheels drawn right to left
                    ' from units.
                    g.DrawImage(bmN, New Rectangle(298 + bmN.Width * 2, 170, bmN.Width, 150), calcRect(59, units, fraction, CShort(bmN.Width), 150), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(298 + bmN.Width * 1, 170, bmN.Width, 150), calcRect(59, tens, fraction, CShort(bmN.Width), 150), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(298 + bmN.Width * 0, 170, bmN.Width, 150), calcRect(59, hund, fraction, CShort(bmN.Width), 150), GraphicsUnit.Pixel)
                    g.DrawImage(bmF, 0, 0)

                    ' The needle turns clockwise by speedNow/highSpeed of a full turn: 25 on the
                    ' 100 scale and 250 on the 1000 scale both give a quarter turn.
                    Using rot As Image = DrawImageRotatedAroundCenter(New Point(b.Width \ 2, b.Height \ 2), c, ((Math.PI * 2) - (Math.PI * 2) * speedNow / highSpeed))
                        g.DrawImage(rot, CInt((bm.Width - b.Width) \ 2), CInt((bm.Height - b.Height) \ 2))
                    End Using
                End If
            Catch err As Exception : Call HandleException("UpdateSpeedo", err)
            End Try
            Return bm
        End Function
        ''' <summary>
        ''' Same set-up as drawAltimeter: a positive count spreads the change over that many frames;
        ''' zero or negative jumps to speed with one frame queued.
        ''' </summary>
        Friend Sub drawSpeedo(ByVal speed As Single, ByVal count As Integer)
            Try
                If count < 0 Then speedNow = speed : speedUpdates = 1 : speedChange = 0 : Exit Sub
                speedUpdates = count
                If speedUpdates > 0 Then
                    speedChange = (speed - speedNow) / speedUpdates
                Else
                    speedNow = speed
                    speedChange = 0
                    speedUpdates = 1
                End If
            Catch err As Exception : Call HandleException("DrawSpeedo", err)
            End Try
        End Sub
        Friend Sub drawUpdate(ByVal startSpeed As Single, ByVal finalSpeed As Single, ByVal Count As Integer)
            drawSpeedo(startSpeed, -1)
            drawSpeedo(finalSpeed, Count)
        End Sub
    End Class
    ''' <summary>
    ''' Compass rose with a rotating pointer; headings are in degrees and animate along the shorter
    ''' way round.
    ''' </summary>
    Friend Class compassClass
        Inherits miscFunctionsClass
        Private angleNow As Single
        Private angleChange As Single
        Private angleUpdates As Integer
        Private cp As New Bitmap(My.Resources.compasPointer)
        Private c As New Bitmap(My.Resources.compassRose)
        Private g As System.Drawing.Graphics
        ''' <summary>
        ''' c is reassigned whenever a frame is drawn, so returned images can differ between calls;
        ''' with nothing pending the last one is returned.
        ''' </summary>
        Friend Function updateCompassRose() As Image
            Try
                If angleUpdates > 0 Then
                    ' Both images are taken again from the resources before each frame, and the
                    ' pointer is drawn onto this c.
                    cp = My.Resources.compasPointer
                    c = My.Resources.compassRose
                    g = System.Drawing.Graphics.FromImage(c)
                    angleUpdates -= 1

                    angleNow += angleChange
                    ' The pointer turns clockwise by angleNow degrees. angleNow is never
                    ' normalized, but values past 360 or below 0 draw the same because the
                    ' rotation is periodic.
                    Using rot As Image = DrawImageRotatedAroundCenter(New Point(cp.Width \ 2, cp.Height \ 2), cp, ((Math.PI * 2) - (Math.PI * 2) * angleNow / 360))
                        g.DrawImage(rot, (c.Width - cp.Width) \ 2, (c.Height - cp.Height) \ 2)
                    End Using
                    g.Dispose()
                End If
            Catch err As Exception : Call HandleException("UpdateCompassRose", err)
            End Try
            Return c
        End Function

        ''' <summary>
        ''' Takes the shorter way round: a difference over 180 loses 360 and one under -180 gains
        ''' 360. From 350 to 10 the raw -340 becomes +20, so over 4 frames each adds 5 and angleNow
        ''' ends at 370, drawn the same as 10.
        ''' </summary>
        Friend Sub drawCompassRose(ByVal angle As Single, ByVal count As Integer)
            Dim angleDable As Single
            Try
                If count < 0 Then angleNow = angle : angleChange = 0 : angleUpdates = 1 : Exit Sub
                angleDable = angle - angleNow
                angleUpdates = count
                If count > 0 Then
                    If angleDable > 180 Then
                        angleChange = (angleDable - 360) / count
                    ElseIf angleDable < -180 Then
                        angleChange = (angleDable + 360) / count
                    Else
                        angleChange = (angleDable) / count
                    End If
                Else
                    angleNow = angle
                    angleChange = 0
                    angleUpdates = 1
                End If
            Catch err As Exception : Call HandleException("drawCompasRose", err)
            End Try
        End Sub
        Friend Sub drawUpdate(ByVal startAngle As Single, ByVal finalAngle As Single, ByVal Count As Integer)
            drawCompassRose(startAngle, -1)
            drawCompassRose(finalAngle, Count)
        End Sub
    End Class
    ''' <summary>
    ''' Multi-function display composing a tilt background, roll image, heading tape, bezel and
    ''' boxed speed, altitude and heading readouts into one bitmap; all five quantities advance one
    ''' step per updateMFDS call.
    ''' </summary>
    Friend Class mfdsClass
        Inherits miscFunctionsClass
        Private speedNow As Single
        Private speedChange As Single
        Private altNow As Single
        Private altChange As Single
        Private rollNow As Single
        Private rollChange As Single
        Private angleNow As Single
        Private angleChange As Single
        Private tiltNow As Single
        Private tiltChange As Single
        ''' <summary>
        ''' Frames left, shared by all five quantities, so they all finish together.
        ''' </summary>
        Friend Updates As Integer
        Private bmBezel As New Bitmap(My.Resources.mfds_bezel)
        Private bmTilt As New Bitmap(My.Resources.mfds_bb_backface)
        Private bmRoll As New Bitmap(My.Resources.mfds_roll)
        Private bmAlt As New Bitmap(My.Resources.mfds_altitude)
        Private bmCompass As New Bitmap(My.Resources.mfds_compass)
        Private bmSpeed As New Bitmap(My.Resources.mfds_speed)
        Private bmN As New Bitmap(My.Resources.altimeterNumbers)
        ''' <summary>
        ''' Canvas the size of the bezel; it is not cleared between frames, so each frame draws over
        ''' the last.
        ''' </summary>
        Private bm As New Bitmap(bmBezel.Width, bmBezel.Height)
        Private g As System.Drawing.Graphics
        ''' <summary>
        ''' Draw order matters: each readout box is filled in its own bitmap first, then bm receives
        ''' tilt, roll, heading tape, bezel and the boxes, with later draws covering earlier ones.
        ''' </summary>
        Friend Function updateMFDS() As Image
            Dim value As Short
            Dim ones As Short
            Dim tens As Short
            Dim hund As Short
            Dim thou As Short
            Dim tenThou As Short
            Dim remainder As Single
            Dim bug As Short = 0
            Try
                If Updates > 0 Then
                    Updates -= 1

                    speedNow += speedChange

                    g = System.Drawing.Graphics.FromImage(bmSpeed)
                    ' The red fill erases the previous digits inside a 5-pixel border before the
                    ' new wheels go in.
                    g.FillRectangle(Brushes.Red, 5, 5, bmSpeed.Width - 10, bmSpeed.Height - 10)

                    ' Speed wheels show hundreds, tens and units through windows 49 pixels high;
                    ' the tenths, scaled to 0..10, drive the roll.
                    value = CShort(Math.Truncate(speedNow))
                    hund = CShort((value Mod 1000) \ 100)
                    tens = CShort((value Mod 100) \ 10)
                    ones = CShort((value Mod 10))
                    remainder = (speedNow Mod 1) * 10
                    '        bm (location of output) 
                    '          instance of make the thing to be drawn 
                    '                       this gets mapped directly
                    moveNextWheel = True
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 2, 5, bmN.Width, 49), calcRect(59, ones, remainder, CShort(bmN.Width), 49), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 1, 5, bmN.Width, 49), calcRect(59, tens, remainder, CShort(bmN.Width), 49), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 0, 5, bmN.Width, 49), calcRect(59, hund, remainder, CShort(bmN.Width), 49), GraphicsUnit.Pixel)
                    bug += 1
                    altNow += altChange
                    g.Dispose()
                    g = System.Drawing.Graphics.FromImage(bmAlt)
                    ' Two red areas erase the previous altitude digits: a horizontal band at y 43
                    ' and a tall block at x 117.
                    g.FillRectangle(Brushes.Red, 5, 43, bmAlt.Width - 12, 45)
                    g.FillRectangle(Brushes.Red, 117, 6, 72, bmAlt.Height - 12)

                    value = CShort(Math.Truncate(altNow))
                    ' Five wheels take every digit of the integer altitude. The two lowest use a
                    ' 121-pixel window from the top, the three highest a 45-pixel window at y 43,
                    ' and the tenths drive the roll; 12345.6 gives 1, 2, 3, 4, 5 with remainder
                    ' about 6, so nothing rolls.
                    tenThou = CShort(value \ 10000)
                    thou = CShort((value Mod 10000) \ 1000)
                    hund = CShort((value Mod 1000) \ 100)
                    tens = CShort((value Mod 100) \ 10)
                    ones = CShort(value Mod 10)
                    remainder = (altNow Mod 1) * 10

                    moveNextWheel = True
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 4, 5, bmN.Width, 121), calcRect(59, ones, remainder, CShort(bmN.Width), 121), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 3, 5, bmN.Width, 121), calcRect(59, tens, remainder, CShort(bmN.Width), 121), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 2, 43, bmN.Width, 45), calcRect(59, hund, remainder, CShort(bmN.Width), 45), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 1, 43, bmN.Width, 45), calcRect(59, thou, remainder, CShort(bmN.Width), 45), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 0, 43, bmN.Width, 45), calcRect(59, tenThou, remainder, CShort(bmN.Width), 45), GraphicsUnit.Pixel)

                    tiltNow += tiltChange
                    g.Dispose()
                    g = System.Drawing.Graphics.FromImage(bm)

                    ' The tilt image is centered horizontally and lowered 8 pixels per unit of
                    ' tiltNow (80/10), so tilt 2.5 moves it 20 pixels down. It is drawn 20 pixels
                    ' shorter than its source, squeezing it vertically.
                    g.DrawImage(bmTilt, New Rectangle((bm.Width - bmTilt.Width) \ 2, CInt((bm.Height - bmTilt.Height) \ 2 + tiltNow * 80 / 10), bmTilt.Width, bmTilt.Height - 20), _
                                        New Rectangle(0, 0, bmTilt.Width, bmTilt.Height), GraphicsUnit.Pixel)

                    'draw tilt framestack from bottom to top on bm
                    rollNow += rollChange
                    bug += 1
                    ' Unlike the other angles, rollNow is passed straight through as radians, so a
                    ' positive roll turns the image counterclockwise on screen.
                    Using rot As Image = DrawImageRotatedAroundCenter(New Point(bmRoll.Width \ 2, bmRoll.Height \ 2), bmRoll, rollNow)
                        g.DrawImage(rot, (bm.Width - bmRoll.Width) \ 2, (bm.Height - bmRoll.Height) \ 2)
                    End Using
                    bug += 1
                    angleNow += angleChange
                    ' The previous frame's rotated tape is disposed and the compass image is taken
                    ' again from the resources, so each frame rotates the resource image rather
                    ' than the previous result.
                    bmCompass.Dispose()
                    bmCompass = My.Resources.mfds_compass
                    bug += 1
                    ' The rotated result replaces bmCompass and is the bitmap disposed at the
                    ' start of the next frame.
                    bmCompass = DrawImageRotatedAroundCenter(New Point(bmCompass.Width \ 2, bmCompass.Height \ 2), bmCompass, ((Math.PI * 2) - ((Math.PI * 2) * angleNow / 360)))

                    bug += 1
                    ' Only a 600 by 100 strip from the top middle of the rotated compass is shown,
                    ' centered at y 615 as a heading tape.
                    g.DrawImage(bmCompass, New Rectangle(bm.Width \ 2 - 300, 615, 600, 100), New Rectangle(bmCompass.Width \ 2 - 300, 0, 600, 100), GraphicsUnit.Pixel)

                    ' The bezel goes over tilt, roll and tape, and the speed and altitude boxes go
                    ' over the bezel at x 100 and x 560.
                    g.DrawImage(bmBezel, 0, 0)
                    g.DrawImage(bmSpeed, New Rectangle(100, (bm.Height - bmSpeed.Height) \ 2, bmSpeed.Width, bmSpeed.Height))
                    g.DrawImage(bmAlt, New Rectangle(560, (bm.Height - bmAlt.Height) \ 2, bmAlt.Width, bmAlt.Height))


                    g.Dispose()
                    ' bmSpeed is reused for the heading readout, so this must follow its draw into
                    ' bm at x 100; the speed digits are repainted on the next frame.
                    g = System.Drawing.Graphics.FromImage(bmSpeed)
                    g.FillRectangle(Brushes.Red, 5, 5, bmSpeed.Width - 10, bmSpeed.Height - 10)
                    Dim dabel As Single
                    ' The readout heading is brought into 0..360: a negative value gets 360 added
                    ' once and others are taken Mod 360, so 370 shows 010 and -20 shows 340.
                    If angleNow < 0 Then
                        dabel = angleNow + 360
                    Else
                        dabel = angleNow Mod 360
                    End If
                    value = CShort(Math.Truncate(dabel))
                    hund = CShort((value Mod 1000) \ 100)
                    tens = CShort((value Mod 100) \ 10)
                    ones = CShort((value Mod 10))
                    remainder = (dabel Mod 1) * 10

                    moveNextWheel = True
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 2, 5, bmN.Width, 49), calcRect(59, ones, remainder, CShort(bmN.Width), 49), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 1, 5, bmN.Width, 49), calcRect(59, tens, remainder, CShort(bmN.Width), 49), GraphicsUnit.Pixel)
                    g.DrawImage(bmN, New Rectangle(5 + bmN.Width * 0, 5, bmN.Width, 49), calcRect(59, hund, remainder, CShort(bmN.Width), 49), GraphicsUnit.Pixel)

                    g.Dispose()
                    g = System.Drawing.Graphics.FromImage(bm)
                    ' The heading box is centered horizontally, 150 pixels above the bottom of bm.
                    g.DrawImage(bmSpeed, New Rectangle(CInt((bm.Width - bmSpeed.Width) \ 2), bm.Height - 150, bmSpeed.Width, bmSpeed.Height))

                    g.Dispose()
                End If
            Catch err As Exception : Call HandleException("UpdateSpeedo", err)
            Finally
                ' g may already be disposed after the last draw; this releases it when an
                ' exception stopped the sequence midway.
                If g IsNot Nothing Then g.Dispose()
            End Try
            Return bm
        End Function
        ''' <summary>
        ''' A count of 0 or less sets all five values at once and queues one frame. Otherwise each
        ''' value gets its own step over the shared count, with heading taking the shorter way round
        ''' as in drawCompassRose.
        ''' </summary>
        Friend Sub drawMFDS(ByVal speed As Single, ByVal alt As Single, ByVal roll As Single, ByVal angle As Single, ByVal tilt As Single, ByVal count As Integer)
            Dim angleDable As Single
            Try
                If count <= 0 Then
                    speedNow = speed : speedChange = 0
                    altNow = alt : altChange = 0
                    rollNow = roll : rollChange = 0
                    angleNow = angle : angleChange = 0
                    tiltNow = tilt : tiltChange = 0
                    Updates = 1
                    Exit Sub
                End If
                Updates = count
                speedChange = (speed - speedNow) / Updates
                altChange = (alt - altNow) / Updates
                rollChange = (roll - rollNow) / Updates
                angleDable = angle - angleNow
                If angleDable > 180 Then
                    angleChange = (angleDable - 360) / Updates
                ElseIf angleDable < -180 Then
                    angleChange = (angleDable + 360) / Updates
                Else
                    angleChange = (angleDable) / Updates
                End If
                tiltChange = (tilt - tiltNow) / Updates
            Catch err As Exception : Call HandleException("DrawSpeedo", err)
            End Try

        End Sub
    End Class
End Module

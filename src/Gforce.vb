''' <summary>
''' G-forces and heading of a record, worked out from the records around it. The window is the
''' analyser's nudGsamples value (2 to 20 records, centred on the record).
''' </summary>
Friend Class Gforce
    Private Const gravity As Double = 9.80665
    Private an As frmAnalyse

    Friend Sub New(ByVal analyse As frmAnalyse)
        an = analyse
    End Sub

    ''' <summary>
    ''' First and last record of the window about idx. The last element of localBinData is an
    ''' empty record, so the window stops before it.
    ''' </summary>
    Private Sub window(ByVal idx As Integer, ByRef bd() As binDataType, ByRef i1 As Integer, ByRef i2 As Integer)
        Dim half As Integer = Math.Max(1, CInt(an.nudGsamples.Value) \ 2)
        i1 = Math.Max(0, idx - half)
        i2 = Math.Min(bd.Length - 2, idx + half)
    End Sub

    ''' <summary>Bearing in degrees (0 north, 90 east) from record a to record b.</summary>
    Private Function bearing(ByRef bd() As binDataType, ByVal a As Integer, ByVal b As Integer) As Double
        Dim dLon As Double = (bd(b).longditude - bd(a).longditude) * Math.Cos(bd(a).latitude * Math.PI / 180)
        Dim dLat As Double = bd(b).latitude - bd(a).latitude
        Dim h As Double = Math.Atan2(dLon, dLat) * 180 / Math.PI
        If h < 0 Then h += 360
        Return h
    End Function

    ''' <summary>
    ''' Acceleration along the track in g: the change of speed (km/h) across the window over its
    ''' time. Speeding up is positive, braking negative; 0 when the window has no time span.
    ''' </summary>
    Friend Function calcLongGforce(ByVal idx As Integer, ByRef bd() As binDataType) As Single
        Dim i1, i2 As Integer
        window(idx, bd, i1, i2)
        Dim dt As Double = (bd(i2).dates - bd(i1).dates).TotalSeconds
        If i2 <= i1 OrElse dt <= 0 Then Return 0
        Return CSng((bd(i2).velocity - bd(i1).velocity) / 3.6 / dt / gravity)
    End Function

    ''' <summary>
    ''' Sideways acceleration in g: speed times the rate of turn (v * omega). The heading of the
    ''' chord into idx is compared with the chord out of it; a right-hand bend is positive, a
    ''' left-hand bend negative.
    ''' </summary>
    Friend Function calcLatGforce(ByVal idx As Integer, ByRef bd() As binDataType) As Single
        Dim i1, i2 As Integer
        window(idx, bd, i1, i2)
        If idx <= i1 OrElse i2 <= idx Then Return 0
        Dim dt As Double = (bd(i2).dates - bd(i1).dates).TotalSeconds / 2
        If dt <= 0 Then Return 0
        Dim turn As Double = bearing(bd, idx, i2) - bearing(bd, i1, idx)
        If turn > 180 Then turn -= 360
        If turn < -180 Then turn += 360
        Return CSng(bd(idx).velocity / 3.6 * (turn * Math.PI / 180) / dt / gravity)
    End Function

    ''' <summary>Heading in degrees (0 to 360, clockwise from north) across the window.</summary>
    Friend Function calcHeading(ByVal idx As Integer, ByRef bd() As binDataType) As Single
        Dim i1, i2 As Integer
        window(idx, bd, i1, i2)
        If i2 <= i1 Then Return bd(idx).heading
        Return CSng(bearing(bd, i1, i2))
    End Function
End Class

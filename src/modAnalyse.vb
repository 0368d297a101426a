''' <summary>
''' Shared types and settings of the trip analyser.
''' </summary>
Module modAnalyse
    ''' <summary>The analyser's view preferences; the three X axis bits are exclusive.</summary>
    <Flags()> Public Enum preferances As Integer
        distanceInKm = 1
        routeSumary = 2
        showPosition = 4
        showRecord = 8
        interpolation = 16
        viewDurationToAccumulativeTime = 32
        viewMaps = 64
        xAxisByTime = 128
        xAxisByDistance = 256
        xAxisByRecord = 512
        showGrids = 1024
        showPOI = 2048
    End Enum

    ''' <summary>The preferences a new analyser starts with (kept between runs by frmMain).</summary>
    Friend preferenceOptions As Integer = preferances.distanceInKm Or preferances.routeSumary Or preferances.xAxisByTime

    ''' <summary>A position: x is the longitude and y the latitude.</summary>
    Public Class locat
        Friend x As Double
        Friend y As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double)
            Me.x = x
            Me.y = y
        End Sub
    End Class

    Public Enum eMapImage
        pic1 = 0
        pic2 = 1
    End Enum

    Public Enum summaryCoordinates
        analysisCoordTopLeft = 0
        analysisCoordTopRight = 1
        analysisCoordBottomLeft = 2
        analysisCoordBottomRight = 3
    End Enum

    ''' <summary>State of the vertical (lift/run) hysteresis.</summary>
    Public Enum vertStateType
        noState
        up
        down
    End Enum

    ''' <summary>When set, the KML writers colour the line by the run type.</summary>
    Friend inColour As Boolean = False
    ''' <summary>When set, the KML writers split the line into segments at gaps.</summary>
    Friend allowSegments As Boolean = False
    ''' <summary>The vertical analysis option; 0 is hysteresis.</summary>
    Friend vOption As Int16 = 0

    ''' <summary>
    ''' Least-squares fit of altitude (metres) against distance (metres) over the ten records
    ''' ending at idx (fewer near the start). s.a is the slope, so 0.1 is a 10% climb and a
    ''' negative value a descent; s.b is the fitted altitude at the window's first record.
    ''' distanceSoFar is in minutes of arc, hence the 1853.18.
    ''' </summary>
    Friend Sub linearRegression(ByVal idx As Integer, ByRef an As frmAnalyse, ByRef s As slopeInfo)
        Dim sx, sy, sxx, sxy, x, y, d As Double
        Dim i As Integer

        s.endIdx = idx
        s.startidx = Math.Max(0, idx - 9)
        s.n = s.endIdx - s.startidx + 1
        For i = s.startidx To s.endIdx
            x = (an.localBinData(i).distanceSoFar - an.localBinData(s.startidx).distanceSoFar) * 1853.18
            y = an.localBinData(i).altitude
            sx += x
            sy += y
            sxx += x * x
            sxy += x * y
        Next
        d = s.n * sxx - sx * sx
        If d > 0 Then
            s.a = (s.n * sxy - sx * sy) / d
        Else
            ' No distance covered in the window: the slope is taken as level.
            s.a = 0
        End If
        s.b = CSng((sy - s.a * sx) / s.n)
    End Sub

    ''' <summary>Metres to feet (1 ft = 0.3048 m).</summary>
    Friend Function convertMetersToFeet(ByVal metres As Single) As Single
        Return CSng(metres / 0.3048)
    End Function

    ''' <summary>Kilometres (or km/h) to miles (or mph): 1 mile = 1.609344 km.</summary>
    Friend Function ConvertKilometresToMiles(ByVal km As Single) As Single
        Return CSng(km / 1.609344)
    End Function
End Module

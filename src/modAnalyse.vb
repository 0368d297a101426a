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
End Module

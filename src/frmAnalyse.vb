' Declares the state of a Windows Forms form: picture boxes, scroll bars, a tab control and menu
' items, plus fields for map bounds and offsets, cached bitmaps with their flags, trace colours
' and analysis totals such as distances, speeds, durations and g-forces. The class is visible to
' COM, and its permission attribute demands full trust from callers. Most fields are Friend, so
' any code in the same assembly can read and change them directly.
Imports System.Runtime.InteropServices
Imports System.Threading

<ComVisible(True)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the control as WithEvents lets Handles clauses bind event handlers to it, and
    ''' assigning a new object to the field moves those handlers to that object.
    ''' </summary>
    Friend WithEvents picAlt As System.Windows.Forms.PictureBox
    Friend WithEvents hsbPicSpeed As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbPicAlt As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbPicMap As System.Windows.Forms.HScrollBar
    Friend WithEvents vsbPicMap As System.Windows.Forms.VScrollBar
    Friend WithEvents picAlt2 As System.Windows.Forms.PictureBox
    Friend WithEvents hsbPicMap2 As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbPicAlt2 As System.Windows.Forms.HScrollBar
    Friend WithEvents vsbPicMap2 As System.Windows.Forms.VScrollBar
    Friend WithEvents tbAnalyse As System.Windows.Forms.TabControl
    Friend WithEvents cmsShowSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsShowBars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDetailsShowSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDetailsShowBars As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Because it is ReadOnly, it can be assigned only in its declaration or in a constructor of
    ''' this class, so it cannot change after construction.
    ''' </summary>
    Private ReadOnly context As SynchronizationContext

    Friend thisFrm As frmAnalyse

    ''' <summary>
    ''' Declared without bounds, so it is Nothing until it is sized with ReDim or assigned an array.
    ''' </summary>
    Private gmIsReady() As Boolean
    Private changed_ As Boolean

    Friend SegDelStartIdx As Integer
    Friend SegDelEndIdx As Integer

    Friend backDropFileName As String

    Friend mainClosing As Boolean

    Friend angle As Short
    Friend animate As frmAnimation

    Friend latitudeCorrection As Double
    Friend longitudeCorrection As Double
    Friend altitudeCorrection As Double

    Friend MyID As String

    Friend zoom As Single

    Friend latMin As Double
    Friend latMax As Double
    Friend lonMin As Double
    Friend lonMax As Double

    Friend latOffset As Double
    Friend lonOffset As Double

    Friend xOffsetPic As Integer
    Friend yOffsetPic As Integer


    Private initialDate As String
    Private visibleRecords As Integer
    Private showSummary As Boolean

    Friend lineWidthDirect As Short
    Friend lineWidthGoogle As Short
    Friend xAxis As xAxisType

    Friend startTime As Date
    Friend endTime As Date
    ''' <summary>
    ''' Each cached bitmap for the map, speed and altitude views has a matching ImageValid flag and
    ''' a useOld flag. These are separate Boolean fields with no link to the bitmap, so all three
    ''' must be kept in step by hand.
    ''' </summary>
    Friend picMapBitMap As Bitmap
    Friend picSpeedBitMap As Bitmap
    Friend picAltBitMap As Bitmap
    Friend picMapImageValid As Boolean
    Friend picAltImageValid As Boolean
    Friend picSpeedImageValid As Boolean
    Friend useOldRoutePicMap As Boolean
    Friend useOldAltPicMap As Boolean
    Friend useOldSpeedPicMap As Boolean
    ''' <summary>
    ''' Int16 is the same type as Short, so this counter ranges from -32768 to 32767.
    ''' </summary>
    Private delayMouseMove As Int16


    Private pageWidth As Single

    Private pageXmin As Integer
    Private pageXmax As Integer

    Friend summaryLocation As Short

    Friend speedLeftMargin As Short
    Friend altLeftMargin As Short
    Friend bottomMargin As Short
    Private myPreferance As modAnalyse.preferances

    Friend YaxisTop As Short
    Friend yAxisBottom As Short
    Friend YaxisEnable As Boolean
    Friend fix As Short
    Friend routeCollection As Collection
    Friend saveFileName As String
    Friend inactivity As Single

    Friend consecutiveSegments As Short
    Friend defaultTrace As Short
    Friend orphanedSegments As Short

    Friend displayedDistance As Double
    Friend displayedRecords As Double
    Friend displayedTime As Double

    Friend newRoute As Boolean

    Friend upDirect As Color
    Friend downDirect As Color
    Friend flatDirect As Color
    Friend upGoogle As Color
    Friend downGoogle As Color
    Friend flatGoogle As Color

    ' this stuff is analysis stuff

    Friend totalDistance As Double
    Friend wholeDistance As Double

    Friend vAscending As Single
    Friend vDecending As Single

    Friend maxLatGforce As Single
    Friend maxAccellGforce As Single
    Friend maxDecellGforce As Single

    Friend upDistance As Double
    Friend downDistance As Double
    Friend flatDistance As Double
    Friend skiedDistance As Double
    Friend individualDownDist As Double

    Friend laps As Short

    Friend topSpeed As Single
    Friend bottomSpeed As Single
    Friend topSpeedUp As Single
    Friend topSpeedDown As Single
    Friend topSpeedFlat As Single

    Friend downSlope As Single
    Friend upSlope As Single

    ''' <summary>
    ''' TimeSpan is a structure, so each of these durations starts at zero rather than Nothing.
    ''' </summary>
    Friend duration As TimeSpan
    Friend downTime As TimeSpan
    Friend upTime As TimeSpan
    Friend flatTime As TimeSpan

    ''' <summary>
    ''' A Const is implicitly Shared and fixed at compile time, so every instance sees
    ''' rotationType.programmed and nothing can reassign it.
    ''' </summary>
    Friend Const rotation As rotationType = rotationType.programmed

    Friend trimStartIdx As Integer   'record to start analysis
    Friend trimEndIdx As Integer    'record to end analysis (END, default is records)

    Friend resort As String
    Friend Weather As String

    Friend tripDate As Date
    Friend otherInfo As String
    ''' <summary>
    ''' For example, a value of 5 (binary 101) has bit0 and bit2 set and every other bit clear.
    ''' </summary>
    Friend userDataEnables As Integer                   'Flags to display user data (bit0..bit9)
    ''' <summary>
    ''' Both arrays are unsized, so they are Nothing until allocated.
    ''' </summary>
    Friend userDataTitle() As String                    'User suplied data headers
    Friend userDataDesc() As String                     'User suplied descriptions for each header

    Friend IDname As String
    Friend IDserial As Integer                         'Device ID number NOT IN USE

    ''' <summary>
    ''' The raw records and the local-time copy are separate arrays with separate counts, records
    ''' and localRecords, so each count must match its own array.
    ''' </summary>
    Friend binData() As binDataType                   'raw data pointer
    Friend records As Integer                         'Total number of records

    Friend timeZoneAdjustment As Short
    Friend localRecords As Integer

    Friend localBinData() As binDataType               'raw data  (adjusted for local time) Controlled by analysis display only
    Friend mapLocation As Integer

    Friend yellowPushpin As locat

    Friend displayed As Boolean

    ''' <summary>
    ''' Long is a 64-bit integer.
    ''' </summary>
    Friend TotalRunTime As Long

    Friend trackData As trackclass
    Friend mRoute As clsMultiRoute
    Private mVertical As clsMultiVertical
    Private mVelocity As clsMultiVelocity
    Private speedColumbs As modSpeedColumbs.SpeedColumbs

    ''' <summary>
    ''' These mouse-down flags, one each for the map, altitude and speed pictures, start False, and
    ''' loc starts at Point (0,0) until something assigns it.
    ''' </summary>
    Private mDownPic As Boolean
    Private mDownAlt As Boolean
    Private mDownSpeed As Boolean
    Private loc As Point

    Friend pan As Boolean
    ''' <summary>
    ''' A Point is a value type, so assigning it copies the X and Y values instead of sharing them.
    ''' </summary>
    Friend panShift As Point    ' Location to move the main screen for pan

    Private FTPfileName As String
    Private detailsClicked As Boolean
    Private detailsX As Integer
    Private detailsY As Integer
    Private bmGoogle As Bitmap
    Private mnuTraceMouseOver As Boolean
End Class

' Declares part of a Windows Forms window: the constructor builds its controls, Dispose releases
' the designer's component container, and the fields hold the form's state. A pair of parallel
' arrays matches 53 embedded icon images with their names by index. A list of file extensions
' names image and raw camera formats. Further fields keep flags, settings, row positions and
' collections that the rest of the class shares.
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Reflection.BindingFlags
Imports System.Drawing.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<ComVisible(True), PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
Partial Public Class frmGErender
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates and wires the controls, so it must run before any control field
    ''' is used. Field initializers such as m_analyse have already run by the time this body starts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' components stays Nothing when the designer added no non-visual components, so this
            ' check avoids a null reference. The container is released only on an explicit Dispose
            ' call, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are declared WithEvents so that Handles clauses in the class bind to these controls.
    ''' Assigning a new control to one of these fields moves the handlers to that control.
    ''' </summary>
    Friend WithEvents SelectItem As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents iconIndex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents changed As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents tsGEpictureExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsDGVsetImageTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents mnuExportGEserver As System.Windows.Forms.ToolStripMenuItem

    Friend thisFrm As frmGErender

    ''' <summary>
    ''' Both flags start as False, so any code that reads them sees an offline, not-ready state
    ''' until they are set.
    ''' </summary>
    Friend OnInternet As Boolean = False
    Private geIsReady As Boolean = False

    ''' <summary>
    ''' This is created with Nothing as its argument when the form instance is created, before the
    ''' constructor body runs. WithEvents lets this form handle its events.
    ''' </summary>
    Private WithEvents m_analyse As New frmAnalyse(Nothing)
    Private filler As Boolean = False
    Private picInfo As New Collection
    Private photoSize As Integer
    Private maxDiff As Integer
    Private camAdjustSeconds As Integer
    Private InhibitReSize As Boolean = False
    Private ManualTagging As Boolean = False
    Private GEplusLP As String
    Private GEnormLP As String
    Private GEproLP As String
    ''' <summary>
    ''' Geocoding starts in the disable state.
    ''' </summary>
    Private geocodeEnabled As geocodeType = geocodeType.disable
    Private cmdEnableAccessable As Boolean = False

    ''' <summary>
    ''' Short limits this row position, and rovingRow below, to a maximum of 32767.
    ''' </summary>
    Private rowIndex As Short
    ''' <summary>
    ''' Each image at index i pairs with the name at the same index in nameArray, and both arrays
    ''' hold 53 entries. Adding or removing an icon means editing both arrays at the same position;
    ''' for example, index 3 is bar in each.
    ''' </summary>
    Private imageArray() As Image = { _
    My.Resources.airport1, _
    My.Resources.attraction1, _
    My.Resources.attraction3, _
    My.Resources.bar, _
    My.Resources.blue_metro, _
    My.Resources.bus_stop1, _
    My.Resources.church2, _
    My.Resources.church3, _
    My.Resources.coffee_shop, _
    My.Resources.concert_hall1, _
    My.Resources.dining1, _
    My.Resources.dining3, _
    My.Resources.dining5, _
    My.Resources.ferry, _
    My.Resources.gas_station, _
    My.Resources.golf_course, _
    My.Resources.hospital2, _
    My.Resources.hotel, _
    My.Resources.information3, _
    My.Resources.library, _
    My.Resources.map_location1, _
    My.Resources.map_location2, _
    My.Resources.marina2, _
    My.Resources.museum2, _
    My.Resources.museum3, _
    My.Resources.park2, _
    My.Resources.parking, _
    My.Resources.picnic_area, _
    My.Resources.post_office2, _
    My.Resources.rail, _
    My.Resources.red_metro, _
    My.Resources.restrooms, _
    My.Resources.scenic_area1, _
    My.Resources.scenic_area2, _
    My.Resources.school2, _
    My.Resources.shopping1, _
    My.Resources.shopping2, _
    My.Resources.ski_area, _
    My.Resources.sport, _
    My.Resources.sports_facility1, _
    My.Resources.sports_facility2, _
    My.Resources.sports_facility3, _
    My.Resources.square, _
    My.Resources.telephone1, _
    My.Resources.theatre1, _
    My.Resources.theme_park, _
    My.Resources.trolley, _
    My.Resources.tube, _
    My.Resources.university1, _
    My.Resources.vineyard1, _
    My.Resources.wildlife_refuge, _
    My.Resources.winter_sports, _
    My.Resources.zoo2}

    Private nameArray() As String = { _
    "airport1", _
    "attraction1", _
    "attraction3", _
    "bar", _
    "blue_metro", _
    "bus_stop1", _
    "church2", _
    "church3", _
    "coffee_shop", _
    "concert_hall1", _
    "dining1", _
    "dining3", _
    "dining5", _
    "ferry", _
    "gas_station", _
    "golf_course", _
    "hospital2", _
    "hotel", _
    "information3", _
    "library", _
    "map_location1", _
    "map_location2", _
    "marina2", _
    "museum2", _
    "museum3", _
    "park2", _
    "parking", _
    "picnic_area", _
    "post_office2", _
    "rail", _
    "red_metro", _
    "restrooms", _
    "scenic_area1", _
    "scenic_area2", _
    "school2", _
    "shopping1", _
    "shopping2", _
    "ski_area", _
    "sport", _
    "sports_facility1", _
    "sports_facility2", _
    "sports_facility3", _
    "square", _
    "telephone1", _
    "theatre1", _
    "theme_park", _
    "trolley", _
    "tube", _
    "university1", _
    "vineyard1", _
    "wildlife_refuge", _
    "winter_sports", _
    "zoo2"}

    ''' <summary>
    ''' Entries are lowercase and carry no leading dot.
    ''' </summary>
    Private extList() As String = {"jpg", "jpeg", "png", "gif", "cr2", "nef", "nrw", "crw", "dng", "raw"}

    Private rovingRow As Short

    ''' <summary>
    ''' Visual Basic Collection objects index from 1, not 0, and the same holds for picInfo.
    ''' </summary>
    Private fNames As New Collection
    Private iNames As New Collection

End Class

' Converts recorded GPS tracks into export formats and reads and writes the program's own binary
' track file. Every exporter walks the route collection of a main analysis form, uses only routes
' whose displayed flag is set, and works from each route's localBinData records. multiKML builds
' KML or KMZ output in one of two forms: an animated camera tour, or a route broken into coloured
' placemarks by climb and descent. It also builds coordinate strings for embedded map pages. The
' GPX, IGC, NMEA and CSV writers average blocks of records the same way, add each route's latitude
' and longitude corrections, and switch the thread culture to en-GB while they write, restoring it
' in their Finally blocks. The module-level segment, recordCount and currentColour values are
' updated by setColour and read by the KML builders, so segment numbering carries across calls
' within one export.
Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports System.Drawing.Imaging
Imports System.Text
Imports Ionic.Utils.Zip

Module pSubs

  ''' <summary>
  ''' writeMultiKMLfile is the file-export entry point: it fills the option fields from the dialog
  ''' and then calls either createSmartTour or createStandardRoute. createKMLdataForGEapi,
  ''' createPolylineDataForGMapi and createpPOIDataForGMapi are separate entry points that fill
  ''' caller-supplied StringBuilders instead of writing a file.
  ''' </summary>
  Public Class multiKML
    ''' <summary>
    ''' Output path. In zip mode the last four characters are cut off and ".kmz" is appended, so the
    ''' name must end in a four-character extension such as ".kml".
    ''' </summary>
    Private fName As String
    Private title As String
    ''' <summary>
    ''' The main analysis form. Its routeCollection supplies every route that is exported, and
    ''' several builders also read its colours, menu states and corrections.
    ''' </summary>
    Private receiver As frmAnalyse
    ''' <summary>
    ''' Selects the dialog settings in writeMultiKMLfile and the icon links written in the waypoint
    ''' and POI folders.
    ''' </summary>
    Private source As mapSourceType
    ''' <summary>
    ''' When True, the KML text is packed into a .kmz archive instead of being written as a plain
    ''' file.
    ''' </summary>
    Private zip As Boolean
    ''' <summary>
    ''' Temp folder holding the PNGs made by createTrackImage. It is set to Nothing when that method
    ''' fails, and the KMZ step then leaves the thumbnail images out.
    ''' </summary>
    Private trackPath As String

    'GE project arguments (not applicable to GM or KMZ)
    Private bmWid As Integer
    ''' <summary>
    ''' Bitmap height, thumbnail scale and lower-left origin are captured by createTrackImage.
    ''' createSmartTour reads them to place the moving dot, so they are only meaningful after
    ''' createTrackImage has run.
    ''' </summary>
    Private bmHid As Integer
    Private xScale As Double
    Private yScale As Double
    Private latMin As Double
    Private lonMin As Double
    ''' <summary>
    ''' Number of consecutive records averaged into one output point, and also the loop step. A
    ''' value of 1 uses every record unchanged. The dialog in getSmoothingData overwrites it.
    ''' </summary>
    Private smoothing As Int16 = 1
    ''' <summary>
    ''' True draws tracks clamped to the ground and writes fixed altitudes. In the smart tour it
    ''' also picks the ground-vehicle resources instead of the flight ones.
    ''' </summary>
    Private onGround As Boolean = True
    ''' <summary>
    ''' Chooses createSmartTour over createStandardRoute. Only the dialog can set it, and only when
    ''' the dialog is called with smart mode enabled.
    ''' </summary>
    Private smartTour As Boolean = False
    ''' <summary>
    ''' Metres added to the averaged altitude before it is written.
    ''' </summary>
    Private altitudeAdjust As Single = 0

    ''' <summary>
    ''' Only stores the target and options. Nothing is built until writeMultiKMLfile or one of the
    ''' API builders is called.
    ''' </summary>
    Friend Sub New(ByVal fn As String, tle As String, ByRef rec As frmAnalyse, Optional sce As mapSourceType = mapSourceType.googleEarth, Optional ByVal z As Boolean = False)
      fName = fn
      title = tle
      receiver = rec
      source = sce
      zip = z
    End Sub

    ''' <summary>
    ''' With filtered True, returns the mean velocity of record idx and the records after it that
    ''' lie within 5 seconds of it, using at most 51 records. Example: velocities 10, 12, 14, 20 at
    ''' 0, 1, 2 and 7 s give (10+12+14)/3 = 12, because the record at 7 s ends the window. With
    ''' filtered False the single value at idx is returned.
    ''' </summary>
    Friend Shared Function getSpeed(filtered As Boolean, ByRef an As frmAnalyse, idx As Integer) As Single
      Dim ctr As Int16
      Dim runningAvg As Single = an.localBinData(idx).velocity
      Dim startDate As Date = an.localBinData(idx).dates

      ' The divisor ctr always equals the number of values summed: it starts at 1 for record idx
      ' and goes up once for each record added.
      If filtered = True Then
        ctr = 1
        Do
          ' Stops at the last loaded record, so idx near the end of the data averages fewer values
          ' and does not read past the array.
          If idx + ctr >= an.localRecords Then Exit Do
          ' The window is measured from record idx, not from the previous record, so a gap of more
          ' than 5 seconds ends the average.
          If an.localBinData(idx + ctr).dates.Subtract(startDate).TotalSeconds > 5 Then Exit Do
          runningAvg += an.localBinData(idx + ctr).velocity
          ctr += 1
        Loop Until ctr > 50
        ' After the loop has taken records idx+1 to idx+50, ctr is 51, which matches the 51 values
        ' summed.
        runningAvg = runningAvg / ctr
      End If
      Return runningAvg
    End Function

    ''' <summary>
    ''' Same 5-second, at most 51-record window as getSpeed, applied to altitude. getSmoothed uses
    ''' it for the altitude it outputs.
    ''' </summary>
    Private Function getVertical(filtered As Boolean, ByRef an As frmAnalyse, idx As Integer) As Single
      Dim ctr As Int16
      Dim runningAvg As Single = an.localBinData(idx).altitude
      Dim startDate As Date = an.localBinData(idx).dates

      If filtered = True Then
        ctr = 1
        Do
          If idx + ctr >= an.localRecords Then Exit Do
          If an.localBinData(idx + ctr).dates.Subtract(startDate).TotalSeconds > 5 Then Exit Do
          runningAvg += an.localBinData(idx + ctr).altitude
          ctr += 1
        Loop Until ctr > 50
        ' The sum is divided by ctr, the count of altitudes added including the record at idx.
        runningAvg = runningAvg / (ctr)
      End If
      Return runningAvg
    End Function

    ''' <summary>
    ''' Draws every route into a thumbnail saved as track.png, then reuses the same bitmap to make a
    ''' dot marker, dot.png, in the temp folder. It also records the bitmap size, the map scale and
    ''' the origin that createSmartTour needs to move the dot.
    ''' </summary>
    Private Sub createTrackImage()
      Try
        ' These view settings on the main form are changed so that the thumbnail is drawn plainly,
        ' and they are left changed afterwards.
        With receiver
          .zoom = 1
          .useOldRoutePicMap = False
          .useOldAltPicMap = False
          .useOldSpeedPicMap = False
          .cmsRouteGrids.Checked = False
          .mnuViewInterpolation.Checked = True
          .cmsPOI.Checked = False
          .trackData.startEnabled = False
          .trackData.stopEnabled = False
          ' h is the longitude span shortened by the cosine of the mean latitude, and w is the
          ' latitude span. Example: latitudes 46.00 to 46.02 give w = 0.02; longitudes 7.00 to
          ' 7.04 give h = 0.04 × cos(46.01°) ≈ 0.0278.
          Dim h As Double = Math.Abs(.lonMax - .lonMin) * Math.Cos(Math.PI / 180 * ((.latMax + .latMin) / 2))
          Dim w As Double = Math.Abs(.latMax - .latMin)
          Dim pSize As Point
          ' The longer span gets 200 pixels. With the example values, h > w, so the size becomes
          ' (200, CInt(0.02 / 0.0278 × 200)) = (200, 144). If the route is a single point, both
          ' spans are 0, 0/0 gives NaN, CInt raises, and the Catch clears trackPath.
          If w > h Then
            pSize = New Point(CInt(h / w * 200), 200)
          Else
            pSize = New Point(200, CInt(w / h * 200))
          End If
          ' The two extra pixels in each direction leave room for the one-pixel border drawn after
          ' the routes.
          Dim bm As New Bitmap(pSize.X + 2, pSize.Y + 2)
          Dim gr As Graphics = Graphics.FromImage(bm)
          ' clsMultiRoute draws the route collection onto gr at the bitmap's size. Its xScale and
          ' yScale are copied afterwards for placing the dot.
          Dim tmpMap As New clsMultiRoute(receiver, .routeCollection, gr, bm.Width, bm.Height, frmAnalyse.printerType.normal, New Point(0, 0))
          tmpMap.route()
          gr.DrawRectangle(Pens.Black, 0, 0, bm.Width - 1, bm.Height - 1)

          ' The path is built with a backslash, and every backslash is then replaced with the
          ' platform's directory separator before saving.
          trackPath = My.Computer.FileSystem.SpecialDirectories.Temp
          bm.Save((trackPath + "\track.png").Replace("\", IO.Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Png)
          ' The bitmap is cleared and reused, so dot.png has the same size as the thumbnail, with
          ' a small ellipse drawn at its centre.
          gr.Clear(Color.White)
          gr.FillEllipse(Brushes.Yellow, bm.Width \ 2 - 3, bm.Height \ 2 - 3, 8, 8)
          gr.DrawEllipse(Pens.Black, bm.Width \ 2 - 3, bm.Height \ 2 - 3, 9, 9)
          ' Making white transparent leaves only the dot visible when it is overlaid on the
          ' thumbnail.
          bm.MakeTransparent(Color.White)
          bm.Save((trackPath + "\dot.png").Replace("\", IO.Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Png)
          ' The stored size includes the two-pixel border, and the dot offsets in createSmartTour
          ' are measured from its centre.
          bmWid = bm.Width
          bmHid = bm.Height

          xScale = tmpMap.xScale
          yScale = tmpMap.yScale
          latMin = .latMin
          lonMin = .lonMin

          bm.Dispose()
        End With
      Catch ex As Exception
        ' Any failure is reported and trackPath is cleared. The bounds fields may then hold zero
        ' or stale values for the tour.
        HandleException("Class-MultiHML-createTrackImage", ex)
        trackPath = Nothing
      End Try
    End Sub

    ''' <summary>
    ''' Builds a gx:Tour. For each fixed record moving faster than 4.8 it writes an AnimatedUpdate
    ''' that moves the on-screen gauges and the dot, followed by a smooth FlyTo camera step. At the
    ''' same time it collects every such point into one coloured line string. Resource text supplies
    ''' the overlay definitions placed before the steps and after the line. Returns False if
    ''' anything raises.
    ''' </summary>
    Private Function createSmartTour() As Boolean
      Dim alt As Single
      Dim newLat As Double
      Dim newLong As Double
      Dim delta As Integer
      Dim bikeClampToGround As String
      Dim planeClampToGround As String
      Dim bikeEarthKML As String
      Dim planeEarthKML As String
      Dim ctr1 As Integer
      Dim an As frmAnalyse
      ' The StringBuilders have maximum capacities of 100,000,000 and 40,000,000 characters. Going
      ' past them raises ArgumentOutOfRangeException, which the Catch turns into a False result.
      Dim kmlData As New StringBuilder(100, 100000000)
      Dim sbCoords As New StringBuilder(100, 40000000)

      Dim sbTracks As New StringBuilder(100, 40000000)
      Dim sw As StreamWriter = Nothing
      Dim deltaTime As Single
      Dim flatCount As Integer = 0
      Dim poiCount As Integer = 0
      Dim objCulture As CultureInfo = Nothing
      Dim oldTime As Date
      Dim loc As New locat
      Dim headingOmega As Single
      Dim vDirCol As Long = System.Convert.ToInt64("FF0000FF", 16)

      Try
        ' The function result is set to True first, and the Catch sets it to False.
        createSmartTour = True
        objCulture = System.Threading.Thread.CurrentThread.CurrentCulture
        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
        ' This must run before the loop, because the dot position uses bmWid, bmHid, xScale,
        ' yScale, latMin and lonMin, which it sets.
        createTrackImage()
        ' On the ground, the camera uses absolute mode at a fixed low altitude while the track is
        ' clamped. In flight, the camera is relative and the track uses absolute altitudes.
        If onGround Then
          bikeClampToGround = "        <altitudeMode>absolute</altitudeMode>"
          planeClampToGround = "        <altitudeMode>clampToGround</altitudeMode>"
          bikeEarthKML = My.Resources.showBike
          planeEarthKML = My.Resources.bikeFolder
        Else
          bikeClampToGround = "        <altitudeMode>relativeToGround</altitudeMode>"
          planeClampToGround = "        <altitudeMode>absolute</altitudeMode>"
          bikeEarthKML = My.Resources.showPlane
          planeEarthKML = My.Resources.planeFolder
        End If
        '   set up kml defines
        an = receiver.routeCollection.Item(1)
        ' The serial of the first route in the collection goes into the header comment. The VB
        ' Collection used here is indexed from 1.
        Dim idNumber As Int32 = an.IDserial

        kmlData.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        kmlData.AppendLine("<kml xmlns=""http://www.opengis.net/kml/2.2"" xmlns:gx=""http://www.google.com/kml/ext/2.2"" xmlns:atom=""http://www.w3.org/2005/Atom"">")
        kmlData.AppendLine("  <Document>")
        kmlData.AppendLine("    <name>ValreRa-Track Day Tours</name>")
        ' Writes an XML comment with the route's ID serial, the machine name, the user name and
        ' the OS name and version.
        kmlData.AppendLine(String.Format("    <!-- {0} - {1} - {2} - {3} - {4} -->", idNumber, My.Computer.Name, Environment.UserName, My.Computer.Info.OSFullName, My.Computer.Info.OSVersion))
        kmlData.AppendLine("    <open>1</open>")
        kmlData.AppendLine(String.Format("    <description><![CDATA[Smart Tour KMZ file extracted from {0}<br><br>(c) ValreRa Ltd. 2009]]></description>", title))
        kmlData.AppendLine("    <Snippet></Snippet>")
        kmlData.AppendLine("    <Camera>")
        ' The opening camera uses record 5 of the first route, so that route needs at least six
        ' records or the index raises and the method returns False.
        kmlData.AppendLine(String.Format("      <latitude>{0}</latitude>", an.localBinData(5).latitude))
        kmlData.AppendLine(String.Format("      <longitude>{0}</longitude>", an.localBinData(5).longditude))
        kmlData.AppendLine("      <altitude>1</altitude>")
        kmlData.AppendLine(String.Format("      <heading>{0}</heading>", an.localBinData(5).heading))
        kmlData.AppendLine("      <tilt>85</tilt>")
        kmlData.AppendLine("      <roll>0</roll>")
        kmlData.AppendLine(bikeClampToGround)
        kmlData.AppendLine("    </Camera>")
        kmlData.AppendLine("")
        ' Everything appended to kmlData from here until the playlist is closed becomes a tour
        ' step.
        kmlData.AppendLine("    <gx:Tour>")
        kmlData.AppendLine("      <name>Smart Tour 1</name>")
        kmlData.AppendLine("      <gx:Playlist>")
        ' The chosen resource text is inserted as-is at the start of the playlist, ahead of the
        ' generated steps.
        kmlData.Append(bikeEarthKML)

        '   set up sbPath string builders
        sbCoords.AppendLine("    <Folder>")
        sbCoords.AppendLine(String.Format("      <name>{0}</name>", title))
        sbCoords.AppendLine("      <Placemark>")
        sbCoords.AppendLine("        <name>Segment 1</name>")
        sbCoords.AppendLine("        <Style>")
        sbCoords.AppendLine("          <LineStyle>")
        sbCoords.AppendLine("            <color>ff0000ff</color>")
        sbCoords.AppendLine("            <width>2.0</width>")
        sbCoords.AppendLine("          </LineStyle>")
        sbCoords.AppendLine("        </Style>")
        sbCoords.AppendLine("        <LineString>")
        sbCoords.AppendLine("          <tessellate>1</tessellate>")
        ' The track's altitude mode is the opposite of the camera's: clamped on the ground,
        ' absolute in flight.
        sbCoords.AppendLine(planeClampToGround)
        sbCoords.AppendLine("          <coordinates>")

        ' Every displayed route adds its points to the same playlist and the same line string, so
        ' several routes play one after another as one tour.
        For Each an In receiver.routeCollection
          If an.displayed = True Then
            ' The first step of each route is timed from that route's record 0.
            oldTime = an.localBinData(0).dates

            ' Starts at record 1 and steps by smoothing. The upper bound keeps ctr1 + delta inside
            ' the data. Example: smoothing 3 with 10 records gives blocks starting at 1, 4 and 7,
            ' and the last block reads records 7 to 9.
            For ctr1 = 1 To an.localRecords - smoothing Step smoothing
              ' Only records with a fix and a velocity above 4.8 become tour steps. Slower records
              ' produce no step and no track point.
              If an.localBinData(ctr1).fix >= 1 Then
                If an.localBinData(ctr1).velocity > 4.8 Then
                  ' Ticks are 100 ns, so dividing by 10,000,000 gives seconds. oldTime only moves
                  ' forward when a step is written, so the time spent in skipped slow records is
                  ' added to the next step.
                  deltaTime = (an.localBinData(ctr1).dates.Ticks - oldTime.Ticks) / 10000000
                  ' Gaps longer than 5 seconds play as 2-second steps. Example: a previous step at
                  ' 10:00:00 and the next at 10:00:03 gives 3 s; a next step at 10:00:09 would
                  ' give 6 s, which becomes 2.
                  If deltaTime > 5 Then deltaTime = 2

                  newLat = an.localBinData(ctr1).latitude
                  newLong = an.localBinData(ctr1).longditude
                  headingOmega = an.localBinData(ctr1).heading
                  alt = an.localBinData(ctr1).altitude
                  ' Latitude, longitude, heading and altitude are plain arithmetic means of the
                  ' block's records.
                  For delta = 1 To smoothing - 1
                    newLat += an.localBinData(ctr1 + delta).latitude
                    newLong += an.localBinData(ctr1 + delta).longditude
                    headingOmega += an.localBinData(ctr1 + delta).heading
                    alt += an.localBinData(ctr1 + delta).altitude
                  Next
                  newLat = newLat / smoothing
                  newLong = newLong / smoothing
                  headingOmega = headingOmega / smoothing
                  alt = alt / smoothing
                  ' The altitude offset and the per-route corrections are added after averaging,
                  ' so they are not divided by smoothing.
                  alt += altitudeAdjust
                  newLat += an.latitudeCorrection
                  newLong += an.longitudeCorrection

                  '    KML  code for the icons 
                  kmlData.AppendLine("        <gx:AnimatedUpdate>")
                  ' The ground branch leaves its Change element open so that the dot update below
                  ' joins the same AnimatedUpdate. The flight branch closes its first update and
                  ' opens a second one that the dot update then joins.
                  If onGround Then
                    kmlData.AppendLine(String.Format("          <gx:duration>{0}</gx:duration>", deltaTime))
                    kmlData.AppendLine("          <Update>")
                    kmlData.AppendLine("            <targetHref></targetHref>")
                    kmlData.AppendLine("            <Change>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""SpeedoNeedle"">")
                    ' The speed needle turns 270 degrees for 150 mph, with a negative sign.
                    ' Example: 100 km/h is 62.14 mph, which gives −62.14 × 270 / 150 = −111.85
                    ' degrees.
                    kmlData.AppendLine(String.Format("                <rotation>{0}</rotation>", -(an.localBinData(ctr1).velocity / 1.609344 * 270 / 150)))
                    kmlData.AppendLine("              </ScreenOverlay>")
                  Else
                    kmlData.AppendLine(String.Format("          <gx:duration>{0}</gx:duration>", deltaTime))
                    kmlData.AppendLine("          <Update>")
                    kmlData.AppendLine("            <targetHref></targetHref>")
                    kmlData.AppendLine("            <Change>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""digit0"">")
                    kmlData.AppendLine("                <Icon>")
                    ' Speed in mph is rounded with CInt and split into hundreds, tens and units,
                    ' which pick the image file for each digit. Example: 100 km/h gives 62, shown
                    ' as digits 0, 6 and 2.
                    kmlData.AppendLine(String.Format("                  <href>image/digit{0}.png</href>", (CInt(an.localBinData(ctr1).velocity / 1.609344) Mod 1000) \ 100))
                    kmlData.AppendLine("                </Icon>")
                    kmlData.AppendLine("              </ScreenOverlay>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""digit1"">")
                    kmlData.AppendLine("                <Icon>")
                    kmlData.AppendLine(String.Format("                  <href>image/digit{0}.png</href>", (CInt(an.localBinData(ctr1).velocity / 1.609344) Mod 100) \ 10))
                    kmlData.AppendLine("                </Icon>")
                    kmlData.AppendLine("              </ScreenOverlay>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""digit2"">")
                    kmlData.AppendLine("                <Icon>")
                    kmlData.AppendLine(String.Format("                  <href>image/digit{0}.png</href>", (CInt(an.localBinData(ctr1).velocity / 1.609344) Mod 10)))
                    kmlData.AppendLine("                </Icon>")
                    kmlData.AppendLine("              </ScreenOverlay>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""digit3"">")
                    kmlData.AppendLine("                <Icon>")
                    ' Altitude is converted to whole feet, divided down to hundreds of feet (\
                    ' binds tighter than Mod), then split into three digits. Example: 1500 m gives
                    ' 4921 ft, then 49, shown as digits 0, 4 and 9.
                    kmlData.AppendLine(String.Format("                  <href>image/digit{0}.png</href>", (CLng(alt * 3.2808) \ 100 Mod 1000) \ 100))
                    kmlData.AppendLine("                </Icon>")
                    kmlData.AppendLine("              </ScreenOverlay>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""digit4"">")
                    kmlData.AppendLine("                <Icon>")
                    kmlData.AppendLine(String.Format("                  <href>image/digit{0}.png</href>", (CLng(alt * 3.2808) \ 100 Mod 100) \ 10))
                    kmlData.AppendLine("                </Icon>")
                    kmlData.AppendLine("              </ScreenOverlay>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""digit5"">")
                    kmlData.AppendLine("                <Icon>")
                    kmlData.AppendLine(String.Format("                  <href>image/digit{0}.png</href>", (CLng(alt * 3.2808) \ 100 Mod 10)))

                    kmlData.AppendLine("                </Icon>")
                    kmlData.AppendLine("              </ScreenOverlay>")
                    kmlData.AppendLine("            </Change>")
                    kmlData.AppendLine("          </Update>")
                    kmlData.AppendLine("        </gx:AnimatedUpdate>")
                    ' A second update, half as long as the step, tilts an overlay by two thirds of
                    ' the arctangent of the lateral G value. Example: latGforce 0.5 gives atan =
                    ' 26.57°, and two thirds of that is 17.7°.
                    kmlData.AppendLine("        <gx:AnimatedUpdate>")
                    kmlData.AppendLine(String.Format("          <gx:duration>{0}</gx:duration>", deltaTime / 2))
                    kmlData.AppendLine("          <Update>")
                    kmlData.AppendLine("            <targetHref></targetHref>")
                    kmlData.AppendLine("            <Change>")
                    kmlData.AppendLine("              <ScreenOverlay targetId=""A380-2"">")
                    ' The rotation uses only the record at the start of the block, not the
                    ' smoothed average.
                    kmlData.AppendLine(String.Format("                <rotation>{0}</rotation>", Math.Atan(an.localBinData(ctr1).latGforce) * 180 / Math.PI * 2 / 3))
                    kmlData.AppendLine("              </ScreenOverlay>")
                  End If

                  ' The dot's pixel position on the thumbnail comes from the averaged, corrected
                  ' coordinate measured from the stored origin and multiplied by the thumbnail
                  ' scale.
                  loc.y = bmHid \ 2 + 200 - ((newLat - latMin) * yScale)
                  loc.x = bmWid \ 2 - ((newLong - lonMin) * xScale) + 2
                  ' Both branches above end with an open Change element, so this dot move is added
                  ' to the update that is still open.
                  kmlData.AppendLine("              <ScreenOverlay targetId=""Dot"">")
                  kmlData.AppendLine(String.Format("                <overlayXY x=""{0}"" y=""{1}"" xunits=""pixels"" yunits=""pixels""/>", loc.x, loc.y))
                  kmlData.AppendLine("              </ScreenOverlay>")
                  kmlData.AppendLine("            </Change>")
                  kmlData.AppendLine("          </Update>")
                  kmlData.AppendLine("        </gx:AnimatedUpdate>")
                  ' The FlyTo has the same duration as the first AnimatedUpdate, so the camera and
                  ' the gauges move together.
                  kmlData.AppendLine("        <gx:FlyTo>")
                  kmlData.AppendLine(String.Format("          <gx:duration>{0}</gx:duration>", deltaTime))
                  kmlData.AppendLine("          <gx:flyToMode>smooth</gx:flyToMode>")
                  kmlData.AppendLine("          <Camera>")
                  kmlData.AppendLine(String.Format("            <latitude>{0}</latitude>", newLat))
                  kmlData.AppendLine(String.Format("            <longitude>{0}</longitude>", newLong))
                  ' On the ground the camera stays at 2 m. In flight it uses the averaged altitude
                  ' plus the offset.
                  If onGround Then
                    kmlData.AppendLine("            <altitude>2.0</altitude>")
                  Else
                    kmlData.AppendLine(String.Format("            <altitude>{0}</altitude>", alt))
                  End If
                  kmlData.AppendLine(String.Format("            <heading>{0}</heading>", headingOmega))
                  kmlData.AppendLine("            <tilt>85</tilt>")
                  ' Roll uses the same scaling as the tilt overlay but with the opposite sign, so
                  ' the view banks against the turn.
                  kmlData.AppendLine(String.Format("            <roll>{0}</roll>", -Math.Atan(an.localBinData(ctr1).latGforce) * 180 / Math.PI * 2 / 3))
                  kmlData.AppendLine("          </Camera>")
                  kmlData.AppendLine("        </gx:FlyTo>")

                  '      fly kml code in
                  kmlData.AppendLine("")

                  '      now add stuff to sbPath if allowed
                  If onGround Then
                    ' Coordinates are written longitude first, as KML requires. Ground tracks get
                    ' a fixed height of 1.0.
                    sbCoords.AppendLine("           " + Format(newLong, "##0.000000") + "," + Format(newLat, "##0.000000") + ",1.0")
                  Else
                    sbCoords.AppendLine("           " + Format(newLong, "##0.000000") + "," + Format(newLat, "##0.000000") + "," + Format(alt, "###0.0"))
                  End If

                  ' oldTime is only updated here, for points that produced a step, so the next
                  ' deltaTime is measured from the last written step.
                  oldTime = an.localBinData(ctr1).dates
                End If
              End If
            Next
          End If
        Next

        '   close out double up with </kml>. this does the file close
        sbCoords.AppendLine("          </coordinates>")
        sbCoords.AppendLine("        </LineString>")
        sbCoords.AppendLine("      </Placemark>")
        sbCoords.AppendLine("    </Folder>")
        ' The tour is closed before the line string and the trailing resource are appended, so
        ' they become siblings of the tour inside the Document.
        kmlData.AppendLine("      </gx:Playlist>")
        kmlData.AppendLine("    </gx:Tour>")
        kmlData.Append(sbCoords.ToString)
        kmlData.Append(planeEarthKML)

        kmlData.AppendLine("  </Document>")
        kmlData.AppendLine("</kml>")

        ' Plain KML is written straight to fName. StreamWriter's default UTF-8 encoding matches
        ' the XML declaration.
        If zip = False Then
          ' output the kml file
          sw = New StreamWriter(fName)
          sw.Write(kmlData.ToString)
          sw.Close()
        Else
          ' Removes the last four characters. Example: "run.kml" becomes "run", and the archive is
          ' saved as "run.kmz".
          fName = fName.Substring(0, fName.Length - 4)
          'create empty kmz file
          If My.Computer.FileSystem.FileExists(fName + ".kmz") Then My.Computer.FileSystem.DeleteFile(fName + ".kmz")
          ' The KML entry is created from the in-memory text, so no .kml file is written to disk
          ' in zip mode.
          Using zip As ZipFile = New ZipFile(fName + ".kmz")
            ' include the required XML paths
            zip.AddFileFromString(fName + ".kml", "", kmlData.ToString)
            ' include the required images
            If trackPath IsNot Nothing Then zip.AddFile(trackPath + "/track.png", "image")
            ' The thumbnail and dot PNGs are only added when createTrackImage succeeded. They go
            ' into the archive's image folder.
            If trackPath IsNot Nothing Then zip.AddFile(trackPath + "/dot.png", "image")
            '  create the dynamic image for recreation
            If onGround = False Then
              ' Flight tours need the digit images that the altitude and speed overlays reference
              ' as image/digitN.png. These are copied from resources into the temp folder and then
              ' added to the archive.
              Dim stream As New MemoryStream
              Dim writeBinary As New BinaryWriter(stream)
              Dim bmNames() As String = {"digit0", "digit1", "digit2", "digit3", "digit4", "digit5", "digit6", "digit7", "digit8", "digit9", "digitDot"}
              Dim images() As Image = {My.Resources.digit0, My.Resources.digit1, My.Resources.digit2, My.Resources.digit3, My.Resources.digit4, _
                                       My.Resources.digit5, My.Resources.digit6, My.Resources.digit7, My.Resources.digit8, My.Resources.digit9, _
                                       My.Resources.digitDot}
              Dim bm As Bitmap
              ' The eleven entries of bmNames and images are paired by index, so the two arrays
              ' must keep the same order and length.
              For channel As Int16 = 0 To 10
                bm = New Bitmap(images(channel))
                bm.Save((trackPath + "\" + bmNames(channel) + ".png").Replace("\", IO.Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Png)
                zip.AddFile(trackPath + "\" + bmNames(channel) + ".png", "image")
              Next
            End If
            '  save the newly created zip file
            zip.Save()
            zip.Dispose()
          End Using
        End If
      Catch ex As Exception
        HandleException("Class-createSmartTour", ex)
        createSmartTour = False
      Finally
        ' Runs on success and on failure, so the caller's culture always comes back. sw is closed
        ' here too in case an exception happened before the normal close.
        If objCulture IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
        If sw IsNot Nothing Then sw.Close()
      End Try
    End Function

    ''' <summary>
    ''' Builds the CDATA HTML text for a folder description from one form's totals. units True gives
    ''' metres and km; False gives feet and miles. The content depends on the module's program type;
    ''' the golf case leaves the text empty.
    ''' </summary>
    Private Function getDescription(units As Boolean, source As frmAnalyse) As String
      Dim descrip As String = ""
      Dim tripTime As String
      Dim avgDownSpeed As String
      Dim avgTotalSpeed As String
      Dim r As String
      Dim totalDist As String
      Dim ratios As String
      Dim u As String
      Dim maxSpeed As String
      Dim maxSpeedDown As String

      With source
        ' The total of up, down and flat time is the divisor for the three percentages. If it is
        ' zero, Double division gives NaN or Infinity rather than raising.
        Dim totalSeconds As TimeSpan = .upTime + .downTime + .flatTime
        Dim totalInSeconds As Integer = CInt(totalSeconds.TotalSeconds)

        Dim laps As String = .laps.ToString

        ' The metric branch reports down plus flat distance as the down distance; the imperial
        ' branch below uses down distance only.
        If units = True Then
          r = Format((.vDecending), "##,##0.0 m")
          u = Format((.vAscending), "##,##0.0 m")
          ' Distances are held in a unit that 1.852 turns into km and 1.150779… into miles, so
          ' 10 reads as 18.52 km or 11.51 miles.
          tripTime = Format(((.downDistance + .flatDistance) * 1.852), "##,##0.0# km")
          totalDist = Format(((.downDistance + .flatDistance + .upDistance) * 1.852), "##,##0.0# km")
          ' Average down speed is distance divided by hours spent going down. Example:
          ' downDistance 10 is 18.52 km; over 30 minutes that is 37 km/h.
          avgDownSpeed = Format(((.downDistance * 1.852) / .downTime.TotalHours), "#,##0 km/h")
          avgTotalSpeed = Format((((.downDistance + .flatDistance + .upDistance) * 1.852) / (.downTime + .flatTime + .upTime).TotalHours), "#,##0 km/h")
          maxSpeedDown = Format(.topSpeedDown, "##0 km/h")
          maxSpeed = Format(.topSpeed, "##0 km/h")
          ' The "0%" format multiplies by 100. Example: up 1800 s, down 900 s and flat 900 s out
          ' of 3600 s gives "50%/25%/25%".
          ratios = Format((.upTime.TotalSeconds / totalInSeconds), "0%/") + Format((.downTime.TotalSeconds / totalInSeconds), "0%/") + Format((.flatTime.TotalSeconds / totalInSeconds), "0%")
        Else
          ' Vertical totals are multiplied by 3.28084 to turn metres into feet.
          r = Format((.vDecending * 3.28084F), "##,##0.0 ft")
          u = Format((.vAscending * 3.28084F), "##,##0.0 ft")
          tripTime = Format((.downDistance * 1.150779448023543), "##,##0.0# Miles")
          totalDist = Format(((.downDistance + .flatDistance + .upDistance) * 1.150779448023543), "##,##0.0# Miles")
          avgDownSpeed = Format(((.downDistance * 1.150779448023543) / .downTime.TotalHours), "#,##0 mph")
          avgTotalSpeed = Format((((.downDistance + .flatDistance + .upDistance) * 1.150779448023543) / (.downTime + .flatTime + .upTime).TotalHours), "#,##0 mph")
          ' Top speeds are kept in km/h and are divided by 1.609344 to give mph.
          maxSpeedDown = Format((.topSpeedDown / 1.609344), "##0 mph")
          maxSpeed = Format((.topSpeed / 1.609344), "##0 mph")
          ratios = Format((.upTime.TotalSeconds / totalInSeconds), "0%/") + Format((.downTime.TotalSeconds / totalInSeconds), "0%/") + Format((.flatTime.TotalSeconds / totalInSeconds), "0%")
        End If

        ' The ski text reports down-only figures and the lift count. Bike and track report ascent,
        ' total distance and the hill count instead.
        Select Case program
          Case programType.ski
            descrip = "      <![CDATA[Vertical Descent: " + r + "<br />Down Distance: " + tripTime + "<br />Average Down Speed: " + avgDownSpeed + "<br />Maximum Speed: " + maxSpeedDown + "<br />Up/Down/Inactive: " + ratios + "<br />Lifts: " + laps + "<br />www.vendor.example<br />]]>"
          Case programType.bike, programType.track
            descrip = "      <![CDATA[Vertical Descent: " + r + "<br />Vertical Ascent: " + u + "<br />Total Distance: " + totalDist + "<br />Average Speed: " + avgTotalSpeed + "<br />Maximum Speed: " + maxSpeed + "<br />Up/Down/Inactive: " + ratios + "<br />Hills: " + laps + "<br />www.vendor.example<br />]]>" + vbCrLf
          Case programType.golf
        End Select
      End With
      Return descrip
    End Function

    ''' <summary>
    ''' KML colours are written alpha, blue, green, red, so the bytes are emitted in that order.
    ''' Example: A=&amp;HFF, R=&amp;H12, G=&amp;H34, B=&amp;H56 gives "FF563412".
    ''' </summary>
    Private Function colorToKMLcolor(col As Color) As String
      Return String.Format("{0:X2}{1:X2}{2:X2}{3:X2}", col.A, col.B, col.G, col.R)
    End Function

    ''' <summary>
    ''' Starts from the prelog resource template and fills in its placeholders. For each displayed
    ''' route it writes a Folder with its own description and a line string that setColour splits
    ''' into coloured placemarks whenever the direction changes. Points go through the sbSegment
    ''' buffer and are moved into kmlData by updateSB. Waypoint and POI folders are added if the POI
    ''' menu is on, then optional metadata, and the result is written as KML or KMZ.
    ''' </summary>
    Private Function createStandardRoute() As Boolean
      Dim alt As Single
      Dim newLat As Double
      Dim newLong As Double
      Dim delta As Integer
      Dim altLevel As Single
      Dim kmlHdr As String
      Dim kmlDesc As String
      Dim collarColor As String
      Dim coord As String
      Dim an As frmAnalyse
      Dim VdirOld As dirType
      ' Both builders have capacity limits. Exceeding either one raises inside the Try and the
      ' method returns False.
      Dim kmlData As New StringBuilder(100, 40000000)
      Dim sbSegment As New StringBuilder(1, 40000000)

      Dim sw As StreamWriter = Nothing
      Dim flatCount As Integer = 0
      Dim wayPtCount As Integer = 0
      Dim poiCount As Integer = 0
      Dim objCulture As CultureInfo = Nothing
      Dim oldTime As Date
      Dim newTime As Date
      Dim vDirCol As Long = System.Convert.ToInt64("FF0000FF", 16)
      Dim totalCount As Integer = 0

      ' Starting colour only; each route replaces it with the colour for its first record's
      ' direction.
      collarColor = colorToKMLcolor(receiver.flatGoogle)

      Try
        objCulture = System.Threading.Thread.CurrentThread.CurrentCulture
        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")

        createStandardRoute = True
        ' segment is the module counter that setColour puts into placemark names. It is reset here
        ' and set to 2 again for each route, because the first placemark of a route is written as
        ' "Segment 1".
        segment = 1

        ' The template text has placeholder tokens that are swapped for the title, an
        ' identification string and the description below.
        kmlHdr = My.Resources.prelog
        kmlHdr = kmlHdr.Replace("Whistler", title)
        kmlHdr = kmlHdr.Replace("Whistler", title)
        ' The identification string holds the serial, the machine name, the user name and the OS
        ' name and version.
        kmlHdr = kmlHdr.Replace("xxxxxx", String.Format("{0} - {1} - {2} - {3} - {4}", receiver.IDserial, My.Computer.Name, Environment.UserName, My.Computer.Info.OSFullName, My.Computer.Info.OSVersion))
        kmlDesc = "      <description>" + vbCrLf

        With receiver
          Dim totalSeconds As TimeSpan = .upTime + .downTime + .flatTime
          Dim totalInSeconds As Integer = CInt(totalSeconds.TotalSeconds)
          ' The header description summarises the main form's totals across all routes. Each route
          ' folder gets its own description further down.
          kmlDesc += getDescription(.mnuViewKm.Checked, receiver)
        End With
        kmlDesc += "      </description>" + vbCrLf
        ' Only the exact literal `<description>""</description>` in the template is replaced. If
        ' the template does not contain it, the header gets no description.
        kmlHdr = kmlHdr.Replace("<description>""""</description>", kmlDesc)

        kmlData.Append(kmlHdr)

        ' These closing tags pair with a Placemark and a Folder that the template text leaves
        ' open.
        kmlData.AppendLine("    </Placemark>")
        kmlData.AppendLine("  </Folder>")

        '   set up sbPath string builder with header
        For Each an In receiver.routeCollection
          ' The folder name is MyID read as a date. If MyID does not parse, the first record's
          ' time is used. Either way the main form's time-zone adjustment, in minutes, is added.
          Dim DOB As Date
          Try
            DOB = DateTime.Parse(an.MyID)
            DOB = DOB.AddMinutes(receiver.timeZoneAdjustment)
          Catch ex As Exception
            DOB = an.localBinData(0).dates.AddMinutes(receiver.timeZoneAdjustment)
          End Try
          ' Routes that are not displayed still run the date parse above but write nothing.
          If an.displayed = True Then
            kmlData.AppendLine("  <Folder>")
            kmlDesc = "      <description>" + vbCrLf
            kmlDesc += getDescription(receiver.mnuViewKm.Checked, an)
            kmlDesc += "      </description>" + vbCrLf
            kmlData.Append(kmlDesc)
            kmlData.AppendLine("    <name>" + Format(DOB, "HH:mm:ss-dd/MM/yyyy") + "</name>")

            ' Clears the buffer left over from the previous route before this route's first
            ' placemark is written.
            sbSegment.Length = 0
            ' The first placemark's colour comes from the direction of record 1.
            Select Case (an.localBinData(1).vDir)
              Case upDown.down
                collarColor = colorToKMLcolor(receiver.downGoogle)
              Case upDown.up
                collarColor = colorToKMLcolor(receiver.upGoogle)
              Case Else
                collarColor = colorToKMLcolor(receiver.flatGoogle)
            End Select
            ' The placemark opened here is closed either by the next setColour or by the closing
            ' tags after the loop.
            sbSegment.AppendLine("      <Placemark>")
            sbSegment.AppendLine("      <name>Segment " + CStr(1) + "</name>")
            sbSegment.AppendLine("        <LineString>")
            sbSegment.AppendLine("        <tessellate>1</tessellate>")
            If onGround = False Then
              sbSegment.AppendLine("        <altitudeMode>absolute</altitudeMode>")
            Else
              sbSegment.AppendLine("        <altitudeMode>clampToGround</altitudeMode>")
            End If
            sbSegment.AppendLine("          <coordinates>")

            ' The hysteresis level, the record counter and the segment number are reset for each
            ' route. flatCount and the waypoint counts are not reset, so they carry over from
            ' earlier routes.
            altLevel = 0
            recordCount = 0
            segment = 2
            vDirCol = 0
            VdirOld = dirType.up
            oldTime = an.localBinData(0).dates
            Dim start As Integer
            ' Unlike the smart tour, this loop starts at record 0. The bound still keeps start +
            ' delta inside the data.
            For start = 0 To an.localRecords - smoothing Step smoothing
              '    do the standard route file first.
              For delta = 0 To smoothing - 1
                ' A record counts as a waypoint when bit 8 of rcr is set and bit 16384 is clear.
                ' Every record in the block is checked, even those without a fix, and the totals
                ' later decide whether the waypoint and POI folders are written at all.
                If (an.localBinData(start + delta).rcr And 8) <> 0 And (an.localBinData(start + delta).rcr And 16384) = 0 Then wayPtCount += 1
                If (an.localBinData(start + delta).poi <> "") Then poiCount += 1
              Next
              ' Records without a fix add no point and do not move oldTime, so the gap test
              ' measures from the last fixed block.
              If an.localBinData(start).fix >= 1 Then
                ' The gap threshold grows with smoothing: 60 s at smoothing 1, 75 s at smoothing
                ' 4.
                newTime = oldTime.AddSeconds(55 + (smoothing * 5))
                ' With interpolation off, a gap starts a new placemark in the same colour, so no
                ' straight line joins the points on either side of the gap.
                If newTime < an.localBinData(start).dates AndAlso an.mnuViewInterpolation.Checked = False Then setColour(sbSegment, collarColor, an.lineWidthGoogle, onGround, True)
                oldTime = an.localBinData(start).dates

                '    smoothing starts here if it is incorporated !!! 
                newLat = an.localBinData(start).latitude
                ' Position and altitude are averaged over the block; the corrections are added
                ' once afterwards.
                newLong = an.localBinData(start).longditude
                alt = an.localBinData(start).altitude
                For delta = 1 To smoothing - 1
                  newLat += an.localBinData(start + delta).latitude
                  newLong += an.localBinData(start + delta).longditude
                  alt += an.localBinData(start + delta).altitude
                Next
                newLat = newLat / smoothing
                newLong = newLong / smoothing
                alt = alt / smoothing
                '    smoothing is finished in one shot, so don't do on a record by record basis.
                newLat += an.latitudeCorrection
                newLong += an.longitudeCorrection

                ' On the ground the height is fixed at 1.0. In flight it is the averaged altitude
                ' plus the offset.
                If onGround = True Then
                  coord = "          " + Format(newLong, "##0.000000") + "," + Format(newLat, "##0.000000") + ",1.0"
                Else
                  coord = "          " + Format(newLong, "##0.000000") + "," + Format(newLat, "##0.000000") + "," + Format(alt + altitudeAdjust, "###0.0")
                End If
                sbSegment.AppendLine(coord)

                ' totalCount counts the points in sbSegment since the last flush, and updateSB
                ' resets it. recordCount counts the points since the last placemark break, and
                ' setColour resets it.
                totalCount += 1
                recordCount += 1

                'end of standard route file
                'now algorithm stuff.....
                If vOption = 0 Then
                  ' Hysteresis mode. calcAlt averages up to six altitudes starting at this record.
                  ' A rise of more than 10 above the stored level only takes effect once flatCount
                  ' has reached exactly 10; a fall of more than 3 takes effect once flatCount is
                  ' below −3. The stored level only moves when one of those conditions is met.
                  If calcAlt(start, an.localBinData) > altLevel + 10 Then           '    large rise vOption 0 (Hysterisis) 
                    ' flatCount climbs by one for each rising point until it reaches 10 and then
                    ' stays there. Falling points move it back down, so a short dip does not
                    ' switch direction.
                    If flatCount = 10 Then
                      altLevel = calcAlt(start, an.localBinData)
                      If VdirOld = dirType.down Then
                        ' setColour only writes a break when inColour is True. When it does, the
                        ' current point is repeated as the first point of the new placemark so
                        ' that the coloured pieces join.
                        If setColour(sbSegment, "ff0000ff", an.lineWidthGoogle, onGround) Then
                          sbSegment.AppendLine(coord)
                        End If
                        VdirOld = dirType.up
                      End If
                    Else
                      flatCount += 1
                    End If
                  ElseIf calcAlt(start, an.localBinData) < altLevel - 3 Then
                    ' A fall needs flatCount below −3, that is at least four falling points in a
                    ' row from zero, before the level resets.
                    If flatCount < -3 Then                                      '    large fall vOption 0 (hysterisis)"
                      altLevel = calcAlt(start, an.localBinData)
                      If VdirOld = dirType.up Then
                        If setColour(sbSegment, "ff00ff00", an.lineWidthGoogle, onGround) Then
                          sbSegment.AppendLine(coord)
                        End If
                        VdirOld = dirType.down
                      End If
                    Else
                      flatCount -= 1
                    End If
                  End If
                Else                                                    '    other vOptions
                  ' Other modes use each record's stored vDir. The comparison is with the raw
                  ' record just before this one, so with smoothing above 1 a change is only seen
                  ' when it happens exactly at a block start.
                  If start > 0 Then
                    If an.localBinData(start).vDir <> an.localBinData(start - 1).vDir Then
                      Select Case an.localBinData(start).vDir
                        Case upDown.flat
                          collarColor = colorToKMLcolor(an.flatGoogle)
                          If setColour(sbSegment, collarColor, an.lineWidthGoogle, onGround) Then
                            ' updateSB moves the buffered text, including the placemark break just
                            ' written, into kmlData and restarts the buffer with this point. At
                            ' least two buffered points are required first.
                            If totalCount >= 2 Then updateSB(kmlData, sbSegment, coord, totalCount)
                            vDirCol = System.Convert.ToInt64(collarColor, 16)
                          End If
                        Case upDown.up
                          collarColor = colorToKMLcolor(an.upGoogle)
                          If setColour(sbSegment, collarColor, an.lineWidthGoogle, onGround) Then
                            If totalCount >= 2 Then updateSB(kmlData, sbSegment, coord, totalCount)
                            vDirCol = System.Convert.ToInt64(collarColor, 16)
                          End If
                        Case upDown.down
                          collarColor = colorToKMLcolor(an.downGoogle)
                          If setColour(sbSegment, collarColor, an.lineWidthGoogle, onGround) Then
                            If totalCount >= 2 Then updateSB(kmlData, sbSegment, coord, totalCount)
                            vDirCol = System.Convert.ToInt64(collarColor, 16)
                          End If
                      End Select
                    End If
                  End If
                End If
                ' After 32,000 points in one placemark, a forced break in the current colour
                ' starts a new placemark so that no single LineString grows past that size.
                If recordCount >= 32000 Then
                  setColour(sbSegment, collarColor, an.lineWidthGoogle, onGround, True)
                  If totalCount >= 2 Then updateSB(kmlData, sbSegment, coord, totalCount)
                  recordCount = 0
                End If
              End If
            Next

            ' Whatever is still buffered for this route is flushed before its closing tags.
            kmlData.Append(sbSegment.ToString)
            sbSegment.Length = 0

            ' Closes the last open placemark of the route and the route's Folder.
            kmlData.AppendLine("        </coordinates>")
            kmlData.AppendLine("      </LineString>")
            kmlData.AppendLine("    </Placemark>")
            kmlData.AppendLine("  </Folder>")
          End If
        Next

        '  add /folder for icon display of POI's in world earth
        For Each an In receiver.routeCollection
          ' The waypoint and POI counts are totals across all routes, so every displayed route
          ' gets these folders if any route had a flagged record, even when it has none itself.
          If receiver.cmsPOI.Checked = True Then
            If an.displayed = True Then
              ' Each route that qualifies repeats the folder and its style; it is only written
              ' when waypoints were counted above.
              If wayPtCount > 0 Then
                kmlData.AppendLine("  <Folder>")
                kmlData.AppendLine("    <name>My Selected Places</name>")
                ' The waypoint and POI folders both define a style with id "globeIcon".
                kmlData.AppendLine("    <Style id=""globeIcon"">")
                kmlData.AppendLine("        <IconStyle>")
                kmlData.AppendLine("            <Icon>")
                ' The icon link depends on the map source. For GEupload no link is written and the
                ' Icon element is left empty.
                Select Case source
                  Case mapSourceType.googleEarth, mapSourceType.geoTagging
                    kmlData.AppendLine("                <href>http://www.vendor.example/images/skilog.png</href>")
                  Case mapSourceType.googleMaps
                    kmlData.AppendLine("                <href>http://www.vendor.example/images/grn-pushpin.png</href>")
                End Select

                kmlData.AppendLine("            </Icon>")
                kmlData.AppendLine("        </IconStyle>")
                kmlData.AppendLine("        <LineStyle>")
                kmlData.AppendLine("            <width>2</width>")
                kmlData.AppendLine("        </LineStyle>")
                kmlData.AppendLine("    </Style>")

                Dim start As Int32
                ' The scan stops four records before the end, so the last four records are never
                ' written as waypoints.
                For start = 0 To an.localRecords - 5
                  With an
                    ' Uses the same flag test as the counting loop. No fix is required here.
                    If (.localBinData(start).rcr And 8) <> 0 And (.localBinData(start).rcr And 16384) = 0 Then
                      kmlData.AppendLine("  <Placemark>")
                      kmlData.AppendLine("    <name>TIME: " + Format(.localBinData(start).dates, "dd/MM/yyyy HH:mm:ss") + "</name>")
                      kmlData.AppendLine("     <styleUrl>#globeIcon</styleUrl>")
                      kmlData.AppendLine("    <Point>")
                      ' Waypoint coordinates are the raw record plus the route's corrections, not
                      ' smoothed values.
                      kmlData.AppendLine("      <coordinates>" + Format(.localBinData(start).longditude + an.longitudeCorrection, "##0.000000") + "," + Format(.localBinData(start).latitude + an.latitudeCorrection, "#0.000000") + "," + CStr(0) + "</coordinates>")
                      kmlData.AppendLine("    </Point>")
                      kmlData.AppendLine("    <description>")
                      Dim latFormatted As String
                      ' The hemisphere letter comes from the sign of the uncorrected value, and
                      ' the printed figure has that sign removed.
                      If .localBinData(start).latitude >= 0 Then
                        latFormatted = Format(.localBinData(start).latitude + an.latitudeCorrection, "#0.000000") + "N"
                      Else
                        latFormatted = Format(-.localBinData(start).latitude + an.latitudeCorrection, "#0.000000") + "S"
                      End If
                      Dim longFormatted As String
                      If .localBinData(start).longditude >= 0 Then
                        longFormatted = Format(.localBinData(start).longditude + an.longitudeCorrection, "##0.000000") + "E"
                      Else
                        longFormatted = Format(-.localBinData(start).longditude + an.longitudeCorrection, "##0.000000") + "W"
                      End If
                      ' Speed is given in mph (km/h divided by 1.609344) and altitude in whole
                      ' metres.
                      kmlData.AppendLine("      <![CDATA[Latitude: " + latFormatted + "<br />Longitude: " + longFormatted + "<br />Speed: " + Format(.localBinData(start).velocity / 1.609344, "##0.0 mph") + "<br />ALTITUDE: " + Format(.localBinData(start).altitude, "##,##0") + "m<br />]]>")
                      kmlData.AppendLine("    </description>")
                      kmlData.AppendLine("  </Placemark>")
                    End If
                  End With
                Next
                kmlData.AppendLine("  </Folder>" + vbCrLf)
              End If

              ' add /folder for POI
              If poiCount > 0 Then
                ' POI records are those with a non-empty poi name. This folder has the same shape
                ' as the waypoint folder but adds a LookAt view to each placemark.
                kmlData.AppendLine("  <Folder>")
                kmlData.AppendLine("    <name>My Selected POI's</name>")
                kmlData.AppendLine("    <Style id=""globeIcon"">")
                kmlData.AppendLine("        <IconStyle>")
                kmlData.AppendLine("            <Icon>")
                Select Case source
                  Case mapSourceType.googleEarth, mapSourceType.geoTagging
                    kmlData.AppendLine("                <href>http://www.vendor.example/images/skilog.png</href>")
                  Case mapSourceType.googleMaps
                    kmlData.AppendLine("                <href>http://www.vendor.example/images/ylw-pushpin.png</href>")
                End Select
                kmlData.AppendLine("            </Icon>")
                kmlData.AppendLine("        </IconStyle>")
                kmlData.AppendLine("        <LineStyle>")
                kmlData.AppendLine("            <width>2</width>")
                kmlData.AppendLine("        </LineStyle>")
                kmlData.AppendLine("    </Style>")

                Dim start As Int32
                For start = 0 To an.localRecords - 5
                  With an
                    ' The POI name is inserted into the element text without escaping.
                    If .localBinData(start).poi <> "" Then
                      kmlData.AppendLine("    <Placemark>")
                      kmlData.AppendLine("        <name>" + .localBinData(start).poi + "</name>")
                      kmlData.AppendLine("    <description>")
                      Dim latFormatted As String
                      If .localBinData(start).latitude >= 0 Then
                        latFormatted = Format(.localBinData(start).latitude + an.latitudeCorrection, "#0.000000") + "N"
                      Else
                        latFormatted = Format(-.localBinData(start).latitude + an.latitudeCorrection, "#0.000000") + "S"
                      End If
                      Dim longFormatted As String
                      If .localBinData(start).longditude >= 0 Then
                        longFormatted = Format(.localBinData(start).longditude + an.longitudeCorrection, "##0.000000") + "E"
                      Else
                        longFormatted = Format(-.localBinData(start).longditude + an.longitudeCorrection, "##0.000000") + "W"
                      End If
                      kmlData.AppendLine("      <![CDATA[Latitude: " + latFormatted + "<br />Longitude: " + longFormatted + "<br />Speed: " + Format(.localBinData(start).velocity / 1.609344, "##0.0 mph") + "<br />ALTITUDE: " + Format(.localBinData(start).altitude, "##,##0") + "m<br />]]>")
                      kmlData.AppendLine("    </description>")
                      kmlData.AppendLine("        <LookAt>")
                      ' CStr formats with the current culture, which is en-GB at this point, so
                      ' the decimal separator is a dot.
                      kmlData.AppendLine("            <longitude>" + CStr(.localBinData(start).longditude + an.longitudeCorrection) + "</longitude>")
                      kmlData.AppendLine("            <latitude>" + CStr(.localBinData(start).latitude + an.latitudeCorrection) + "</latitude>")
                      kmlData.AppendLine("            <altitude>0</altitude>")
                      kmlData.AppendLine("            <range>365</range>")
                      kmlData.AppendLine("            <tilt>40</tilt>")
                      kmlData.AppendLine("            <heading>0</heading>")
                      kmlData.AppendLine("        </LookAt>")
                      kmlData.AppendLine("        <styleUrl>#globeIcon</styleUrl>")
                      kmlData.AppendLine("        <Point>")
                      ' The point is drawn 100 m above the ground, with a line extruded down to
                      ' the surface.
                      kmlData.AppendLine("            <extrude>1</extrude>")
                      kmlData.AppendLine("            <altitudeMode>relativeToGround</altitudeMode>")
                      kmlData.AppendLine("            <coordinates>" + CStr(.localBinData(start).longditude + an.longitudeCorrection) + "," + CStr(.localBinData(start).latitude + an.latitudeCorrection) + ",100</coordinates>")
                      kmlData.AppendLine("        </Point>")
                      kmlData.AppendLine("    </Placemark>")
                    End If
                  End With
                Next
                kmlData.AppendLine("  </Folder>")
              End If
            End If
          End If
        Next

        ' Optional metadata from the render object is appended when that object exists.
        If GErender IsNot Nothing Then kmlData.Append(GErender.getMetaData(New StringBuilder).ToString)

        ' The snippet carries the current local date and time.
        kmlData.AppendLine("  <Snippet><![CDATA[" + (Now.Date + Now.TimeOfDay).ToString + "<BR>Generated by <A href=""http://www.vendor.example/"">ValreRa Ltd.]]></Snippet>")
        kmlData.AppendLine("  <open>1</open>")
        kmlData.AppendLine("  <visibility>1</visibility>")
        kmlData.AppendLine("</Document>")
        kmlData.AppendLine("</kml>")

        ' The same write-or-pack choice as in createSmartTour. Here the archive only contains the
        ' KML entry.
        If zip = False Then
          ' output the kml file
          sw = New StreamWriter(fName)
          sw.Write(kmlData.ToString)
          sw.Close()
        Else
          ' Removes the four-character extension before ".kmz" is appended.
          fName = fName.Substring(0, fName.Length - 4)
          'create empty kmz file
          If My.Computer.FileSystem.FileExists(fName + ".kmz") Then My.Computer.FileSystem.DeleteFile(fName + ".kmz")
          ' The archive is built in memory from kmlData and written once, on Save.
          Using zip As ZipFile = New ZipFile(fName + ".kmz")
            ' include the required XML paths
            zip.AddFileFromString(fName + ".kml", "", kmlData.ToString)
            zip.Save()
            zip.Dispose()
          End Using
        End If
      Catch ex As Exception
        HandleException("Class-createStandardRoute", ex)
        createStandardRoute = False
      Finally
        If objCulture IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
        If sw IsNot Nothing Then sw.Close()
      End Try
    End Function

    ''' <summary>
    ''' Picks the dialog settings from the map source and the program type, then delegates the work.
    ''' Cancel returns False and nothing is written. caller is passed to the dialog as its owner.
    ''' </summary>
    Friend Function writeMultiKMLfile(ByRef caller As Object) As Boolean
      Try

        ' Earth output offers smart tours for ski, bike and track. Golf shows no dialog and uses
        ' the current field values.
        Select Case source
          Case mapSourceType.googleEarth
            Select Case program
              Case programType.ski, programType.bike
                ' Ski and bike start the dialog at the GEsmoothing default; track uses
                ' GMsmoothing.
                If getSmoothingData(caller, GEsmoothing, smoothing, onGround, smartTour, True, altitudeAdjust, receiver) = DialogResult.Cancel Then Return False
              Case programType.track
                If getSmoothingData(caller, GMsmoothing, smoothing, onGround, smartTour, True, altitudeAdjust, receiver) = DialogResult.Cancel Then Return False
              Case programType.golf
                'nothing
            End Select
          Case mapSourceType.googleMaps
            If getSmoothingData(caller, GMsmoothing, smoothing, onGround, smartTour, False, altitudeAdjust, receiver) = DialogResult.Cancel Then Return False
          ' Geotagging skips the dialog and forces one record per point, clamped, with no offset
          ' and no tour.
          Case mapSourceType.geoTagging
            smoothing = 1
            onGround = True
            altitudeAdjust = 0
            smartTour = False
          ' GEupload passes a literal False for the tour flag, so the dialog cannot turn a tour on
          ' and the smartTour field keeps its current value.
          Case mapSourceType.GEupload
            If getSmoothingData(caller, GMsmoothing, smoothing, onGround, False, False, altitudeAdjust, receiver) = DialogResult.Cancel Then Return False
        End Select
        ' smartTour is only True if a dialog that had smart mode enabled returned that choice.
        If smartTour = True Then
          Return createSmartTour()
        Else
          Return createStandardRoute()
        End If
      Catch ex As Exception
        HandleException("Class-writeMultiKMLfile", ex)
        Return False
      End Try
    End Function

    ''' <summary>
    ''' Writes the XML declaration and opens the kml root with only the standard namespace. The
    ''' caller must close the root.
    ''' </summary>
    Private Sub add_seg1(ByRef sb As StringBuilder)
      sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
      sb.AppendLine("<kml xmlns=""http://www.opengis.net/kml/2.2"">")
    End Sub

    ''' <summary>
    ''' Opens a Placemark with a fixed style and name, a LookAt over the main form's first record
    ''' with its corrections and altitude offset, and a LineString left open at its coordinates
    ''' element. The caller writes the coordinates and closes all three elements.
    ''' </summary>
    Private Sub add_seg2(ByRef sb As StringBuilder, kml As Boolean)
      sb.AppendLine("    <Placemark>")
      sb.AppendLine("      <Style>")
      sb.AppendLine("        <LineStyle>")
      sb.AppendLine("          <color>ff0000ff</color>")
      sb.AppendLine("          <width>2.0</width>")
      sb.AppendLine("        </LineStyle>")
      sb.AppendLine("      </Style>")
      sb.AppendLine("      <name>ValreRa Smart Tours</name>")
      sb.AppendLine("      <Snippet></Snippet>")
      sb.AppendLine("      <LookAt>")
      sb.AppendLine(String.Format("        <longitude>{0}</longitude>", receiver.localBinData(0).longditude + receiver.longitudeCorrection))
      sb.AppendLine(String.Format("        <latitude>{0}</latitude>", receiver.localBinData(0).latitude + receiver.latitudeCorrection))
      sb.AppendLine(String.Format("        <altitude>{0}</altitude>", receiver.localBinData(0).altitude + altitudeAdjust))
      sb.AppendLine("        <range>500</range>")
      sb.AppendLine("        <tilt>45</tilt>")
      sb.AppendLine("        <heading>0.0</heading>")
      sb.AppendLine("      </LookAt>")
      sb.AppendLine("      <LineString>")
      sb.AppendLine("        <tessellate>1</tessellate>")
      If onGround = False Then
        sb.AppendLine("        <altitudeMode>absolute</altitudeMode>")
      Else
        sb.AppendLine("        <altitudeMode>clampToGround</altitudeMode>")
      End If
      sb.AppendLine("        <coordinates>")
    End Sub

    ''' <summary>
    ''' Latitude, longitude and G are simple means over smoothing records starting at x. Altitude
    ''' and speed come from the 5-second windows in getVertical and getSpeed, which do not depend on
    ''' smoothing. The output is in metres and m/s, with the main form's corrections applied.
    ''' </summary>
    Private Sub getSmoothed(ByRef an As frmAnalyse, x As Integer, ByRef lat As Double, ByRef lng As Double, ByRef speed As Single, ByRef alt As Single, ByRef G As Single)
      Dim smo As Integer
      With an
        lat = .localBinData(x).latitude
        lng = .localBinData(x).longditude
        G = .localBinData(x).latGforce
        ' Reads records x+1 to x+smoothing−1, so the caller's loop bound must keep x + smoothing −
        ' 1 inside the data.
        For smo = 1 To smoothing - 1
          lat += an.localBinData(x + smo).latitude
          lng += an.localBinData(x + smo).longditude
          G += an.localBinData(x + smo).latGforce
        Next
      End With
      lat = lat / smoothing
      lng = lng / smoothing
      ' Altitude and speed are always filtered here, whatever the smoothing setting.
      alt = getVertical(True, an, x)
      speed = getSpeed(True, an, x)
      G = G / smoothing

      ' Dividing by 3.6 turns km/h into m/s.
      speed = speed / 3.6
      ' Any positive speed is raised to at least 0.2 m/s. Example: 0.5 km/h is 0.139 m/s, which
      ' becomes 0.2. Zero stays zero, and callers use zero to mean standing still.
      If speed > 0 Then speed = Math.Max(speed, 0.2)

      ' The corrections come from the main form, not from the route being read.
      lat += receiver.latitudeCorrection
      lng += receiver.longitudeCorrection
      alt += altitudeAdjust
    End Sub

    ''' <summary>
    ''' Builds three parallel KML texts and four arrays for a scripted earth view. sbKML is a
    ''' coloured track inside a Document, sbTrack is one plain line, and sbExtra carries
    ''' "speed,G,flag" triples where coordinates would go. Each accepted point adds one line to each
    ''' builder and one element to each array at the same index, so they stay in step. Colour breaks
    ''' add extra lines to sbKML only.
    ''' </summary>
    Friend Function createKMLdataForGEapi(ByRef caller As Form, ByRef sbKML As StringBuilder, ByRef sbExtra As StringBuilder, ByRef sbTrack As StringBuilder, _
                                          ByRef arrSpeed() As Single, ByRef arrAlt() As Single, ByRef arrG() As Single, ByRef arrDates() As Date, ByRef onGround_ As Boolean) As Boolean
      Dim alt As Single
      Dim newLat As Double
      Dim newLong As Double
      Dim flatCount As Int16
      Dim altLevel As Single
      Dim stillCount As Integer = 0
      Dim collarColorUP As String
      Dim collarColorDOWN As String
      Dim collarColorFLAT As String
      Dim an As frmAnalyse
      Dim vOldDir As upDown
      Dim hystDir As dirType
      Dim oldTime As Date
      Dim count As Integer = 0
      Dim ptOld As PointF
      Dim speed As Single
      Dim G As Single
      Dim idx As Integer = 0
      Dim vDirColCount As Int16 = 0
      Dim start As Integer

      Try
        ' inColour is set for the duration of this method and cleared in Finally, even when an
        ' exception is raised.
        inColour = True
        ' The format indexes reorder the arguments to alpha, blue, green, red, which gives the
        ' same layout as colorToKMLcolor.
        collarColorUP = String.Format("{0:X2}{3:X2}{2:X2}{1:X2}", receiver.upGoogle.A, receiver.upGoogle.R, receiver.upGoogle.G, receiver.upGoogle.B)
        collarColorDOWN = String.Format("{0:X2}{3:X2}{2:X2}{1:X2}", receiver.downGoogle.A, receiver.downGoogle.R, receiver.downGoogle.G, receiver.downGoogle.B)
        collarColorFLAT = String.Format("{0:X2}{3:X2}{2:X2}{1:X2}", receiver.flatGoogle.A, receiver.flatGoogle.R, receiver.flatGoogle.G, receiver.flatGoogle.B)
        ' Cancel returns False before the builders or arrays are touched.
        If getSmoothingData(caller, GMsmoothing, smoothing, onGround, smartTour, False, altitudeAdjust, receiver) = DialogResult.Cancel Then createKMLdataForGEapi = False : Exit Function
        ' Tells the caller which altitude mode the dialog chose.
        onGround_ = onGround

        '   set up sbPath string builder
        sbKML = New StringBuilder
        sbExtra = New StringBuilder
        sbTrack = New StringBuilder
        ' New builders replace whatever the caller passed in, and all three get the same XML
        ' prolog.
        add_seg1(sbKML)
        add_seg1(sbExtra)
        add_seg1(sbTrack)

        ' Only sbKML gets a Document element; sbTrack and sbExtra hold their placemark directly
        ' under kml.
        sbKML.AppendLine("  <Document>")
        add_seg2(sbKML, True)
        add_seg2(sbExtra, False)
        add_seg2(sbTrack, False)

        ' Points from every displayed route are appended to the same line strings and arrays.
        For Each an In receiver.routeCollection
          If an.displayed = True Then
            oldTime = receiver.localBinData(0).dates

            'ensure array is big enough
            ReDim Preserve arrSpeed(an.localRecords + idx)
            ' The arrays grow by this route's record count past the current index, because at most
            ' one element is added per record. Example: after a first route idx is 320; a second
            ' route of 400 records makes the upper bound 720. ReDim Preserve keeps the values
            ' already stored.
            ReDim Preserve arrAlt(an.localRecords + idx)
            ReDim Preserve arrG(an.localRecords + idx)
            ReDim Preserve arrDates(an.localRecords + idx)

            'filter record to reduce movements. if more that 0.5m record change then record it
            ptOld.X = 100
            ' The starting reference point lies outside valid coordinates, so the first moving fix
            ' of each route always passes the 0.5 distance test.
            ptOld.Y = 200
            vOldDir = an.localBinData(0).vDir
            ' The step and bound are the same as in the other builders, so getSmoothed stays
            ' inside the data.
            For start = 0 To an.localRecords - smoothing Step smoothing
              'filter small movement in positions
              If an.localBinData(start).fix >= 1 Then
                ' Speed comes back in m/s; zero means standing still.
                getSmoothed(an, start, newLat, newLong, speed, alt, G)
                ' Stationary points are dropped entirely: they add no coordinate and no array
                ' entry.
                If speed > 0 Then
                  ' PointF stores Singles, so this distance check works on reduced precision. The
                  ' text written below uses the Double values.
                  Dim ptCrt As New PointF(newLong, newLat)
                  ' A point is kept only if it is more than 0.5 (in calcDistance's units) from the
                  ' last kept point, which thins out repeated positions.
                  If calcDistance(ptCrt, ptOld) > 0.5 Then
                    ptOld = New PointF(newLong, newLat)
                    sbKML.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                    sbTrack.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                    ' The third value is 10 after an upward change and 0 after a downward change,
                    ' and is written with every following point until it changes.
                    sbExtra.AppendLine("          " + Format(speed, "####0.00") + "," + Format(G, "##0.00") + "," + CStr(vDirColCount))
                    arrSpeed(idx) = speed
                    arrAlt(idx) = alt
                    arrG(idx) = G
                    ' Times are shifted by the route's own time-zone adjustment.
                    arrDates(idx) = correctedDate(an.localBinData(start).dates, an)
                    idx += 1
                    'code from recalculating hills
                    If vOption = 0 Then
                      ' The same hysteresis idea as createStandardRoute, but with a threshold of 3
                      ' in both directions, a flatCount trigger above 3, and altLevel and
                      ' flatCount carried across routes.
                      If calcAlt(start, an.localBinData) > altLevel + 3 Then                            'large rise vOption 0 (Hysterisis)
                        If flatCount > 3 Then
                          altLevel = calcAlt(start, an.localBinData)
                          ' The new placemark repeats the current point so the coloured pieces
                          ' join. hystDir starts at its enum default, so the first change follows
                          ' from whichever value that is.
                          If hystDir = dirType.down Then
                            Call setColour(sbKML, collarColorDOWN, an.lineWidthGoogle, onGround, True)
                            sbKML.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                            hystDir = dirType.up
                            ' Sets the flag that sbExtra writes with each following point.
                            vDirColCount = 10                     'in 10 flat records turn this off
                          End If
                        Else
                          flatCount += 1
                        End If
                        'end of change
                      ElseIf calcAlt(start, an.localBinData) < altLevel - 3 Then
                        ' A fall is only taken after flatCount has gone below −3.
                        If flatCount < -3 Then                            'large fall vOption 0 (hysterisis)"
                          altLevel = calcAlt(start, an.localBinData)
                          If hystDir = dirType.up Then
                            Call setColour(sbKML, collarColorUP, an.lineWidthGoogle, onGround, True)
                            sbKML.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                            hystDir = dirType.down
                            vDirColCount = 0
                          End If
                        Else
                          flatCount -= 1
                        End If
                        'end of change
                      End If
                    Else                              'other vOptions
                      'change of vert direction determines color change
                      If start > 0 Then
                        ' Compared with the direction at the last change (vOldDir), not with the
                        ' previous record, so a change that falls inside a skipped block is still
                        ' seen at the next block start.
                        If an.localBinData(start).vDir <> vOldDir Then
                          ' Flat changes leave the sbExtra flag as it was; up sets it to 10 and
                          ' down to 0.
                          Select Case an.localBinData(start).vDir
                            Case upDown.flat
                              Call setColour(sbKML, collarColorFLAT, an.lineWidthGoogle, onGround, True)
                              sbKML.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                            Case upDown.up
                              Call setColour(sbKML, collarColorUP, an.lineWidthGoogle, onGround, True)
                              sbKML.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                              vDirColCount = 10
                            Case upDown.down
                              Call setColour(sbKML, collarColorDOWN, an.lineWidthGoogle, onGround, True)
                              sbKML.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                              vDirColCount = 0
                          End Select
                          vOldDir = an.localBinData(start).vDir
                        End If
                      End If
                    End If
                    ' recordCount is the module counter; setColour resets it to 0.
                    If recordCount >= 32000 Then
                      Call setColour(sbKML, currentColour, an.lineWidthGoogle, onGround, True)
                      sbKML.AppendLine("          " + Format(newLong, "##0.0000000000") + "," + Format(newLat, "##0.0000000000") + "," + Format(alt, "####0.000"))
                      recordCount = 0
                    End If
                    'end of filtered record increase of 0.5m
                  Else
                    count += 1
                    'end of filtered movement
                  End If
                Else
                  stillCount += 1
                  'end of speed<=0
                End If
                'end data filtering here
              End If
            Next
          End If
        Next

        ' Only arrSpeed and arrAlt are trimmed to idx+1 elements. arrG and arrDates keep the size
        ' from the last growth.
        ReDim Preserve arrSpeed(idx)
        ReDim Preserve arrAlt(idx)

        ' Closes the coordinates, LineString and Placemark opened by add_seg2, then the Document
        ' and kml elements.
        sbKML.AppendLine("        </coordinates>")
        sbKML.AppendLine("      </LineString>")
        sbKML.AppendLine("    </Placemark>")
        sbKML.AppendLine("  </Document>")
        sbKML.AppendLine("</kml>")

        ' sbTrack and sbExtra have no Document element, so only the placemark and kml elements are
        ' closed.
        sbTrack.AppendLine("        </coordinates>")
        sbTrack.AppendLine("      </LineString>")
        sbTrack.AppendLine("    </Placemark>")
        sbTrack.AppendLine("</kml>")

        sbExtra.AppendLine("        </coordinates>")
        sbExtra.AppendLine("      </LineString>")
        sbExtra.AppendLine("    </Placemark>")
        sbExtra.AppendLine("</kml>")

        Return True
      Catch ex As Exception
        HandleException("Class-writeMultiKMLfile:createKMLdataForGEapi", ex)
        createKMLdataForGEapi = False
      Finally
        inColour = False
      End Try
    End Function

    ''' <summary>
    ''' Builds three lists for a map page. sbLat and sbLng hold "value, " entries; sbCol holds
    ''' "#RRGGBB, " entries. A ";" in the coordinate lists starts a new polyline, and each new
    ''' polyline adds exactly one colour entry, so the colour count always equals the number of
    ''' polyline pieces. Coordinates are written without the route corrections.
    ''' </summary>
    Friend Function createPolylineDataForGMapi(ByRef caller As Form, ByRef sbLat As StringBuilder, ByRef sbLng As StringBuilder, ByRef sbCol As StringBuilder) As Boolean
      Dim alt As Single
      Dim flatCount As Int16
      Dim collarColorUP As String
      Dim collarColorDOWN As String
      Dim collarColorFLAT As String
      Dim an As frmAnalyse
      Dim vOldDir As upDown
      Dim hystDir As dirType
      Dim oldTime As Date
      Dim count As Integer = 0
      Dim bFirstLine As Boolean

      Dim vDirColCount As Integer = 0
      bFirstLine = True

      Try
        createPolylineDataForGMapi = True
        inColour = True
        ' Map colours are written as #RRGGBB with no alpha. The first polyline starts in the main
        ' form's up colour.
        currentColour = String.Format("#{0:X2}{1:X2}{2:X2}, ", receiver.upGoogle.R, receiver.upGoogle.G, receiver.upGoogle.B)
        sbCol.Append(currentColour)
        For Each an In receiver.routeCollection
          If an.displayed = True Then
            ' Every displayed route after the first starts a new polyline in the current colour.
            If bFirstLine = False Then
              sbCol.Append(currentColour)
              sbLat.Append(";")
              sbLng.Append(";")
            Else
              bFirstLine = False
            End If

            ' Each route's own colours are used for its direction changes.
            collarColorUP = String.Format("#{0:X2}{1:X2}{2:X2}, ", an.upGoogle.R, an.upGoogle.G, an.upGoogle.B)
            collarColorDOWN = String.Format("#{0:X2}{1:X2}{2:X2}, ", an.downGoogle.R, an.downGoogle.G, an.downGoogle.B)
            collarColorFLAT = String.Format("#{0:X2}{1:X2}{2:X2}, ", an.flatGoogle.R, an.flatGoogle.G, an.flatGoogle.B)
            ' Direction changes are compared with the value at the last change, starting from
            ' record 0.
            vOldDir = an.localBinData(0).vDir
            oldTime = an.localBinData(0).dates
            Dim start As Int32
            ' Same block stepping as the other builders, but only the block's first record is
            ' written; no averaging is done.
            For start = 0 To an.localRecords - smoothing Step smoothing
              'filter small movement in positions
              If an.localBinData(start).fix >= 1 Then
                ' With interpolation off, a gap of more than 60 s starts a new polyline in the
                ' same colour.
                If an.localBinData(start).dates.Subtract(oldTime).TotalSeconds > 60 Then
                  If an.mnuViewInterpolation.Checked = False Then
                    sbCol.Append(currentColour)
                    sbLat.Append(";")
                    sbLng.Append(";")
                    vDirColCount = 0
                  End If
                End If
                ' oldTime moves with every fixed block, so the gap test compares neighbouring
                ' fixed blocks.
                oldTime = an.localBinData(start).dates
                sbLat.Append(Format(an.localBinData(start).latitude, "##0.0000000000") + ", ")
                sbLng.Append(Format(an.localBinData(start).longditude, "##0.0000000000") + ", ")

                count += 1
                vDirColCount += 1
                ' Hysteresis mode. In this method alt holds the hysteresis level, starting at 0,
                ' not an altitude to output.
                If vOption = 0 Then        '    Vaults option
                  ' The same thresholds as createKMLdataForGEapi: a change of 3 in either
                  ' direction, taken once flatCount has gone past ±3.
                  If calcAlt(start, an.localBinData) > alt + 3 Then       '    large rise
                    If flatCount > 3 Then
                      alt = calcAlt(start, an.localBinData)
                      If hystDir = dirType.down Then
                        sbCol.Append(collarColorUP)
                        ' The current point ends the old polyline and starts the new one, so the
                        ' pieces join.
                        sbLat.Append(";" + Format(an.localBinData(start).latitude, "##0.0000000000") + ", ")
                        sbLng.Append(";" + Format(an.localBinData(start).longditude, "##0.0000000000") + ", ")
                        hystDir = dirType.up
                        currentColour = collarColorUP
                        vDirColCount = 0
                      End If
                    Else
                      flatCount += 1
                    End If
                  ElseIf calcAlt(start, an.localBinData) < alt - 3 Then      '    Vaults option
                    If flatCount < -3 Then                                      '    large fall
                      alt = calcAlt(start, an.localBinData)
                      If hystDir = dirType.up Then
                        sbCol.Append(collarColorDOWN)
                        sbLat.Append(";" + Format(an.localBinData(start).latitude, "##0.0000000000") + ", ")
                        sbLng.Append(";" + Format(an.localBinData(start).longditude, "##0.0000000000") + ", ")
                        hystDir = dirType.down
                        currentColour = collarColorDOWN
                        vDirColCount = 0
                      End If
                    Else
                      flatCount -= 1
                    End If
                  End If
                Else                              '    other algorythms
                  ' A change of vDir starts a new polyline in the matching colour, beginning at
                  ' the current point.
                  If start > 0 AndAlso an.localBinData(start).vDir <> vOldDir Then
                    Select Case an.localBinData(start).vDir
                      Case upDown.flat
                        sbCol.Append(collarColorFLAT)
                        sbLat.Append(";" + Format(an.localBinData(start).latitude, "##0.0000000000") + ", ")
                        sbLng.Append(";" + Format(an.localBinData(start).longditude, "##0.0000000000") + ", ")
                        currentColour = collarColorFLAT
                      Case upDown.up
                        sbCol.Append(collarColorUP)
                        sbLat.Append(";" + Format(an.localBinData(start).latitude, "##0.0000000000") + ", ")
                        sbLng.Append(";" + Format(an.localBinData(start).longditude, "##0.0000000000") + ", ")
                        currentColour = collarColorUP
                      Case upDown.down
                        sbCol.Append(collarColorDOWN)
                        sbLat.Append(";" + Format(an.localBinData(start).latitude, "##0.0000000000") + ", ")
                        sbLng.Append(";" + Format(an.localBinData(start).longditude, "##0.0000000000") + ", ")
                        currentColour = collarColorDOWN
                    End Select
                    vDirColCount = 0
                    vOldDir = an.localBinData(start).vDir
                  End If
                End If
                ' recordCount is the module counter, which setColour resets. Reaching 32,000
                ' starts a new polyline in the current colour.
                If recordCount >= 32000 Then
                  sbCol.Append(currentColour)
                  sbLat.Append(";")
                  sbLng.Append(";")
                  vDirColCount = 0
                End If
              End If
            Next
          End If
        Next

        createPolylineDataForGMapi = True
      Catch ex As Exception
        HandleException("Class-writeMultiKMLfile:createPolylindDataForGMapi", ex)
        createPolylineDataForGMapi = False
      Finally
        inColour = False
      End Try
    End Function

    ''' <summary>
    ''' Appends one flat comma-separated list of name, latitude, longitude triples from every
    ''' displayed route, with no separator between routes. Example: two POIs give "A, 1.5000000000,
    ''' 2.5000000000, B, …". Only block-start records with a fix are checked, nothing is added
    ''' unless the POI menu is ticked, and no corrections are applied. myLoc is not written to.
    ''' </summary>
    Friend Sub createpPOIDataForGMapi(ByRef myLoc As StringBuilder, ByRef poi As StringBuilder)
      Dim IsFirst As Boolean = True
      For Each an As frmAnalyse In receiver.routeCollection
        If an.displayed = True Then
          Dim start As Int32
          ' Stepping by smoothing means a POI on a record inside a block is not seen.
          For start = 0 To an.localRecords - smoothing Step smoothing
            If an.localBinData(start).fix >= 1 Then
              If receiver.cmsPOI.Checked = True Then
                If an.localBinData(start).poi <> "" Then
                  ' The first name is written without a leading comma so the list has no empty
                  ' first item.
                  If IsFirst = True Then
                    poi.Append(an.localBinData(start).poi)
                    IsFirst = False
                  Else
                    poi.Append(", " + an.localBinData(start).poi)
                  End If
                  poi.Append(", " + Format(an.localBinData(start).latitude, "##0.0000000000"))
                  poi.Append(", " + Format(an.localBinData(start).longditude, "##0.0000000000"))
                End If
              End If
            End If
          Next
        End If
      Next
    End Sub

  End Class

  ''' <summary>
  ''' Values run from 0 to 3, stored as Int16.
  ''' </summary>
  Public Enum mapSourceType As Int16
    googleEarth
    googleMaps
    geoTagging
    GEupload
  End Enum

  ''' <summary>
  ''' The three fields also hold Cartesian X, Y and Z in latLonAltToCartesian's result, so the field
  ''' names do not always describe their contents.
  ''' </summary>
  Public Class vertex
    Friend latitude As Double = 0.0
    Friend longitude As Double = 0.0
    Friend altitude As Double = 0.0

    Friend Sub New()
      MyBase.New()
    End Sub

    Friend Sub New(x As Double, y As Double, z As Double)
      latitude = x
      longitude = y
      altitude = z
    End Sub
  End Class

  ''' <summary>
  ''' Earth radius in metres, used by latLonAltToCartesian and earthDistance.
  ''' </summary>
  Private EARTH_RADIUS As Integer = 6378100
  ''' <summary>
  ''' Number for the next placemark name. setColour and setNewSegmant increase it;
  ''' createStandardRoute resets it.
  ''' </summary>
  Private segment As Int16
  ''' <summary>
  ''' Points written since the last placemark break. setColour resets it and createStandardRoute
  ''' increases it.
  ''' </summary>
  Private recordCount As Integer
  ''' <summary>
  ''' Written as the first UInt16 of every binary file. readBinFile refuses files whose version is
  ''' higher than this.
  ''' </summary>
  Private binFileVersion As Int16 = 13
  ''' <summary>
  ''' Colour of the current placemark or polyline. setColour updates it, and setNewSegmant and the
  ''' 32,000-point breaks reuse it.
  ''' </summary>
  Private currentColour As String = "ff0000ff"
  ''' <summary>
  ''' Byte sizes indexed by bit position in a field mask; getRecordLength adds up the entries for
  ''' the bits that are set.
  ''' </summary>
  Private recSize() As Int16 = {8, 4, 16, 16, 8, 8, 8, 4, 8, 4, 4, 4, 4, 4, 4, 4, 4, 4, 4, 16}

  '***********************************************************************************************************************
  '   convert hex bytes to an Int32
  Friend Function conInt(ByVal b0 As Byte, ByVal b1 As Byte, ByVal b2 As Byte, ByVal b3 As Byte) As Integer
    ' b0 is the least significant byte. Example: bytes &H78, &H56, &H34, &H12 give &H12345678. A
    ' top byte of &H80 or more makes the result negative.
    Return (CInt(b3) << 24) + (CInt(b2) << 16) + (CInt(b1) << 8) + CInt(b0)
  End Function
  ''' <summary>
  ''' The same little-endian assembly using the character codes from Asc.
  ''' </summary>
  Friend Function conInt(ByVal b0 As Char, ByVal b1 As Char, ByVal b2 As Char, ByVal b3 As Char) As Integer
    Return (Asc(b3) << 24) + (Asc(b2) << 16) + (Asc(b1) << 8) + Asc(b0)
  End Function
  ''' <summary>
  ''' Reverses byte order. Example: &amp;H12345678 becomes &amp;H78563412.
  ''' </summary>
  Friend Function conInt(ByVal i As UInteger) As UInteger
    Dim b As UInteger = 0
    ' Each byte is masked out, shifted to its mirrored position and added; the masks keep the four
    ' bytes from overlapping.
    b += (i And &HFF) << 24
    b += (i And &HFF00) << 8
    b += (i And &HFF0000) >> 8
    b += (i And &HFF000000) >> 24
    Return b
  End Function
  '************************************************************************************************************************
  '   function to send a string to the gps for loging information
  Friend Sub wComms(ByVal info As String)
    ' Appends the text and a CRLF to the outgoing text buffer.
    writeString += info & vbCrLf
  End Sub
  ''' <summary>
  ''' Sends a raw byte block by handing a new array to writeArray once the previous block has been
  ''' taken.
  ''' </summary>
  Friend Sub wComms(ByVal info() As Byte)
    Dim oEnc As System.Text.Encoding = System.Text.Encoding.UTF8
    Dim asr As String = oEnc.GetString(info)
    '   wait for array to empty
    While writeArray.Length > 3
      ' DoEvents lets other UI events run, including another call to this method, while the loop
      ' waits for writeArray to drain to three bytes or fewer.
      Application.DoEvents()
    End While
    '   when empty create the array copy the values and write back
    ' The array is filled before writeArray is set, so the sender (frmMain's timer, on another
    ' thread when this runs on the serial thread) never sees it half copied.
    Dim wa(info.Length) As Byte
    ' The array is info.Length + 1 long, so a trailing zero byte follows the
    ' copied data. ctr is a Short, so a block longer than 32,767 bytes overflows the loop counter.
    Dim ctr As Short
    ' Copies each byte of info into the new array before it is published.
    For ctr = 0 To info.Length - 1
      wa(ctr) = info(ctr)
    Next
    ' The array is handed over by a single reference assignment once it is fully filled.
    writeArray = wa
  End Sub
  '************************************************************************************************************************
  Friend Function conHex(val As Byte) As String
    ' Always two uppercase hex digits. Example: 10 gives "0A" and 255 gives "FF".
    If Len(Hex(val)) < 2 Then
      Return "0" & Hex$(val)
    Else
      Return Hex$(val)
    End If
  End Function
  '**********************************************************************************************************************
  '   Binary Coded Decimal
  Friend Function bcd(val As Byte) As Byte
    ' Puts the tens digit in the high nibble and the units digit in the low nibble. Example: 42
    ' gives &H42 (66). From 160 upward the result goes past 255 and the conversion back to Byte
    ' overflows.
    Return ((val \ 10) << 4) + (val Mod 10)
  End Function
  '**********************************************************************************************************************
  Friend Function hex2int(val As String, Optional LoEndian As Boolean = False) As Int32
    Dim ch As Integer
    Dim str As String = ""
    Dim num As Integer

    ' LoEndian reads the text two characters at a time from the end. Example: "78563412" becomes
    ' "12345678", which is &H12345678. The text must have an even length or the index goes below
    ' zero.
    If LoEndian Then
      For ch = val.Length To 1 Step -2
        str += val(ch - 2)
        str += val(ch - 1)
      Next
    Else
      str = val
    End If
    '   Convert.ToInt32 will handle all 32-bit numbers and inherently convert negative
    num = Convert.ToInt32(str, 16)
    ' Convert errors such as invalid hex digits are not caught here and reach the caller.
    Return num
  End Function
  '***********************************************************************************************
  Friend Function hex2dbl(val As String, Optional LoEndian As Boolean = False) As Double
    Dim ch As Short
    Dim str As String = ""

    Try
      '   need to create a byte string of 2 characters from the input
      If LoEndian Then
        ' Reverses the byte pairs when LoEndian, as in hex2int, so the text matches the usual
        ' most-significant-first order.
        For ch = val.Length To 1 Step -2
          str += val(ch - 2)
          str += val(ch - 1)
        Next
      Else
        str = val
      End If
      ' Sixteen hex digits give the 64 raw bits of the value.
      Dim num As Int64 = Convert.ToInt64(str, 16)
      ' The bits are reinterpreted as an IEEE double without any numeric conversion. Example:
      ' "3FF0000000000000" gives 1.0.
      Dim sng As Double = BitConverter.Int64BitsToDouble(num)
      Return sng
    Catch ex As Exception
      Throw
    End Try
  End Function
  '***********************************************************************************************
  Friend Function hex2sng(val As String, Optional LoEndian As Boolean = False) As Single
    ' Unlike hex2dbl, the hex text is turned into a byte array, and BitConverter reads it in the
    ' machine's byte order.
    Dim ch As Short
    Dim str As String = ""
    Dim bytes(8) As Byte
    Dim elem As Short

    Try
      '   need to create a byte string of 2 characters from the input
      elem = 0
      ' On a little-endian machine, LoEndian text "3F800000" and plain text "0000803F" both give
      ' the bytes 00 00 80 3F, which is 1.0.
      If LoEndian Then
        For ch = val.Length To 1 Step -2
          str = ""
          str += val(ch - 2)
          str += val(ch - 1)
          bytes(elem) = Convert.ToByte(str, 16)
          elem += 1
        Next
      Else
        For ch = 0 To val.Length - 1 Step 2
          str = ""
          str += val(ch)
          str += val(ch + 1)
          bytes(elem) = Convert.ToByte(str, 16)
          elem += 1
        Next
      End If
      ' Only the first four bytes of the array are read.
      Dim sng As Double = BitConverter.ToSingle(bytes, 0)
      Return sng
    Catch ex As Exception
      Throw
    End Try
  End Function
  '**********************************************************
  Friend Function bin2int16(ByRef data() As Byte, x As Byte) As UInt16
    Try
      ' Little-endian 16-bit read. Example: data(x) = &H34 and data(x+1) = &H12 give &H1234
      ' (4660). x is a Byte, so the offset cannot go past 255.
      Return CUShort((CInt(data(x + 1)) << 8) + CInt(data(x)))
    Catch ex As Exception
      Throw
    End Try
  End Function
  '****************************************************************************
  '   some kit requires protection using checksum. these subs provide this 
  Friend Function chkSum(ByRef info As String) As String
    ' XOR of every character except the first and the last. In an NMEA sentence this skips the
    ' leading '$' and the trailing '*'.
    Dim ctr As Int32
    Dim sum As Byte = 0

    'should allow first character to escape will solve most checksum problems    
    Try
      ' Characters above code 255 make CByte raise, and the exception is passed on to the caller.
      For ctr = 1 To info.Length - 2
        sum = sum Xor CByte(AscW(info(ctr)))
      Next
      ' Adding 256 makes sure the hex text has at least three digits, so the last two are always a
      ' zero-padded byte. Example: "$AB*" gives &H41 Xor &H42 = 3, then 259 is "103", which
      ' becomes "03".
      Dim str As String = Format(sum + 256, "X00")
      Return str.Substring(str.Length - 2)
    Catch ex As Exception
      Throw
    End Try
  End Function
  '****************************************************
  Friend Function addChkSum(mess As String) As String
    ' Because chkSum ignores the last character, mess should end with a terminator such as '*'.
    Return mess & chkSum(mess)
  End Function
  '****************************************************
  Friend Function chkSumOK(ByRef info As String) As Boolean
    ' Checks an NMEA sentence: XOR of the text between the first character and the '*', compared
    ' with the two hex digits after it. Example: "$AB*03" is True.
    Dim ctr As Int32
    Dim sum As Byte = 0

    '   NMEA string will start with a $...then last checksum
    Dim words() As String = info.Split("*"c)
    ' Text with no '*' fails at once.
    If words.Length < 2 Then Return False

    ' Starting at index 1 skips the leading '$'.
    For ctr = 1 To words(0).Length - 1
      sum = sum Xor AscW(words(0)(ctr))
    Next
    ' Only the first two characters after '*' are compared, so a trailing CR/LF does not matter.
    If sum = hex2int(words(1).Substring(0, 2)) Then Return True
    Return False
  End Function
  '********************************************************
  Friend Function getDegrees(angle As Int32) As Double
    ' The input packs whole degrees × 1,000,000 plus minutes × 10,000. Example: 51,300,000 gives
    ' 51° and 300,000, i.e. 30.0000 minutes, so (51 × 600,000 + 300,000) / 600,000 = 51.5.
    Dim d As Int32 = angle \ &HF4240
    Dim m As Int32 = angle Mod &HF4240
    Return (d * 600000 + m) / 600000
  End Function
  '******************************************************************************
  Friend Function getNMEAdegrees(angle As Double, lat As Boolean) As String
    ' Converts decimal degrees to the NMEA ddmm.mmmm form (dddmm.mmmm for longitude). The sign is
    ' dropped; callers add N/S or E/W themselves.
    Dim d As String
    Dim tmp As String
    If lat Then
      tmp = Format(Math.Abs(angle), "00.000000")
      ' Example: 51.5 becomes "51.500000", then "51" followed by 0.5 × 60 written as "30.0000",
      ' giving "5130.0000". Longitude 7.25 gives "00715.0000".
      d = tmp.Substring(0, 2) + Format(CDbl(tmp.Substring(2, 6)) * 60, "00.0000")
    Else
      tmp = Format(Math.Abs(angle), "000.000000")
      d = tmp.Substring(0, 3) + Format(CDbl(tmp.Substring(3, 6)) * 60, "00.0000")
    End If

    Return d
  End Function
  '********************************************************************************************************************
  Friend Sub initialiseBinDataRecord(ByRef BinD As binDataType)
    ' Resets every listed field of one record to zero, empty or black.
    With BinD
      .dates = Nothing
      .latitude = 0
      .longditude = 0
      .hdop = 0
      .dgps = 0
      .fix = 0
      .altitude = 0
      .velocity = 0
      .cog = 0
      .rcr = 0
      .poi = ""
      .poiPicture = ""
      .poiCatagory = 0
      .poiColour = Drawing.Color.Black
      .poiAngle = 0
      .actualRecord = 0
      .latGforce = 0
      .lonGforce = 0
      .heading = 0
    End With
  End Sub
  '*********************************************************
  Friend Sub initialiseBinData(ByRef receiver As frmAnalyse)
    ' Resets a form's trim range, header texts, angle, time-zone adjustment, corrections and track
    ' start and stop.
    With receiver
      .trimStartIdx = 0
      .trimEndIdx = 0
      .Weather = ""
      .tripDate = Now
      .otherInfo = ""
      .angle = 0
      .timeZoneAdjustment = 0
      .latitudeCorrection = 0
      .longitudeCorrection = 0
      .altitudeCorrection = 0
      .trackData.trackStart = 0
      .trackData.trackStop = 0
    End With
  End Sub
  ''' <summary>
  ''' timeZoneAdjustment is in minutes. Example: +60 turns 10:00 into 11:00.
  ''' </summary>
  Friend Function correctedDate(dates As Date, ByRef receiver As frmAnalyse) As Date
    Return dates.AddMinutes(receiver.timeZoneAdjustment)
  End Function
  '********************************************************
  Private Function getColor(c As Int32) As Color
    ' Reads the Int32 as packed ARGB.
    Return System.Drawing.Color.FromArgb(c)
  End Function
  '*******************************************
  Friend Function readBinFile(ByRef fName As String, ByRef receiver As frmAnalyse) As Boolean
    ' Files whose first UInt16 is below 20 are read as the versioned format, one or more segments
    ' with a header. Anything else is read as the headerless packed format. Returns True only if
    ' the whole read finished without error.
    Dim i As Integer
    Dim recNo As Integer
    Dim binStream As FileStream = Nothing
    Dim reader As BinaryReader = Nothing
    Dim fileVersion As UInt16
    Dim binDate As Int64
    Dim serial As Int32
    Dim spare As Double
    Dim readOK As Boolean = False
    Dim remoteReceiver As frmAnalyse
    Dim numSegs As Int32
    Dim ctr As Integer

    ' An empty name returns the function's default value, False.
    If fName = "" Then Return readBinFile
    Try
      If My.Computer.FileSystem.FileExists(fName) = False Then
        MessageBox.Show("file selected can't be found", "No File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
      End If
      ' FileMode.Open without an access argument asks for read and write access. An open failure
      ' is caught below and returns False.
      binStream = New FileStream(fName, FileMode.Open)
      reader = New BinaryReader(binStream)

      fileVersion = reader.ReadUInt16
      ' A leading value of 20 or more cannot be a versioned header and is taken as packed data.
      If fileVersion < 20 Then
        ' A newer version than binFileVersion is refused with a message, and the receiver is left
        ' untouched.
        If fileVersion > binFileVersion Then
          MessageBox.Show("The version of the file " + fName + vbCrLf + _
                          "you are trying to open was writen with a version of ValreRa that is " + vbCrLf + _
                          "newer than the version you have and therefor can't read. Please goto " + vbCrLf + _
                          "www.vendor.example and download the latest version", "Can't open file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          Return False
        End If
        With receiver
          ' The form is cleared before any header field is read into it.
          .initialiseForNewData()
          '   initialise old data, I'd prefer NOT to have to do this but its too many variable to do individually. this works at the expense of drama.
          If fileVersion < 9 Then
            ' Files older than version 9 store the record count and trims here, once. i then holds
            ' the record count for the single segment read later.
            i = reader.ReadInt32          '   original variable dataList record count
            .trimStartIdx = reader.ReadInt32
            .trimEndIdx = reader.ReadInt32
          End If
          ' Each field is read only when the file's version includes it, so the read order has to
          ' match writebinFile exactly; otherwise every later field shifts.
          If fileVersion > 1 Then
            .resort = reader.ReadString
            .Weather = reader.ReadString
            '   read the saved date
            binDate = reader.ReadInt64
            .tripDate = Date.FromBinary(binDate)
          Else
            .resort = ""
            .Weather = ""
            .tripDate = Now
          End If
          If fileVersion > 2 Then
            .backDropFileName = reader.ReadString
          Else
            .backDropFileName = ""
          End If
          If fileVersion > 3 Then
            .otherInfo = reader.ReadString
          Else
            .otherInfo = ""
          End If
          If fileVersion >= 6 Then
            .angle = reader.ReadInt16
          Else
            .angle = 0
          End If
          ' From version 11 the adjustment is stored in minutes. Versions 8 to 10 store hours.
          ' Example: a stored 2 in version 9 gives 120 minutes.
          If fileVersion >= 11 Then
            .timeZoneAdjustment = reader.ReadInt16
          Else
            If fileVersion > 7 Then
              .timeZoneAdjustment = reader.ReadInt16 * 60
            Else
              .timeZoneAdjustment = 0
            End If
          End If
          If fileVersion >= 8 Then
            .IDname = reader.ReadString
            '   read these reserve values for SNcode and IDmodel...obsolete
            Dim tmp As String = reader.ReadString
            ' The two reserved strings are read and dropped.
            tmp = reader.ReadString
            serial = reader.ReadInt32
            ' The stored serial replaces the form's only when it is positive.
            If serial > 0 Then .IDserial = serial
            ' This second Int32 is read and dropped; writebinFile writes 0 there.
            serial = reader.ReadInt32
            .latitudeCorrection = reader.ReadDouble
            .longitudeCorrection = reader.ReadDouble
          Else
            .IDname = ""
            .latitudeCorrection = 0
            .longitudeCorrection = 0
          End If
          ' The altitude correction exists only from version 10; older files get 0.
          If fileVersion >= 10 Then
            .altitudeCorrection = reader.ReadDouble
          Else
            .altitudeCorrection = 0
          End If
          ' Version 9 added track start and stop, the segment count and two reserved doubles.
          ' Older files count as one segment.
          If fileVersion >= 9 Then
            .trackData.trackStart = reader.ReadInt32
            .trackData.trackStop = reader.ReadInt32
            ' numSegs decides how many segment blocks follow. writebinFile writes the number of
            ' displayed routes here.
            numSegs = reader.ReadInt32
            ' Both reserved doubles are read and dropped.
            spare = reader.ReadDouble
            spare = reader.ReadDouble
          Else
            .trackData.trackStart = 0
            .trackData.trackStop = 0
            numSegs = 1
          End If
          ' User data has one enable mask and four titles and four descriptions, from version 12
          ' on.
          If fileVersion >= 12 Then
            .userDataEnables = reader.ReadInt32
            .userDataTitle(0) = reader.ReadString
            .userDataTitle(1) = reader.ReadString
            .userDataTitle(2) = reader.ReadString
            .userDataTitle(3) = reader.ReadString
            .userDataDesc(0) = reader.ReadString
            .userDataDesc(1) = reader.ReadString
            .userDataDesc(2) = reader.ReadString
            .userDataDesc(3) = reader.ReadString
          Else
            .userDataEnables = 0
            .userDataTitle(0) = ""
            .userDataTitle(1) = ""
            .userDataTitle(2) = ""
            .userDataTitle(3) = ""
            .userDataDesc(0) = ""
            .userDataDesc(1) = ""
            .userDataDesc(2) = ""
            .userDataDesc(3) = ""
          End If
        End With
        ' The first segment goes into the receiver itself, but only when the receiver's route
        ' collection is still empty.
        remoteReceiver = receiver
        ' Segments are read one after another with no per-segment header other than the fields
        ' below, so a short read misaligns everything that follows.
        For ctr = 1 To numSegs
          ' Once the collection has an entry, each further segment is loaded into a new form built
          ' from the receiver.
          If receiver.routeCollection.Count <> 0 Then
            Select Case program
              Case programType.ski, programType.bike
                ' Ski and bike show this notice once, when a second segment is found.
                If ctr = 2 Then MessageBox.Show("This file was created with ValreRa-Track and as such ValreRa-Ski and" + vbCrLf + _
                                              "ValreRa-Bike only provide limited functionality for the data it contains. " + vbCrLf + _
                                              "Close this program and select ValreRa-Track from the ""Start"" menu", "ValreRa-Track file encountered", _
                                              MessageBoxButtons.OK, MessageBoxIcon.Information)
              Case programType.golf
              Case programType.track
            End Select
            ' New segment forms get a fixed save name so they are not saved over the main file.
            remoteReceiver = New frmAnalyse(receiver)
            remoteReceiver.saveFileName = "Additional segment"
          End If
          ' Per-segment colours and line widths only exist from version 13. Older segments keep
          ' the form's defaults.
          If fileVersion >= 13 Then
            remoteReceiver.upDirect = Color.FromArgb(reader.ReadInt32)
            remoteReceiver.downDirect = Color.FromArgb(reader.ReadInt32)
            remoteReceiver.flatDirect = Color.FromArgb(reader.ReadInt32)
            remoteReceiver.upGoogle = Color.FromArgb(reader.ReadInt32)
            remoteReceiver.downGoogle = Color.FromArgb(reader.ReadInt32)
            remoteReceiver.flatGoogle = Color.FromArgb(reader.ReadInt32)
            remoteReceiver.lineWidthDirect = reader.ReadInt16
            remoteReceiver.lineWidthGoogle = reader.ReadInt16
          End If
          ' From version 9 each segment carries its own record count, trims and ID. An empty ID
          ' keeps the form's existing MyID.
          If fileVersion >= 9 Then
            i = reader.ReadInt32
            remoteReceiver.trimStartIdx = reader.ReadInt32
            remoteReceiver.trimEndIdx = reader.ReadInt32
            Dim tmp As String = reader.ReadString
            ' The ID is also used as the collection key further down.
            If tmp <> "" Then remoteReceiver.MyID = tmp
          End If
          '   a record takes at least 44 bytes, so the count can't exceed what is left in the file
          If i > 0 Then i = CInt(Math.Min(CLng(i), (binStream.Length - binStream.Position) \ 44))
          Try
            ' ReDim with i gives i+1 elements, one more than the records read.
            ReDim remoteReceiver.binData(i)
            ' The field order here matches writebinFile's record loop exactly; versions 5 and 6
            ' add the POI fields.
            For recNo = 0 To i - 1
              With remoteReceiver
                binDate = reader.ReadInt64
                .binData(recNo).dates = Date.FromBinary(binDate)
                .binData(recNo).latitude = reader.ReadDouble
                .binData(recNo).longditude = reader.ReadDouble
                .binData(recNo).hdop = reader.ReadInt16
                .binData(recNo).dgps = reader.ReadInt16
                .binData(recNo).fix = reader.ReadInt16
                .binData(recNo).altitude = reader.ReadSingle
                .binData(recNo).velocity = reader.ReadSingle
                .binData(recNo).cog = reader.ReadInt32
                .binData(recNo).rcr = reader.ReadInt16
                ' Files before version 5 have no POI name, and files before version 6 have no
                ' picture, category, colour or angle.
                If fileVersion >= 5 Then
                  .binData(recNo).poi = reader.ReadString
                Else
                  .binData(recNo).poi = ""
                End If
                If fileVersion >= 6 Then
                  .binData(recNo).poiPicture = reader.ReadString
                  .binData(recNo).poiCatagory = reader.ReadInt16
                  .binData(recNo).poiColour = Color.FromArgb(reader.ReadInt32)
                  .binData(recNo).poiAngle = reader.ReadInt16
                Else
                  .binData(recNo).poiPicture = ""
                  .binData(recNo).poiCatagory = 0
                  .binData(recNo).poiColour = Color.Black
                  .binData(recNo).poiAngle = 0
                End If
              End With
            Next
          Catch ex As IOException
          End Try
          ' recNo is the number of complete records: i if the loop finished, or the index of the
          ' record that ran out of data when the IOException was caught.
          remoteReceiver.records = recNo
          ' The segment is added with MyID as its key. A duplicate key makes Add raise, and the
          ' outer Catch then returns False.
          receiver.routeCollection.Add(remoteReceiver, remoteReceiver.MyID)
          ' Each loaded segment is reset through its own initialiseBinData after it is added.
          remoteReceiver.initialiseBinData(remoteReceiver)
        Next
      Else
        '   earliest format: packed records of five 32 bit words, no header
        Dim bits(5) As Integer
        ' Each packed record is five Int32 words (20 bytes) with no header. Example: a 2000-byte
        ' file holds 100 records.
        Dim recDate As Date
        ' Rewinds past the UInt16 already read for the version check.
        reader.BaseStream.Seek(0, SeekOrigin.Begin)
        ' ReDim with records gives one spare element.
        receiver.records = CInt(binStream.Length \ 20)
        ReDim receiver.binData(receiver.records)
        For recNo = 0 To receiver.records - 1
          bits(0) = reader.ReadInt32
          bits(1) = reader.ReadInt32
          bits(2) = reader.ReadInt32
          bits(3) = reader.ReadInt32
          bits(4) = reader.ReadInt32
          ' A record of all zeros ends the data early; records is cut to the number read so far.
          If (bits(0) Or bits(1) Or bits(2) Or bits(3) Or bits(4)) = 0 Then
            receiver.records = recNo
            Exit For
          End If
          With receiver
            ' The first word packs the time: seconds in bits 0–5, minutes in 6–11, hours in 12–16,
            ' day in 17–21, month in 22–25 and years after 2000 in 26–30. Day and month are stored
            ' from 1, so 1 is taken off before adding.
            recDate = CDate("0:0")
            recDate = recDate.AddSeconds(bits(0) And 63)
            recDate = recDate.AddMinutes(bits(0) >> 6 And 63)
            recDate = recDate.AddHours(bits(0) >> 12 And 31)
            recDate = recDate.AddDays((bits(0) >> 17 And 31) - 1)
            recDate = recDate.AddMonths((bits(0) >> 22 And 15) - 1)
            recDate = recDate.AddYears((bits(0) >> 26 And 31) + 2000 - 1)
            .binData(recNo).dates = recDate
            ' Latitude and longitude use getDegrees' packed degrees-and-minutes form.
            .binData(recNo).latitude = getDegrees(bits(1))
            .binData(recNo).longditude = getDegrees(bits(2))
            ' The fourth word packs HDOP in bits 23–31, a DGPS flag in bit 22, the fix in bits
            ' 20–21 and altitude in tenths in bits 0–19. Example: an altitude field of 12345 gives
            ' 1234.5.
            .binData(recNo).hdop = CShort(bits(3) >> 23 And 511)
            ' A set DGPS bit is stored as −1, a clear bit as 0.
            If (bits(3) And 4194304) = 0 Then
              .binData(recNo).dgps = 0
            Else
              .binData(recNo).dgps = -1
            End If
            .binData(recNo).fix = CShort(bits(3) >> 20 And 3)
            .binData(recNo).altitude = (bits(3) And 1048575) / 10
            ' The fifth word packs speed in tenths in bits 9–23 and course in bits 0–8.
            .binData(recNo).velocity = (bits(4) >> 9 And 32767) / 10
            .binData(recNo).cog = bits(4) And 511
          End With
        Next
        ' The packed format has no header, so trims span every record read and all header fields
        ' are set to their defaults.
        i = recNo
        receiver.trimStartIdx = 0
        receiver.trimEndIdx = i
        receiver.resort = ""
        receiver.Weather = ""
        receiver.tripDate = Now
        receiver.backDropFileName = ""
        receiver.otherInfo = ""
        receiver.angle = 0
        receiver.timeZoneAdjustment = 0
        receiver.records = i
      End If
      ' readOK only becomes True when both branches finish without error.
      readOK = True
    Catch ex As Exception
      MsgBox("Reading BIN file error (" + fName + ")" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Reading BIN file error")
      Return False
    Finally
      If reader IsNot Nothing Then reader.Close()
      If binStream IsNot Nothing Then binStream.Close()
    End Try
    Return readOK
  End Function
  '*******************************************

  Public Sub writebinFile(ByRef fName As String, ByRef receiver As frmAnalyse, Optional newFile As Boolean = True)
    ' Writes the version 13 layout that readBinFile reads: the header, the user data, then one
    ' block per displayed route. With newFile False, a complete new header and its segments are
    ' appended after whatever the file already holds.
    Dim bits As Int64
    ' records is used three ways: first as the placeholder 0, then as the segment count, then as
    ' the record loop index.
    Dim records As Int32 = 0
    Dim realRecords As Double = 0
    Dim binStream As FileStream = Nothing
    Dim reader As BinaryWriter = Nothing

    Dim remoteReceiver As frmAnalyse

    If fName <> "" Then
      Try
        ' FileMode.Create truncates an existing file.
        If newFile Then
          binStream = New FileStream(fName, FileMode.Create)
        Else
          binStream = New FileStream(fName, FileMode.Append)
        End If
        ' Despite its name, reader is the BinaryWriter; every Write call here must match a Read
        ' call in readBinFile in type and order.
        reader = New BinaryWriter(binStream)
        '   initialise 
        reader.Write(binFileVersion)
        ' The header fields are written from the main form only, even when several routes follow.
        With receiver
          reader.Write(.resort)
          reader.Write(.Weather)
          '   store the date
          bits = .tripDate.ToBinary
          ' The trip date is stored with ToBinary, which keeps its Kind, so Date.FromBinary gives
          ' the same value back.
          reader.Write(bits)
          reader.Write(.backDropFileName)
          reader.Write(.otherInfo)
          reader.Write(.angle)
          ' Written in minutes, matching the version 11 and later read.
          reader.Write(.timeZoneAdjustment)
          reader.Write(.IDname)
          reader.Write("")  'SNcode
          reader.Write("")  'IDmodel
          ' readBinFile only applies this serial when it is positive.
          reader.Write(.IDserial)
          ' Always 0 at this point; it fills the Int32 slot that readBinFile reads and drops.
          reader.Write(records)
          reader.Write(.latitudeCorrection)       '   correct the latitude
          reader.Write(.longitudeCorrection)       '   correct the longitude
          ' Altitude correction, then track start and stop, in the order readBinFile expects for
          ' version 10 and later.
          reader.Write(receiver.altitudeCorrection)     '   correct the altitude
          reader.Write(receiver.trackData.trackStart)
          reader.Write(receiver.trackData.trackStop)
          'set default 1 unless greater than 1
          For Each remoteReceiver In receiver.routeCollection
            ' Counts only displayed routes, matching the loop below that writes one block for
            ' each.
            If remoteReceiver.displayed = True Then records += 1
          Next
          ' readBinFile uses this number as the count of segment blocks to read.
          reader.Write(records)
          ' Two reserved doubles, always 0.
          reader.Write(realRecords)
          reader.Write(realRecords)
          '   write the user data answers
          reader.Write(.userDataEnables)
          ' BinaryWriter.Write raises on a null string, so missing titles and descriptions are
          ' written as empty strings.
          If .userDataTitle(0) IsNot Nothing Then reader.Write(.userDataTitle(0)) Else reader.Write("")
          If .userDataTitle(1) IsNot Nothing Then reader.Write(.userDataTitle(1)) Else reader.Write("")
          If .userDataTitle(2) IsNot Nothing Then reader.Write(.userDataTitle(2)) Else reader.Write("")
          If .userDataTitle(3) IsNot Nothing Then reader.Write(.userDataTitle(3)) Else reader.Write("")
          If .userDataDesc(0) IsNot Nothing Then reader.Write(.userDataDesc(0)) Else reader.Write("")
          If .userDataDesc(1) IsNot Nothing Then reader.Write(.userDataDesc(1)) Else reader.Write("")
          If .userDataDesc(2) IsNot Nothing Then reader.Write(.userDataDesc(2)) Else reader.Write("")
          If .userDataDesc(3) IsNot Nothing Then reader.Write(.userDataDesc(3)) Else reader.Write("")
        End With

        ' each segment
        For Each remoteReceiver In receiver.routeCollection
          ' The skip test has to match the counting loop above, or readBinFile would expect a
          ' different number of blocks.
          If remoteReceiver.displayed = True Then
            reader.Write(remoteReceiver.upDirect.ToArgb)
            reader.Write(remoteReceiver.downDirect.ToArgb)
            reader.Write(remoteReceiver.flatDirect.ToArgb)
            reader.Write(remoteReceiver.upGoogle.ToArgb)
            reader.Write(remoteReceiver.downGoogle.ToArgb)
            reader.Write(remoteReceiver.flatGoogle.ToArgb)
            reader.Write(remoteReceiver.lineWidthDirect)
            reader.Write(remoteReceiver.lineWidthGoogle)
            ' The record count comes first, followed by the trims and the ID, before the record
            ' data.
            reader.Write(remoteReceiver.records)
            reader.Write(remoteReceiver.trimStartIdx)
            reader.Write(remoteReceiver.trimEndIdx)
            ' MyID is read back as the segment's collection key.
            reader.Write(remoteReceiver.MyID)
            ' One entry per record, in readBinFile's version 6 and later field order.
            For records = 0 To remoteReceiver.records - 1
              With remoteReceiver
                bits = .binData(records).dates.ToBinary
                reader.Write(bits)
                reader.Write(.binData(records).latitude)
                reader.Write(.binData(records).longditude)
                reader.Write(.binData(records).hdop)
                reader.Write(.binData(records).dgps)
                reader.Write(.binData(records).fix)
                reader.Write(.binData(records).altitude)
                reader.Write(.binData(records).velocity)
                reader.Write(.binData(records).cog)
                reader.Write(.binData(records).rcr)
                ' Null POI names and pictures are written as empty strings so that Write does not
                ' raise.
                If .binData(records).poi IsNot Nothing Then reader.Write(.binData(records).poi) Else reader.Write("")
                If .binData(records).poiPicture IsNot Nothing Then reader.Write(.binData(records).poiPicture) Else reader.Write("")
                reader.Write(.binData(records).poiCatagory)
                reader.Write(.binData(records).poiColour.ToArgb)
                reader.Write(.binData(records).poiAngle)
              End With
            Next
          End If
        Next

      Catch ex As Exception
        MsgBox("Writing BIN file error" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Writing BIN file error")
      Finally
        If reader IsNot Nothing Then reader.Close()
        If binStream IsNot Nothing Then binStream.Close()
      End Try
    End If
  End Sub
  '*******************************************************************************************************************
  Private Function latLonToString(pt As Double) As String
    ' Latitude or longitude with seven decimals.
    If pt < 0 Then pt = pt
    Return Format(pt, "##0.0000000")
  End Function
  ''' <summary>
  ''' Makes the IGC form: whole degrees, then minutes × 1000 with no decimal point, then the
  ''' hemisphere letter. Example: 51.5 gives "5130000N" and −7.25 gives "00715000W". It searches for
  ''' and removes ".", so it needs a culture with a dot decimal separator, as the IGC writer sets.
  ''' </summary>
  Private Function latLonToICG(pt As Double, lat As Boolean) As String
    Dim d As String
    Dim HHmm As String
    Dim mmmm As String

    If lat = True Then
      If pt >= 0 Then
        d = "N"
      Else
        d = "S"
      End If
      ' Latitude uses two degree digits and longitude three, both built from the absolute value.
      HHmm = Format(Math.Abs(pt), "00.000000")
    Else
      If pt >= 0 Then
        d = "E"
      Else
        d = "W"
      End If
      HHmm = Format(Math.Abs(pt), "000.000000")
    End If
    Dim deg As String = HHmm.Substring(0, HHmm.IndexOf("."))
    ' The fractional part of the degrees, times 60, written as minutes with three decimals.
    Dim mins As String = String.Format("{0:00.000}", (CDbl(HHmm.Substring(HHmm.IndexOf("."))) * 60))
    ' Removing the point leaves five digits of minutes.
    mins = mins.Replace(".", "")
    Return String.Format("{0}{1}{2}", deg, mins, d)
  End Function
  '******************************************************************************
  Friend Sub writeMultiGPXfile(ByRef caller As Form, fName As String, title As String, ByRef receiver As frmAnalyse)
    ' Writes a GPX 1.1 file. Each displayed route gets a metadata block, a track of smoothed
    ' points, and optionally waypoints and named POIs. Cancelling the dialog leaves the file
    ' untouched.
    Dim sw As StreamWriter = Nothing
    Dim poiCount As Integer = 0
    Dim wayPtCount As Integer = 0
    Dim objCulture As CultureInfo = Nothing
    Dim gLat As Double
    Dim gLng As Double
    Dim altitude As Single
    Dim altitudeAdjust As Single
    Dim onNormalGround As Boolean
    Dim smartTour As Boolean
    Dim smoothing As Int16

    Try
      ' The original culture is saved before anything else, so Finally can always restore it.
      objCulture = System.Threading.Thread.CurrentThread.CurrentCulture
      System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")

      ' An empty name skips everything, including the dialog.
      If fName <> "" Then
        '   ask client if smoothing is ok
        If getSmoothingData(caller, GMsmoothing, smoothing, onNormalGround, smartTour, False, altitudeAdjust, receiver) = DialogResult.Cancel Then Exit Sub
        '   set up start of gpx format string
        If My.Computer.FileSystem.FileExists(fName) Then My.Computer.FileSystem.DeleteFile(fName)
        ' The existing file is deleted just before, so opening in append mode starts a new file.
        sw = New StreamWriter(fName, True)
        sw.WriteLine("<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
        sw.WriteLine("<gpx version=""1.1""")
        sw.WriteLine(" creator = ""ValreRa, GPS_Data_logger 1.0.4.8 - http://www.vendor.example""")
        sw.WriteLine(" xmlns:xsi = ""http://www.w3.org/2001/XMLSchema-instance""")
        sw.WriteLine(" xmlns = ""http://www.topografix.com/GPX/1/1""")
        sw.WriteLine(" xsi:schemaLocation=""http://www.topografix.com/GPX/1/1 http://www.topografix.com/GPX/1/1/gpx.xsd"">")

        ' Cuts fName down to the file name with its trailing dot; later code does not use it.
        Dim i As Integer = fName.LastIndexOfAny("\")
        Dim j As Integer = fName.LastIndexOfAny(".")
        fName = fName.Substring(i + 1, j - i)

        Dim an As frmAnalyse

        ' Each displayed route writes its own metadata block.
        For Each an In receiver.routeCollection
          If an.displayed = True Then
            '   write metadata file
            sw.WriteLine(" <metadata>")
            sw.WriteLine("  <desc>Created by ValreRa suit of programs</desc>")
            sw.WriteLine("   <copyright>")
            sw.WriteLine("     <author>=""Sam Sample""</author>")
            sw.WriteLine("     <year>""2010""</year>")
            sw.WriteLine("   </copyright>")
            sw.WriteLine("   <link>""href=http://www.vendor.example""</link>")
            sw.WriteLine(String.Format("   <name><![CDATA[{0}, sn{1}]]></name>", title, an.IDserial))
            sw.WriteLine("   <type><![CDATA[ValreRa track]]></type>")
            ' The metadata time is the route's last record.
            sw.WriteLine("   <time>" + Format(an.localBinData(an.localRecords - 1).dates, "yyyy-MM-ddTHH:mm:ss.ffZ") + "</time>")
            ' The bounds come from the route's stored minimum and maximum, without corrections.
            sw.WriteLine("   <bounds minlat=""{0}"" minlon=""{1}"" maxlat=""{2}"" maxlon=""{3}""/>", latLonToString(an.latMin), latLonToString(an.lonMin), latLonToString(an.latMax), latLonToString(an.lonMax))
            sw.WriteLine(" </metadata>")
            '   collect route data
            sw.WriteLine("   <trk>")
            sw.WriteLine("      <trkseg>")
            Dim start, delta As Integer
            ' Same stepping and bound as the KML builders: blocks of smoothing records, with the
            ' last partial block dropped.
            For start = 0 To an.localRecords - smoothing Step smoothing
              With an
                '   only do good fixes then filtered
                If .localBinData(start).fix >= 1 Then
                  '   get poi count here so that counts match
                  If ((.localBinData(start).rcr And 8) <> 0) And ((.localBinData(start).rcr And 16384) = 0) Then wayPtCount += 1
                  ' The waypoint and POI counts carry across routes because they are only reset
                  ' for waypoint labelling below.
                  If .localBinData(start).poi <> "" Then poiCount += 1

                  ' The block average is taken first; then the offset and the route corrections
                  ' are added.
                  gLat = .localBinData(start).latitude
                  gLng = .localBinData(start).longditude
                  altitude = .localBinData(start).altitude
                  For delta = 1 To smoothing - 1
                    gLat += an.localBinData(start + delta).latitude
                    gLng += an.localBinData(start + delta).longditude
                    altitude += an.localBinData(start + delta).altitude
                  Next
                  gLat = gLat / smoothing                                             '   get average in degrees
                  gLng = gLng / smoothing                                             '   get average in degrees
                  altitude = altitude / smoothing                                     '   get average in metres
                  altitude += altitudeAdjust
                  gLat += an.latitudeCorrection
                  gLng += an.longitudeCorrection
                  ' Coordinates use seven decimals with a dot separator from the en-GB culture.
                  sw.WriteLine("        <trkpt lat=""{0}"" lon=""{1}"">", latLonToString(gLat), latLonToString(gLng))
                  ' On-the-ground mode writes elevation 0.0; otherwise the averaged altitude plus
                  ' the offset.
                  If onNormalGround = True Then sw.WriteLine("          <ele>0.0</ele>") Else sw.WriteLine("          <ele>{0}</ele>", Format(altitude, "####0.0"))
                  sw.WriteLine("          <time>{0}</time>", Format(.localBinData(start).dates, "yyyy-MM-ddTHH:mm:ss.ffZ"))
                  ' Velocity is written as stored, with no unit conversion.
                  sw.WriteLine("          <speed>{0}</speed>", Format(.localBinData(start).velocity, "###0.0"))
                  sw.WriteLine("        </trkpt>")
                End If
              End With
            Next
            sw.WriteLine("    </trkseg>")
            sw.WriteLine("  </trk>")
            '   save waypoints
            If receiver.cmsPOI.Checked = True Then
              ' Waypoints are only written when the track loop counted at least one flagged block
              ' start.
              If wayPtCount > 0 Then
                ' poiCount is reused as the running label number, POI-1, POI-2 and so on. Because
                ' it is now at least 1, the named-POI loop below also runs.
                poiCount = 1
                ' This scan covers every record, not just block starts, so it can write more
                ' waypoints than were counted.
                For start = 0 To an.localRecords - 1
                  With an
                    If (.localBinData(start).rcr And 8) <> 0 And (.localBinData(start).rcr And 16384) = 0 Then
                      If .localBinData(start).fix >= 1 Then
                        ' Waypoints use raw coordinates plus the main form's corrections.
                        sw.WriteLine("  <wpt lat=""" + latLonToString(.localBinData(start).latitude + receiver.latitudeCorrection) + """ lon=""" + latLonToString(.localBinData(start).longditude + receiver.longitudeCorrection) + """>")
                        sw.WriteLine("    <name><![CDATA[POI-" + CStr(poiCount) + "]]></name>")
                        sw.WriteLine("    <sym><![CDATA[Circle]]></sym>")
                        sw.WriteLine("    <type><![CDATA[Marks]]></type>")
                        sw.WriteLine("  </wpt>")
                        poiCount += 1
                      End If
                    End If
                  End With
                Next
              End If
              ' Named POIs need a fix and use the poi text as the waypoint name inside CDATA.
              If poiCount > 0 Then
                For start = 0 To an.localRecords - 1
                  With an
                    If .localBinData(start).poi <> "" Then
                      If .localBinData(start).fix >= 1 Then
                        sw.WriteLine("  <wpt lat=""" + latLonToString(.localBinData(start).latitude + receiver.latitudeCorrection) + """ lon=""" + latLonToString(.localBinData(start).longditude + receiver.longitudeCorrection) + """>")
                        sw.WriteLine("    <name><![CDATA[" + .localBinData(start).poi + "]]></name>")
                        sw.WriteLine("    <sym><![CDATA[Flag]]></sym>")
                        sw.WriteLine("    <type><![CDATA[Marks]]></type>")
                        sw.WriteLine("  </wpt>")
                      End If
                    End If
                  End With
                Next
              End If
            End If
          End If
        Next
        ' The gpx root is only closed when every route has been written without error.
        sw.WriteLine("</gpx>")
      End If
    Catch ex As Exception
      MsgBox("Writing GPX file error" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Writing BIN file error")
    Finally
      ' Runs even when the dialog was cancelled, because Exit Sub inside the Try still passes
      ' through Finally.
      If objCulture IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
      If sw IsNot Nothing Then sw.Close() : sw.Dispose()
    End Try
  End Sub
  '********************************************************************************************************
  Friend Sub writeMultiGPXwpFile(ByRef caller As Form, fName As String, title As String, ByRef receiver As frmAnalyse)
    ' Writes every smoothed block as a numbered waypoint instead of a track point, with the same
    ' header and metadata as writeMultiGPXfile.
    Dim sw As StreamWriter = Nothing
    Dim poiCount As Integer = 0
    Dim wayPtCount As Integer = 0
    Dim objCulture As CultureInfo = Nothing
    Dim gLat As Double
    Dim gLng As Double
    Dim altitude As Single
    Dim altitudeAdjust As Single
    Dim onNormalGround As Boolean
    ' The waypoint number carries across routes, so names stay unique in the file.
    Dim poiRefCount As Integer = 1
    Dim smartTour As Boolean
    Dim smoothing As Int16

    Try
      objCulture = System.Threading.Thread.CurrentThread.CurrentCulture
      System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")

      If fName <> "" Then
        ' Cancel exits before the file is deleted or created.
        If getSmoothingData(caller, GMsmoothing, smoothing, onNormalGround, smartTour, False, altitudeAdjust, receiver) = DialogResult.Cancel Then Exit Sub
        '   set up start of gpx format string
        If My.Computer.FileSystem.FileExists(fName) Then My.Computer.FileSystem.DeleteFile(fName)
        sw = New StreamWriter(fName, True)
        sw.WriteLine("<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
        sw.WriteLine("<gpx version=""1.1""")
        sw.WriteLine(" creator = ""ValreRa, GPS_Data_logger 1.0.4.8 - http://www.vendor.example""")
        sw.WriteLine(" xmlns:xsi = ""http://www.w3.org/2001/XMLSchema-instance""")
        sw.WriteLine(" xmlns = ""http://www.topografix.com/GPX/1/1""")
        sw.WriteLine(" xsi:schemaLocation=""http://www.topografix.com/GPX/1/1 http://www.topografix.com/GPX/1/1/gpx.xsd"">")

        Dim i As Integer = fName.LastIndexOfAny("\")
        Dim j As Integer = fName.LastIndexOfAny(".")
        fName = fName.Substring(i + 1, j - i)

        Dim an As frmAnalyse

        For Each an In receiver.routeCollection
          If an.displayed = True Then
            '   write metadata file
            sw.WriteLine(" <metadata>")
            sw.WriteLine("  <desc>Created by ValreRa suit of programs</desc>")
            sw.WriteLine("   <copyright>")
            sw.WriteLine("     <author>=""Sam Sample""</author>")
            sw.WriteLine("     <year>""2010""</year>")
            sw.WriteLine("   </copyright>")
            sw.WriteLine("   <link>""href=http://www.vendor.example""</link>")
            sw.WriteLine(String.Format("   <name><![CDATA[{0}, sn{1}]]></name>", title, an.IDserial))
            sw.WriteLine("   <type><![CDATA[ValreRa track]]></type>")
            sw.WriteLine("   <time>" + Format(an.localBinData(an.localRecords - 1).dates, "yyyy-MM-ddTHH:mm:ss.ffZ") + "</time>")
            sw.WriteLine("   <bounds minlat=""{0}"" minlon=""{1}"" maxlat=""{2}"" maxlon=""{3}""/>", latLonToString(an.latMin), latLonToString(an.lonMin), latLonToString(an.latMax), latLonToString(an.lonMax))
            sw.WriteLine(" </metadata>")
            '   collect route data
            Dim start, delta As Integer
            ' Same block stepping as the track writer.
            For start = 0 To an.localRecords - smoothing Step smoothing
              With an
                '   only do good fixes then filtered
                If .localBinData(start).fix >= 1 Then
                  ' gLat and gLng are averaged and corrected, but the waypoint position below uses
                  ' the block-start record plus the main form's corrections. Only the elevation
                  ' uses the averaged value.
                  gLat = .localBinData(start).latitude
                  gLng = .localBinData(start).longditude
                  altitude = .localBinData(start).altitude
                  For delta = 1 To smoothing - 1
                    gLat += an.localBinData(start + delta).latitude
                    gLng += an.localBinData(start + delta).longditude
                    altitude += an.localBinData(start + delta).altitude
                  Next
                  gLat = gLat / smoothing                                             '   get average in degrees
                  gLng = gLng / smoothing                                             '   get average in degrees
                  altitude = altitude / smoothing                                     '   get average in metres
                  altitude += altitudeAdjust
                  gLat += an.latitudeCorrection
                  gLng += an.longitudeCorrection

                  ' The position comes from the raw block-start record, not from the averaged
                  ' values.
                  sw.WriteLine("  <wpt lat=""" + latLonToString(.localBinData(start).latitude + receiver.latitudeCorrection) + """ lon=""" + latLonToString(.localBinData(start).longditude + receiver.longitudeCorrection) + """>")
                  ' Elevation is always the averaged altitude plus the offset, whatever the ground
                  ' setting.
                  sw.WriteLine("    <ele>{0}</ele>", Format(altitude, "####0.0"))
                  sw.WriteLine("    <time>{0}</time>", Format(.localBinData(start).dates, "yyyy-MM-ddTHH:mm:ss.ffZ"))
                  sw.WriteLine("    <speed>{0}</speed>", Format(.localBinData(start).velocity, "###0.0"))
                  sw.WriteLine("    <sym>Dot</sym>")
                  ' Names are zero-padded to five digits, for example 7 becomes "00007".
                  sw.WriteLine("    <name>{0}</name>", Format(poiRefCount, "00000"))
                  sw.WriteLine("    <cmt></cmt>")
                  sw.WriteLine("    <desc></desc>")
                  sw.WriteLine("  </wpt>")
                  poiRefCount += 1
                End If
              End With
            Next
          End If
        Next
        sw.WriteLine("</gpx>")
      End If
    Catch ex As Exception
      MsgBox("Writing GPX file error" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Writing BIN file error")
    Finally
      If objCulture IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
      If sw IsNot Nothing Then sw.Close() : sw.Dispose()
    End Try
  End Sub

  '********************************************************************************************************
  Friend Sub writeMultiICGFile(ByRef caller As Form, fName As String, title As String, ByRef receiver As frmAnalyse, ByRef header As String, ByRef epiLog As String)
    ' Writes an IGC file: the caller's header text, one B record per smoothed block from every
    ' displayed route, then the caller's closing text.
    Dim sw As StreamWriter = Nothing
    Dim objCulture As CultureInfo = Nothing
    Dim gLat As Double
    Dim gLng As Double
    Dim altitude As Single
    Dim altitudeAdjust As Single
    Dim onNormalGround As Boolean
    Dim smartTour As Boolean
    Dim smoothing As Int16

    Try
      objCulture = System.Threading.Thread.CurrentThread.CurrentCulture
      System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")

      If fName <> "" Then
        ' Cancel exits before the file is touched.
        If getSmoothingData(caller, GMsmoothing, smoothing, onNormalGround, smartTour, False, altitudeAdjust, receiver) = DialogResult.Cancel Then Exit Sub
        '   set up start of igc format string
        If My.Computer.FileSystem.FileExists(fName) Then My.Computer.FileSystem.DeleteFile(fName)
        sw = New StreamWriter(fName, True)
        ' The header is written exactly as passed in.
        sw.WriteLine(header)

        Dim i As Integer = fName.LastIndexOfAny("\")
        Dim j As Integer = fName.LastIndexOfAny(".")
        fName = fName.Substring(i + 1, j - i)

        Dim an As frmAnalyse
        For Each an In receiver.routeCollection
          If an.displayed = True Then
            '   collect route data
            Dim start, delta As Integer
            ' Same block averaging and correction as the GPX writers.
            For start = 0 To an.localRecords - smoothing Step smoothing
              With an
                '   only do good fixes then filtered
                If .localBinData(start).fix >= 1 Then
                  gLat = .localBinData(start).latitude
                  gLng = .localBinData(start).longditude
                  altitude = .localBinData(start).altitude
                  For delta = 1 To smoothing - 1
                    gLat += an.localBinData(start + delta).latitude
                    gLng += an.localBinData(start + delta).longditude
                    altitude += an.localBinData(start + delta).altitude
                  Next
                  gLat = gLat / smoothing                                             '   get average in degrees
                  gLng = gLng / smoothing                                             '   get average in degrees
                  altitude = altitude / smoothing                                     '   get average in metres
                  altitude += altitudeAdjust
                  gLat += an.latitudeCorrection
                  gLng += an.longitudeCorrection
                  ' Example: at 10:15:30, latitude 51.5, longitude −7.25 and altitude 1234.4 this
                  ' gives "B1015305130000N00715000WA0000001234". The altitude is rounded and
                  ' padded to ten digits.
                  sw.WriteLine(String.Format("B{0:HHmmss}{1}{2}A{3:0000000000}", .localBinData(start).dates, latLonToICG(gLat, True), latLonToICG(gLng, False), altitude))
                End If
              End With
            Next
          End If
        Next
        ' The closing text is written after all routes.
        sw.WriteLine(epiLog)
      End If

    Catch ex As Exception
      MsgBox("Writing IGC file error" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Writing IGC file error")
    Finally
      If objCulture IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
      If sw IsNot Nothing Then sw.Close() : sw.Dispose()
    End Try
  End Sub
  '********************************************************************************************************
  Friend Sub writeMultiNMEAfile(fName As String, title As String, ByRef receiver As frmAnalyse)
    ' Writes two NMEA sentences, GGA and RMC, for every fixed record of every displayed route. No
    ' smoothing, corrections or altitude offset are applied.
    Dim sw As StreamWriter = Nothing
    Dim nmea As String
    Dim idx As Integer
    Dim objCulture As CultureInfo = Nothing

    Try
      objCulture = System.Threading.Thread.CurrentThread.CurrentCulture
      System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")

      If fName <> "" Then
        '   set up start of nmea file
        If My.Computer.FileSystem.FileExists(fName) Then My.Computer.FileSystem.DeleteFile(fName)
        sw = New StreamWriter(fName, True)
        ' The first line is a title line holding the title and the main form's serial.
        sw.WriteLine(String.Format("/*****   {0}, sn{1} *********!", title, receiver.IDserial))

        For Each can As frmAnalyse In receiver.routeCollection
          If can.displayed = True Then
            '   collect route data
            For idx = 0 To can.localRecords - 1
              ' Every record is visited, unlike the smoothed writers.
              With can.localBinData(idx)
                '   only do good fixes then filtered
                If .fix >= 1 Then
                  ' Time is written as HHmmss.fff, followed by the latitude and its hemisphere
                  ' letter.
                  nmea = "$GPGGA," + Format(.dates, "HHmmss.fff") + "," + getNMEAdegrees(.latitude, True) + ","
                  If .latitude >= 0 Then
                    nmea += "N,"
                  Else
                    nmea += "S,"
                  End If
                  nmea = nmea + getNMEAdegrees(.longditude, False) + ","
                  If .longditude >= 0 Then
                    nmea += "E,"
                  Else
                    nmea += "W,"
                  End If
                  ' GGA with fix quality 1, empty satellite and HDOP fields, altitude in metres
                  ' and a geoid separation of 0.0. The sentence ends with '*' so that chkSum can
                  ' skip it.
                  nmea = nmea + "1,,," + Format(.altitude, "#####0.0") + ",M,0.0,M,,*"
                  ' chkSum skips the '$' and the '*' and returns two hex digits, which are
                  ' appended straight after the '*'.
                  nmea += chkSum(nmea)
                  sw.WriteLine(nmea)
                  ' RMC is written with status A (valid) and the same position text.
                  nmea = "$GPRMC," + Format(.dates, "HHmmss.fff") + ",A," + getNMEAdegrees(.latitude, True) + ","
                  If .latitude >= 0 Then
                    nmea += "N,"
                  Else
                    nmea += "S,"
                  End If
                  nmea = nmea + getNMEAdegrees(.longditude, False) + ","
                  If .longditude >= 0 Then
                    nmea += "E,"
                  Else
                    nmea += "W,"
                  End If
                  ' Speed in knots is the km/h value divided by 1.852; the course field is left
                  ' empty.
                  nmea = nmea + Format(.velocity / 1.852, "###0.00") + ",,"
                  ' Date as ddMMyy; the magnetic variation fields are empty and the mode is A.
                  nmea = nmea + Format(.dates, "ddMMyy") + ",,,A*"
                  nmea += chkSum(nmea)
                  sw.WriteLine(nmea)
                End If
              End With
            Next
          End If
        Next
      End If

    Catch ex As Exception
      MsgBox("Writing NMEA file error" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Writing NMEA file error")
    Finally
      If objCulture IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
      If sw IsNot Nothing Then sw.Close() : sw.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' Averages the altitudes of up to six records starting at idx, stopping at the end of the array.
  ''' After the loop, offset holds the number of values taken, whether the loop finished or exited
  ''' early. The result is rounded to an Integer.
  ''' </summary>
  Private Function calcAlt(idx As Integer, ByRef bd() As binDataType) As Integer
    Dim offset As Int16
    Dim avgVert As Single = 0
    For offset = 0 To 5
      ' Checks against bd.Length, the full array size, not the loaded record count.
      If idx + offset >= bd.Length Then Exit For
      avgVert += bd(idx + offset).altitude
    Next
    Return avgVert / offset + 1
  End Function

  ''' <summary>
  ''' Closes the current LineString and Placemark and opens a new one with the given colour and
  ''' width, named with the segment counter. Nothing is written unless inColour is True or force is
  ''' set, and the return value tells the caller whether a break was written.
  ''' </summary>
  Private Function setColour(oSW As StreamWriter, col As String, lineWid As Int16, Optional force As Boolean = False) As Boolean
    ' When skipped, currentColour, segment and recordCount are left as they were.
    If inColour = False And Not force Then Return False
    currentColour = col
    oSW.WriteLine("        </coordinates>")
    oSW.WriteLine("      </LineString>")
    oSW.WriteLine("    </Placemark>")
    oSW.WriteLine("    <Placemark>")
    oSW.WriteLine("    <name>Segment " + CStr(segment) + "</name>")
    oSW.WriteLine("      <Style>")
    oSW.WriteLine("        <LineStyle>")
    oSW.WriteLine("          <color>" + col + "</color>")
    oSW.WriteLine("          <width>" + CStr(lineWid) + "</width>")
    oSW.WriteLine("        </LineStyle>")
    oSW.WriteLine("      </Style>")
    oSW.WriteLine("      <LineString>")
    oSW.WriteLine("        <tessellate>1</tessellate>")
    oSW.WriteLine("        <coordinates>")
    ' Each break uses a new number and starts the point count again.
    segment += 1
    recordCount = 0
    Return True
  End Function
  ''' <summary>
  ''' The same as the StreamWriter version, but it appends to a StringBuilder and also writes the
  ''' altitude mode for the new LineString.
  ''' </summary>
  Private Function setColour(ByRef sb As StringBuilder, col As String, lineWid As Int16, onGround As Boolean, Optional force As Boolean = False) As Boolean
    If inColour = False And Not force Then Return False
    currentColour = col
    sb.AppendLine("        </coordinates>")
    sb.AppendLine("      </LineString>")
    sb.AppendLine("    </Placemark>")
    sb.AppendLine("    <Placemark>")
    sb.AppendLine("    <name>Segment " + CStr(segment) + "</name>")
    sb.AppendLine("      <Style>")
    sb.AppendLine("        <LineStyle>")
    sb.AppendLine("          <color>" + col + "</color>")
    sb.AppendLine("          <width>" + CStr(lineWid) + "</width>")
    sb.AppendLine("        </LineStyle>")
    sb.AppendLine("      </Style>")
    sb.AppendLine("      <LineString>")
    sb.AppendLine("        <tessellate>1</tessellate>")
    ' The altitude mode follows the onGround argument, not the class field.
    If Not onGround Then
      sb.AppendLine("        <altitudeMode>absolute</altitudeMode>")
    Else
      sb.AppendLine("        <altitudeMode>clampToGround</altitudeMode>")
    End If
    sb.AppendLine("        <coordinates>")
    segment += 1
    recordCount = 0
    Return True
  End Function
  ''' <summary>
  ''' coordsCount is the caller's totalCount; it is reset to the one point put back into the buffer.
  ''' </summary>
  Private Sub updateSB(ByRef sb As StringBuilder, sbTemp As StringBuilder, coord As String, ByRef coordsCount As Integer)
    '  routine to add a newcolour and write to the kml if it has been done enough. Done in 32K chunks
    sb.Append(sbTemp.ToString)
    ' The buffer is cleared so its text is not appended to sb a second time.
    sbTemp.Length = 0
    sbTemp.AppendLine(coord)
    coordsCount = 1
  End Sub

  ''' <summary>
  ''' Like setColour but keeps currentColour and does not reset recordCount. It does nothing unless
  ''' allowSegments is True.
  ''' </summary>
  Private Sub setNewSegmant(oSW As StreamWriter, lineWid As Int16)
    If allowSegments = False Then Exit Sub
    oSW.WriteLine("        </coordinates>")
    oSW.WriteLine("      </LineString>")
    oSW.WriteLine("    </Placemark>")
    oSW.WriteLine("    <Placemark>")
    oSW.WriteLine("    <name>Segment " + CStr(segment) + "</name>")
    oSW.WriteLine("      <Style>")
    oSW.WriteLine("        <LineStyle>")
    oSW.WriteLine("          <color>" + currentColour + "</color>")
    oSW.WriteLine("          <width>" + CStr(lineWid) + "</width>")
    oSW.WriteLine("        </LineStyle>")
    oSW.WriteLine("      </Style>")
    oSW.WriteLine("      <LineString>")
    oSW.WriteLine("        <tessellate>1</tessellate>")
    oSW.WriteLine("        <coordinates>")
    segment += 1
  End Sub

  ''' <summary>
  ''' StringBuilder version of the StreamWriter overload above, with the same allowSegments check.
  ''' </summary>
  Private Sub setNewSegmant(sb As StringBuilder, lineWid As Int16)
    If allowSegments = False Then Exit Sub
    sb.AppendLine("        </coordinates>")
    sb.AppendLine("      </LineString>")
    sb.AppendLine("    </Placemark>")
    sb.AppendLine("    <Placemark>")
    sb.AppendLine("    <name>Segment " + CStr(segment) + "</name>")
    sb.AppendLine("      <Style>")
    sb.AppendLine("        <LineStyle>")
    sb.AppendLine("          <color>" + currentColour + "</color>")
    sb.AppendLine("          <width>" + CStr(lineWid) + "</width>")
    sb.AppendLine("        </LineStyle>")
    sb.AppendLine("      </Style>")
    sb.AppendLine("      <LineString>")
    sb.AppendLine("        <tessellate>1</tessellate>")
    sb.AppendLine("        <coordinates>")
    segment += 1
  End Sub

  '**************************************************************************************************

  Private Function getSmoothingData(ByRef caller As Form, sfSmoothing As Int16, ByRef smoothing As Int16, ByRef OnGround As Boolean, _
                                    ByRef smartTour As Boolean, smartEnable As Boolean, ByRef AltitudeAdjust As Single, ByRef source As frmAnalyse, _
                                    Optional enAlt As Boolean = True) As DialogResult
    ' Shows the options dialog and copies its values back through the ByRef arguments. The values
    ' are read back whatever button closed the dialog, so callers must check the return value for
    ' Cancel.
    Dim frmG As New frmGoogleGranularity(4, True, smartTour, source)

    Try
      ' sfSmoothing is only the value shown at first; the user's entry comes back in smoothing.
      frmG.txtGranularity.Text = sfSmoothing
      frmG.enableSmart = smartEnable
      frmG.enableAltitude = enAlt
      ' ShowDialog is modal, so the lines below run after the user closes the dialog.
      frmG.ShowDialog(caller)
      ' The text boxes are turned into numbers by implicit conversion. Text that does not parse
      ' raises, and the Catch then leaves the remaining ByRef values unchanged.
      OnGround = frmG.rbOnGround.Checked
      AltitudeAdjust = frmG.txtAltit.Text
      smoothing = frmG.txtGranularity.Text
      smartTour = frmG.rbSmart.Checked
      ' After an exception the function returns its default value, DialogResult.None, which
      ' callers do not treat as Cancel.
      getSmoothingData = frmG.DialogResult
      ' The dialog is closed and disposed on the normal path only.
      frmG.Close()
      frmG.Dispose()
    Catch ex As Exception
      ' Errors are reported and not passed on to the caller.
      HandleException("Class-MultiHML-getSmoothingData", ex)
    End Try
  End Function

  ''' <summary>
  ''' X holds longitude and Y latitude, in degrees. The differences are turned into minutes, the
  ''' east-west part is shortened by the cosine of p1's latitude, and the straight-line length is
  ''' multiplied by 1853.18. Example: a pure north-south difference of 0.001° gives 0.06 × 1853.18 =
  ''' 111.19.
  ''' </summary>
  Friend Function calcDistance(p1 As PointF, p2 As PointF) As Double
    Dim deltaX, deltaY As Double

    ' Multiplying by 60 turns degrees into minutes.
    deltaX = Math.Abs(p1.X - p2.X) * 60
    deltaY = Math.Abs(p1.Y - p2.Y) * 60

    ' Only p1's latitude is used for the cosine; at short distances that is close enough to the
    ' mean latitude.
    deltaX = deltaX * Math.Cos(Math.Abs(p1.Y) * Math.PI / 180)

    ' The result is in the same units that createKMLdataForGEapi compares against 0.5.
    Dim d As Double = Math.Sqrt((deltaX ^ 2) + (deltaY ^ 2)) * 1853.18
    Return d

  End Function

  ' Module for converting (Latitude, Longitude,
  ' Altitude) coords into Cartesian (X, Y, Z).
  ' Altitude is in m, latitude and longitude are in degrees
  Private Function latLonAltToCartesian(vert As vertex)

    ' Builds a vertex holding R·cos(lat)·cos(lon), R·sin(lon) and −R·sin(lat)·cos(lon), stored in
    ' its latitude, longitude and altitude fields in that order.
    Dim R As Double
    Dim clat As Double
    Dim slat As Double
    Dim clong As Double
    Dim slong As Double

    ' Degrees are turned into radians before the trigonometric calls.
    slat = Math.Sin((vert.latitude * Math.PI / 180))
    clat = Math.Cos((vert.latitude * Math.PI / 180))
    slong = Math.Sin((vert.longitude * Math.PI / 180))
    clong = Math.Cos((vert.longitude * Math.PI / 180))
    ' The radius includes the point's altitude, so higher points sit farther from the centre.
    R = EARTH_RADIUS + vert.altitude

    'Create a new point in Cartesian coordinates
    Return New vertex((R * clat * clong), (R * slong), (R * -slat * clong))

  End Function

  ''' <summary>
  ''' Dot product of two vertices, using their three fields as X, Y and Z.
  ''' </summary>
  Private Function dot_(a As vertex, b As vertex) As Double
    Return a.latitude * b.latitude + a.longitude * b.longitude + a.altitude * b.altitude
  End Function

  ''' <summary>
  ''' Multiplies each component by the factor. Note that the factor is a Single.
  ''' </summary>
  Private Function scale(a As vertex, scale_ As Single) As vertex
    Return New vertex(a.latitude * scale_, a.longitude * scale_, a.altitude * scale_)
  End Function

  ''' <summary>
  ''' Euclidean length of the vertex as a vector.
  ''' </summary>
  Private Function length(a As vertex) As Double
    Return Math.Sqrt(a.latitude * a.latitude + a.longitude * a.longitude + a.altitude * a.altitude)
  End Function

  ''' <summary>
  ''' Divides by the length to make a unit vector.
  ''' </summary>
  Private Function normalize(a As vertex) As vertex
    Dim len_ = length(a)
    Dim zero As New vertex
    ' A zero-length vector returns a zero vertex instead of dividing by zero.
    If len_ <= 0.0 Then Return zero
    Return scale(a, 1 / len_)

  End Function

  ''' <summary>
  ''' Takes the angle between the two directions from the arccosine of their unit-vector dot product
  ''' and multiplies it by EARTH_RADIUS. Altitude changes the direction but not this scale. Example:
  ''' directions 90° apart give π/2 × 6,378,100 ≈ 10,018,696 m.
  ''' </summary>
  Private Function earthDistance(a As vertex, b As vertex) As Double
    Dim dot = dot_(normalize(a), normalize(b))
    ' Rounding can push the dot product slightly past ±1, and Acos then returns NaN.
    Dim r = Math.Acos(dot)
    Return EARTH_RADIUS * r

  End Function

  ''  Function for determining distance between 2 position coords
  ''  latitude and longitude are measured in degrees
  Private Function eDistance(loc1 As vertex, loc2 As vertex) As Double
    ' Any exception is swallowed, and the function then returns its default of 0.
    Try
      Dim cartX As vertex = latLonAltToCartesian(loc1)
      Dim cartY As vertex = latLonAltToCartesian(loc2)
      Dim distance = earthDistance(cartX, cartY)
      Return distance
    Catch ex2 As Exception
    End Try

  End Function

  '  create CSV file for developer
  Friend Function writeMultiCSVfile(fName As String, ByRef receiver As frmAnalyse) As Boolean
    ' Builds the whole CSV in memory, one line per fixed record of every displayed route, and
    ' writes it at the end. Returns False after showing a message if anything raises.
    Dim sb As New StringBuilder(100, 40000000)
    Dim sw As StreamWriter = Nothing
    Dim start As Int32
    Dim poiCount As Integer = 0
    Dim wayPtCount As Integer = 0
    Dim objCulture As CultureInfo = Nothing

    Try
      '   save old format will remove in time
      objCulture = System.Threading.Thread.CurrentThread.CurrentCulture
      System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
      writeMultiCSVfile = True

      '   add info columns if needed
      If admin Then
        ' Admin mode adds down-distance and inclination columns; the header must list the same
        ' columns as the row format below.
        sb.AppendLine("Record #, Date, Latitude, Longitude, Altitude(m), Speed(kph), distanceSoFar (m), dnDist, inclination, Fix")
      Else
        sb.AppendLine("Record #, Date, Latitude, Longitude, Altitude(m), Speed(kph), distanceSoFar (m), Fix")
      End If

      '  loop for all records
      For Each an As frmAnalyse In receiver.routeCollection
        If an.displayed = True Then
          For start = 0 To an.localRecords - 1 Step 1
            With an
              If .localBinData(start).fix >= 1 Then
                If admin Then
                  ' Times are shifted by the main form's time-zone adjustment. Distances use the
                  ' same 1853.18 multiplier as calcDistance. The vDir column is formatted with an
                  ' empty format string.
                  sb.AppendLine(Format(.localBinData(start).actualRecord, "#####0") + ", " + Format(correctedDate(.localBinData(start).dates, receiver), "dd/MMM/yyy HH:mm:ss.f") + ", " + Format((.localBinData(start).latitude + receiver.latitudeCorrection), "##0.000000") + ", " + Format((.localBinData(start).longditude + receiver.longitudeCorrection), "##0.000000") + ", " + _
                                 Format((.localBinData(start).altitude), "####0.0") + ", " + Format((.localBinData(start).velocity), "###0.0") + ", " + Format((.localBinData(start).distanceSoFar * (1853.18)), "########0.0") + ", " + _
                                 Format((.localBinData(start).downDistanceSoFar * (1853.18)), "########0.0") + ", " + Format((.localBinData(start).vDir), "") + ", " + getFix(.localBinData(start).fix))
                Else
                  sb.AppendLine(Format(.localBinData(start).actualRecord, "#####0") + ", " + Format(correctedDate(.localBinData(start).dates, receiver), "dd/MMM/yyy HH:mm:ss.f") + ", " + Format((.localBinData(start).latitude + receiver.latitudeCorrection), "##0.000000") + ", " + Format((.localBinData(start).longditude + receiver.longitudeCorrection), "##0.000000") + ", " + _
                                 Format((.localBinData(start).altitude), "####0.0") + ", " + Format((.localBinData(start).velocity), "###0.0") + ", " + Format((.localBinData(start).distanceSoFar * (1853.18)), "########0.0") + ", " + getFix(.localBinData(start).fix))
                End If
              End If
            End With
          Next
        End If
      Next

      '   write it out
      sw = My.Computer.FileSystem.OpenTextFileWriter(fName, False)
      ' OpenTextFileWriter with append False replaces any existing file.
      sw.Write(sb.ToString)
      sw.Close()
      sw.Dispose()
    Catch ex As Exception
      MsgBox("Writing CSV file error" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Writing CSV file error")
      writeMultiCSVfile = False
    Finally
      If sw IsNot Nothing Then sw.Close()
      If objCulture IsNot Nothing Then System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
    End Try
  End Function

  ''' <summary>
  ''' Opens the port at 115,200 baud and then waits about 5 seconds (51 × 100 ms) for
  ''' validNMEAstring to become True, letting UI events run meanwhile. comsTaskState records each
  ''' stage. On success the port is left open.
  ''' </summary>
  Friend Function isItSkiLog(comPort As String) As Boolean
    Dim time As Int16

    '  try for up to 5 seconds from at least one of the com ports then you time out. this will be a fail. Device is switched on board if still out
    Try
      '   loop until we find a device logged on a COM port
      validNMEAstring = False
      ' comsTaskState moves through 1, 2, 4 and 5 as the port is opened, polled and closed.
      comsTaskState = 1
      ' The flag is cleared just before, so only data received after the port opens can make the
      ' check succeed.
      m_CommPort.open(comPort, 115200)

      comsTaskState = 2
      '   now search for up to 5 seconds to see if valid data is returned from the device
      For time = 0 To 50
        ' Each pass sleeps 100 ms and then processes pending UI events, so the window stays
        ' responsive while the flag is checked.
        Thread.Sleep(100)
        Application.DoEvents()
        ' Returns at once, with the port still open, as soon as valid data has been seen.
        If validNMEAstring Then
          'should return record protocol so fine tune required speed
          Return True
        End If
      Next
      ' Timed out: the port is closed and False is returned.
      comsTaskState = 4
      m_CommPort.close()                      '   try closing com channel
      comsTaskState = 5
      Return False

    Catch e As Exception
      ' After an exception a message is shown and execution falls through to close the port. The
      ' function then returns False, its default.
      MsgBox("Failed to find your ValreRa." + vbCrLf + e.Message, , "Can't find a ValreRa device")
    End Try
    ' Only reached after an exception.
    m_CommPort.close()

  End Function
  '  A sub to return the value of the com port on which we find a GPS. 
  Friend Function getComm(manualComPort As String) As String
    ' Reads the port name registered for the first USB serial device in the hardware serial map,
    ' such as "COM3".
    Dim keyDir As String

    Try
      ' GetValue returns Nothing when the key or value is missing, and the manual port is used in
      ' that case.
      keyDir = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\HARDWARE\DEVICEMAP\SERIALCOMM", "\Device\USBSER000", Nothing))
      If keyDir IsNot Nothing Then Return keyDir Else Return manualComPort
    Catch e As Exception
      MsgBox("Failed to find a ValreRa device." + vbCrLf + e.Message, , "Can't find a ValreRa")
    End Try
    ' Reached only after a registry error; the caller gets Nothing.
    Return Nothing

  End Function
  '***************************************************************************************************************************************
  Friend Function getRecordLength(fieldMask As Int32) As Int32
    '   a table with record lengths for individual components
    Try
      ' Adds up recSize for each set bit among the lowest 20 bits of the mask, then adds 4.
      ' Example: mask 5 (bits 0 and 2) gives 8 + 16 + 4 = 28.
      Dim len As Integer = 0
      Dim ctr As Integer
      ' Bits above 19 are ignored.
      For ctr = 0 To 19
        If ((fieldMask And 1) <> 0) Then len += recSize(ctr)
        fieldMask = fieldMask >> 1
      Next
      ' Four more bytes are always added to the total.
      Return len + 4            '   add 4 for index value
    Catch e As Exception
      Throw
    End Try
  End Function
  '***************************
  '   input fix code value and return the corresponing description
  Friend Function getFix(fix As Int16) As String
    ' Names for bits 0 to 8 of the fix code.
    Dim FixStr() As String = New String() {"NoFix", "SPS", "DGPS", "PPS", "RTK", "FRTK", "EM", "MI", "SI"}
    Dim AlternateDesc As String = "Invalid"
    Dim conjunction As String = ""
    ' The value 3 is returned as "3DFix" before the bit decoding, which would otherwise give
    ' "NoFix+SPS".
    If fix = 3 Then Return "3DFix"
    ' 0 returns "Invalid". Other values join the names of their set bits with "+"; for example 6
    ' gives "SPS+DGPS". Bits above 8 are ignored.
    If fix <> 0 Then                                    '   fix = 0 is no fix
      AlternateDesc = ""
      For ctr As Int16 = 0 To 8
        ' 2 ^ ctr is a Double; the And converts it back to an integer mask for bit ctr.
        If (fix And (2 ^ ctr)) <> 0 Then
          AlternateDesc += (conjunction + FixStr(ctr))
          conjunction = "+"
        End If
      Next
    End If
    Return AlternateDesc
  End Function

  '   input fix as string and return the corresponing code
  Friend Function getFix(fix As String) As Integer
    ' Returns the position of the matching name. Names that do not match return 0, the same as
    ' "NoFix".
    Dim FixStr() As String = New String() {"NoFix", "SPS", "DGPS", "PPS", "RTK", "FRTK", "EM", "MI", "SI"}
    For ctr As Int16 = 0 To UBound(FixStr) - 1
      If fix = FixStr(ctr) Then Return ctr
    Next
    Return 0
  End Function
  '   input fix code value and return the corresponing description
  Friend Sub getFix(fix As Int16, txtBox As Label, ByRef tt As ToolTip)
    ' Sets the label text the same way as the string overload and builds a tooltip from the
    ' description of each set bit.
    Dim FixStr() As String = New String() {"NoFix", "SPS", "DGPS", "PPS", "RTK", "FRTK", "EM", "MI", "SI"}
    Dim tooltips() As String = New String() {"NoFix - Data can be assumed as invalid" + vbCrLf + _
                                             "        until a satellite fix is obtained" + vbCrLf + vbCrLf, _
                                             "SPS - Standard Positioning Service, data" + vbCrLf + _
                                             "      can be assumed as valid and correct" + vbCrLf + vbCrLf, _
                                             "DGPS - Differential GPS, data can be assumed" + vbCrLf + _
                                             "       as being correct and assisted by ground" + vbCrLf + _
                                             "       based stations to increase accuracy" + vbCrLf + _
                                             "       via WAAS or EGNOS" + vbCrLf + _
                                             vbCrLf, _
                                             "PPS - Precise Positioninig Service. A system" + vbCrLf + _
                                             "      primarily used by the military" + vbCrLf + vbCrLf, _
                                             "RTK - Real Time Kinematic. A system being" + vbCrLf + _
                                             "      pioneered by the Russian GPS systems" + vbCrLf + vbCrLf, _
                                             "FRTK - Real Time Kinematic Float. A system being" + vbCrLf + _
                                             "      pioneered by the Russian GPS systems" + vbCrLf + vbCrLf, _
                                             "EM - Estimated mode" + vbCrLf + vbCrLf, _
                                             "MI - Manual input mode" + vbCrLf + vbCrLf, _
                                             "SI - Simulated input"}
    Dim conjunction As String = ""
    Dim conjunction2 As String = ""
    Dim tooltext As New StringBuilder()
    ' 0 and 3 get fixed texts and tooltips before any bit decoding.
    If fix = 0 Then
      tt.SetToolTip(txtBox, "Invalid data, no satellite fix")
      txtBox.Text = "NoFix"
      Exit Sub
    ElseIf fix = 3 Then
      tt.SetToolTip(txtBox, "3D-Fix")
      txtBox.Text = "3DFix"
      Exit Sub
    End If
    If fix <> 0 Then
      ' For each set bit the name is added to the label text, joined with "+", and its description
      ' plus two blank lines is added to the tooltip.
      For ctr As Int16 = 0 To 8
        If (fix And (2 ^ ctr)) <> 0 Then
          conjunction2 += (conjunction + FixStr(ctr))
          conjunction = "+"
          tooltext.Append(tooltips(ctr))
          tooltext.AppendLine()
          tooltext.AppendLine()
        End If
      Next
      txtBox.Text = conjunction2
      tt.SetToolTip(txtBox, tooltext.ToString)
    End If
  End Sub
  '------------------------------------------------------------------------------
  ' Checks if connection to Google is present. '
  ' this could be a problem in an offline situation taking too long to time out.
  '------------------------------------------------------------------------------
  Friend Function IsConnectionAvailable() As Boolean
    ' A plain GET to a well-known site with a 2-second timeout. Any exception, including a timeout
    ' or a name lookup failure, returns False.
    Dim objUrl As New System.Uri("http://www.google.com/")
    Dim objWebReq As System.Net.WebRequest
    Dim objResp As System.Net.WebResponse

    ' Check for Connection to Internet
    ' Try to Connect to Google
    objWebReq = System.Net.WebRequest.Create(objUrl)
    ' Timeout is in milliseconds and covers GetResponse.
    objWebReq.Timeout = 2000 'Add Timeout of 2 Seconds
    Try
      ' The response is closed at once; only whether it arrived matters.
      objResp = objWebReq.GetResponse
      objResp.Close()
      objWebReq = Nothing
      Return True
    Catch ex As Exception
      ' Any failure means no connection.
      objWebReq = Nothing
      Return False
    End Try
  End Function

  '
  '   A function to ping google and if no response check yahoo..only do once every 5 minutes
  Friend Function ping() As Boolean
    '   return true if either yahoo or google are returned
    Static url1 As String = "www.yahoo.com"
    ' Static locals keep their values between calls. prevTime starts at the minimum date, so the
    ' first call always pings.
    Static url2 As String = "www.google.com"
    Static prevTime As Date = Nothing
    Static netUP As Boolean = False

    Try
      '   only check every 5 minutes, any longer and ping times out 
      If Now.Subtract(prevTime).TotalSeconds >= 5 * 60 Then
        ' prevTime is updated before pinging, so a failed check is also cached for the next 5
        ' minutes.
        prevTime = Now
        ' Tries the second host first and the other only if that fails, each with a 2,000 ms
        ' timeout.
        If My.Computer.Network.Ping(url2, 2000) Then
          netUP = True
          Return True
        Else
          If My.Computer.Network.Ping(url1, 2000) Then
            netUP = True
            Return True
          End If
        End If
        '   no ping responses
        netUP = False
        ' Both hosts failed, so the cached result becomes False.
        Return False
      Else
        '   give 5 minute result
        Return netUP
      End If
    Catch
      ' An exception, such as a name lookup failure, is cached as offline until the next check is
      ' due.
      netUP = False
      Return False
    End Try
  End Function



End Module

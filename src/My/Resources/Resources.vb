Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The default strongly-typed resources: the images and text pieces in Resources.resx.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Holds the single manager shared by every property below; it stays Nothing until
        ''' ResourceManager is first read, and is reused after that.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' The culture handed to every lookup. While it is Nothing, the manager resolves each name
        ''' with the calling thread's current UI culture and falls back to the neutral resources.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        ''' <summary>
        ''' Builds the manager lazily on first access, so a lookup only pays for the setup once, and
        ''' all later calls return the same instance.
        ''' </summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name must match the embedded .resources name in this module's
                    ' assembly. A mismatch does not fail here; the first GetObject or GetString
                    ' call then throws MissingManifestResourceException.
                    resourceMan = New Global.System.Resources.ResourceManager("ValreRa.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Setting a culture changes the lookups made by all properties in this module from then
        ''' on. Setting it back to Nothing returns them to the current UI culture.
        ''' </summary>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        ''' <summary>
        ''' Each property read does a new lookup through the shared manager; no images or texts are
        ''' kept in this module.
        ''' </summary>
        Friend ReadOnly Property adjustTime() As Global.System.Drawing.Bitmap
            Get
                ' GetObject returns Nothing for a name not in the resources, and CType passes that
                ' through, so a missing image shows up later as a null reference rather than here.
                ' A stored object of another type makes CType throw InvalidCastException.
                Return CType(ResourceManager.GetObject("adjustTime", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property airport1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("airport1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property altimeterArrowLarge() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("altimeterArrowLarge", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property altimeterArrowSmall() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("altimeterArrowSmall", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property altimeterFace() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("altimeterFace", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property altimeterNumbers() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("altimeterNumbers", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property attraction1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("attraction1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property attraction3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("attraction3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' Text resources come back through GetString. It returns Nothing for an unknown name and
        ''' throws InvalidOperationException when the stored resource is not a string.
        ''' </summary>
        Friend ReadOnly Property bikeFolder() As String
            Get
                Return ResourceManager.GetString("bikeFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property blue_metro() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blue_metro", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property blue_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blue_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_4_2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_4_2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_6_1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_6_1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bus_stop1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bus_stop1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property church2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("church2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property church3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("church3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property coffee_shop() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("coffee_shop", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property compasPointer() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("compasPointer", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property compassRose() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("compassRose", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property concert_hall1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("concert_hall1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit0() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit0", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit4() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit4", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit5() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit5", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit6() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit6", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit7() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit7", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit8() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit8", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digit9() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digit9", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property digitDot() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("digitDot", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dining1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dining1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dining3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dining3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dining5() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dining5", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' Names are matched case-sensitively, because the manager's IgnoreCase stays False. The
        ''' leading capital in "Error_2" must match the resource entry exactly.
        ''' </summary>
        Friend ReadOnly Property Error_2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Error_2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property exportKMZ() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exportKMZ", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ferry() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ferry", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gas_station() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gas_station", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property geMaps2() As String
            Get
                Return ResourceManager.GetString("geMaps2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GeocodePics() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GeocodePics", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GErender() As String
            Get
                Return ResourceManager.GetString("GErender", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GESPDBAR() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GESPDBAR", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gmAnalyse() As String
            Get
                Return ResourceManager.GetString("gmAnalyse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property golf_course() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("golf_course", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property google_40() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("google_40", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' Same case-sensitive match as above, so "Google_41_T" and the lowercase "google_40" are
        ''' separate entries.
        ''' </summary>
        Friend ReadOnly Property Google_41_T() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Google_41_T", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property grn_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("grn_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property highlight() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("highlight", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hospital2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hospital2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hotel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hotel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon56() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon56", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property information3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("information3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property knob() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("knob", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property landscape() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("landscape", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property library() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("library", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ltblu_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ltblu_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property map_location1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("map_location1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property map_location2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("map_location2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property marina2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("marina2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mfds_altitude() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mfds_altitude", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mfds_bb_backface() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mfds_bb_backface", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mfds_bezel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mfds_bezel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mfds_compass() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mfds_compass", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mfds_roll() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mfds_roll", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mfds_speed() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mfds_speed", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property museum2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("museum2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property museum3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("museum3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property noRoute() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("noRoute", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OK_2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OK_2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property park2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("park2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property parking() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("parking", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property path_tour_complete() As String
            Get
                Return ResourceManager.GetString("path_tour_complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property picnic_area() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picnic_area", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pictureAdd() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pictureAdd", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureExport() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureExport", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pictureSave() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pictureSave", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pink_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pink_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property planeFolder() As String
            Get
                Return ResourceManager.GetString("planeFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property portrate() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("portrate", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property post_office2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("post_office2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property prelog() As String
            Get
                Return ResourceManager.GetString("prelog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property prelogKMZpoints() As String
            Get
                Return ResourceManager.GetString("prelogKMZpoints", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property purple_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("purple_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rail() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rail", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red_metro() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red_metro", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property restrooms() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("restrooms", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RouteAdd() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RouteAdd", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scenic_area1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("scenic_area1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scenic_area2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("scenic_area2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property school2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("school2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shopping1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shopping1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shopping2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shopping2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showBike() As String
            Get
                Return ResourceManager.GetString("showBike", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property showPlane() As String
            Get
                Return ResourceManager.GetString("showPlane", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ski_area() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ski_area", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property skilog() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("skilog", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property speedMeterFace() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("speedMeterFace", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property speedMeterFace2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("speedMeterFace2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property speedoNeedle() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("speedoNeedle", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sport() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sport", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sports_facility1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sports_facility1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sports_facility2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sports_facility2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sports_facility3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sports_facility3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property square() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("square", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property telephone1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("telephone1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property theatre1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("theatre1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property theme_park() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("theme_park", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property track_end() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("track_end", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property track_point() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("track_point", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property track_start() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("track_start", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property trolley() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("trolley", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tube() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tube", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property university1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("university1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property valrera_logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("valrera_logo", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vineyard1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vineyard1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wht_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wht_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wildlife_refuge() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wildlife_refuge", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property winter_sports() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("winter_sports", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' "World" is also matched with its capital letter. A differently cased entry would give
        ''' Nothing.
        ''' </summary>
        Friend ReadOnly Property World() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("World", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ylw_pushpin() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ylw_pushpin", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoo2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoo2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace

' XmlSerializer classes for the parts of a GPX 1.1 file that frmImportGPX reads: gpx / trk / trkseg /
' trkpt with lat, lon, ele, time and speed. A GPX 1.0 file is read with the same classes once
' frmImportGPX has rewritten its namespace to 1.1; 1.0 track points may carry <speed>, which 1.1
' has no element for, so wptType keeps it as an optional element with speedSpecified. Elements and
' attributes these classes do not name are skipped by the serializer.

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.topografix.com/GPX/1/1"), _
 System.Xml.Serialization.XmlRootAttribute("gpx", [Namespace]:="http://www.topografix.com/GPX/1/1", IsNullable:=False)> _
Partial Public Class gpxType

    Private trkField() As trkType

    ''' <summary>The tracks in file order (Nothing when the file has none).</summary>
    <System.Xml.Serialization.XmlElementAttribute("trk")> _
    Public Property trk() As trkType()
        Get
            Return Me.trkField
        End Get
        Set(ByVal value As trkType())
            Me.trkField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.topografix.com/GPX/1/1")> _
Partial Public Class trkType

    Private trksegField() As trksegType

    <System.Xml.Serialization.XmlElementAttribute("trkseg")> _
    Public Property trkseg() As trksegType()
        Get
            Return Me.trksegField
        End Get
        Set(ByVal value As trksegType())
            Me.trksegField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.topografix.com/GPX/1/1")> _
Partial Public Class trksegType

    Private trkptField() As wptType

    <System.Xml.Serialization.XmlElementAttribute("trkpt")> _
    Public Property trkpt() As wptType()
        Get
            Return Me.trkptField
        End Get
        Set(ByVal value As wptType())
            Me.trkptField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.topografix.com/GPX/1/1")> _
Partial Public Class wptType

    Private eleField As Decimal
    Private timeField As Date
    Private speedField As Decimal
    Private speedFieldSpecified As Boolean
    Private latField As Decimal
    Private lonField As Decimal

    ''' <summary>Elevation in metres; 0 when the point has none.</summary>
    Public Property ele() As Decimal
        Get
            Return Me.eleField
        End Get
        Set(ByVal value As Decimal)
            Me.eleField = value
        End Set
    End Property

    ''' <summary>The point's time; Date's default when the point has none.</summary>
    Public Property time() As Date
        Get
            Return Me.timeField
        End Get
        Set(ByVal value As Date)
            Me.timeField = value
        End Set
    End Property

    ''' <summary>Speed as the file gives it; speedSpecified tells whether the point had one.</summary>
    Public Property speed() As Decimal
        Get
            Return Me.speedField
        End Get
        Set(ByVal value As Decimal)
            Me.speedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property speedSpecified() As Boolean
        Get
            Return Me.speedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.speedFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property lat() As Decimal
        Get
            Return Me.latField
        End Get
        Set(ByVal value As Decimal)
            Me.latField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property lon() As Decimal
        Get
            Return Me.lonField
        End Get
        Set(ByVal value As Decimal)
            Me.lonField = value
        End Set
    End Property
End Class

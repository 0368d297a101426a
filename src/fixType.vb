''' <summary>
''' Maps fix quality to XML values for GPX serialization; Item2d and Item3d serialize as "2d" and
''' "3d", others by name.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.topografix.com/GPX/1/1")> _
Public Enum fixType As Integer
    none = 0
    <System.Xml.Serialization.XmlEnumAttribute("2d")> _
    Item2d = 1
    <System.Xml.Serialization.XmlEnumAttribute("3d")> _
    Item3d = 2
    dgps = 3
    pps = 4
End Enum

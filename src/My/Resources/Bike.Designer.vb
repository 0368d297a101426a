Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
    Friend Class Bike

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ValreRa.Bike", GetType(Bike).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property DataViewAvSkiSpeed() As String
            Get
                Return ResourceManager.GetString("DataViewAvSkiSpeed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property helpTitle() As String
            Get
                Return ResourceManager.GetString("helpTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property label1Text1() As String
            Get
                Return ResourceManager.GetString("label1Text1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property label1Text2() As String
            Get
                Return ResourceManager.GetString("label1Text2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Label3Text() As String
            Get
                Return ResourceManager.GetString("Label3Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mainBannerText() As String
            Get
                Return ResourceManager.GetString("mainBannerText", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MainTitle() As String
            Get
                Return ResourceManager.GetString("MainTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property quickCB13Text() As String
            Get
                Return ResourceManager.GetString("quickCB13Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tripAnalyserAltitude() As String
            Get
                Return ResourceManager.GetString("tripAnalyserAltitude", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TripAnalyserMultiRoute() As String
            Get
                Return ResourceManager.GetString("TripAnalyserMultiRoute", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tripAnalyserRoute() As String
            Get
                Return ResourceManager.GetString("tripAnalyserRoute", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tripAnalyserSpeed() As String
            Get
                Return ResourceManager.GetString("tripAnalyserSpeed", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

''' <summary>
''' ComVisible lets script in the page call the public members of this form.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisibleAttribute(True), Global.System.Security.Permissions.PermissionSetAttribute(Global.System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public Class frmGEmaps

#Region "Declarations"
    Friend thisFrm As frmGEmaps
    Friend an As frmAnalyse

    Private geIsReady As Boolean = False

    ' The caller is the parent frmAnalyse
    ' the callee is frmGEMaps
    Private caller As frmAnalyse

    Private arrSpeed() As Single
    Private arrAlt() As Single
    Private arrG() As Single
    Private lats As System.Text.StringBuilder = New System.Text.StringBuilder
    Private lngs As System.Text.StringBuilder = New System.Text.StringBuilder
#End Region

    Public Sub New(ByRef cal As frmAnalyse)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        caller = cal
    End Sub

    Private Sub frmGEmaps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wbGEmaps.IsWebBrowserContextMenuEnabled = False
        wbGEmaps.WebBrowserShortcutsEnabled = False
        wbGEmaps.AllowWebBrowserDrop = False

        ' Page script reaches the public members of this object, such as geReady.
        wbGEmaps.ObjectForScripting = thisFrm

        ' DocumentText loads asynchronously, so the route strings are built below before the page
        ' can call geReady.
        wbGEmaps.DocumentText = My.Resources.geMaps2
        prepareRoute()
    End Sub

    ' Because we pass strings of all the lats and alts
    ' we don't have to set  the length of the lat, alt, etc.
    ' arrays anymore
    Friend Sub prepareRoute()
        For k As Integer = 0 To caller.localRecords - 1
            ' Each value keeps at least one and up to seven decimals and ends with a comma, e.g.
            ' 51.5 gives "51.5,".
            lats.Append(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:#0.0######},", caller.localBinData(k).latitude).ToString)
            lngs.Append(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:#0.0######},", caller.localBinData(k).longditude).ToString)
        Next k
    End Sub

    ''' <summary>
    ''' Script finds this method by name, so the name must stay as it is.
    ''' </summary>
    <Reflection.ObfuscationAttribute(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub geReady()
        Dim originalCulture As System.Globalization.CultureInfo = Nothing
        Dim reloadMap As Boolean = True
        Dim kmlFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\GEroute.kml"

        Try
            ' Set first, since invoke_javascript does nothing while this is False.
            geIsReady = True

            If My.Computer.FileSystem.FileExists(kmlFile) Then
                My.Computer.FileSystem.DeleteFile(kmlFile)
            End If

            ' GoogleEarth is very fussy about the decimal point
            ' if you use decimal comma the floating points periods
            ' in the kml file and the decimal comma will create a 
            ' javascript error. 
            originalCulture = System.Threading.Thread.CurrentThread.CurrentCulture
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-GB")

            ' Order must match finishLoadKml: lats, lngs, then the point count.
            Dim args() As Object = {lats.ToString, lngs.ToString, caller.localRecords}
            invoke_javascript("finishLoadKml", args)

            ' Runs only after the route has been sent, so the view moves to a loaded track.
            flyTo()

        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        Finally
            If originalCulture IsNot Nothing Then
                System.Threading.Thread.CurrentThread.CurrentCulture = originalCulture
            End If
        End Try
    End Sub

    Private Sub invoke_javascript(ByVal funct As String, ByVal args() As Object)
        Try
            ' use try it's only small to reduce the chances of
            ' an occasinal spplurge at closedown
            If geIsReady = True Then
                wbGEmaps.Document.InvokeScript(funct, args)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub flyTo()
        Try
            ' Order is min lat, min lon, max lat, max lon; an must be assigned before the page
            ' calls geReady.
            Dim args() As Object = {an.latMin, an.lonMin, an.latMax, an.lonMax}
            invoke_javascript("flyTo", args)
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)

        End Try

    End Sub
End Class

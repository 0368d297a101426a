''' <summary>
''' Dialog that asks for a file name and a KML or KMZ format. The constructor's optionType either
''' leaves the format open or locks it. OK makes sure the name ends in the chosen extension, then
''' hides the form with DialogResult OK. Cancel hides it with Cancel, so the controls can still be
''' read.
''' </summary>
Public Class frmSaveFileName

    Public Sub New(ByVal opt As optionType)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Select Case opt
            ' With either format allowed, KMZ is the default and both buttons stay enabled.
            Case optionType.either
                rbKML.Checked = False : rbKMZ.Checked = True
                rbKML.Enabled = True : rbKMZ.Enabled = True
            Case optionType.KMLonly
                rbKML.Checked = True : rbKMZ.Checked = False
                ' Disabling both buttons locks the format that was set above.
                rbKML.Enabled = False : rbKMZ.Enabled = False
            Case optionType.KMZonly
                rbKML.Checked = False : rbKMZ.Checked = True
                rbKML.Enabled = False : rbKMZ.Enabled = False
        End Select
    End Sub

    Private Sub frmSaveFileName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sizes the form from the OK button's position, so the window ends 95 pixels below the top
        ' of that button.
        Me.Height = cmdOK.Location.Y + 95
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If rbKML.Checked Then
            ' The check ignores case, so "Tour.KML" is kept as it is and "tour" becomes
            ' "tour.kml".
            If Not txtFileName.Text.ToLower.EndsWith(".kml") Then txtFileName.Text &= ".kml"
        Else
            If Not txtFileName.Text.ToLower.EndsWith(".kmz") Then txtFileName.Text &= ".kmz"
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The help file is looked up in the application's startup folder.
        HelpProvider1.HelpNamespace = Application.StartupPath & "\valrera.chm"
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.Topic, "ValreRa V5.0\Google_Earth_file_to_Servers.htm")
    End Sub
    Public Enum optionType
        either
        KMLonly
        KMZonly
    End Enum

End Class

Public Class frmHelp
    Dim ver As Version

    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        'get application version information, and format the display string
        Dim ver As Version = My.Application.Info.Version
        lblVersion.Text = String.Format("{0}.{1}.{2}.{3}", ver.Major, ver.Minor, ver.Build, ver.MinorRevision)
        ver = Nothing
        lblTitle.Text = sf.rm.GetString("helpTitle")
        Label3.Text = sf.rm.GetString("Label3Text")
        Label1.Text = sf.rm.GetString("label1Text1") & vbCrLf & sf.rm.GetString("label1Text2")
        lblOsVersion.Text = String.Format("{0}.{1}", sf.osVer.Major, sf.osVer.Minor)
        ' Any other program type keeps the ski logo set in the designer.
        Select Case sf.program
            Case publics.programType.ski
                pbLogo.Image = My.Resources.box_4_2
            Case publics.programType.bike, publics.programType.track
                pbLogo.Image = My.Resources.box_6_1
        End Select

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Close (a dialog is not disposed by Close, so it can be shown again); Mono leaves the
        ' owner disabled after Hide.
        Me.Close()
    End Sub

    Private Sub cmdLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocation.Click
        'display a message box with the folder path in which the program is located (for troubleshooting purposes)
        MessageBox.Show("Folder where the executive program is located is :-" & vbCrLf & Application.StartupPath, "Program Location", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class

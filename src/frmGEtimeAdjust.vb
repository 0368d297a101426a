''' <summary>
''' Sets the camera clock offset for geocoding: camAdjustSeconds is the camera time minus the GPS
''' time in seconds (a camera 2 minutes fast gives 120), which frmGErender takes off each picture's
''' time before matching it to the route. The offset can be typed, or worked out from a camera time
''' and the GPS time read at the same moment (e.g. a picture of the GPS clock).
''' </summary>
Public Class frmGEtimeAdjust
    Friend camAdjustSeconds As Integer
    ''' <summary>The GeoTagger's online state as handed over; the form works the same either way.</summary>
    Private onInternet As Boolean
    Private updating As Boolean = False

    Public Sub New(ByVal OnInternet As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.onInternet = OnInternet
    End Sub

    Private Sub frmGEtimeAdjust_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caller sets camAdjustSeconds before showing the form.
        updating = True
        dtpGPS.Value = Now.AddTicks(-(Now.Ticks Mod TimeSpan.TicksPerSecond))
        dtpCamera.Value = dtpGPS.Value.AddSeconds(camAdjustSeconds)
        nudSeconds.Value = camAdjustSeconds
        updating = False
    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpCamera.ValueChanged, dtpGPS.ValueChanged
        If updating Then Exit Sub
        updating = True
        nudSeconds.Value = Math.Max(nudSeconds.Minimum, Math.Min(nudSeconds.Maximum, CDec(Math.Round((dtpCamera.Value - dtpGPS.Value).TotalSeconds))))
        updating = False
    End Sub

    Private Sub nudSeconds_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSeconds.ValueChanged
        If updating Then Exit Sub
        updating = True
        dtpCamera.Value = dtpGPS.Value.AddSeconds(CDbl(nudSeconds.Value))
        updating = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        camAdjustSeconds = CInt(nudSeconds.Value)
        Me.DialogResult = DialogResult.OK
        ' Hidden rather than closed; the caller reads camAdjustSeconds and then disposes the form.
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub
End Class

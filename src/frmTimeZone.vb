''' <summary>
''' Sets the time zone the analyser shows its times in: a shift in hours from the logged (GMT)
''' time, kept in minutes in timeZoneAdjustment of the analyser and of each of its routes.
''' </summary>
Public Class frmTimeZone
    Private analyse As frmAnalyse
    ''' <summary>False only when OK accepted a new shift.</summary>
    Friend cancel As Boolean = True

    Public Sub New(ByRef an As frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        analyse = an
        nudHours.Value = CDec(an.timeZoneAdjustment / 60)
        lblPC.Text = String.Format("This computer: GMT {0:+0.##;-0.##;+0}", TimeZoneInfo.Local.GetUtcOffset(Now).TotalHours)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim minutes As Short = CShort(nudHours.Value * 60)
        analyse.timeZoneAdjustment = minutes
        For Each route As frmAnalyse In analyse.routeCollection
            route.timeZoneAdjustment = minutes
        Next
        cancel = False
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        cancel = True
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub cmdPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPC.Click
        nudHours.Value = CDec(TimeZoneInfo.Local.GetUtcOffset(Now).TotalHours)
    End Sub
End Class

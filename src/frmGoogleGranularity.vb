''' <summary>
''' Options asked before a route is written for Google Earth/Maps or as IGC: the granularity (one
''' point per so many records, averaged), a height added to the altitudes, on the ground or in the
''' air, and a smart tour or a plain route. The caller reads the controls after ShowDialog.
''' </summary>
Public Class frmGoogleGranularity
    Private analyse As frmAnalyse

    ''' <summary>
    ''' granularity, onGround and smartTour are the starting choices; an is the route to write,
    ''' whose record count shows how many points a granularity gives.
    ''' </summary>
    Public Sub New(ByVal granularity As Integer, ByVal onGround As Boolean, ByVal smartTour As Boolean, ByVal an As frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        analyse = an
        txtGranularity.Text = CStr(granularity)
        txtAltit.Text = "0"
        rbOnGround.Checked = onGround
        rbInAir.Checked = Not onGround
        rbSmart.Checked = smartTour
        rbRoute.Checked = Not smartTour
    End Sub

    ''' <summary>False offers the plain route only.</summary>
    Friend WriteOnly Property enableSmart() As Boolean
        Set(ByVal value As Boolean)
            rbSmart.Enabled = value
            If Not value Then rbRoute.Checked = True
        End Set
    End Property

    ''' <summary>False fixes the route on the ground with no height added.</summary>
    Friend WriteOnly Property enableAltitude() As Boolean
        Set(ByVal value As Boolean)
            txtAltit.Enabled = value
            rbInAir.Enabled = value
            If Not value Then
                txtAltit.Text = "0"
                rbOnGround.Checked = True
            End If
        End Set
    End Property

    Private Sub txtGranularity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGranularity.TextChanged
        If analyse IsNot Nothing AndAlso IsNumeric(txtGranularity.Text) AndAlso Val(txtGranularity.Text) >= 1 Then
            lblPoints.Text = String.Format("about {0} points", analyse.localRecords \ CInt(Val(txtGranularity.Text)))
        Else
            lblPoints.Text = ""
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The writers step through the records by the granularity, so it must be a whole number from 1.
        If Not IsNumeric(txtGranularity.Text) OrElse Val(txtGranularity.Text) < 1 OrElse Val(txtGranularity.Text) <> Int(Val(txtGranularity.Text)) Then
            MessageBox.Show("The granularity must be a whole number from 1", "Granularity", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not IsNumeric(txtAltit.Text) Then
            MessageBox.Show("The altitude must be a number of metres", "Altitude", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub
End Class

''' <summary>
''' Edits a bit mask of quick-statistics options held in inUse. Each check box's Tag is its own flag
''' bit, and bits 29 and 30 hold the decimal count minus one. Load copies the mask into the controls
''' while setupBusy is raised, so the shared change handler ignores those writes. After that, each
''' user change updates the mask at once. OK and Cancel only set DialogResult and hide the form, so
''' the instance and its mask outlive the dialog.
''' </summary>
Public Class frmQuickStatsOptions
    ''' <summary>
    ''' Option flags, where bits 29-30 store decimals minus one, so these two bits can encode only 1
    ''' to 4 decimals.
    ''' </summary>
    Friend inUse As UInteger
    ''' <summary>
    ''' Raised only by a user change to the decimals control; the constructor and Load clear it.
    ''' </summary>
    Friend decimalsChanged As Boolean = False
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        CheckBox13.Text = sf.rm.GetString("quickCB13Text")

        ' Add any initialization after the InitializeComponent() call.
        decimalsChanged = False

    End Sub
    ''' <summary>
    ''' True while Load writes the controls, so the shared handler does not rewrite inUse from those
    ''' programmatic changes.
    ''' </summary>
    Private setupBusy As Boolean
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged, CheckBox3.CheckedChanged, CheckBox27.CheckedChanged, CheckBox26.CheckedChanged, CheckBox25.CheckedChanged, CheckBox24.CheckedChanged, CheckBox23.CheckedChanged, CheckBox22.CheckedChanged, CheckBox21.CheckedChanged, CheckBox20.CheckedChanged, CheckBox2.CheckedChanged, CheckBox19.CheckedChanged, CheckBox18.CheckedChanged, CheckBox17.CheckedChanged, CheckBox16.CheckedChanged, CheckBox15.CheckedChanged, CheckBox14.CheckedChanged, CheckBox13.CheckedChanged, CheckBox12.CheckedChanged, CheckBox11.CheckedChanged, CheckBox10.CheckedChanged, CheckBox1.CheckedChanged, CheckBox9.CheckedChanged, CheckBox8.CheckedChanged, CheckBox7.CheckedChanged, CheckBox6.CheckedChanged, CheckBox5.CheckedChanged, nudDecimals.ValueChanged
        Try
            If setupBusy = False Then
                ' A positive Tag marks a flag check box; any other sender is treated as the
                ' decimals control.
                If DirectCast(sender, Object).tag > 0 Then
                    If DirectCast(sender, Object).checked Then
                        inUse = inUse Or DirectCast(sender, Object).tag
                    Else
                        inUse = inUse And (Not DirectCast(sender, Object).tag)
                    End If
                Else
                    decimalsChanged = True
                    ' Clears bits 29-30 and stores decimals minus one there, so 3 decimals gives 2
                    ' << 29 = &H40000000.
                    inUse = (inUse And (Not &H60000000)) Or Convert.ToInt64((nudDecimals.Value - 1)) << 29
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' Hiding rather than closing keeps inUse readable after the dialog returns.
            Hide()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Hide()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub frmQuickStatsOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim c() As CheckBox = {Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Me.CheckBox4, Me.CheckBox5, Me.CheckBox6, Me.CheckBox7, Me.CheckBox8, Me.CheckBox9, Me.CheckBox10, _
        Me.CheckBox11, Me.CheckBox12, Me.CheckBox13, Me.CheckBox14, Me.CheckBox15, Me.CheckBox16, Me.CheckBox17, Me.CheckBox18, Me.CheckBox19, Me.CheckBox20, Me.CheckBox21, Me.CheckBox22, _
        Me.CheckBox23, Me.CheckBox24, Me.CheckBox25, Me.CheckBox26, Me.CheckBox27}
        Try
            setupBusy = True
            ' Check boxes 17 to 19 are shown only for the track program type.
            Select Case program
                Case programType.track
                    CheckBox17.Visible = True
                    CheckBox18.Visible = True
                    CheckBox19.Visible = True
                Case Else
                    CheckBox17.Visible = False
                    CheckBox18.Visible = False
                    CheckBox19.Visible = False
            End Select
            For Each cb As CheckBox In c
                cb.Checked = (inUse And cb.Tag) <> 0
            Next
            ' Decodes bits 29-30 back to a count, so &H40000000 yields 2 + 1 = 3.
            nudDecimals.Value = (inUse >> 29 And 3) + 1
            decimalsChanged = False
            setupBusy = False
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
End Class

''' <summary>
''' A dialog for choosing the start and end records of the analyser's binary data stream with two
''' sliders. For each end it shows the record's date, altitude, speed and fix, and it writes the
''' chosen range back into the analyser. Callers must run trimInitialise after construction to load
''' the data and place the sliders. Slider scrolls and key presses go through tbStartScroll or
''' tbEndScroll, which keep start below end and refresh the labels. The range is then applied at
''' once when cbUpdate is ticked; otherwise it waits for cmdUpdate, mouse release or closing. Cancel
''' restores the indices and changed flag captured at initialisation.
''' </summary>
Public Class frmTrim
    ''' <summary>
    ''' Reference to analyse.binData taken in trimInitialise; every label update indexes it by
    ''' slider value, so it must be loaded before any label refresh.
    ''' </summary>
    Private bdata() As pubs.binDataType
    Private startIdx As Integer
    Private endIdx As Integer
    ''' <summary>
    ''' The initial indices and changed flag are captured once in trimInitialise so cmdCancel can
    ''' undo every edit made while the dialog was open.
    ''' </summary>
    Private initialStartIdx As Integer
    Private initialEndIdx As Integer
    Private initialChanged As Boolean
    ''' <summary>
    ''' analyse is the form whose trim indices are edited; mainAnalyser gets the map invalidation
    ''' and the changed flag.
    ''' </summary>
    Private analyse As frmAnalyse
    Private mainAnalyser As frmAnalyse
    ''' <summary>
    ''' Set whenever a slider loses focus, so after the Update button takes focus, cmdUpdate_Click
    ''' can hand it back to the slider in use.
    ''' </summary>
    Private lastSlider As TrackBar
    ''' <summary>
    ''' Set to True only by cmdCancel_Click, for the caller to read after the dialog closes.
    ''' </summary>
    Friend cancel As Boolean = False
    ''' <summary>
    ''' Chooses the units getSpeed formats in.
    ''' </summary>
    Friend speedKm As Boolean = False

    Public Sub New(ByRef mainAnal As frmAnalyse, ByRef caller As frmAnalyse)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        analyse = caller
        mainAnalyser = mainAnal
    End Sub
    Friend Sub trimInitialise()
        Try
            bdata = analyse.binData
            ' LargeChange is capped at 100; e.g. 1000 records gives Maximum 998 and 998 \ 20 = 49,
            ' while 10000 records gives 9998 \ 20 = 499, capped to 100.
            tbStart.Maximum = bdata.Length - 2 'sets up at maximum size for the data stream
            tbStart.Value = analyse.trimStartIdx
            tbStart.LargeChange = Math.Min(tbStart.Maximum \ 20, 100) 'sets so that one page is 5% 
            initialStartIdx = analyse.trimStartIdx
            initialiseStartLbls()

            tbEnd.Maximum = bdata.Length - 2 'sets at maximum size of array.
                                             'note that tbEnd.Value must be set at bottom of array - 1 as we rise up to the start
            tbEnd.Value = analyse.trimEndIdx - 1
            tbEnd.LargeChange = Math.Min(tbEnd.Maximum \ 20, 100) 'sets so that one page is 5%
            initialEndIdx = analyse.trimEndIdx
            initialChanged = mainAnalyser.changed

            initialiseEndLbls()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Velocity is treated as km/h and divided by 1.609344 for miles; e.g. 100 gives "62.1 mph".
    ''' </summary>
    Private Function getSpeed(ByVal speed As Single) As String
        If speedKm Then
            Return Format(speed, "##0.0 km/h")
        Else
            Return Format(speed / 1.609344, "##0.0 mph")
        End If
    End Function
    ''' <summary>
    ''' Pushes both slider values into analyse, rebuilds its data and redraws the main maps. Nothing
    ''' is then pending, so the Update button is disabled.
    ''' </summary>
    Private Sub updateDisplay()
        analyse.trimStartIdx = tbStart.Value
        analyse.trimEndIdx = tbEnd.Value
        analyse.initialiseBinData(analyse)
        mainAnalyser.invalidateAllMap(True)
        mainAnalyser.changed = True
        cmdUpdate.Enabled = False
    End Sub
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        updateDisplay()
        lastSlider.Focus()
    End Sub
    ''' <summary>
    ''' Fills the start labels from the record at the start slider's position.
    ''' </summary>
    Private Sub initialiseStartLbls()
        Try
            Dim idx As Integer = tbStart.Value
            lblStartDate.Text = Format(correctedDate(bdata(idx).dates, mainAnalyser), "dd/MM/yyyy HH:mm:ss.f")
            lblStartAlt.Text = Format(bdata(idx).altitude, "#,##0.0 m")
            lblStartSpeed.Text = getSpeed(bdata(idx).velocity)
            lblStartRec.Text = CStr(tbStart.Value)
            getFix(bdata(idx).fix, lblStartFix, ToolTip1)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps start at least one below end, then applies the range at once or flags it as pending
    ''' through the Update button.
    ''' </summary>
    Private Sub tbStartScroll()
        Try
            ' cancels attempt to move past end of graph - not perfect
            If tbStart.Value >= tbEnd.Value Then
                tbStart.Value = tbEnd.Value - 1
            End If
            startIdx = tbStart.Value
            initialiseStartLbls()
            If cbUpdate.Checked Then
                updateDisplay()
            Else
                cmdUpdate.Enabled = True
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The focus events keep the radio buttons showing which slider is active.
    ''' </summary>
    Private Sub tbStart_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStart.GotFocus
        rbFrom.Checked = True
    End Sub
    Private Sub tbStart_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStart.LostFocus
        rbFrom.Checked = False
        lastSlider = tbStart
    End Sub
    Private Sub tbStart_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStart.Scroll
        tbStartScroll()
    End Sub
    ''' <summary>
    ''' Releasing the mouse applies the range even when live updating is off, so the Update button
    ''' is left mainly for keyboard moves.
    ''' </summary>
    Private Sub tbStart_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbStart.MouseUp
        If Not cbUpdate.Checked Then
            updateDisplay()
        End If
    End Sub
    ''' <summary>
    ''' + or = moves up 10 records and - moves down 10, clamped to the slider range. E.g. value 995
    ''' with Maximum 998 goes to 998. The result is then clamped against the end slider in
    ''' tbStartScroll.
    ''' </summary>
    Private Sub tbStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbStart.KeyPress
        Const increment As Short = 1
        Select Case e.KeyChar
            Case "+"c, "="c
                If (tbStart.Value + (increment * 10)) <= tbStart.Maximum Then
                    tbStart.Value += (increment * 10)
                Else
                    tbStart.Value = tbStart.Maximum
                End If
                tbStartScroll()
            Case "-"c
                If tbStart.Value > (increment * 10) Then
                    tbStart.Value -= (increment * 10)
                Else
                    tbStart.Value = 0
                End If
                tbStartScroll()
        End Select
    End Sub
    ''' <summary>
    ''' Mirrors initialiseStartLbls for the record at the end slider's position.
    ''' </summary>
    Private Sub initialiseEndLbls()
        Try
            Dim idx As Integer = tbEnd.Value
            lblEndDate.Text = Format(correctedDate(bdata(idx).dates, mainAnalyser), "dd/MM/yyyy HH:mm:ss.f")
            lblEndAlt.Text = Format(bdata(idx).altitude, "#,##0.0 m")
            lblEndSpeed.Text = getSpeed(bdata(idx).velocity)
            lblEndRec.Text = CStr(tbEnd.Value)
            getFix(bdata(idx).fix, lblEndFix, ToolTip1)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors tbStartScroll, keeping end at least one above start; e.g. start 50 and end 40 makes
    ''' end 51.
    ''' </summary>
    Private Sub tbEndScroll()
        Try
            If tbEnd.Value <= tbStart.Value Then
                tbEnd.Value = tbStart.Value + 1
            End If
            endIdx = tbEnd.Value
            initialiseEndLbls()
            If cbUpdate.Checked Then
                updateDisplay()
            Else
                cmdUpdate.Enabled = True
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub tbEnd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEnd.GotFocus
        rbTo.Checked = True
    End Sub
    Private Sub tbEnd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEnd.LostFocus
        rbTo.Checked = False
        lastSlider = tbEnd
    End Sub
    ''' <summary>
    ''' Same 10-record stepping as the start slider; a move to 0 is pushed back to start + 1 by
    ''' tbEndScroll.
    ''' </summary>
    Private Sub tbEnd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbEnd.KeyPress
        Const increment As Short = 1
        Select Case e.KeyChar
            Case "+"c, "="c
                If (tbEnd.Value + (increment * 10)) <= tbEnd.Maximum Then
                    tbEnd.Value += (increment * 10)
                Else
                    tbEnd.Value = tbStart.Maximum
                End If
                tbEndScroll()
            Case "-"c
                ' cancels attempt to move past start of graph
                If tbEnd.Value > (increment * 10) Then
                    tbEnd.Value -= (increment * 10)
                Else
                    tbEnd.Value = 0
                End If
                tbEndScroll()
        End Select
    End Sub
    Private Sub tbEnd_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEnd.Scroll
        tbEndScroll()
    End Sub
    Private Sub tbEnd_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbEnd.MouseUp
        If Not cbUpdate.Checked Then
            updateDisplay()
        End If
    End Sub
    ''' <summary>
    ''' Closing still raises FormClosing, which offers to apply a range left pending.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores the captured indices, rebuilds the data and restores the main form's changed flag.
    ''' Disabling cmdUpdate before Close stops FormClosing from offering to apply the discarded
    ''' range.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            cancel = True
            analyse.trimEndIdx = initialEndIdx
            analyse.trimStartIdx = initialStartIdx
            analyse.initialiseBinData(analyse)
            mainAnalyser.invalidateAllMap(True)
            mainAnalyser.changed = initialChanged
            cmdUpdate.Enabled = False
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens both sliders to the full data length; the new values reach analyse only through the
    ''' scroll or update paths.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            tbStart.Maximum = bdata.Length - 1 'sets up at maximum size for the data stream
            tbStart.Value = 0
            tbEnd.Maximum = bdata.Length - 1 'sets up at maximum size for the data stream
            tbEnd.Value = bdata.Length - 1
            analyse.invalidateAllMap(True)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a radio button moves focus to its slider so the keyboard handlers act on it.
    ''' </summary>
    Private Sub rbFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFrom.Click
        rbFrom.Checked = True
        tbStart.Focus()
    End Sub

    Private Sub rbTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTo.Click
        rbTo.Checked = True
        tbEnd.Focus()
    End Sub
    ''' <summary>
    ''' Asks before closing only when cmdUpdate is enabled, which means a range was chosen but not
    ''' yet applied.
    ''' </summary>
    Private Sub frmTrim_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If cmdUpdate.Enabled Then
            If MessageBox.Show("Update display before closing ?", "Update display", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.OK Then
                updateDisplay()
            End If
        End If
    End Sub
End Class

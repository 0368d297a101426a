' Lets the user pick a contiguous range of records in the caller's binData with two sliders and
' then remove that range. Moving a slider writes the range into analyse.SegDelStartIdx and
' SegDelEndIdx, with 0 and 0 meaning no range, and redraws the main map so the range can be
' previewed. With cbUpdate unchecked, or while the mouse is held on a slider, the redraw waits for
' cmdUpdate or the mouse release. delSegInitialise must run after construction, because it fills
' bdata and sets the slider bounds that the label routines read. The form closes with OK only if
' at least one range was deleted.
Option Strict Off
Option Explicit On

Imports pubs
Public Class frmDeleteSegment
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Points at the array the labels read from. delSegInitialise fills it, and so does each
    ''' deletion, since the array is reallocated then.
    ''' </summary>
    Private bdata() As binDataType
    Private startIdx, endIdx, initialStartIdx, initialEndIdx As Integer
    ''' <summary>
    ''' analyse owns the records being edited and the selection indices. mainAnalyser corrects
    ''' dates, redraws maps and rebuilds the local record list.
    ''' </summary>
    Private analyse As frmAnalyse
    Private mainAnalyser As frmAnalyse
    Private lastSlider As TrackBar
    ''' <summary>
    ''' True between MouseDown and MouseUp on either slider, so scroll events fired while dragging
    ''' don't trigger a map redraw on every step.
    ''' </summary>
    Private mouseClicked As Boolean
    Friend cancel As Boolean = False
    ''' <summary>
    ''' Set by the caller to choose the speed units. The stored velocity is treated as km/h.
    ''' </summary>
    Friend speedKm As Boolean = False
    ''' <summary>
    ''' Decides the DialogResult when the form is closed.
    ''' </summary>
    Private segmentDeleted As Boolean = False

    Sub New(ByRef mainAnal As frmAnalyse, ByRef caller As frmAnalyse)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        analyse = caller
        mainAnalyser = mainAnal
    End Sub

    ''' <summary>
    ''' Both sliders span the actualRecord values of the first and last local records, and those
    ''' values are used directly as indices into binData.
    ''' </summary>
    Friend Sub delSegInitialise()
        Try
            bdata = analyse.binData

            tbStart.Maximum = analyse.localBinData(analyse.localRecords - 1).actualRecord
            tbStart.Minimum = analyse.localBinData(0).actualRecord
            tbStart.Value = tbStart.Minimum
            ' Page step is a twentieth of the range, capped at 100. For example, 1000 to 5000
            ' gives 4000 \ 20 = 200, capped to 100. A range under 20 gives 0.
            tbStart.LargeChange = System.Math.Min((tbStart.Maximum - tbStart.Minimum) \ 20, 100)
            Call initialiseStartLbls()

            tbEnd.Maximum = analyse.localBinData(analyse.localRecords - 1).actualRecord
            tbEnd.Minimum = analyse.localBinData(0).actualRecord
            tbEnd.Value = tbEnd.Minimum
            tbEnd.LargeChange = System.Math.Min((tbEnd.Maximum - tbEnd.Minimum) \ 20, 100)
            Call initialiseEndLbls()

            ' Lowers both maxima past trailing records that have no date, so the sliders can't
            ' reach empty entries.
            While analyse.binData(tbStart.Maximum).dates = Date.MinValue
                tbStart.Maximum -= 1
                tbEnd.Maximum -= 1
            End While

        Catch ex As System.Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Function getSpeed(ByVal speed As Single) As String
        If speedKm = True Then
            getSpeed = Format(speed, "##0.0 km/h")
        Else
            ' Converts km/h to mph, e.g. 16.09344 becomes "10.0 mph".
            getSpeed = Format(speed / 1.609344, "##0.0 mph")
        End If
    End Function

    ''' <summary>
    ''' Fills the start labels from the record at the start slider's value, with the date corrected
    ''' by mainAnalyser.
    ''' </summary>
    Private Sub initialiseStartLbls()
        Try
            Dim idx As Integer
            idx = tbStart.Value
            lblStartDate.Text = Format(correctedDate(bdata(idx).dates, mainAnalyser), "dd/MM/yyyy HH:mm:ss.f")
            lblStartAlt.Text = Format(bdata(idx).altitude, "#,##0.0 m")
            lblStartSpeed.Text = getSpeed(bdata(idx).velocity)
            lblStartRec.Text = CStr(tbStart.Value())
            getFix(bdata(idx).fix, lblStartFix, ToolTip1)
        Catch ex As System.Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbStartScroll()

        Try
            ' The start may not pass the end. Clamping to the end gives an empty range, so the
            ' selection is cleared and Delete is disabled.
            If tbStart.Value >= tbEnd.Value Then
                tbStart.Value = tbEnd.Value
                analyse.SegDelStartIdx = 0
                analyse.SegDelEndIdx = 0
                cmdDelete.Enabled = False
            Else
                startIdx = tbStart.Value
                analyse.SegDelStartIdx = tbStart.Value
                analyse.SegDelEndIdx = tbEnd.Value
            End If

            Call initialiseStartLbls()
            ' Without live update, or during a drag, the redraw is deferred and Update is offered.
            ' Otherwise the map is redrawn now and Delete is enabled only for a non-empty range.
            If cbUpdate.Checked = False Or mouseClicked = True Then
                cmdDelete.Enabled = False
                cmdUpdate.Enabled = True
            Else
                mainAnalyser.invalidateAllMap(True)
                cmdUpdate.Enabled = False
                cmdDelete.Enabled = (tbStart.Value <> tbEnd.Value)
            End If
        Catch ex As System.Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub tbStart_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStart.GotFocus
        ' Checking rbFrom marks which slider is active. Its CheckedChanged handler also focuses
        ' tbStart.
        rbFrom.Checked = True
        tbStart.Focus()

    End Sub

    Private Sub tbStart_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStart.LostFocus
        rbFrom.Checked = False
        ' Remembered so cmdUpdate_Click can return focus to the slider used last, which loses
        ' focus when the button is clicked.
        lastSlider = tbStart
    End Sub

    Private Sub tbStart_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbStart.Scroll
        Call tbStartScroll()
    End Sub

    Private Sub tbStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbStart.KeyPress
        Dim mult As Short = 1

        ' "+" (or "=", the unshifted key) steps forward 25 records and "-" steps back 25, stopping
        ' at the slider's limits. Both then run the same bounds and preview logic as a scroll.
        Select Case e.KeyChar
            Case "+", "="
                If tbStart.Value + 25 <= tbStart.Maximum Then
                    tbStart.Value += 25
                Else
                    tbStart.Value = tbStart.Maximum
                End If
                tbStartScroll()
                If cbUpdate.Checked = True Then
                    mainAnalyser.invalidateAllMap(True)
                Else
                    cmdUpdate.Enabled = True
                    cmdDelete.Enabled = False
                End If
            Case "-"
                If tbStart.Value - 25 >= tbStart.Minimum Then
                    tbStart.Value -= 25
                Else
                    tbStart.Value = tbStart.Minimum
                End If
                tbStartScroll()
                If cbUpdate.Checked = True Then
                    mainAnalyser.invalidateAllMap(True)
                Else
                    cmdUpdate.Enabled = True
                    cmdDelete.Enabled = False
                End If
        End Select

    End Sub

    Private Sub initialiseEndLbls()
        Try
            Dim idx As Integer
            idx = tbEnd.Value
            lblEndDate.Text = Format(correctedDate(bdata(idx).dates, mainAnalyser), "dd/MM/yyyy HH:mm:ss.f")
            lblEndAlt.Text = Format(bdata(idx).altitude, "#,##0.0 m")
            lblEndSpeed.Text = getSpeed(bdata(idx).velocity)
            lblEndRec.Text = CStr(tbEnd.Value())
            getFix(bdata(idx).fix, lblEndFix, ToolTip1)
        Catch ex As System.Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of tbStartScroll: the end may not fall below the start, and reaching it clears the
    ''' selection.
    ''' </summary>
    Private Sub tbEndScroll()
        Try
            If tbEnd.Value <= tbStart.Value Then
                tbEnd.Value = tbStart.Value
                analyse.SegDelEndIdx = 0
                analyse.SegDelStartIdx = 0
                cmdDelete.Enabled = False
            Else
                endIdx = tbEnd.Value
                analyse.SegDelStartIdx = tbStart.Value
                analyse.SegDelEndIdx = tbEnd.Value
            End If
            Call initialiseEndLbls()
            If cbUpdate.Checked = False Or mouseClicked = True Then
                cmdDelete.Enabled = False
                cmdUpdate.Enabled = True
            Else
                mainAnalyser.invalidateAllMap(True)
                cmdUpdate.Enabled = False
                cmdDelete.Enabled = (tbStart.Value <> tbEnd.Value)
            End If
        Catch ex As System.Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub tbEnd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEnd.GotFocus
        rbTo.Checked = True
        tbEnd.Focus()
    End Sub

    Private Sub tbEnd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEnd.LostFocus
        rbTo.Checked = False
        lastSlider = tbEnd
    End Sub

    Private Sub tbEnd_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbEnd.Scroll
        Call tbEndScroll()
    End Sub

    ''' <summary>
    ''' Finishes a drag. With live update on, the deferred redraw happens here and Delete is enabled
    ''' when the range is non-empty.
    ''' </summary>
    Private Sub tb_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tbEnd.MouseUp, tbStart.MouseUp
        If cbUpdate.Checked = True Then
            mainAnalyser.invalidateAllMap(True)
            cmdDelete.Enabled = (tbStart.Value <> tbEnd.Value)
            cmdUpdate.Enabled = False
        End If

        mouseClicked = False
    End Sub

    Private Sub tbEnd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbEnd.KeyPress
        Dim mult As Short = 1
        Select Case e.KeyChar
            Case "+", "="
                If tbEnd.Value + 25 <= tbEnd.Maximum Then
                    tbEnd.Value += 25
                Else
                    tbEnd.Value = tbStart.Maximum
                End If
                tbEndScroll()
                If cbUpdate.Checked = True Then
                    mainAnalyser.invalidateAllMap(True)
                Else
                    cmdUpdate.Enabled = True
                    cmdDelete.Enabled = False
                End If
            Case "-"
                If tbEnd.Value - 25 >= tbEnd.Minimum Then
                    tbEnd.Value -= 25
                Else
                    tbEnd.Value = tbEnd.Minimum
                End If
                tbEndScroll()
                If cbUpdate.Checked = True Then
                    mainAnalyser.invalidateAllMap(True)
                Else
                    cmdUpdate.Enabled = True
                    cmdDelete.Enabled = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clears the preview range and redraws before closing, so the map no longer shows a selection.
    ''' </summary>
    Private Sub cmsClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmsClose.Click

        analyse.SegDelStartIdx = 0
        analyse.SegDelEndIdx = 0
        mainAnalyser.invalidateAllMap(True)
        If segmentDeleted = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes records start through finish inclusive by shifting every later record down over them
    ''' and truncating. Trim indices and the record count are adjusted to match.
    ''' </summary>
    Private Function deleteSegments(ByVal start As Integer, ByVal finish As Integer) As binDataType()
        Try
            With analyse
                Dim i, j As Integer
                j = start
                ' After the loop, i equals the old length and j the new length. For example, with
                ' length 10, start 3 and finish 5, records 6 to 9 move to 3 to 6, j ends at 7, and
                ' i - j = 3 removed. When finish is the last index the loop doesn't run and the
                ' array is cut to start elements.
                For i = finish + 1 To .binData.Length - 1
                    .binData(j) = .binData(i)
                    j += 1
                Next i
                ReDim Preserve .binData(j - 1)


                'If anything has been loaded into the local display after the section just deleted
                'then the it length is reduced by total records deleted

                If start < .trimStartIdx Then
                    ' A deletion that begins before the trim start and covers it moves the trim
                    ' start to start. One that lies wholly before it shifts it down by the count
                    ' removed. A deletion at or after the trim start leaves it unchanged.
                    If finish >= .trimStartIdx Then
                        .trimStartIdx = start
                    Else
                        .trimStartIdx -= i - j
                    End If
                End If

                If start <= .trimEndIdx Then
                    ' Same rule for the trim end, e.g. trimEndIdx 100 with records 40 to 59
                    ' deleted becomes 80.
                    If finish > .trimEndIdx Then
                        .trimEndIdx = start
                    Else
                        .trimEndIdx -= i - j
                    End If
                End If

                .records -= i - j
                'update local bindata
                mainAnalyser.initialiseBinData(mainAnalyser)
                .invalidateAllMap(True)

                .changed = True

            End With

        Catch ex As System.Exception
            HandleException(Me.Name, ex)
        End Try
        ' Returns the current binData even when an exception was handled part way through.
        deleteSegments = analyse.binData

    End Function

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' tbStart.Value and tbEnd.Value are record indices, so they are passed directly as the
        ' range to remove.
        bdata = deleteSegments(tbStart.Value, tbEnd.Value)

        tbStart.Maximum = analyse.localBinData(analyse.localRecords - 1).actualRecord
        tbStart.Minimum = analyse.localBinData(0).actualRecord
        ' Both sliders restart at the new minimum, so the range is empty until the user moves them
        ' again.
        tbStart.Value = tbStart.Minimum
        tbStart.LargeChange = System.Math.Min((tbStart.Maximum - tbStart.Minimum) \ 20, 100)
        analyse.SegDelStartIdx = 0
        Call initialiseStartLbls()

        tbEnd.Maximum = analyse.localBinData(analyse.localRecords - 1).actualRecord
        tbEnd.Minimum = analyse.localBinData(0).actualRecord
        tbEnd.Value = tbEnd.Minimum
        tbEnd.LargeChange = System.Math.Min((tbEnd.Maximum - tbEnd.Minimum) \ 20, 100)
        analyse.SegDelEndIdx = 0
        Call initialiseEndLbls()
        mainAnalyser.invalidateAllMap(True)
        mainAnalyser.changed = True


        segmentDeleted = True

    End Sub

    Private Sub cbUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUpdate.CheckedChanged
        Try
            ' Turning live update on while an Update is pending applies that pending preview at
            ' once. The indices were already stored by the scroll handlers.
            If cmdUpdate.Enabled = True And cbUpdate.Checked = True Then
                If tbStart.Value <> tbEnd.Value Then
                    If cbUpdate.Checked = True Then
                        mainAnalyser.invalidateAllMap(True)
                        cmdUpdate.Enabled = False
                        cmdDelete.Enabled = True
                    End If
                End If
            End If
        Catch ex As System.Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        ' Stores a non-empty range as the selection, or clears it if the sliders coincide, then
        ' redraws.
        If tbStart.Value <> tbEnd.Value Then
            startIdx = tbStart.Value
            endIdx = tbEnd.Value
            analyse.SegDelStartIdx = tbStart.Value
            analyse.SegDelEndIdx = tbEnd.Value
            cmdDelete.Enabled = True
        Else
            analyse.SegDelStartIdx = 0
            analyse.SegDelEndIdx = 0
            cmdDelete.Enabled = False
        End If
        mainAnalyser.invalidateAllMap(True)
        cmdUpdate.Enabled = False
        lastSlider.Focus()
    End Sub

    Private Sub tb_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tbEnd.MouseDown, tbStart.MouseDown
        mouseClicked = True
    End Sub

    Private Sub rbTo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTo.CheckedChanged
        ' Clicking a radio button moves focus to its slider, and the slider's GotFocus handler
        ' checks the button, so the two stay in step.
        If rbTo.Checked = True Then
            tbEnd.Focus()
        End If
    End Sub

    Private Sub rbFrom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFrom.CheckedChanged
        If rbFrom.Checked = True Then
            tbStart.Focus()
        End If
    End Sub
End Class

''' <summary>
''' Lets the user edit two sets of up, down and flat colours, plus a line width for each set, in a
''' dialog. The constructor copies the caller's values into Friend fields. Load copies them into the
''' swatch labels and the numeric boxes. Each swatch click opens the shared colour dialog, preloaded
''' with that swatch's current colour. OK and Cancel only set DialogResult and hide the form, so the
''' caller reads the Friend fields and the changed flag afterwards. Edits stay in the fields
''' whichever button was pressed.
''' </summary>
Public Class frmColourPicker
    Friend upDirect, downDirect, flatDirect, upGoogle, downGoogle, flatGoogle As Color
    Friend lwDirect, lwGoogle As Int16
    ''' <summary>
    ''' Set true by any accepted colour pick, by Reset or by a spinner change.
    ''' </summary>
    Friend changed As Boolean

    Public Sub New(ByVal upD As Color, ByVal downD As Color, ByVal flatD As Color, ByVal upG As Color, ByVal downG As Color, ByVal flatG As Color, ByVal lwD As Int16, ByVal lwG As Int16)
        InitializeComponent()
        upDirect = upD
        downDirect = downD
        flatDirect = flatD
        upGoogle = upG
        downGoogle = downG
        flatGoogle = flatG

        lwDirect = lwD
        lwGoogle = lwG

    End Sub

    Private Sub frmColourPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            lblUpDirect.BackColor = upDirect
            lblDownDirect.BackColor = downDirect
            lblFlatDirect.BackColor = flatDirect
            lblUpGoogle.BackColor = upGoogle
            lblDownGoogle.BackColor = downGoogle
            lblFlatGoogle.BackColor = flatGoogle
            ' Assigning Value raises ValueChanged when the value differs, which writes the width
            ' back and sets changed. A value outside the spinner's Minimum and Maximum throws, and
            ' the Catch below handles it.
            nudDirect.Value = lwDirect
            nudGoogle.Value = lwGoogle

            ' Cleared last, so that the ValueChanged events raised by the two assignments above
            ' don't leave the form marked as edited on open.
            changed = False

        Catch ex As Exception
            HandleException(Me.Name, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick, so a single click opens the picker. If the dialog is not
    ''' closed with OK, the colour, the swatch and changed are all left as they were.
    ''' </summary>
    Private Sub lblUpDirect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpDirect.Click, lblUpDirect.DoubleClick
        cdPicker.Color = upDirect
        If cdPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            upDirect = cdPicker.Color
            lblUpDirect.BackColor = upDirect
            changed = True
        End If
    End Sub

    Private Sub lblDownDirect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDownDirect.Click, lblDownDirect.DoubleClick
        cdPicker.Color = downDirect
        If cdPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            downDirect = cdPicker.Color
            lblDownDirect.BackColor = downDirect
            changed = True
        End If
    End Sub

    Private Sub lblFlatDirect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFlatDirect.Click, lblFlatDirect.DoubleClick
        cdPicker.Color = flatDirect
        If cdPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            flatDirect = cdPicker.Color
            lblFlatDirect.BackColor = flatDirect
            changed = True
        End If
    End Sub

    Private Sub lblUpGoogle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpGoogle.Click, lblUpGoogle.DoubleClick
        cdPicker.Color = upGoogle
        If cdPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            upGoogle = cdPicker.Color
            lblUpGoogle.BackColor = upGoogle
            changed = True
        End If
    End Sub

    Private Sub lblDownGoogle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDownGoogle.Click, lblDownGoogle.DoubleClick
        cdPicker.Color = downGoogle
        If cdPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            downGoogle = cdPicker.Color
            lblDownGoogle.BackColor = downGoogle
            changed = True
        End If
    End Sub

    Private Sub lblFlatGoogle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFlatGoogle.Click, lblFlatGoogle.DoubleClick
        cdPicker.Color = flatGoogle
        If cdPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            flatGoogle = cdPicker.Color
            lblFlatGoogle.BackColor = flatGoogle
            changed = True
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Hiding rather than closing keeps this instance alive, so the caller can read the edited
        ' fields after ShowDialog returns.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Restores fixed defaults: direct line width 1 and Google line width 2. It marks the form
    ''' changed even when the values already matched.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        upDirect = Color.Black
        downDirect = Color.Crimson
        flatDirect = Color.RoyalBlue
        lwDirect = 1
        upGoogle = Color.Red
        downGoogle = Color.Green
        flatGoogle = Color.Blue
        lwGoogle = 2

        lblUpDirect.BackColor = upDirect
        lblDownDirect.BackColor = downDirect
        lblFlatDirect.BackColor = flatDirect
        lblUpGoogle.BackColor = upGoogle
        lblDownGoogle.BackColor = downGoogle
        lblFlatGoogle.BackColor = flatGoogle
        ' Setting the spinners raises ValueChanged, which writes these same widths back into
        ' lwDirect and lwGoogle.
        nudDirect.Value = 1
        nudGoogle.Value = 2
        changed = True

    End Sub

    Private Sub nudDirect_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDirect.ValueChanged
        ' The spinner's Decimal Value is converted implicitly to Int16, so any fractional part is
        ' rounded away.
        lwDirect = nudDirect.Value
        changed = True
    End Sub

    Private Sub nudGoogle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudGoogle.ValueChanged
        lwGoogle = nudGoogle.Value
        changed = True
    End Sub
End Class

''' <summary>
''' Dialog for a fixed Y-axis range. setupYaxisInit takes top and bottom in metres and shows them in
''' metres or, when km is False, in feet (scale 3.28084). OK divides the typed values back into
''' metres in iTop and iBottom. setupYaxisInit must run first because it sets heightScale, the
''' divisor OK uses. OK hides rather than closes the form, so the caller can still read the results.
''' </summary>
Public Class frmSetupYaxis
    Friend iTop As Integer
    Friend iBottom As Integer
    Friend bEnabled As Boolean
    Private heightScale As Single

    Friend Sub setupYaxisInit(ByVal top As Integer, ByVal bottom As Integer, ByVal enable As Boolean, ByVal km As Boolean)


        If km = True Then
            Me.lblTopUnits.Text = "m"
            Me.lblBottomUnits.Text = "m"
            heightScale = 1
        Else
            Me.lblTopUnits.Text = "ft"
            Me.lblBottomUnits.Text = "ft"
            heightScale = 3.28084
        End If

        Me.txtYaxisTop.Text = CInt(top * heightScale)
        Me.txtYaxisBottom.Text = CInt(bottom * heightScale)
        Me.cbYaxis.Checked = enable

    End Sub

    Private Sub txtYaxisTop_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYaxisTop.GotFocus

        Me.txtYaxisTop.SelectAll()

    End Sub

    Private Sub txtYaxisTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYaxisTop.KeyPress

        ' Only digits and backspace (code 8) are let through, so negative or decimal values can't
        ' be typed.
        If Not Char.IsDigit(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then

            e.Handled = True

        End If
    End Sub

    Private Sub txtYaxisBottom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYaxisBottom.GotFocus

        Me.txtYaxisBottom.SelectAll()

    End Sub

    Private Sub txtYaxisBottom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYaxisBottom.KeyPress

        If Not Char.IsDigit(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then

            e.Handled = True

        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If txtYaxisBottom.Text = "" Then txtYaxisBottom.Text = 0
        If txtYaxisTop.Text = "" Then txtYaxisTop.Text = 0

        ' Example: 1000 m shown as CInt(3280.84) = 3281 ft comes back as 3281 / 3.28084 ≈ 1000.05
        ' and is stored as 1000.
        Me.iTop = txtYaxisTop.Text / heightScale
        Me.iBottom = txtYaxisBottom.Text / heightScale
        Me.bEnabled = Me.cbYaxis.Checked
        Me.Hide()

    End Sub
End Class

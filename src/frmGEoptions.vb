''' <summary>
''' Dialog for editing photoSize and maxDiff: Load copies the fields into the text boxes, OK
''' validates both and writes them back, and both buttons hide rather than close the form, so the
''' caller sets the fields before showing it and reads them after a DialogResult of OK.
''' </summary>
Public Class frmGEoptions

#Region "Public Declarations"
    Friend photoSize, maxDiff As Integer
#End Region

    ''' <summary>
    ''' Bounds are inclusive and compared as Double, so "600" passes for 1 to 600 while "601" fails;
    ''' the empty check comes first.
    ''' </summary>
    Private Function testValue(ByVal value As String, ByVal min As Integer, ByVal max As Integer) As Boolean
        If value = "" Then Return False
        If Not IsNumeric(value) Then Return False
        If CDbl(value) < min Then Return False
        If CDbl(value) > max Then Return False
        Return True
    End Function
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' first test values
        If testValue(txtDiffTime.Text, 1, 600) = False Then
            MessageBox.Show("Photo time differance error, value needs to be between 1 and 600", _
                "Photo time differance error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If testValue(txtPhotoSize.Text, 120, 640) = False Then
            MessageBox.Show("Photo size error, value needs to be between 120 and 640", _
                "Photo size error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Both texts passed testValue above, so each holds a number within its range before
        ' conversion.
        photoSize = CInt(txtPhotoSize.Text)
        maxDiff = CInt(txtDiffTime.Text)
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    ' just numbers
    Private Sub txtDiffTime_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiffTime.KeyPress, txtPhotoSize.KeyPress
        ' Lets only digits and backspace (character code 8) through; every other key is swallowed
        ' by setting Handled.
        If Not Char.IsDigit(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
    End Sub

    Private Sub frmGEoptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDiffTime.Text = CStr(maxDiff)
        txtPhotoSize.Text = CStr(photoSize)
    End Sub
End Class

''' <summary>
''' Lets the user set the rotation angle on the calling frmAnalyse form, either with the tbRotate
''' track bar or by typing into txtAngle and pressing Apply. Track bar moves reach the analyse form
''' at once. Typed values take effect only after Apply checks them. Each accepted change sets angle,
''' marks the form changed and calls invalidatePicMap(False). Activation reloads the angle from the
''' analyse form.
''' </summary>
Public Class frmRotate
    Private analyse As frmAnalyse

    Public Sub New(ByRef caller As frmAnalyse)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        analyse = caller
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub tbRotate_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRotate.Scroll
        Try
            txtAngle.Text = tbRotate.Value
            analyse.angle = tbRotate.Value : analyse.changed = True : analyse.invalidatePicMap(False)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub frmRotate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '*** pick up angle from Analyse
        Try
            tbRotate.Value = analyse.angle
            txtAngle.Text = tbRotate.Value
            ' Disabled after the text is set, because setting txtAngle fires TextChanged, which
            ' re-enables Apply.
            cmdApply.Enabled = False
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        Try
            If IsNumeric(txtAngle.Text) Then
                ' The text is compared to numbers, so 0 is accepted and 360 is rejected.
                If (txtAngle.Text < 360 And txtAngle.Text >= 0) Then
                    analyse.angle = CShort(txtAngle.Text) : analyse.changed = True : analyse.invalidatePicMap(False)
                    tbRotate.Value = CInt(txtAngle.Text)
                    cmdApply.Enabled = False
                Else
                    MessageBox.Show("Data entered in this field must be numeric and " & vbCrLf & "in the range 0 to 360", "Numeric data only", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Puts back the last applied angle from the track bar.
                    txtAngle.Text = tbRotate.Value
                End If
            Else
                MessageBox.Show("Data entered in this field must be numeric and " & vbCrLf & "in the range 0 to 360", "Numeric data only", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtAngle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAngle.GotFocus
        Try
            ' Selects the whole angle so that typing replaces it.
            txtAngle.SelectAll()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtAngle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAngle.TextChanged
        cmdApply.Enabled = True
    End Sub
End Class

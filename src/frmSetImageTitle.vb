Public Class frmSetImageTitle
    Friend cancel As Boolean
    Friend changed As Object = True
    ''' <summary>
    ''' Closing a dialog leaves the form undisposed, so the caller can still read cancel and the
    ''' title after it. (Hide alone leaves the owner disabled under Mono.)
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.cancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.cancel = True
        Me.Close()
    End Sub


    Private Sub txtImageTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImageTitle.TextChanged


        Me.changed = True
        ' Save To File starts disabled and only becomes clickable once the title text has been
        ' edited.
        Me.cmdOK.Enabled = True

    End Sub


End Class

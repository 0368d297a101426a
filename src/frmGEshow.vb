''' <summary>
''' Shown when no program is registered to open Google Earth files, so the route exported for
''' Google Earth could not be opened.
''' </summary>
Public Class frmGEshow
    Private Sub frmGEshow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblFile.Text = My.Computer.FileSystem.SpecialDirectories.Temp & "\GEroute.kmz"
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub
End Class

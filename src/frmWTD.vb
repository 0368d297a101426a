''' <summary>
''' "What's the difference?" help of frmExportGEorGM: what the Google Earth and the Google Maps
''' addresses of an uploaded route are for.
''' </summary>
Public Class frmWTD
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class

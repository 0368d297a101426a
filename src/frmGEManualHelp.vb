''' <summary>
''' Shows the "GEmanualShowMe" registry flag as a checkbox, treating a missing key as 1 (checked),
''' and on Close stores 1 for checked or 0 otherwise before closing.
''' </summary>
Public Class frmGEManualHelp

    Private Sub frmGEManualHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbShowMe.Checked = (getRegKey("GEmanualShowMe", 1) <> 0)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Dim flg As Integer = 0
        If cbShowMe.Checked Then
            flg = 1
        End If
        setRegKey("GEmanualShowMe", CUInt(flg))
        Me.Close()
    End Sub

End Class

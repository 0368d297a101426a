' Shows two shareable links built from a route address supplied to the constructor. The Load
' handler composes both links into labels, and the copy buttons put a label's text on the
' clipboard. A further button opens another dialog modally.
Imports System.Windows.Forms

Public Class frmExportGEorGM
    Private url As String
    Public Sub New(ByVal Surl As String)
        InitializeComponent()
        ' The Load handler reads url, so it must be set here before the form is shown.
        url = Surl
    End Sub

    Private Sub frmExportGEorGM_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        lblGE.Text = internet.valreraSlashGooglemaps & url
        lblGM.Text = "http://www.routes.example/gm.html?route=" & url
        ' The check ignores case, so "Route.KML" also disables the second link and its copy
        ' button.
        If url.ToLower.EndsWith("kml") Then
            lblGMex.Enabled = False
            lblGM.Enabled = False
            cmdCopyGM.Enabled = False
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Me.Close()

    End Sub


    Private Sub cmdCopyGE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCopyGE.Click
        ' Copies the label text as composed in Load.
        Clipboard.SetText(lblGE.Text, TextDataFormat.Text)
    End Sub

    Private Sub cmdCopyGM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCopyGM.Click
        Clipboard.SetText(lblGM.Text, TextDataFormat.Text)
    End Sub

    Private Sub cmdWTD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdWTD.Click
        frmWTD.ShowDialog(Me)
    End Sub
End Class

Partial Public Class frmImportDAT

    Dim datFiles() As String
    Dim analyse As frmAnalyse

    Public Sub New()
        InitializeComponent()
        AddHandler cmdImport.Click, AddressOf cmdImport_Click
    End Sub

    Private Sub cmdFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFiles.Click

        ' Browsing starts in a folder under My Documents; the Import button stays disabled until
        ' at least one file has been chosen.
        ofdb.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\skilog data files"
        If ofdb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            datFiles = ofdb.FileNames
            If datFiles.Length > 0 Then
                cmdImport.Enabled = True
            Else
                cmdFiles.Enabled = False
            End If
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdFiles.Enabled = True
    End Sub
End Class

' Shows a dialog grid with one 64-pixel row per name and image. Clicking a cell's content stores
' that row's index in imageIdx, sets cancel to False and closes the dialog. Closing it any other
' way leaves cancel True, so callers check cancel before reading imageIdx.
Imports System.Windows.Forms

Public Class frmPinPicker
    Friend cancel As Boolean = True
    Friend imageIdx As Int16
    Public Sub New(ByRef imageNames() As String, ByRef pinImages() As Image)
        InitializeComponent()

        Try
            Me.dgvIcons.RowCount = imageNames.Length

            For i As Int16 = 0 To imageNames.Length - 1
                Me.dgvIcons.Rows(i).Height = 64

                Me.dgvIcons.Rows(i).Cells("descr").Value = imageNames(i)
                Me.dgvIcons.Rows(i).Cells("image").Value = pinImages(i)
            Next
        Catch ex As Exception
            Call publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Close, not Hide: Mono leaves the owner disabled after Hide.
        Me.Close()
    End Sub


    Private Sub dgvIcons_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvIcons.CellContentClick
        cancel = False

        ' The row index matches the position in the arrays passed to New, so clicking the third
        ' row gives 2.
        imageIdx = e.RowIndex
        Me.Close()
    End Sub
End Class

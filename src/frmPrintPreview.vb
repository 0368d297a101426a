' Shows an on-screen preview of a PrintDocument that the caller puts in the document field before
' the form loads. The load handler builds the preview control at runtime and sets the starting
' zoom. Toolbar buttons change orientation, page setup and zoom, and each one redraws the preview.
' Print and Close end the form with OK or Cancel, so the caller decides whether to print.
Option Explicit On

Public Class frmPrintPreview
    Private pPrevCom As PrintPreviewControl
    Friend document As Printing.PrintDocument

    Private Sub frmPrintPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            pPrevCom = New PrintPreviewControl
            pPrevCom.Name = "PrintPreviewControl1"
            pPrevCom.Dock = DockStyle.Fill
            pPrevCom.Document = document
            pPrevCom.Zoom = 0.25
            pPrevCom.UseAntiAlias = True
            ' Under Mono a control filled into a form that sizes itself to its content gets 1x1.
            Me.AutoSize = False
            Me.Controls.Add(pPrevCom)
            pPrevCom.BringToFront()

            ' Selecting index 3 picks 0.75 from the table in tscbZoom_SelectedIndexChanged, which
            ' replaces the 0.25 set above.
            tscbZoom.SelectedIndex = 3
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub tsbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrint.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub tscbZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbZoom.SelectedIndexChanged
        ' Indexed by the combo's position, so the combo items must stay in this order; an index
        ' past 5 throws and is handled below.
        Static radios() As Single = {5, 2, 1, 0.75, 0.5, 0.25}
        Try
            ' At -1, when nothing is selected, the current zoom is kept but the preview is still
            ' redrawn.
            If tscbZoom.SelectedIndex >= 0 Then
                pPrevCom.Zoom = radios(tscbZoom.SelectedIndex)
            End If
            pPrevCom.InvalidatePreview()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tsbLanscape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLanscape.Click
        ' Changing the document's default settings does not refresh the preview by itself, so it
        ' is invalidated to render the pages again.
        document.DefaultPageSettings.Landscape = True
        pPrevCom.InvalidatePreview()
    End Sub

    Private Sub tsbPortrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPortrate.Click
        document.DefaultPageSettings.Landscape = False
        pPrevCom.InvalidatePreview()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            ' The page setup dialog edits this document's settings directly, so the preview is
            ' redrawn after it closes.
            psdPreview.Document = document
            psdPreview.ShowDialog(Me)
            pPrevCom.InvalidatePreview()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
End Class

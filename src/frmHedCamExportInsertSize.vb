''' <summary>
''' Chooses the size of the gauge insert for frmHedCamExport. The caller sets wid (the width of all
''' segments together), hit, maxsize (the widest one segment may be) and segs before ShowDialog,
''' and reads cancel after. Each gauge is square: moving the slider sets one segment's width and
''' height, and the export form's preview follows at once through updateInsertSize.
''' </summary>
Public Class frmHedCamExportInsertSize
    Friend wid As Integer
    Friend hit As Integer
    Friend maxsize As Integer
    Friend segs As Short
    ''' <summary>
    ''' Stays True unless OK is pressed, so closing the window counts as cancel.
    ''' </summary>
    Friend cancel As Boolean = True
    Private caller As frmHedCamExport

    Sub New(ByVal cal As frmHedCamExport)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        caller = cal
    End Sub

    Private Sub frmHedCamExportInsertSize_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tbSize.Maximum = Math.Max(maxsize, tbSize.Minimum)
        tbSize.Value = Math.Min(Math.Max(hit, tbSize.Minimum), tbSize.Maximum)
        lblSize.Text = String.Format("Insert: {0} x {1} pixels", wid, hit)
    End Sub

    Private Sub tbSize_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSize.Scroll
        Try
            wid = tbSize.Value * segs
            hit = tbSize.Value
            lblSize.Text = String.Format("Insert: {0} x {1} pixels", wid, hit)
            caller.updateInsertSize(wid, hit)
        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        cancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        cancel = True
        Me.Close()
    End Sub
End Class

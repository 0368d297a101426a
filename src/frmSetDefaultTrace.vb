' Dialog for choosing which trace of the calling frmAnalyse is the default, held as a 1-based
' index in dTrace. The list is rebuilt on load and after each Set Default click. OK and Cancel
' only set DialogResult, so the caller reads dTrace afterwards.
Imports System.Windows.Forms
Public Class frmSetDefaultTrace

    Private receiver As frmAnalyse
    Friend dTrace As Short
    Public Sub New(ByRef caller As frmAnalyse, ByVal defaultTrace As Short)
        MyBase.New()
        InitializeComponent()
        receiver = caller
        dTrace = defaultTrace
    End Sub

    Private Sub frmSetDefaultTrace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showTraces()
        Me.Height = cmdOK.Location.Y + 115
    End Sub

    Private Sub showTraces()
        Dim frmA As frmAnalyse
        Dim dt As Date
        Dim logType As String = ""
        Dim tnum As Short = 1


        Me.lbTraces.Items.Clear()

        For Each frmA In receiver.routeCollection

            ' MyID is tried as a date first. If it won't parse, the first bin's date is used
            ' instead, and either way the caller's offset is added in minutes.
            Try
                dt = Date.Parse(frmA.MyID)
                dt = dt.AddMinutes(receiver.timeZoneAdjustment)
            Catch ex As Exception
                dt = (frmA.localBinData(0).dates).AddMinutes(receiver.timeZoneAdjustment)
            End Try

            ' tnum counts from 1 to match dTrace: with dTrace 2, the second entry gets the arrow
            ' and SelectedIndex becomes 1.
            If tnum = dTrace Then
                logType = " <--"
            Else
                logType = ""
            End If
            Me.lbTraces.Items.Add(Format(dt, "HH:mm:ss-dd/MM/yyyy") & logType)
            tnum += 1
        Next
        lbTraces.SelectedIndex = dTrace - 1
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetDefault.Click
        dTrace = lbTraces.SelectedIndex + 1
        showTraces()
    End Sub
End Class

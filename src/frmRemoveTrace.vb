''' <summary>
''' Lists the route's traces by local time in routeCollection order and marks the default one.
''' </summary>
Public Class frmRemoveTrace
    Dim receiver As frmAnalyse
    Dim dTrace As Int16

    ''' <summary>
    ''' defaultTrace is 1-based: 1 marks and selects the first list entry.
    ''' </summary>
    Public Sub New(ByRef caller As frmAnalyse, ByVal defaultTrace As Int16)
        ' This call is required by the designer.
        InitializeComponent()
        ' One form calls this form with a reference
        ' So that when an item is run as default
        ' This is the form that displays it on the screen.
        receiver = caller

        ' Add any initialization after the InitializeComponent() call.
        dTrace = defaultTrace

    End Sub

    Private Sub frmSetDefaultTrace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Do the initial display of the traces in the route
        showTraces()
        ' Set the actual Height of the control
        ' Use this to get the middle of the control
        ' This is done at runtime because the height of the Label!
        ' Is variable
        Me.Height = Me.cmdOK.Location.X + 118
    End Sub

    Private Sub showTraces()
        Dim anaFrm As frmAnalyse
        Dim tStr As String = ""
        Dim tDate As Date
        Dim ErrMessage As String

        ' Count the traces
        Dim i As Int16 = 1

        ' Reset the list box
        Me.lbTraces.Items.Clear()

        For Each anaFrm In receiver.routeCollection
            Try
                ' MyID is read as a date first; if parsing fails, the first bin's time is used.
                ' Either way the time shifts by timeZoneAdjustment minutes.
                tDate = Date.Parse(anaFrm.MyID)
                tDate = tDate.AddMinutes(receiver.timeZoneAdjustment)
            Catch ex As Exception
                ErrMessage = ex.Message
                tDate = anaFrm.localBinData(0).dates.AddMinutes(receiver.timeZoneAdjustment)
            End Try
            If i = Me.dTrace Then
                tStr = " <--"
            Else
                tStr = ""
            End If
            ' Each entry shows the time first, then the day, month and year.
            Me.lbTraces.Items.Add(Format(tDate, "HH:mm:ss-dd/MM/yyyy") & tStr)
            i += 1
        Next anaFrm

        ' Select the default trace
        Me.lbTraces.SelectedIndex = Me.dTrace - 1
        Me.Height = Me.cmdOK.Location.X + 118
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class

''' <summary>
''' Configures the logger for ValreRa: reads its log format and time, distance and speed
''' intervals ($PMTK182,2,2..5 -> $PMTK182,3,2..5) and its log-at-power-on switch ($PTSI760,0),
''' marks those that differ from the best values, and on Configure writes the best values
''' ($PMTK182,1,n,v and $PTSI760,1,v) and starts the log with them ($PMTK182,9, acknowledged by
''' $PMTK001,182,9,3).
''' </summary>
Public Class frmOptimize
    ''' <summary>UTC, valid, latitude, longitude, height, speed, HDOP and RCR (the record reason: 8 is a button press).</summary>
    Friend Const bestFormat As Integer = &H2043F
    ''' <summary>Intervals in the logger's units: tenths of a second, metre and km/h (0 is off).</summary>
    Friend Const bestTime As Integer = 10
    Friend Const bestDistance As Integer = 0
    Friend Const bestSpeed As Integer = 0

    Private Sub frmOptimize_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If sf.m_CommPort Is Nothing OrElse Not sf.m_CommPort.isOpen() Then
            prompt("The logger is not connected")
            cmdConfigure.Enabled = False
            Exit Sub
        End If
        queryLogger()
    End Sub

    Private Sub frmOptimize_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        sf.optimize = Nothing
    End Sub

    Private Sub queryLogger()
        For n As Integer = 2 To 5
            wComms(addChkSum("$PMTK182,2," & n & "*"))
        Next
        wComms(addChkSum("$PTSI760,0*"))
    End Sub

    ''' <summary>$PMTK182,3,2..5: the log format (hex) and the intervals (decimal).</summary>
    Friend Sub pmtk182(ByVal idx As Integer, ByRef mes As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New pmtk182CallBack(AddressOf pmtk182), New Object() {idx, mes})
            Else
                Dim f() As String = mes.Substring(idx).Split("*"c)(0).Split(","c)
                Dim mode As Short = CShort(f(2))
                Select Case mode
                    Case 2
                        Dim fmt As Integer = Convert.ToInt32(f(3), 16)
                        lblFormat.Text = Hex(fmt).PadLeft(8, "0"c)
                        configError(mode, If(fmt = bestFormat, 0S, 1S))
                    Case 3, 4, 5
                        Dim v As Integer = CInt(f(3))
                        Dim best() As Integer = {bestTime, bestDistance, bestSpeed}
                        Dim lbl() As Label = {lblTime, lblDistance, lblSpeed}
                        lbl(mode - 3).Text = Format(v / 10, "0.0")
                        configError(mode, If(v = best(mode - 3), 0S, 1S))
                End Select
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>$PTSI760,0,v: v 1 when the logger starts logging at power on; $PTSI760,3,WriteOK after a write.</summary>
    Friend Sub ptsi760(ByVal idx As Integer, ByRef mes As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New ptsi760CallBack(AddressOf ptsi760), New Object() {idx, mes})
            Else
                Dim f() As String = mes.Substring(idx).Split("*"c)(0).Split(","c)
                If f(1) = "0" Then
                    lblAutoLog.Text = If(f(2) = "1", "On", "Off")
                    configError(760, If(f(2) = "1", 0S, 1S))
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>$PMTK001,182,9,flag: flag 3 when the logger has started its log with the new settings.</summary>
    Friend Sub pmtk001(ByVal idx As Integer, ByRef mes As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New pmtk001CallBackFO(AddressOf pmtk001), New Object() {idx, mes})
            Else
                Dim f() As String = mes.Substring(idx).Split("*"c)(0).Split(","c)
                If f(3) = "3" Then
                    prompt("The logger is configured for ValreRa")
                    taskState(2)
                    queryLogger()
                Else
                    prompt("The logger did not take the settings (reply " & f(3) & ")")
                    taskState(0)
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdConfigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigure.Click
        taskState(1)
        prompt("Configuring the logger")
        wComms(addChkSum("$PMTK182,1,2," & Hex(bestFormat).PadLeft(8, "0"c) & "*"))
        wComms(addChkSum("$PMTK182,1,3," & bestTime & "*"))
        wComms(addChkSum("$PMTK182,1,4," & bestDistance & "*"))
        wComms(addChkSum("$PMTK182,1,5," & bestSpeed & "*"))
        wComms(addChkSum("$PTSI760,1,1*"))
        wComms(addChkSum("$PMTK182,9*"))
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>Marks a setting (2..5: format, time, distance, speed; 760: log at power on) that differs from the best value.</summary>
    Private Sub configError(ByVal mode As Short, ByVal value As Short)
        If Me.InvokeRequired Then
            Me.Invoke(New configErrorCallBack(AddressOf configError), New Object() {mode, value})
        Else
            Dim lbl As Label
            Select Case mode
                Case 2 : lbl = lblFormat
                Case 3 : lbl = lblTime
                Case 4 : lbl = lblDistance
                Case 5 : lbl = lblSpeed
                Case Else : lbl = lblAutoLog
            End Select
            lbl.ForeColor = If(value <> 0, Color.Red, SystemColors.ControlText)
            If value <> 0 Then prompt("Values in red are not the best for ValreRa: press Configure")
        End If
    End Sub

    ''' <summary>0 ready, 1 configuring, 2 done.</summary>
    Private Sub taskState(ByVal state As Short)
        If Me.InvokeRequired Then
            Me.Invoke(New taskStateCallBack(AddressOf taskState), New Object() {state})
        Else
            cmdConfigure.Enabled = (state <> 1)
            Me.Cursor = If(state = 1, Cursors.WaitCursor, Cursors.Default)
        End If
    End Sub

    Private Sub prompt(ByVal mes As String)
        If Me.InvokeRequired Then
            Me.Invoke(New promptCallBack(AddressOf prompt), New Object() {mes})
        Else
            lblStatus.Text = mes
        End If
    End Sub
End Class

''' <summary>
''' Erases the logger's memory: $PMTK182,6,1, acknowledged by $PMTK001,182,6,3 once the logger
''' has finished.
''' </summary>
Public Class frmMemClear

    ''' <summary>
    ''' With no open port the Clear button is disabled, so no erase command can be sent. Close stays
    ''' usable.
    ''' </summary>
    Private Sub frmMemClear_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If sf.m_CommPort Is Nothing OrElse Not sf.m_CommPort.isOpen() Then
            prompt("The logger is not connected")
            cmdClear.Enabled = False
        End If
    End Sub

    Private Sub frmMemClear_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The reference in sf.memClear is cleared however the window is closed, whether by the
        ' Close button or by the window frame.
        sf.memClear = Nothing
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Only OK goes on. Cancel, or closing the message box, sends nothing.
        If MessageBox.Show("Erase every record in the logger?", "Clear the logger's memory", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then Exit Sub
        ' Both buttons stay disabled until pmtk001 calls taskState(0), so a second erase cannot be
        ' started while the logger is still working.
        taskState(1)
        prompt("Erasing the logger's memory, please wait")
        wComms(addChkSum("$PMTK182,6,1*"))
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>$PMTK001,182,6,flag: flag 3 when the memory is erased.</summary>
    Friend Sub pmtk001(ByVal idx As Integer, ByRef mes As String)
        Try
            If Me.InvokeRequired Then
                ' When called from another thread, Invoke runs this same method again on the
                ' form's thread with the same arguments.
                Me.Invoke(New pmtk001CallBackFO(AddressOf pmtk001), New Object() {idx, mes})
            Else
                ' For "$PMTK001,182,6,3*…", the text before '*' splits into f(0)="$PMTK001",
                ' f(1)="182", f(2)="6" and f(3)="3". A reply with fewer than four fields throws
                ' and reaches HandleException.
                Dim f() As String = mes.Substring(idx).Split("*"c)(0).Split(","c)
                If f(3) = "3" Then
                    prompt("The logger's memory is clear")
                    ' The new record count goes to the main window.
                    wComms(addChkSum("$PMTK182,2,10*"))
                Else
                    ' Any flag other than "3" counts as a failure, and the flag is shown.
                    prompt("The logger did not erase its memory (reply " & f(3) & ")")
                End If
                ' This runs after both outcomes, so the buttons come back whether or not the erase
                ' succeeded.
                taskState(0)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>0 ready, 1 erasing.</summary>
    Private Sub taskState(ByVal state As Short)
        If Me.InvokeRequired Then
            Me.Invoke(New taskStateCallBack(AddressOf taskState), New Object() {state})
        Else
            ' State 0 enables both buttons. Any other value disables both, and only 1 shows the
            ' wait cursor.
            cmdClear.Enabled = (state = 0)
            cmdClose.Enabled = (state = 0)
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

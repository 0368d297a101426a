' Shows a device-identity dialog that reads and writes a GPS logger's serial number and user ID
' through `$PTSI002` sentences. Replies reach `ptsi002`, possibly from a non-UI thread. It parses
' them into the shared fields `sn`, `IDname`, `typeId` and the flags `openMe`, `newSN` and
' `newID`. `Timer1` later copies them into the controls, the registry and the form's visibility.
' The buttons build outgoing sentences from the text boxes, then pass them through `addChkSum` and
' `wComms`.
Imports System
Imports System.IO.Ports

Public Class frmDeviceID

#Region " Windows Form Designer generated code "

    Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Sizes the form to end just past `cmdCancel`, which is treated as the bottom-right
        ' control.
        Me.Width = Me.cmdCancel.Location.X + Me.cmdCancel.Width + 40
        Me.Height = Me.cmdCancel.Location.Y + Me.cmdCancel.Height + 49

        ' Only admins see the button for writing bare serial numbers and may edit the serial
        ' field.
        If admin Then
            cmdValidIDcodes.Visible = True
            txtSerialNumber.ReadOnly = False
            Me.AcceptButton = cmdValidIDcodes
        End If

    End Sub

#End Region
    ''' <summary>
    ''' The parse flags below are set in `ptsi002` and consumed by `Timer1_Tick`, so UI updates
    ''' happen on the timer rather than during parsing.
    ''' </summary>
    Dim openMe As Boolean = False
    ''' <summary>
    ''' Keeps the two-letter type from the last reply and is reused when building the outgoing
    ''' sentence in `cmdOK_Click`.
    ''' </summary>
    Dim typeId() As Char = {"A"c, "A"c}
    Dim sn As Integer
    Dim newSN As Boolean
    Dim newID As Boolean

    Public Sub ptsi002(ByVal command As String)
        Try
            ' Re-enters itself on the UI thread so that the form and message box are touched
            ' there.
            If Me.InvokeRequired Then
                Dim d As New ptsi002CallBack(AddressOf ptsi002)
                Me.Invoke(d, New Object() {command})
            Else
                If UpdateID Then
                    UpdateID = False
                    openMe = True
                End If

                ' The device encodes spaces as `^`; `cmdOK_Click` does the reverse.
                command = command.Replace("^", " ")

                ' Everything after `*` (the checksum) is dropped before the comma split.
                Dim rt() As String = command.Split("*"c)
                Dim t() As String = rt(0).Split(","c)

                Select Case t(1)
                    Case Is = 0
                        '$PTSI002,0,JB,,,,,,,,,,,,,,,,,*X

                        If admin Then openMe = True

                        ' A `u` or `x` first character means the serial's hex follows at position
                        ' 1 and the type is forced to JB. A third character of `x` or `u` means
                        ' the type is followed by four serial characters; with `u`, the user ID
                        ' runs from position 7.
                        If t(2) <> "" Then
                            typeId(0) = t(2).Chars(0)
                            typeId(1) = t(2).Chars(1)
                            If (typeId(0) = "u") Or (typeId(0) = "x") Then
                                sn = hex2int(t(2).Substring(1, 4), False)
                                typeId(0) = "J"c
                                typeId(1) = "B"c
                                newSN = True
                            End If
                            If t(2).Chars(2) = "x" Then
                                sn = hex2int(t(2).Substring(3, 4), False)
                                newSN = True
                                openMe = True
                            End If
                            If t(2).Chars(2) = "u" Then
                                sn = hex2int(t(2).Substring(3, 4), False)
                                newSN = True
                                IDname = t(2).Substring(7)
                                IDname = IDname.TrimEnd(" "c)
                                newID = True
                            End If
                        End If

                        ' Only a JB type with a serial in 10399–11399 or 11500–11599 is accepted.
                        ' Otherwise non-admins see an error and `End` terminates the program,
                        ' while admins get the dialog opened instead.
                        If typeId(0) = "J" And typeId(1) = "B" And ((sn >= 10399 And sn <= 11399) Or ((sn >= 11500 And sn <= 11599))) Then
                            setRegKey("valid747Plus", 1)
                            setRegKeyS("serial", sn)
                        Else
                            setRegKey("valid747Plus", 0)
                            openMe = True
                            If Not admin Then
                                openMe = False
                                MessageBox.Show("The GPS datalogger connected is not a valid ValreRa device" & vbCrLf _
                                    & "and will not function with this software. If your GPS device" & vbCrLf _
                                    & "is a genuine ValreRa-II or ValreRa-III device then please contact" & vbCrLf _
                                    & "ValreRa to rectify this error" & vbCrLf & vbCrLf _
                                    & "eMail:- sales@vendor.example" & vbCrLf _
                                    & "Mob:- 01632 960123", _
                                  "Invalid GPS device", _
                                  MessageBoxButtons.OK, _
                                  MessageBoxIcon.Error)
                                End
                            End If
                        End If
                    Case Is = 1
                    Case Is = 2
                    Case Is = 3
                        Select Case t(2)
                            ' `WriteOK` confirms a write, so the dialog closes.
                            Case Is = "ReadOK"
                            Case Is = "WriteOK"
                                Me.Hide()
                        End Select
                End Select
            End If
        Catch ex As Exception
            HandleException(command, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' `And` binds tighter than `Or`, so this rejects values below 10399, between 11399 and
            ' 11500, or above 11599.
            If CDbl(txtSerialNumber.Text) < 10399 Or CDbl(txtSerialNumber.Text) > 11399 And CDbl(txtSerialNumber.Text) < 11500 Or CDbl(txtSerialNumber.Text) > 11599 Then
                MessageBox.Show("Invalid serial number", "Serial number error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' `Hex` converts the numeric text; for example, 10400 gives `28A0`. Every accepted
            ' serial already has four hex digits, so the padding adds nothing.
            Dim serialNoHex As String = Hex(txtSerialNumber.Text)
            serialNoHex = serialNoHex.PadRight(4, "0"c)

            ' `PadRight` makes the ID at least 20 characters but does not shorten a longer one.
            Dim usersId As String = txtID.Text.PadRight(20)

            Dim output As String = "$PTSI002,1," & typeId(0) & typeId(1) & "u" & serialNoHex & usersId & "*"

            output = output.Replace(" ", "^")

            output = addChkSum(output)

            wComms(output)

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtSerialNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSerialNumber.KeyPress

        ' Allows digits and backspace (code 8) only.
        If Not Char.IsDigit(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' `w` is reset to 100 on every tick that brings new data. It then counts down, and when it
    ''' reaches 1 the serial is uploaded once, 99 ticks after the last change.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Static w As Integer = 0
        Try
            If w > 0 Then w -= 1
            If w = 1 Then upUsageToFTP(sn)
            If newSN Or newID Then w = 100

            If newSN Then
                txtSerialNumber.Text = sn
                newSN = False
                IDserial = sn
                ' Stores the serial with a `GTV ` prefix, e.g. `GTV 10400`.
                setRegKeyS("GIV_Serial", "GTV " & sn.ToString)
            End If

            If newID Then
                txtID.Text = IDname
                newID = False
            End If


            If openMe Then
                ' The flag is cleared only once the form is actually shown, so a request made
                ' while visible stays pending.
                If Not Me.Visible Then
                    Me.Visible = True
                    openMe = False
                End If
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtID.KeyPress
        ' `^` stands for a space on the wire, so typing it would corrupt the ID.
        If e.KeyChar = "^" Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmdValidIDcodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidIDcodes.Click
        Try
            If CDbl(txtSerialNumber.Text) < 10399 Or CDbl(txtSerialNumber.Text) > 11399 And CDbl(txtSerialNumber.Text) < 11500 Or CDbl(txtSerialNumber.Text) > 11599 Then
                MessageBox.Show("Invalid serial number", "Serial number error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim serialNoHex As String = Hex(txtSerialNumber.Text)
            serialNoHex = serialNoHex.PadRight(4, "0"c)

            ' Writes only the serial, using the `x` form and no user ID.
            Dim output As String = "$PTSI002,1,JBx" & serialNoHex & "*"

            output = addChkSum(output)

            wComms(output)

            ' Advances the field so that repeated clicks program consecutive serials.
            txtSerialNumber.Text += 1

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub frmDeviceID_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stops the timer so that it does not touch controls while the form closes.
        Me.Timer1.Enabled = False
    End Sub

End Class

''' <summary>
''' Validates an activation code against a serial number and stores the resulting licence state. The
''' click handler converts the dash-separated hex code to bytes, writes them to a temp file and
''' reads them back through a Rijndael decryptor using the form's key and IV. It expects four
''' comma-separated fields: a day/month/year date, a serial, an expiry limit in days and a trial
''' length. A trial length of 7, 21 or 90 stores time-limited registry values, while -1 means full
''' activation and may issue a new non-expiring code.
''' </summary>
Public Class frmActivation
    Private passValidLife As Int16
    Private productLife As Int16

    Private RijndaelAlg As Security.Cryptography.Rijndael

    Private key() As Byte = New Byte(31) {}
    Private IV() As Byte = New Byte(15) {}

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' DialogResult starts as None, so the caller sees OK only after a successful
            ' activation.
            Me.DialogResult = Windows.Forms.DialogResult.None
            RijndaelAlg = Security.Cryptography.Rijndael.Create()
            ' PKCS7 padding must match the padding used when codes are encrypted, or ReadToEnd on
            ' the decrypting stream fails and the handler reports error (4).
            RijndaelAlg.Padding = Security.Cryptography.PaddingMode.PKCS7
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try


    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Hides instead of closing, so the caller can still read DialogResult afterwards.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        Dim asc As New System.Text.ASCIIEncoding
        Dim x, i As Int16
        Dim work, valKey As String
        Dim ba As Byte()
        Dim ip, cs As System.Security.Cryptography.CryptoStream
        Dim sr As System.IO.StreamReader
        Dim sw As System.IO.StreamWriter
        Dim expireDate As Date
        Dim limitDays As Int16
        Dim days As Int16
        Dim SerialNumber As Integer
        Dim bf As System.IO.FileStream
        Dim ci As Globalization.CultureInfo
        ci = New Globalization.CultureInfo("en-US")

        ' The same temp path holds the incoming ciphertext and any regenerated code, and the
        ' Finally block deletes it.
        Dim file As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\temp.pwd"

        Try
            If Not IsNumeric(tbSerial.Text) Then
                MessageBox.Show("Invalid serial number, please re-enter", "Invalid Serial number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'Decrypt the Activation code
            valKey = tbActivate.Text.Replace("-", "")
            bf = System.IO.File.Open(file, System.IO.FileMode.Create, System.IO.FileAccess.Write)

            ' ReDim gives one extra slot, and the write below leaves it out. For example, 64 hex
            ' digits give 33 elements, and 32 bytes are written. A trailing odd digit makes
            ' Substring throw, which ends up as error (4).
            ReDim ba((valKey.Length \ 2))
            For x = 0 To valKey.Length - 1 Step 2
                ba(x \ 2) += System.Convert.ToByte(valKey.Substring(x, 2), 16)
            Next
            bf.Write(ba, 0, ba.Length - 1)
            bf.Close()


            ' The ciphertext goes through a file so it can be read back as a stream through the
            ' decryptor.
            bf = System.IO.File.Open(file, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Read)
            ip = New System.Security.Cryptography.CryptoStream(bf, RijndaelAlg.CreateDecryptor(key, IV), System.Security.Cryptography.CryptoStreamMode.Read)

            sr = New System.IO.StreamReader(ip)
            work = sr.ReadToEnd
            Dim stuff As String() = work.Split(","c)

            sr.Close()
            ip.Close()
            bf.Close()

            ' Every branch inside ends with Exit Sub, so the loop body runs only once.
            Do While True
                If stuff.Length = 4 Then
                    ' The fields are date, serial, expiry limit and trial days. The date uses the
                    ' fixed en-US culture and format, so the result does not depend on the
                    ' machine's locale.
                    Date.TryParseExact(stuff(0), "dd/MM/yyyy", ci, Globalization.DateTimeStyles.AssumeUniversal, expireDate)

                    ' Non-numeric fields make these conversions throw, which is reported as error
                    ' (4).
                    SerialNumber = CInt(stuff(1))
                    limitDays = CShort(stuff(2))
                    days = CShort(stuff(3))

                    ' Validate serial number
                    If SerialNumber <> CDbl(tbSerial.Text) Then
                        MessageBox.Show("Invalid activation code (1)", "Invalid Activation code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    'Is code expired
                    If limitDays <> -1 Then
                        ' The code is rejected once the number of whole days since its date
                        ' reaches the limit. For example, a limit of 10 fails on day 10 and still
                        ' passes on day 9.
                        If Now.Date.Subtract(expireDate).Days >= limitDays Then
                            MessageBox.Show("Actication code has expired", "Activation code Expired", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If

                    If days <> -1 Then
                        Select Case days
                            Case 7, 21, 90
                                setRegKey("Activity", 202)
                                setRegKey("Control", 199)
                                ' Stores two 16-digit hex values from DateTime.ToBinary: the
                                ' current time and the current time plus the trial length.
                                setRegKeyS("Product", Format(Now.ToBinary, "X16") & Format(Now.AddDays(days).ToBinary, "X16"))
                                upValidationToFTP(work)

                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                Exit Sub
                            ' Any trial length other than -1, 7, 21 or 90 is rejected.
                            Case Else
                                MessageBox.Show("Invalid activation code (2)", "Invalid Activation code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                        End Select
                    End If

                    ' Reached only when the trial length is -1, which means full activation.
                    setRegKey("Activity", 205)
                    setRegKey("ControlBits", 199)
                    upValidationToFTP(work)
                    If limitDays <> -1 Then
                        ' Builds a replacement code with today's date and -1 for both limits, so
                        ' re-entering it later never expires or starts a trial.
                        work = Format(Now, "dd/MM/yyyy") & "," & tbSerial.Text & "," & CStr(-1) & "," & CStr(-1)
                        bf = System.IO.File.Open(file, System.IO.FileMode.Create, System.IO.FileAccess.Write)

                        cs = New System.Security.Cryptography.CryptoStream(bf, RijndaelAlg.CreateEncryptor(key, IV), System.Security.Cryptography.CryptoStreamMode.Write)

                        sw = New System.IO.StreamWriter(cs)
                        sw.Write(work)

                        sw.Flush()
                        sw.Close()
                        cs.Close()
                        bf.Close()

                        bf = System.IO.File.Open(file, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        ' The array is one byte longer than the file, so the read and the hex loop
                        ' below both skip the last slot.
                        ReDim ba(CInt(bf.Length))
                        bf.Read(ba, 0, ba.Length - 1)

                        'Show the encrypted file
                        Dim sb As New Text.StringBuilder
                        For x = 0 To ba.Length - 2
                            ' A dash goes before every even index after zero, so each group is two
                            ' bytes, or four hex digits. The click handler strips these dashes
                            ' again when the code is entered.
                            If x > 0 And (x And 1) = 0 Then sb.Append("-")
                            sb.Append(ba(x).ToString("X2"))
                        Next
                        tbActivate.Text = sb.ToString

                        Clipboard.SetText(tbActivate.Text, TextDataFormat.Text)

                        bf.Close()
                        bf.Dispose()

                        If MessageBox.Show("A new activation code has been created, you should save it in a " & Chr(13) & Chr(10) & "safe location in the event you need to reinstall this program" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Would you like to save the activation code ?", "New activation code", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            sfd.InitialDirectory = getPath()
                            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                                My.Computer.FileSystem.WriteAllText(sfd.FileName, Me.tbActivate.Text, False)
                            End If
                        End If
                    End If

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Exit Sub
                Else
                    MessageBox.Show("Invalid activation code (3)", "Invalid Activation code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Loop
        Catch ex As Exception
            MessageBox.Show("Invalid activation code (4)", "Invalid Activation code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            ' Finally also runs on every Exit Sub, including exits before the file is created, so
            ' the existence check is needed.
            If My.Computer.FileSystem.FileExists(file) Then
                My.Computer.FileSystem.DeleteFile(file)
            End If
        End Try

    End Sub

    Private Sub tbSerial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSerial.TextChanged
        ' This only ever enables the button. Clearing a box later does not disable it again.
        If tbActivate.Text <> "" And tbSerial.Text <> "" Then cmdActivate.Enabled = True
    End Sub

    Private Sub tbActivate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbActivate.TextChanged
        If tbActivate.Text <> "" And tbSerial.Text <> "" Then cmdActivate.Enabled = True
    End Sub
End Class

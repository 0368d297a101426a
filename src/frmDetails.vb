' Edits trip details and four optional user data slots held on the frmAnalyse that creates this
' dialog. The constructor copies the caller's fields into the controls and then clears the change
' flags, the event handlers raise those flags as the user edits, and saveChanges writes the
' controls back to the caller and stores slot titles and the enable mask in the registry through
' publics. OK and File Exit save; Cancel asks first when anything changed. The File menu also
' saves the four slots' enable states, titles and descriptions to a two-line profile file, and
' restores them from one.
Imports System
Imports System.Windows.Forms

Public Class frmDetails
    ''' <summary>
    ''' Set by every edit handler; read by Cancel to decide whether to prompt, and copied to
    ''' analyse.changed on save.
    ''' </summary>
    Friend changed As Boolean = False
    ''' <summary>
    ''' One flag per user data slot (indexes 0 to 3), set when that slot's title text changes, so
    ''' saveChanges writes only edited titles to the registry.
    ''' </summary>
    Private titleChanged(4) As Boolean
    ''' <summary>
    ''' The calling form whose fields this dialog reads at construction and overwrites in
    ''' saveChanges.
    ''' </summary>
    Private analyse As frmAnalyse
    ''' <summary>
    ''' Loads every control from the caller. Assigning control texts and check states here fires the
    ''' TextChanged and CheckedChanged handlers, which is why the flags are cleared at the end.
    ''' </summary>
    Public Sub New(ByRef caller As frmAnalyse)

        ' Initialize form components.
        InitializeComponent()

        Try

            ' local copy of the calling object
            analyse = caller

            With analyse
                ' Initialize data
                If .resort IsNot Nothing Then Me.tbResort.Text = .resort
                If .Weather IsNot Nothing Then Me.tbWeather.Text = .Weather
                If .otherInfo IsNot Nothing Then Me.tbOtherInfo.Text = .otherInfo
                ' An empty or null name on the caller falls back to sf.IDname; if both are null
                ' the user box stays as designed.
                If (.IDname IsNot Nothing) And (.IDname <> "") Then
                    tbUser.Text = .IDname
                ElseIf sf.IDname IsNot Nothing Then
                    tbUser.Text = sf.IDname
                End If
                Me.dtpDate.Value = .tripDate
                ' Hours is the TimeSpan's hour component, and seconds keep their fraction through
                ' Mod 60. For 1 h 2 min 5.25 s, TotalSeconds is 3725.25, Mod 60 gives 5.25, and
                ' the text is " 1:02:05.3".
                Dim temptime As String = String.Format("{0,2: 0}:{1,2:00}:{2,2:00.0}", _
                                                      .duration.Hours, .duration.Minutes, .duration.TotalSeconds Mod 60)
                Me.lblDuration.Text = temptime
                If .saveFileName <> "" Then
                    ' Keeps only the part after the last backslash; with no backslash, -1 + 1
                    ' gives index 0 and the whole name is shown.
                    Me.lblFilename.Text = .saveFileName.Substring(.saveFileName.LastIndexOfAny("\") + 1)
                Else
                    lblFilename.Text = "File not yet saved"
                End If

                Me.lblSN.Text = .IDserial
                Me.tbBackDrop.Text = .backDropFileName

                ' userDataEnables is a bit mask with bits 1, 2, 4 and 8 for slots one to four; for
                ' example 5 enables slots one and three only.
                Dim Temp As Boolean = (.userDataEnables And 1) <> 0
                Me.cbEnable1.Checked = Temp
                Me.txtTitle1.Enabled = Temp
                Me.txtDesc1.Enabled = Temp

                Temp = (.userDataEnables And 2) <> 0
                Me.cbEnable2.Checked = Temp
                Me.txtTitle2.Enabled = Temp
                Me.txtDesc2.Enabled = Temp

                Temp = (.userDataEnables And 4) <> 0
                Me.cbEnable3.Checked = Temp
                Me.txtTitle3.Enabled = Temp
                Me.txtDesc3.Enabled = Temp

                Temp = (.userDataEnables And 8) <> 0
                Me.cbEnable4.Checked = Temp
                Me.txtTitle4.Enabled = Temp
                Me.txtDesc4.Enabled = Temp

                Me.txtTitle1.Text = .userDataTitle(0)
                ' An empty title on the caller falls back to the last title saved in the registry
                ' for that slot, or an empty string.
                If .userDataTitle(0) = "" Then Me.txtTitle1.Text = publics.getRegKeyS("userTitle0", "")
                Me.txtTitle2.Text = .userDataTitle(1)
                If .userDataTitle(1) = "" Then Me.txtTitle2.Text = publics.getRegKeyS("userTitle1", "")
                Me.txtTitle3.Text = .userDataTitle(2)
                If .userDataTitle(2) = "" Then Me.txtTitle3.Text = publics.getRegKeyS("userTitle2", "")
                Me.txtTitle4.Text = .userDataTitle(3)
                If .userDataTitle(3) = "" Then Me.txtTitle4.Text = publics.getRegKeyS("userTitle3", "")
                Me.txtDesc1.Text = .userDataDesc(0)
                Me.txtDesc2.Text = .userDataDesc(1)
                Me.txtDesc3.Text = .userDataDesc(2)
                Me.txtDesc4.Text = .userDataDesc(3)

                ' The assignments above have already fired the edit handlers, so the flags are
                ' reset here to mean "edited by the user since opening".
                changed = False
                titleChanged(0) = False
                titleChanged(1) = False
                titleChanged(2) = False
                titleChanged(3) = False
            End With
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the controls back to analyse. The mask is rebuilt from zero, so an unchecked slot has
    ''' its bit cleared while its title and description on analyse are left untouched.
    ''' </summary>
    Private Sub saveChanges()
        Try

            ' Set values
            analyse.resort = Me.tbResort.Text
            analyse.tripDate = Me.dtpDate.Value
            analyse.Weather = Me.tbWeather.Text
            analyse.otherInfo = Me.tbOtherInfo.Text
            analyse.IDname = Me.tbUser.Text
            analyse.backDropFileName = Me.tbBackDrop.Text
            analyse.changed = changed

            Dim tempData As Integer
            With analyse
                If Me.cbEnable1.Checked Then
                    tempData = tempData Or 1
                    .userDataTitle(0) = Me.txtTitle1.Text
                    .userDataDesc(0) = Me.txtDesc1.Text
                    If titleChanged(0) Then
                        ' Storing the title lets a later trip whose own title is empty start with
                        ' this one, as the constructor does.
                        publics.setRegKeyS("userTitle0", Me.txtTitle1.Text)
                    End If
                End If

                If Me.cbEnable2.Checked Then
                    tempData = tempData Or 2
                    .userDataTitle(1) = Me.txtTitle2.Text
                    .userDataDesc(1) = Me.txtDesc2.Text
                    If titleChanged(1) Then
                        publics.setRegKeyS("userTitle1", Me.txtTitle2.Text)
                    End If
                End If

                If Me.cbEnable3.Checked Then
                    tempData = tempData Or 4
                    .userDataTitle(2) = Me.txtTitle3.Text
                    .userDataDesc(2) = Me.txtDesc3.Text
                    If titleChanged(2) Then
                        publics.setRegKeyS("userTitle2", Me.txtTitle3.Text)
                    End If
                End If

                If Me.cbEnable4.Checked Then
                    tempData = tempData Or 8
                    .userDataTitle(3) = Me.txtTitle4.Text
                    .userDataDesc(3) = Me.txtDesc4.Text
                    If titleChanged(3) Then
                        publics.setRegKeyS("userTitle3", Me.txtTitle4.Text)
                    End If
                End If
                ' The mask is stored both in the registry and on analyse, even when no slot is
                ' enabled (value 0).
                publics.setRegKey("userEnables", CUInt(tempData))
                .userDataEnables = tempData
            End With
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Also handles File Exit, so leaving through the menu saves too. The form is hidden rather
    ''' than closed, keeping the object for the caller.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, mnuFileExit.Click
        Try
            saveChanges()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Starts as OK so an unchanged form skips the prompt and goes straight to the Cancel
        ' result.
        Dim rc As DialogResult = DialogResult.OK
        Try
            ' Check if data has changed
            If changed Then
                rc = MessageBox.Show( _
                    "Trip details have been changed, do you wish to save it ?", _
                    "Save New Information", _
                    MessageBoxButtons.YesNoCancel, _
                    MessageBoxIcon.Asterisk)

                Select Case rc
                    Case Windows.Forms.DialogResult.Yes
                        ' After saving, the dialog still returns Cancel.
                        saveChanges()
                    Case Windows.Forms.DialogResult.No
                        'nothing extra here
                    Case Windows.Forms.DialogResult.Cancel
                        ' rc = CANCEL - come back to form
                        Exit Sub
                End Select

            End If
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the five trip text boxes; any edit, including the constructor's own assignments,
    ''' marks the form changed.
    ''' </summary>
    Private Sub tbResort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbResort.TextChanged, tbWeather.TextChanged, tbOtherInfo.TextChanged, tbUser.TextChanged, tbBackDrop.TextChanged
        changed = True
    End Sub

    ''' <summary>
    ''' Filter index 1 preselects JPG files. Putting the chosen path into tbBackDrop fires its
    ''' TextChanged handler and marks the form changed.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Try
            Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog()
            OpenFileDialog1.AddExtension = True
            OpenFileDialog1.Filter = "JPG Files|*.JPG|GIF Files|*.GIF|All Files|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.Title = "Select picture file for Profile Back Drop"
            If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.tbBackDrop.Text = OpenFileDialog1.FileName
            End If
            OpenFileDialog1.Dispose()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the slot's title and description boxes to match its check box; the same pattern
    ''' repeats for slots two to four.
    ''' </summary>
    Private Sub cbEnable1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEnable1.CheckedChanged
        txtTitle1.Enabled = cbEnable1.Checked
        txtDesc1.Enabled = cbEnable1.Checked
        changed = True
    End Sub

    Private Sub cbEnable2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEnable2.CheckedChanged
        txtTitle2.Enabled = cbEnable2.Checked
        txtDesc2.Enabled = cbEnable2.Checked
        changed = True
    End Sub

    Private Sub cbEnable3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEnable3.CheckedChanged
        txtTitle3.Enabled = cbEnable3.Checked
        txtDesc3.Enabled = cbEnable3.Checked
        changed = True
    End Sub

    Private Sub cbEnable4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEnable4.CheckedChanged
        txtTitle4.Enabled = cbEnable4.Checked
        txtDesc4.Enabled = cbEnable4.Checked
        changed = True
    End Sub

    ''' <summary>
    ''' Marks slot one's title for the registry write in saveChanges; slots two to four do the same
    ''' for their indexes.
    ''' </summary>
    Private Sub txtTitle1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle1.TextChanged
        Me.titleChanged(0) = True
        changed = True
    End Sub

    Private Sub txtTitle2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle2.TextChanged
        Me.titleChanged(1) = True
        changed = True
    End Sub

    Private Sub txtTitle3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle3.TextChanged
        Me.titleChanged(2) = True
        changed = True
    End Sub

    Private Sub txtTitle4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle4.TextChanged
        Me.titleChanged(3) = True
        changed = True
    End Sub

    ''' <summary>
    ''' Descriptions only mark the form changed; they are never written to the registry.
    ''' </summary>
    Private Sub txtDesc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc1.TextChanged, txtDesc2.TextChanged, txtDesc3.TextChanged, txtDesc4.TextChanged
        changed = True
    End Sub

    ''' <summary>
    ''' Writes a profile of the four slots only: line one holds the check states, line two the eight
    ''' quoted texts in title, description order per slot.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click

        Dim OpenFileDialog1 As New SaveFileDialog
        Try
            OpenFileDialog1.AddExtension = True
            OpenFileDialog1.AutoUpgradeEnabled = True
            OpenFileDialog1.DefaultExt = "GPF"
            OpenFileDialog1.Filter = "Profile Files|*.GPF|All Files|*.*"
            OpenFileDialog1.InitialDirectory = publics.getPath()
            OpenFileDialog1.OverwritePrompt = True
            OpenFileDialog1.SupportMultiDottedExtensions = True
            OpenFileDialog1.Title = "Save Trip Details Profile"

            If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                Dim scribe As New System.Text.StringBuilder
                ' CInt of a Boolean gives -1 for True and 0 for False, so all slots checked gives
                ' "-1,-1,-1,-1".
                scribe.AppendFormat("{0},{1},{2},{3}", _
                                    CInt(Me.cbEnable1.Checked), _
                                    CInt(Me.cbEnable2.Checked), _
                                    CInt(Me.cbEnable3.Checked), _
                                    CInt(Me.cbEnable4.Checked))
                scribe.AppendLine()
                ' Each text is quoted, with its quotes doubled, so a comma in it stays in its field.
                Dim q As Func(Of String, String) = Function(t) """" & t.Replace("""", """""") & """"
                scribe.AppendFormat("{0},{1},", q(Me.txtTitle1.Text), q(Me.txtDesc1.Text))
                scribe.AppendFormat("{0},{1},", q(Me.txtTitle2.Text), q(Me.txtDesc2.Text))
                scribe.AppendFormat("{0},{1},", q(Me.txtTitle3.Text), q(Me.txtDesc3.Text))
                scribe.AppendFormat("{0},{1}", q(Me.txtTitle4.Text), q(Me.txtDesc4.Text))

                Dim Stream As System.IO.Stream = OpenFileDialog1.OpenFile()
                Dim SWriter As New System.IO.StreamWriter(Stream)

                SWriter.Write(scribe.ToString)
                ' Closing the writer flushes the built text to the stream chosen in the dialog.
                SWriter.Close()
                SWriter.Dispose()
                Stream.Close()
                Stream.Dispose()

            End If
            OpenFileDialog1.Dispose()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a profile written by mnuFileSave. Any read or parse error, including a short line,
    ''' goes to HandleException, leaving whatever controls were set before it unchanged.
    ''' </summary>
    Private Sub mnuFileRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRestore.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim temp() As String
        Try
            OpenFileDialog1.AddExtension = True
            OpenFileDialog1.AutoUpgradeEnabled = True
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.CheckPathExists = True
            OpenFileDialog1.Filter = "Profile Files|*.GPF|All Files|*.*"
            OpenFileDialog1.InitialDirectory = publics.getPath()
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.SupportMultiDottedExtensions = True
            OpenFileDialog1.Title = "Restore Trip Details Profile"

            If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                Using Stream As IO.Stream = OpenFileDialog1.OpenFile()
                    Using SReader As New IO.StreamReader(Stream)

                        ' The first line is split on plain commas; each field is compared
                        ' numerically with 0, so "-1" checks a slot and "0" clears it. Setting the
                        ' check boxes fires their handlers, which enable the slot's boxes and mark
                        ' the form changed.
                        temp = SReader.ReadLine.Split(CChar(","))
                        Me.cbEnable1.Checked = temp(0) <> 0
                        Me.cbEnable2.Checked = temp(1) <> 0
                        Me.cbEnable3.Checked = temp(2) <> 0
                        Me.cbEnable4.Checked = temp(3) <> 0
                        ' Setting these texts fires the title handlers, so restored titles are treated as
                        ' edited and are written to the registry on save. The texts may be quoted
                        ' (a comma inside quotes stays in its field); spaces around a field are dropped.
                        Using fields As New FileIO.TextFieldParser(SReader)
                            fields.SetDelimiters(",")
                            temp = fields.ReadFields()
                        End Using
                        ' Fields map to slots in pairs: even indexes are titles, odd indexes
                        ' descriptions.
                        Me.txtTitle1.Text = temp(0)
                        Me.txtDesc1.Text = temp(1)
                        Me.txtTitle2.Text = temp(2)
                        Me.txtDesc2.Text = temp(3)
                        Me.txtTitle3.Text = temp(4)
                        Me.txtDesc3.Text = temp(5)
                        Me.txtTitle4.Text = temp(6)
                        Me.txtDesc4.Text = temp(7)
                    End Using
                End Using
            End If
            OpenFileDialog1.Dispose()
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
End Class

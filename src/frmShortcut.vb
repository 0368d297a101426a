Public Class frmShortcut
    ''' <summary>
    ''' Set this before the form is shown, because Load and OK read it to choose which desktop to
    ''' use.
    ''' </summary>
    Friend allUsers As Boolean = False
    ''' <summary>
    ''' targetDir must end with a path separator, because file names such as "ValreRa.exe" are
    ''' appended to it directly.
    ''' </summary>
    Dim targetDir As String = Application.StartupPath & "\"

    Sub New(ByVal td As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If td IsNot Nothing Then
            If td <> "" Then
                ' A replacement directory must also end with a separator. Nothing or "" keeps the
                ' startup path.
                targetDir = td
            End If
        End If
    End Sub

    Friend Sub uninstall()
        Dim allUserDeskTop As String
        Dim deskTop As String

        ' Represents the shell.
        Dim objWSHShell As New IWshRuntimeLibrary.WshShell

        ' Get the path to All Users Desktop.
        Dim shortcutFolder As Object = "AllUsersDesktop"
        ' Both the all-users and the current-user desktop are cleaned, whatever allUsers was
        ' during install.
        allUserDeskTop = objWSHShell.SpecialFolders.Item(shortcutFolder).ToString
        deskTop = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        ' Only the Ski, Bike, Track and GT shortcuts are removed, named as setIcon names them.
        If My.Computer.FileSystem.FileExists(deskTop & "\ValreRa-Ski.lnk") Then
            My.Computer.FileSystem.DeleteFile(deskTop & "\ValreRa-Ski.lnk")
        End If
        If My.Computer.FileSystem.FileExists(deskTop & "\ValreRa-Bike.lnk") Then
            My.Computer.FileSystem.DeleteFile(deskTop & "\ValreRa-Bike.lnk")
        End If
        If My.Computer.FileSystem.FileExists(deskTop & "\ValreRa-Track.lnk") Then
            My.Computer.FileSystem.DeleteFile(deskTop & "\ValreRa-Track.lnk")
        End If
        If My.Computer.FileSystem.FileExists(deskTop & "\ValreRa-GT.lnk") Then
            My.Computer.FileSystem.DeleteFile(deskTop & "\ValreRa-GT.lnk")
        End If


        If My.Computer.FileSystem.FileExists(allUserDeskTop & "\ValreRa-Ski.lnk") Then
            My.Computer.FileSystem.DeleteFile(allUserDeskTop & "\ValreRa-Ski.lnk")
        End If
        If My.Computer.FileSystem.FileExists(allUserDeskTop & "\ValreRa-Bike.lnk") Then
            My.Computer.FileSystem.DeleteFile(allUserDeskTop & "\ValreRa-Bike.lnk")
        End If
        If My.Computer.FileSystem.FileExists(allUserDeskTop & "\ValreRa-Track.lnk") Then
            My.Computer.FileSystem.DeleteFile(allUserDeskTop & "\ValreRa-Track.lnk")
        End If
        If My.Computer.FileSystem.FileExists(allUserDeskTop & "\ValreRa-GT.lnk") Then
            My.Computer.FileSystem.DeleteFile(allUserDeskTop & "\ValreRa-GT.lnk")
        End If

    End Sub

    Private Sub CreateShortcut(ByVal SourceFile As String, _
                             ByVal ShortcutFile As String)
        CreateShortcut(SourceFile, ShortcutFile, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub CreateShortcut(ByVal SourceFile As String, _
                              ByVal ShortcutFile As String, _
                              ByVal Description As String, _
                              ByVal Arguments As String, _
                              ByVal HotKey As String, _
                              ByVal WorkingDirectory As String)

        'shortcut to a file
        If String.IsNullOrEmpty(SourceFile) Then
            ' An empty string is rejected here as well as Nothing.
            Throw New ArgumentNullException("SourceFile")
        End If

        'file name where you save the shortcut
        If String.IsNullOrEmpty(ShortcutFile) Then
            Throw New ArgumentNullException("ShortcutFile")
        End If

        'Description will be seen when you put the mouse pointer 
        'over the shortcut.
        'create the Shell object 
        Dim shell As New IWshRuntimeLibrary.WshShellClass
        'create the shortcut 
        Dim shortcut As IWshRuntimeLibrary.IWshShortcut = CType( _
          shell.CreateShortcut(ShortcutFile), _
           IWshRuntimeLibrary.IWshShortcut)
        'set the shortcut target path 
        shortcut.TargetPath = SourceFile
        shortcut.Description = Description

        'set the command-line arguments passed to the 
        'target application 
        If Not String.IsNullOrEmpty(Arguments) Then
            shortcut.Arguments = Arguments
        End If

        'set the hot key combination the user can press
        'to access the shortcut 
        If Not String.IsNullOrEmpty(HotKey) Then
            shortcut.Hotkey = HotKey
        End If

        'set the working directory 
        If Not String.IsNullOrEmpty(WorkingDirectory) Then
            shortcut.WorkingDirectory = WorkingDirectory
        End If

        ' Write the shortcut file.
        Dim lnkfile As New System.IO.FileInfo(ShortcutFile)
        ' Any file already at ShortcutFile is deleted before Save writes the new shortcut.
        If lnkfile.Exists Then
            lnkfile.Delete()
        End If
        shortcut.Save()

    End Sub

    ''' <summary>
    ''' This makes "&lt;desktopFolder&gt;\ValreRa-&lt;Version&gt;.lnk" pointing to ValreRa.exe with
    ''' param as its argument, for example "/Ski".
    ''' </summary>
    Private Sub setIcon(ByVal desktopFolder As String, ByVal Version As String, ByVal targetDir As String, ByVal param As String, ByVal hotkey As String)
        ' Create the shortcut.
        If Not (My.Computer.FileSystem.FileExists(desktopFolder & "\ValreRa-" & Version & ".lnk")) Then
            CreateShortcut(targetDir & "ValreRa.exe", desktopFolder & "\ValreRa-" & Version & ".lnk", "ValreRa GPS Data Logging System", param, hotkey, targetDir)
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim WorkDir As String = ""
        Dim deskFolder As String
        Dim hotKey As String = ""
        ' A failure at any step, such as no write access to the all-users desktop, shows the
        ' warning. Shortcuts saved before the failure stay in place.
        Try
            If allUsers Then
                ' Represents the shell.
                Dim objWSHShell As New IWshRuntimeLibrary.WshShell
                ' Get the path to the All Users Desktop.
                Dim shortcutFolder As Object = "AllUsersDesktop"
                deskFolder = objWSHShell.SpecialFolders.Item(shortcutFolder).ToString
            Else
                deskFolder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            End If
            'If want hot key, generate the string.
            If cbHotKey.Checked = True Then
                ' tbChar holds at most one upper-case character, so this gives, for example,
                ' "Ctrl+G". An empty box means no hot key.
                If tbChar.Text <> "" Then
                    If rbCtrl.Checked = True Then
                        hotKey = "Ctrl+" & tbChar.Text
                    ElseIf rbAlt.Checked = True Then
                        hotKey = "Alt+" & tbChar.Text
                    End If
                End If
            End If

            If cbSki.Checked Then
                setIcon(deskFolder, "Ski", targetDir, "/Ski", hotKey)
                ' Clearing hotKey after the first checked variant means only that one shortcut
                ' gets the hot key. The order Ski, Bike, Track decides which one, and the
                ' GeoTagger shortcut never gets it.
                hotKey = "" 'only want one hot key icon.
            End If
            If cbBike.Checked Then
                setIcon(deskFolder, "Bike", targetDir, "/Bike", hotKey)
                hotKey = "" 'only want one hot key icon.
            End If
            If cbTrack.Checked Then
                setIcon(deskFolder, "Track", targetDir, "/Track", hotKey)
                hotKey = "" 'only want one hot key icon.
            End If
            If cbViewer.Checked Then
                If Not (My.Computer.FileSystem.FileExists(deskFolder & "\ValreRa-GT.lnk")) Then
                    CreateShortcut(targetDir & "valrera-GT.exe", deskFolder & "\ValreRa-GT.lnk", "ValreRa GeoTagger", "", "", targetDir)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("An error occurred creating the desktop icons, the probable cause" & vbCrLf & _
            "is that the installation lacks the required privileges if you are" & vbCrLf & _
            "running as a standard user." & vbCrLf & vbCrLf & _
            "Options after the installation has completed:" & vbCrLf & _
            "1) Right click StartUp.exe on the installation disk and select " & vbCrLf & _
            "     ""Run as administrator"", then when the options appear select" & vbCrLf & _
            "     Modify, Next, Next and Install." & vbCrLf & _
            "2) Open All Apps and scroll down to the ValreRa folder and holding" & vbCrLf & _
            "     down the control key click and drag a shortcut to the desktop." & vbCrLf, _
            "Error creating desktop icons", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The dialog closes whether or not every shortcut was created.
            Me.Close()
        End Try
    End Sub

    Private Sub cbHotKey_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHotKey.CheckedChanged
        rbCtrl.Enabled = cbHotKey.Checked
        rbAlt.Enabled = cbHotKey.Checked
        lblChar.Enabled = cbHotKey.Checked
        tbChar.Enabled = cbHotKey.Checked
    End Sub

    Private Sub frmShortcut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When sf.ValreRaViewer is set, the Demo and IV shortcuts are created without asking, and
        ' the dialog closes during Load.
        If sf.ValreRaViewer Then
            Dim str As String
            'if installing for all users, put shortcuts into the all user's desktop 
            If allUsers Then
                Dim objWSHShell As New IWshRuntimeLibrary.WshShell

                ' Get the path to the All Users Desktop.
                Dim shortcutFolder As Object = "AllUsersDesktop"
                str = objWSHShell.SpecialFolders.Item(shortcutFolder).ToString

            Else 'just put it in source user's desktop
                str = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            End If

            ' Create the shortcut.
            CreateShortcut(targetDir & "valrera.exe", str & "\ValreRa-Demo.lnk", "ValreRa GPS Data Logging Demo System", "", "", targetDir)
            CreateShortcut(targetDir & "valrera-IV.exe", str & "\ValreRa-IV.lnk", "ValreRa Image Viewer", "", "", targetDir)
            Me.Close() 'No need to create GT icon
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Try
            ' Any exception from the help box is ignored, and this dialog stays open.
            frmShortcutHelpBox.ShowDialog(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' At least one variant checked means No Icon is cleared, and none checked means No Icon is
    ''' set.
    ''' </summary>
    Private Sub cbSki_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSki.CheckedChanged, cbBike.CheckedChanged, cbTrack.CheckedChanged
        If cbSki.Checked Or cbBike.Checked Or cbTrack.Checked Then
            cbNoIcon.Checked = False
        Else
            cbNoIcon.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking the three variants here re-enters cbSki_CheckedChanged, which may briefly uncheck
    ''' No Icon. The last call, with all three cleared, checks it again.
    ''' </summary>
    Private Sub cbNoIcon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNoIcon.CheckedChanged
        If cbNoIcon.Checked Then
            cbSki.Checked = False
            cbBike.Checked = False
            cbTrack.Checked = False
        End If

    End Sub
End Class

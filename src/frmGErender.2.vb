' Shows a route either on a globe page loaded into an embedded web browser or, when offline, on a
' picture box, and passes menu settings and camera moves to the page through script calls. Load
' decides which view is used and sets up the browser, and geReady sets geIsReady. All script calls
' go through invoke_javascript, which does nothing until both OnInternet and geIsReady are true,
' so toggles made before that are only sent when geReady pushes the current menu state. Closing
' checks the picture grid for unsaved changes before it releases m_analyse and deletes temp files.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Windows

Partial Public Class frmGErender
    Inherits System.Windows.Forms.Form

    Private WithEvents wbGErender As System.Windows.Forms.WebBrowser
    Private WithEvents tsGEadjustTime As System.Windows.Forms.ToolStripButton
    Private WithEvents pbRoute As System.Windows.Forms.PictureBox
    Private WithEvents mnuViewOptions As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewOptionsStatus As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewOptionsOverview As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewOptionsAtmosphere As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewOptionsNavigation As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewOptionsGrid As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewOptionsScale As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewOptionsMouse As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewLayers As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewLayersTerrain As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewLayersBuildings As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewLayersShowPath As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewLayersRoads As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewLayersBorders As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents grpSearch As System.Windows.Forms.GroupBox
    Private WithEvents cmdSearch As System.Windows.Forms.Button

    Private Sub frmGErender_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim f As New frmGEHelp

        Try
            If OnInternet Then
                wbGErender.Visible = True
                pbRoute.Visible = False
                wbGErender.IsWebBrowserContextMenuEnabled = False
                wbGErender.WebBrowserShortcutsEnabled = False
                wbGErender.AllowWebBrowserDrop = False
                ' ObjectForScripting is set before DocumentText so that the object is already in
                ' place when the page's script starts running.
                wbGErender.ObjectForScripting = thisFrm
                wbGErender.DocumentText = My.Resources.GErender
            Else
                ' Offline there is no page, so the search group is hidden along with the browser
                ' and the picture box is shown instead.
                wbGErender.Visible = False
                pbRoute.Visible = True
                pbRoute.BackColor = Drawing.Color.LightGreen
                grpSearch.Visible = False
            End If
            ' The help form opens only when its showMe returns True, and it is owned by this form.
            If f.showMe Then f.Show(Me)

            cmdEnableAccessable = True
            photoSize = getRegKey("photoSize", 240)
            maxDiff = getRegKey("maxDiff", 60)

            ' The picture cache and the grid are both emptied, because the closing check looks up
            ' each grid row's Path in picInfo and the two must stay in step.
            picInfo.Clear()
            dgvPictures.RowCount = 0

        Catch ex As Exception
            HandleException(Name, ex)
        End Try

    End Sub

    Private Sub frmGErender_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim q As Integer = 0, path As String
        Dim ei As EXIFgps_info

        Try
            'make sure all changes are saved
            While q < dgvPictures.RowCount
                path = dgvPictures.Rows(q).Cells("Path").Value
                ei = picInfo(path)
                If ei.changed Then
                    Select Case MessageBox.Show("There have been some changes that have not been saved." & vbCrLf &
                                                "Click OK to loose these changes or Cancel to continue ?",
                                                "Loose changes made", MessageBoxButtons.OKCancel)
                        Case System.Windows.Forms.DialogResult.OK
                            Exit While
                        Case System.Windows.Forms.DialogResult.Cancel
                            e.Cancel = True
                            Exit While    'do nothing
                    End Select
                End If
                q += 1
            End While

            ' Cleanup runs only when the close was not cancelled above. Any exception here is
            ' caught and ignored, so a failed delete does not stop the close.
            If Not e.Cancel Then
                m_analyse.Close()
                m_analyse.Dispose()

                ' Clearing sf.GErender after disposing it means code that checks sf.GErender sees
                ' Nothing instead of a disposed form.
                sf.GErender.Dispose()
                sf.GErender = Nothing

                'get rid of any temp exif.exe or config files
                If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp & "exif.exe") = True Then
                    My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "exif.exe")
                End If
                If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp & "\.ExifTool_config") = True Then
                    My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\.ExifTool_config")
                End If


                Dispose()
            End If

        Catch ex As Exception
        End Try
    End Sub
    '
    'Ge events
    '
    Public Sub geReady(ByVal earthVersion As String, ByVal pluginVersion As String, ByVal apiVersion As String)
        Dim sB As New StringBuilder(100)

        Try
            ' geIsReady must be set first, because both toggle calls and invoke_javascript do
            ' nothing while it is False.
            geIsReady = True
            invoke_toggleGeOptions()
            invoke_toggleGeLayers()

            sB.AppendLine(wbGErender.DocumentTitle)
            sB.AppendLine("Browser version: " & wbGErender.Version.ToString)
            sB.AppendLine("Earth Version: " & earthVersion)
            sB.AppendLine("Plugin Version: " & pluginVersion)
            sB.AppendLine("API Version: " & apiVersion)
        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    Public Sub geFailed()
        MessageBox.Show("The plug-in has failed to load, please try again", "Ge Error!")
    End Sub

    Public Sub geEvent(ByVal time As String, _
                       ByVal type As String, _
                       ByVal sX As String, ByVal sY As String, _
                       ByVal cX As String, ByVal cY As String)
        Dim sB As New StringBuilder

        Try
            sB.Append(time & ": " & type & "; ")
            sB.Append(" screen x,y: " & sX & "," & sY)
            sB.Append(" client x,y: " & cX & "," & cY)

        Catch ex As Exception
            HandleException(Name, ex)
        End Try

    End Sub


    Private Sub invoke_javascript(ByVal funct As String, ByVal args() As Object)
        'invoke a Javascript function and pass n number of arguments
        Try
            ' InvokeScript passes the args array to the named page function in order, so callers
            ' must match that function's parameter order.
            If OnInternet AndAlso geIsReady Then wbGErender.Document.InvokeScript(funct, args)

        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    Private Sub invoke_toggleGeOptions()
        ' The seven checked states are sent in a fixed order (status, grid, overview, scale,
        ' atmosphere, mouse, navigation) that the page function relies on. This order is not the
        ' order of the field declarations.
        If geIsReady Then invoke_javascript("toggleGeOptions", _
                                            New Object() {mnuViewOptionsStatus.Checked, _
                                                          mnuViewOptionsGrid.Checked, _
                                                          mnuViewOptionsOverview.Checked, _
                                                          mnuViewOptionsScale.Checked, _
                                                          mnuViewOptionsAtmosphere.Checked, _
                                                          mnuViewOptionsMouse.Checked, _
                                                          mnuViewOptionsNavigation.Checked})
    End Sub

    Private Sub invoke_toggleGeLayers()
        ' The five layer states are followed by two constant True values, so the script always
        ' gets seven arguments.
        If geIsReady Then invoke_javascript("toggleGeLayers", _
                                            New Object() {mnuViewLayersTerrain.Checked, _
                                                          mnuViewLayersRoads.Checked, _
                                                          mnuViewLayersBorders.Checked, _
                                                          mnuViewLayersBuildings.Checked, _
                                                          mnuViewLayersShowPath.Checked, _
                                                          True, True})
    End Sub

    Private Sub flyTo()
        'calculate maximum view horizontally & vertically  assume a FOV of about 50 degrees horizontal
        'and 45 degrees vertical.   This gives a factor of about 1.15 and 0.8 respectively
        Dim hFov, vFov As Single, tH As Single

        Try
            With m_analyse
                ' The longitude span is scaled by the cosine of the mid latitude (0.01745…
                ' converts degrees to radians), so it narrows away from the equator. For example,
                ' spans of 0.01° at latitude 0 give tH = 600 and hFov ≈ 521.7. The latitude span
                ' gives 600 / 0.8 = 750. The larger of the two, 750, times 3.28084 ≈ 2460.6, is
                ' passed as the third argument.
                tH = (.lonMax - .lonMin) * 60000.0F *
                    Math.Cos(0.017453292519943278 * ((.latMax + .latMin) / 2.0F))
                hFov = tH / 1.15
                tH = (.latMax - .latMin) * 60000.0F
                vFov = tH / 0.8

                ' The centre is the midpoint of the m_analyse extents, and 0.15 is passed as a
                ' fixed fourth argument.
                invoke_javascript("flyTo",
                                   New Object() {(.latMax + .latMin) / 2.0F,
                                                 (.lonMax + .lonMin) / 2.0F,
                                                 Math.Max(vFov, hFov) * 3.28084F, 0.15})
            End With

        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    Private Function checkExtension(ByVal ext As String) As Boolean
        'see if the new path file extension is one en exif understands

        For Each extension As String In extList
            ' Both sides are lowercased, so the match ignores case. If extList is empty, the
            ' function returns False.
            If ext.ToLower = extension.ToLower Then Return True
        Next
        Return False

    End Function

End Class

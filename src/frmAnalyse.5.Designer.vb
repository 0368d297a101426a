Partial Class frmAnalyse
    Inherits System.Windows.Forms.Form

    Friend WithEvents panUser3 As System.Windows.Forms.Panel
    Private WithEvents lblUserPan3 As System.Windows.Forms.Label
    Private WithEvents lblUserDesc3 As System.Windows.Forms.Label
    Friend WithEvents panUser2 As System.Windows.Forms.Panel
    Private WithEvents lblUserPan2 As System.Windows.Forms.Label
    Private WithEvents lblUserDesc2 As System.Windows.Forms.Label
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuViewDurationToAccumulativeTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveQS As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewMaps As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Private WithEvents wbAnalyse1 As System.Windows.Forms.WebBrowser
    Friend WithEvents mnuViewSmooth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRouteSmooth As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents wbAnalyse2 As System.Windows.Forms.WebBrowser
    Private WithEvents mnuFileExportKMZpoints As ToolStripMenuItem
    Friend WithEvents mnuSettingsTraceColour As ToolStripMenuItem
    Private WithEvents cmsReCenter As ToolStripMenuItem
    Private WithEvents mnuViewReCenter As ToolStripMenuItem
    Private WithEvents mnuTraceSetDefaultTrace As ToolStripMenuItem
    Private WithEvents mnuTraceRemoveTrace As ToolStripMenuItem
    Friend WithEvents mnuFileSaveAs As ToolStripMenuItem
    Friend WithEvents mnuFileSave As ToolStripMenuItem

    Public Event screenHidden As EventHandler

    Friend Property changed As Boolean
        Get
            Return changed_
        End Get
        Set(value As Boolean)
            changed_ = value
            If value Then
                If saveFileName <> "" And saveFileName <> "No Name" Then
                    mnuFileSave.Enabled = True
                Else
                    mnuFileSave.Enabled = False
                End If
            Else
                mnuFileSave.Enabled = False
            End If
        End Set
    End Property

    Public Sub New(ByRef an As frmAnalyse)
        context = System.Threading.SynchronizationContext.Current
        gmIsReady = New Boolean(2) {}
        changed_ = False
        backDropFileName = ""
        mainClosing = False
        zoom = 1.0F
        showSummary = True
        lineWidthDirect = 1
        lineWidthGoogle = 1
        xAxis = xAxisType.xAxisByTime
        picMapImageValid = False
        picAltImageValid = False
        picSpeedImageValid = False
        useOldRoutePicMap = False
        useOldAltPicMap = False
        useOldSpeedPicMap = False
        summaryLocation = 1
        speedLeftMargin = 50
        altLeftMargin = 50
        bottomMargin = 50
        YaxisTop = -1
        yAxisBottom = -1
        YaxisEnable = False
        fix = 1
        routeCollection = New Collection()
        saveFileName = "No Name"
        inactivity = 0.0F
        defaultTrace = 1
        orphanedSegments = 1
        resort = ""
        Weather = ""
        tripDate = Now
        otherInfo = ""
        userDataTitle = New String(4) {}
        userDataDesc = New String(4) {}
        IDname = ""
        timeZoneAdjustment = 0
        mapLocation = -1
        yellowPushpin = New modAnalyse.locat(0.0, 0.0)
        displayed = True
        trackData = New trackclass()
        mDownPic = False
        mDownAlt = False
        mDownSpeed = False
        detailsClicked = False
        mnuTraceMouseOver = False

        InitializeComponent()

        Try
            myPreferance = CType(modAnalyse.preferenceOptions, modAnalyse.preferances)
            mnuViewKm.Checked = (myPreferance And modAnalyse.preferances.distanceInKm) <> 0
            cmsRouteKm.Checked = (myPreferance And modAnalyse.preferances.distanceInKm) <> 0
            mnuViewDetails.Checked = (myPreferance And modAnalyse.preferances.routeSumary) <> 0
            cmsRouteDetails.Checked = (myPreferance And modAnalyse.preferances.routeSumary) <> 0
            mnuViewShowP.Checked = (myPreferance And modAnalyse.preferances.showPosition) <> 0
            mnuViewShowRec.Checked = (myPreferance And modAnalyse.preferances.showRecord) <> 0
            mnuViewInterpolation.Checked = (myPreferance And modAnalyse.preferances.interpolation) <> 0
            cmsRouteInterpolation.Checked = (myPreferance And modAnalyse.preferances.interpolation) <> 0
            mnuViewDurationToAccumulativeTime.Checked = (myPreferance And modAnalyse.preferances.viewDurationToAccumulativeTime) <> 0
            mnuViewMaps.Checked = (myPreferance And modAnalyse.preferances.viewMaps) <> 0
            pbDetailsR.Visible = mnuViewDetails.Checked
            pbDetailsS.Visible = mnuViewDetails.Checked
            pbDetailsA.Visible = mnuViewDetails.Checked
            If (myPreferance And modAnalyse.preferances.xAxisByDistance) <> 0 Then
                Select Case sf.program
                    Case publics.programType.ski
                        mnuViewShowRec.Text = "Show Date/Time"
                        xAxis = xAxisType.xAxisByTime
                    Case publics.programType.bike, publics.programType.track
                        mnuViewShowRec.Text = "Show Distance"
                        xAxis = xAxisType.xAxisByDistance
                End Select
            ElseIf (myPreferance And modAnalyse.preferances.xAxisByRecord) <> 0 Then
                mnuViewShowRec.Text = "Show Record number"
                xAxis = xAxisType.xAxisByRecord
            Else
                mnuViewShowRec.Text = "Show Date/Time"
                xAxis = xAxisType.xAxisByTime
            End If
            cmsRouteGrids.Checked = (myPreferance And modAnalyse.preferances.showGrids) <> 0
            cmsPOI.Checked = (myPreferance And modAnalyse.preferances.showPOI) <> 0

            Dim suffix As Short = 1
            MyID = Format(Now, "HH:mm:ss-dd/MM/yyyy")
            If sf.globalAnalyseCollection.Contains(MyID) Then
                Do While sf.globalAnalyseCollection.Contains(MyID & "-" & CStr(suffix))
                    suffix += 1S
                Loop
                MyID = MyID & "-" & CStr(suffix)
            End If

            If an IsNot Nothing Then
                IDname = an.IDname
                IDserial = an.IDserial
                resort = an.resort
                Weather = an.Weather
                userDataEnables = an.userDataEnables
                userDataTitle(0) = an.userDataTitle(0)
                userDataTitle(1) = an.userDataTitle(1)
                userDataTitle(2) = an.userDataTitle(2)
                userDataTitle(3) = an.userDataTitle(3)
                userDataDesc(0) = an.userDataDesc(0)
                userDataDesc(1) = an.userDataDesc(1)
                userDataDesc(2) = an.userDataDesc(2)
                userDataDesc(3) = an.userDataDesc(3)
            Else
                userDataEnables = publics.getRegKey("userEnables", 0UI)
                userDataTitle(0) = publics.getRegKeyS("userTitle0", "")
                userDataTitle(1) = publics.getRegKeyS("userTitle1", "")
                userDataTitle(2) = publics.getRegKeyS("userTitle2", "")
                userDataTitle(3) = publics.getRegKeyS("userTitle3", "")
                userDataDesc(0) = ""
                userDataDesc(1) = ""
                userDataDesc(2) = ""
                userDataDesc(3) = ""
            End If
            If IDname = "" Then
                IDname = sf.IDname
            End If
            If IDserial = 0 Then
                IDserial = sf.IDserial
            End If
            sf.globalAnalyseCollection.Add(Me, MyID)
            upDirect = getColourRegKey("upColourDirect", System.Drawing.Color.Black)
            downDirect = getColourRegKey("downColourDirect", System.Drawing.Color.Crimson)
            flatDirect = getColourRegKey("flatColourDirect", System.Drawing.Color.RoyalBlue)
            upGoogle = getColourRegKey("upColourGoogle", System.Drawing.Color.Red)
            downGoogle = getColourRegKey("downColourGoogle", System.Drawing.Color.Green)
            flatGoogle = getColourRegKey("flatColourGoogle", System.Drawing.Color.Blue)
            lineWidthDirect = CShort(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "lineWidthDirect", 1))
            lineWidthGoogle = CShort(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "lineWidthGoogle", 2))
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Friend Sub initialiseForNewData()
        changed = False
        mnuFileSave.Enabled = False
        mainClosing = False
        zoom = 1.0F
        lineWidthDirect = 1
        lineWidthGoogle = 2
        YaxisTop = -1
        yAxisBottom = -1
        YaxisEnable = False
        fix = 1
        binData = New pubs.binDataType(0) {}
        records = 0
        wbAnalyse1.Visible = False
        wbAnalyse2.Visible = False
    End Sub

    Friend Sub initialiseBinData(ByRef info As frmAnalyse)
        Dim i, count As Integer
        Dim j As Short
        Dim offset As Double
        Try
            With info
                If .trimStartIdx = .trimEndIdx Then
                    .localBinData = New pubs.binDataType(0) {}
                    .localRecords = 0
                    Exit Sub
                End If
                count = 0
                If .trimEndIdx > .binData.Length - 1 Then
                    .trimEndIdx = .binData.Length - 1
                End If
                For i = .trimStartIdx To Math.Min(.trimEndIdx, .records - 1)
                    If .binData(i).fix >= fix Then
                        count += 1
                    End If
                Next
                .localBinData = New pubs.binDataType(count) {}
                .localRecords = count
                count = 0
                For i = .trimStartIdx To Math.Min(.trimEndIdx, .records - 1)
                    If .binData(i).fix >= fix Then
                        .localBinData(count) = .binData(i)
                        .localBinData(count).actualRecord = i
                        count += 1
                    End If
                Next
                For i = 0 To .localBinData.Length - 2
                    If .localBinData(i).dates = .localBinData(i + 1).dates Then
                        offset = 200.0
                        For j = 1 To CShort(Math.Min(10, .localBinData.Length - 2 - i))
                            If .localBinData(i).dates <> .localBinData(i + j).dates Then
                                Exit For
                            End If
                            .localBinData(i + j).dates = .localBinData(i + j).dates.AddMilliseconds(offset)
                            offset += 200.0
                        Next
                    End If
                Next
                If count > 0 Then
                    .cmdGoogle.Enabled = True
                    .cmdGoogleTour.Enabled = True
                    .mnuSettingsTrim.Enabled = True
                    .mnuSettingsDelSeg.Enabled = True
                    .mnuSettingsInactiveData.Enabled = True
                    .mnuViewAnimation.Enabled = True
                    .mnuSettingsDetails.Enabled = True
                    .mnuSettingsTZ.Enabled = True
                    .mnuSettingsTraceColour.Enabled = True
                    .mnuFileSaveAs.Enabled = True
                    .mnuFileExport.Enabled = True
                    .mnuFileImportPOIs.Enabled = True
                    .initialDate = String.Format("ValreRa_{0:dd-MM-yyyy}.kml", .localBinData(0).dates)
                    .calcDetails(info)
                End If
            End With
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Friend Sub analyseClose()
        Try
            If initialDate <> "" AndAlso My.Computer.FileSystem.FileExists("c:\" & initialDate) Then
                My.Computer.FileSystem.DeleteFile("c:\" & initialDate)
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Function askIfSave() As DialogResult
        Dim buttons As MessageBoxButtons
        Dim fileName As String
        Dim result As DialogResult = DialogResult.OK
        buttons = MessageBoxButtons.YesNoCancel
        Try
            If mainClosing Then
                buttons = MessageBoxButtons.YesNo
            End If
            If changed And Not sf.ValreRaViewer Then
                fileName = saveFileName.Substring(saveFileName.LastIndexOfAny(CType("\", Char())) + 1)
                result = MessageBox.Show("ValreRa data '" & fileName & "' has been changed, do you wish to save it ?", "Save New Data", buttons, MessageBoxIcon.Asterisk)
                Select Case result
                    Case DialogResult.Yes
                        result = FileSave()
                        If MyID IsNot Nothing AndAlso sf.globalAnalyseCollection.Contains(MyID) Then
                            sf.globalAnalyseCollection.Remove(MyID)
                        End If
                        changed = False
                        routeCollection.Clear()
                    Case DialogResult.No
                        If MyID IsNot Nothing AndAlso sf.globalAnalyseCollection.Contains(MyID) Then
                            sf.globalAnalyseCollection.Remove(MyID)
                        End If
                        changed = False
                        routeCollection.Clear()
                End Select
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
        Return result
    End Function

    Private Sub frmAnalyse_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Select Case askIfSave()
                Case DialogResult.OK, DialogResult.Yes, DialogResult.No
                    If MyID IsNot Nothing Then
                        If sf.globalAnalyseCollection.Contains(MyID) Then
                            sf.globalAnalyseCollection.Remove(MyID)
                        End If
                    End If
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
            If Not e.Cancel Then
                RaiseEvent screenHidden(Me, New EventArgs())
                e.Cancel = True
                Me.Hide()
            End If
        Catch ex As Exception
            publics.HandleException(Me.Name, ex)
        End Try
    End Sub
End Class

''' <summary>
''' Hosts a tour page in an embedded WebBrowser and acts as a two-way bridge to it: the class is
''' COM-visible, so the page's script can call its public methods (progress, finish, event and
''' failure callbacks), while the form sends commands back through invoke_javascript, which does
''' nothing until geIsReady is set. Progress reported by the page moves a bar, the speed and
''' altitude labels, a red marker over a graph bitmap and the nudProgress spinner. Moving the
''' spinner by hand sends a seek back to the page, and the inhibitNudProgress and updateOK flags
''' keep those two directions from feeding each other. Check boxes and spinners forward view and
''' layer settings, and screen captures are taken by simulating the Print Screen key and reading the
''' clipboard.
''' </summary>
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
<System.Runtime.InteropServices.ComVisible(True)> _
Public Class frmGEapi

    Declare Function SetCursorPos Lib "user32" Alias "SetCursorPos" (ByVal X As Integer, ByVal Y As Integer) As Long

    Public Declare Function ClientToScreen Lib "user32" (ByVal hWnd As IntPtr, ByRef point As Point) As Boolean

    ''' <summary>
    ''' Instance handed to the browser as its scripting object in frmGEapi_Load; the page's script
    ''' calls the public methods on whatever this holds.
    ''' </summary>
    Friend thisFrm As frmGEapi
    ''' <summary>
    ''' Owning analysis form, set by the constructor; it supplies the km/mph choice read in
    ''' updateProgress and the lat/lon bounds read in flyTo.
    ''' </summary>
    Friend an As frmAnalyse
    ''' <summary>
    ''' Gate for every call into the page: invoke_javascript, the two toggle helpers and
    ''' invoke_loadNetworkLink all do nothing while this is False.
    ''' </summary>
    Private geIsReady As Boolean = False

    ''' <summary>
    ''' One entry in the model list: a display name for cbModels, a file stem that
    ''' cbModels_SelectionChangeCommitted turns into a .kmz address, and a flag passed to the page
    ''' with it.
    ''' </summary>
    Public Class modelsClass
        Friend name As String
        Friend web As String
        Friend g As Boolean
        Friend Sub New(ByVal nm As String, ByVal addr As String, ByVal force As Boolean)
            name = nm
            web = addr
            g = force
        End Sub
        Friend Sub add(ByVal nm As String, ByVal addr As String, ByVal force As Boolean)
            name = nm
            web = addr
            g = force
        End Sub
    End Class
    ''' <summary>
    ''' VB Collection, so it is 1-based; its order must match cbModels.Items, because the selection
    ''' handler indexes it with SelectedIndex + 1.
    ''' </summary>
    Private models As New Collection
    Private arrSpeed() As Single
    Private arrAlt() As Single
    Private arrG() As Single
    Private arrDates() As DateTime

    ''' <summary>
    ''' Graph images shown in pbInfo by showSpeedAlt, one per radio button.
    ''' </summary>
    Private bmAlt As New Bitmap(800, 200)
    Private bmSpeed As New Bitmap(800, 200)
    Private bmG As New Bitmap(800, 200)

    ''' <summary>
    ''' Fraction of the tour completed, 0 to 1, set in updateProgress and used to place the red
    ''' marker in pbInfo_Paint.
    ''' </summary>
    Private progressPosn As Single
    Private running As Boolean = False
    ''' <summary>
    ''' Upper end of the seek index sent to the page; nudProgress_ValueChanged scales the spinner
    ''' onto 0..maxX.
    ''' </summary>
    Private maxX As Integer
    ''' <summary>
    ''' False while a seek sent to the page is still in progress; progressChangeFinished, called by
    ''' the page, sets it back to True.
    ''' </summary>
    Private updateOK As Boolean = True
    Private progressSoFar As Single
    ''' <summary>
    ''' Starts True, so the first spinner change is swallowed rather than sent as a seek;
    ''' updateProgress(Integer) clears it after skipping one change.
    ''' </summary>
    Private inhibitNudProgress As Boolean = True

    ''' <summary>
    ''' Position and width of cbModels saved while its drop-down is open, so the widened box can be
    ''' put back.
    ''' </summary>
    Private cbm_loc As Point
    Private cbm_wid As Integer

    ''' <summary>
    ''' Takes the analysis form that owns this window; an is used later for units and map bounds.
    ''' </summary>
    Public Sub New(ByRef cal As frmAnalyse)
        InitializeComponent()
        an = cal
    End Sub

    ''' <summary>
    ''' Builds the browser and the model list. The browser's menu, shortcuts and drag-and-drop are
    ''' turned off, the page is loaded from a resource, and the script object is attached so the
    ''' page can call back.
    ''' </summary>
    Private Sub frmGEapi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            wbGEapi.IsWebBrowserContextMenuEnabled = False
            wbGEapi.WebBrowserShortcutsEnabled = False
            wbGEapi.AllowWebBrowserDrop = False
            ' Lets the page's script reach the public methods of thisFrm; this works because the
            ' class is marked ComVisible.
            wbGEapi.ObjectForScripting = thisFrm
            wbGEapi.DocumentText = My.Resources.path_tour_complete
            ' Each entry holds a display name, a file stem for the model address, and a flag sent
            ' to the page with the model.
            models.Add(New modelsClass("Skier", "skier", True))
            models.Add(New modelsClass("Boarder", "boarder", True))
            models.Add(New modelsClass("Boarder 3", "boarder-3", True))
            models.Add(New modelsClass("Snow Mobile", "snowMobile", True))
            models.Add(New modelsClass("Ferrari", "ferrari_stig", False))
            models.Add(New modelsClass("Audi R8", "Audi_R8", False))
            models.Add(New modelsClass("Lamborghini", "lambo2", False))
            models.Add(New modelsClass("Lamborghini LP670", "Lambo_LP670", False))
            models.Add(New modelsClass("Monster Truck", "monsterTruck", False))
            models.Add(New modelsClass("Chopper", "chopper", True))
            models.Add(New modelsClass("Ducati", "ducati", True))
            models.Add(New modelsClass("Harley", "harley", True))
            models.Add(New modelsClass("Cycle", "cycle", True))
            models.Add(New modelsClass("Mountain Bike", "mountainBike", True))
            models.Add(New modelsClass("Road Bike", "roadBike", True))
            models.Add(New modelsClass("Woman on bike", "womanOnBike", True))
            models.Add(New modelsClass("Woman with dog", "womanWithDog", False))
            models.Add(New modelsClass("Woman with boy", "womanWithBoy", False))
            models.Add(New modelsClass("Woman walking", "womanWalking", False))
            models.Add(New modelsClass("Man walking 1", "manWalking_1", False))
            models.Add(New modelsClass("Man walking 2", "manWalking_2", False))
            models.Add(New modelsClass("Man with dog 1", "manWalkingWithDog", False))
            models.Add(New modelsClass("Man with dog 2", "manWalkingWithDog_2", False))
            models.Add(New modelsClass("Boeing 747", "747", True))
            models.Add(New modelsClass("Airbus A300", "A300", True))
            models.Add(New modelsClass("F15 Fighter", "fighter", True))
            models.Add(New modelsClass("Spitfire", "spitfire", True))
            models.Add(New modelsClass("Messerschmitt", "me109", True))
            models.Add(New modelsClass("Alpha Jet", "AlphaJet", True))
            models.Add(New modelsClass("Glider", "glider", True))
            models.Add(New modelsClass("Hang Glider", "hangGlider", True))
            models.Add(New modelsClass("Para-glider", "paraglide", True))
            models.Add(New modelsClass("Boat", "boat3", True))
            models.Add(New modelsClass("Big Boat", "BoatLarge", False))
            models.Add(New modelsClass("Yacht", "yatch", False))
            models.Add(New modelsClass("Helecopter 1", "helecopter_1", True))
            models.Add(New modelsClass("Helecopter 2", "helecopter_2", True))
            models.Add(New modelsClass("Helecopter 3", "helecopter_3", True))
            models.Add(New modelsClass("Helecopter 4", "helecopter_4", True))
            ' Fills the combo box in collection order, which keeps the two index schemes in step
            ' (combo index 0 is collection item 1).
            Dim m As modelsClass
            For Each m In models
                cbModels.Items.Add(m.name)
            Next
            cbModels.SelectedIndex = 0
            ' The log and the model height and scale spinners are shown only when admin is set;
            ' the video group follows video.
            txtLog.Visible = admin
            nudHeight.Visible = admin
            lblHeight.Visible = admin
            nudScale.Visible = admin
            lblScale.Visible = admin
            gbVideo.Visible = video
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub
    Private Sub frmGEapi_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    ''' <summary>
    ''' While a video is being made, the height follows the width so the frame keeps its ratio. For
    ''' example, a width of 800 gives a height of 600 at 4:3 and 450 at 16:9. The size is then shown
    ''' in lblSize.
    ''' </summary>
    Private Sub frmGEapi_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If cbMakeVideo.Checked Then
            If rb43.Checked Then
                Me.Height = Me.Width * 3 / 4
            Else
                Me.Height = Me.Width * 9 / 16
            End If
        End If
        lblSize.Text = Me.Width & "/" & Me.Height
    End Sub

    ''' <summary>
    ''' Shows the graph bitmap for whichever radio button is checked. Invalidate makes pbInfo
    ''' repaint, so pbInfo_Paint redraws the progress marker over the new image.
    ''' </summary>
    Private Sub showSpeedAlt()

        Try
            If rbSpeed.Checked Then
                pbInfo.Image = bmSpeed
                pbInfo.Invalidate()
            End If
            If rbAltitude.Checked Then
                pbInfo.Image = bmAlt
                pbInfo.Invalidate()
            End If
            If rbG.Checked Then
                pbInfo.Image = bmG
                pbInfo.Invalidate()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub
    ''' <summary>
    ''' One handler for all three graph radio buttons.
    ''' </summary>
    Private Sub rbSpeed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSpeed.CheckedChanged, rbAltitude.CheckedChanged, rbG.CheckedChanged

        showSpeedAlt()

    End Sub

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub getCoordsData(ByVal v1 As String, ByVal v2 As String, ByVal v3 As String)
        v1 = v1
    End Sub

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub geFailed()
        MessageBox.Show("The plug-in has failed to load, please try again", "Ge Error!")
    End Sub

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub geEvent(ByVal type As String, ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String)

        Dim sb As New Text.StringBuilder
        Try
            Select Case type
                Case 0  'mouse down
                    sb.Append(t1 & ": " & t2 & "; ")
                    sb.Append(" screen x,y: " & t3 & "," & t4)
                    sb.Append(" client x,y: " & t5 & "," & t6)
                Case 1  'mouse move
                    sb.Append(" screen x,y: " & t1 & "," & t2)
                    sb.Append(" client x,y: " & t3 & "," & t4)
                Case 2  'key up 
                    sb.AppendFormat("{0}, {1}, {2}, {3}, {4}, {5}", t1, t2, t3, t4, t5, t6)
            End Select
            updateLog(sb.ToString)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub updateProgress(ByVal speed As String, ByVal altitude As String, ByVal progress As String, ByVal total As String, ByVal updateNow As Boolean)

        ' Keeps its value between calls, so the speed and altitude labels are rewritten at most
        ' once every 250 ms however often the page reports.
        Static sltLast As DateTime

        Try
            ' For example, progress "150" of total "600" gives 0.25, so the bar below is a quarter
            ' of the label's width and the red graph marker sits a quarter of the way across.
            progressPosn = CDbl(progress) / CDbl(total)
            lblProgress.Text = progress
            lblProgressBox.Width = lblProgress.Width * progressPosn
            lblProgressBox.Invalidate()
            lblProgress.Invalidate()

            'doEvents could cause problems, the runSim may be looped back to and caused the event
            'probelms??
            If updateNow Then Application.DoEvents()

            ' Speed is given in km/h and altitude in metres. When the analysis form is not set to
            ' km, speed is divided by 1.609344 to give mph and altitude is multiplied by 3.28084
            ' to give feet. "If speed Then" converts the string to a Boolean, so a speed of 0
            ' leaves the previous speed text in place.
            If Now.Subtract(sltLast).TotalMilliseconds > 250 Then
                If an.mnuViewKm.Checked Then
                    If speed Then lblSpeed.Text = Format(CSng(speed), "#,##0.0") & " km/h"
                    lblAltitude.Text = Format(CSng(altitude), "##,###0.0 m")
                Else
                    If speed Then lblSpeed.Text = Format(CSng(speed) / 1.609344, "###0.0") & " mph"
                    lblAltitude.Text = Format(CSng(CDbl(altitude) * 3.280839895013123), "##,###0.0 ft")
                End If
                sltLast = Now
            End If
            ' Repaints the graph so its marker follows the new progressPosn.
            showSpeedAlt()
            ' The flag is set before the spinner is moved, so the ValueChanged this raises is not
            ' sent back to the page as a seek. updateProgress(Integer) clears it again. The
            ' flag is set only when the value changes, since otherwise no event fires.
            ' Maps progress onto the spinner's 0 to 200 scale, e.g. 150 of 600 gives 50.
            Dim nudNew As Decimal = CDec(CDbl(progress) / CDbl(total) * nudProgress.Maximum)
            If nudNew <> nudProgress.Value Then
                inhibitNudProgress = True
                nudProgress.Value = nudNew
            End If
            ' Shows the timestamp for the current point when dates are loaded. Progress is reduced
            ' by one before the array is indexed, e.g. progress 5 shows arrDates(4); values at or
            ' above the last index leave the label unchanged.
            If arrDates IsNot Nothing Then
                If CDbl(progress) < UBound(arrDates) Then
                    If CDbl(progress) > 0 Then progress = CDbl(progress) - 1
                    lblDate.Text = Format(arrDates(progress), "dd/MM/yy hh:mm:ss")
                End If
            End If
        Catch invEx As InvalidCastException

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Called by the page's script when the tour ends; it restores the idle button state that
    ''' cmdStop_Click also sets, so the user can start again, take a picture or seek.
    ''' </summary>
    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub tourFinish()

        cmdStart.Enabled = True
        gbVideo.Visible = video
        cmdStop.Enabled = False
        cmdTakePicture.Enabled = True
        nudProgress.Enabled = True

    End Sub

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub apiMouseMove(ByVal x As String, ByVal y As String)

        Dim cpt As New Point
        Dim cnt As Int16

    End Sub

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Public Sub progressChangeFinished()
        updateOK = True
    End Sub
    ''' <summary>
    ''' Sends a user seek to the page. While inhibitNudProgress is set, one call is skipped and the
    ''' flag is cleared; this is how spinner moves made by updateProgress(String…) are kept from
    ''' echoing back. While a seek is still pending (updateOK False), the spinner is put back to the
    ''' value it had when that seek was sent, so only one seek is in flight at a time. Nothing
    ''' happens until geIsReady.
    ''' </summary>
    Public Sub updateProgress(ByVal val As Integer)
        Static progressVal As Integer
        Static nudProgressVal As Decimal
        Dim args(0) As Object
        Try
            If Not inhibitNudProgress Then
                If geIsReady Then
                    If updateOK Then
                        updateOK = False
                        progressVal = val
                        nudProgressVal = nudProgress.Value
                        args(0) = val
                        invoke_javascript("changePathIndex", args)
                    Else
                        ' Putting the value back raises ValueChanged again, which comes back here
                        ' and, with updateOK still False, sets the same value, so no further event
                        ' fires.
                        nudProgress.Value = nudProgressVal
                    End If
                End If
            Else
                inhibitNudProgress = False
            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Turns the spinner value into a page index on 0..maxX, capped 4 below maxX. For example, with
    ''' Maximum 200 and maxX 1000, a value of 100 gives 500, and 200 gives 1000, which is capped to
    ''' 996.
    ''' </summary>
    Private Sub nudProgress_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudProgress.ValueChanged
        Const reduce As Integer = 4
        Static x_inc As Integer = 0
        Dim a(0) As Object

        Try
            updateProgress(CInt(Math.Min(maxX - reduce, nudProgress.Value / nudProgress.Maximum * maxX)))
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub
    ''' <summary>
    ''' When the mouse is released over the spinner, the page is asked to change its view with
    ''' argument 0.
    ''' </summary>
    Private Sub nudProgress_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nudProgress.MouseUp
        Dim a(0) As Object
        a(0) = 0
        invoke_javascript("changeView", a)
    End Sub
    ''' <summary>
    ''' Draws the progress text in white, right-aligned 5 px inside lblProgress's width, onto the
    ''' box that grows with progress. Drawing is clipped to the box, so the text shows only once the
    ''' box is wide enough to reach it.
    ''' </summary>
    Private Sub lblProgressBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblProgressBox.Paint
        Dim f As Font = lblProgress.Font
        Dim b As New SolidBrush(Color.White)
        Try
            ' The size is measured with GenericTypographic and no wrap limit, so the width is the
            ' text's own width, used for right alignment.
            Dim z As Size = Size.Round(e.Graphics.MeasureString(lblProgress.Text, f, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
            e.Graphics.DrawString(lblProgress.Text, f, b, lblProgress.Width - z.Width - 5, 3)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            b.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Single point through which every command reaches the page: it calls the named script
    ''' function with args in order, only while geIsReady, and reports any script error instead of
    ''' throwing.
    ''' </summary>
    Private Sub invoke_javascript(ByVal funct As String, ByVal args As Object())
        Try
            If geIsReady Then
                wbGEapi.Document.InvokeScript(funct, args)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the ten option check boxes as booleans in a fixed order. The script function reads
    ''' them by position, so adding or reordering a box means changing both sides.
    ''' </summary>
    Private Sub invoke_toggleGeOptions()
        Dim a() As Object

        If geIsReady Then
            a = {cbStatus.Checked, cbGrid.Checked, cbOverview.Checked, cbScale.Checked, _
                 cbAtmosphere.Checked, cbMouse.Checked, cbNavControls.Checked, cbFixedView.Checked, _
                 cbMakeVideo.Checked, cbHistory.Checked}
            invoke_javascript("toggleGeOptions", a)
        End If

    End Sub
    ''' <summary>
    ''' Sends the nine layer check boxes by position, in the same way as the options, including
    ''' cbFaster and cbLaCam, which have their own handlers.
    ''' </summary>
    Private Sub invoke_toggleGeLayers()
        Dim a() As Object

        If geIsReady Then
            a = {cbTerrain.Checked, cbRoads.Checked, cbBorders.Checked, cbBuildings.Checked, cbTrees.Checked, cbPath.Checked, cbFaster.Checked, cbLaCam.Checked, cbAcrobatics.Checked}
            invoke_javascript("toggleGeLayers", a)
        End If

    End Sub
    ''' <summary>
    ''' Passes the address on to the page only if it parses as an absolute Uri; a malformed string
    ''' returns quietly without calling the page.
    ''' </summary>
    Private Sub invoke_loadNetworkLink(ByVal uri As String)

        If geIsReady Then
            Dim link As Uri
            Try
                link = New Uri(uri)

            Catch e As System.UriFormatException
                Return
            End Try
            invoke_javascript("loadNetworkLink", New String() {uri})
        End If

    End Sub
    ''' <summary>
    ''' Appends one line, moves the caret to the end and scrolls to it, then refreshes at once so
    ''' lines logged in quick succession appear without waiting for a paint.
    ''' </summary>
    Private Sub updateLog(ByVal msg As String)

        txtLog.Text &= msg & System.Environment.NewLine
        txtLog.SelectionStart = txtLog.Text.Length
        txtLog.ScrollToCaret()
        txtLog.Refresh()

    End Sub
    ''' <summary>
    ''' Any option box change resends the full option set rather than just the one that changed.
    ''' </summary>
    Private Sub cbStatus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStatus.CheckedChanged, cbOverview.CheckedChanged, cbGrid.CheckedChanged, cbScale.CheckedChanged, cbAtmosphere.CheckedChanged, cbNavControls.CheckedChanged, cbMouse.CheckedChanged, cbFixedView.CheckedChanged, cbMakeVideo.CheckedChanged, cbHistory.CheckedChanged

        invoke_toggleGeOptions()

    End Sub

    ''' <summary>
    ''' Any layer box change resends the full layer set.
    ''' </summary>
    Private Sub cbTerrain_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTerrain.CheckedChanged, cbBorders.CheckedChanged, cbBuildings.CheckedChanged, cbRoads.CheckedChanged, cbTrees.CheckedChanged, cbPath.CheckedChanged, cbAcrobatics.CheckedChanged

        invoke_toggleGeLayers()

    End Sub
    Private Sub cbFaster_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFaster.CheckedChanged

        invoke_toggleGeLayers()

    End Sub
    ''' <summary>
    ''' Besides resending the layers, this switches the tilt range. With cbLaCam checked, pan is
    ''' hidden and tilt is limited to 0..90; the value is lowered to 90 before Maximum is lowered.
    ''' Unchecked, tilt runs from -1 to 360, and those two end values let nudTilt_ValueChanged wrap
    ''' around.
    ''' </summary>
    Private Sub cbLaCam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLaCam.CheckedChanged

        invoke_toggleGeLayers()
        lblPan.Visible = Not cbLaCam.Checked
        nudPan.Visible = Not cbLaCam.Checked
        If cbLaCam.Checked Then
            If nudTilt.Value > 90 Then
                nudTilt.Value = 90
            End If
            nudTilt.Maximum = 90
            nudTilt.Minimum = 0
        Else
            nudTilt.Maximum = 360
            nudTilt.Minimum = -1
        End If

    End Sub
    ''' <summary>
    ''' Asks the page to fly to the centre of the analysis bounds, with a range chosen to fit them.
    ''' The longitude span is scaled by the cosine of the middle latitude, and each span is divided
    ''' by its own factor before the larger is taken. For example, latitudes 51.0 to 51.1 give 0.1 ×
    ''' 60000 = 6000, then 6000 / 0.8 = 7500. The chosen value is multiplied by 3.28084 to get feet.
    ''' </summary>
    Private Sub flyTo()

        Dim spanLat As Single
        Dim spanLong As Single

        Dim lat As Single
        Dim longitude As Single
        Dim argm() As Object

        Try
            spanLong = (an.lonMax - an.lonMin) * 60000 * Math.Cos(Math.PI / 180 * ((an.latMax + an.latMin) / 2))
            longitude = spanLong / 1.15
            spanLat = (an.latMax - an.latMin) * 60000
            lat = spanLat / 0.8
            argm = {(an.latMax + an.latMin) / 2, (an.lonMax + an.lonMin) / 2, _
                    System.Math.Max(lat, longitude) * 3.28084F, 0.15}    'is range in feet
            invoke_javascript("flyTo", argm)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Widens the combo box by 50 px to the left while its list is open so long model names fit;
    ''' cbModels_DropDownClosed restores the saved geometry.
    ''' </summary>
    Private Sub cbModels_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModels.DropDown
        cbm_loc = cbModels.Location
        cbm_wid = cbModels.Width
        cbModels.Location = cbm_loc - New Size(50, 0)
        cbModels.Width += 50
    End Sub
    Private Sub cbModels_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModels.DropDownClosed
        cbModels.Location = cbm_loc
        cbModels.Width = cbm_wid
    End Sub

    ''' <summary>
    ''' Sends the chosen model to the page as an address built from the entry's file stem plus
    ''' ".kmz", together with the entry's flag. The + 1 is needed because the Collection is 1-based
    ''' while SelectedIndex is 0-based.
    ''' </summary>
    Private Sub cbModels_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModels.SelectionChangeCommitted

        Dim args(1) As Object
        Try
            Dim m As modelsClass = models(cbModels.SelectedIndex + 1)
            args(0) = "http://www.tourmodels.example/models/" & m.web & ".kmz"
            args(1) = m.g
            invoke_javascript("newModel", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the page's simulator and returns the controls to the idle state. Clearing
    ''' inhibitNudProgress lets the next spinner change go to the page as a seek.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Dim args(0) As Object
        Try
            args(0) = "reset"
            invoke_javascript("t_controlSimulator", args)
            cmdStart.Enabled = True
            gbVideo.Visible = video
            cmdTakePicture.Enabled = True
            running = True
            cmdStop.Enabled = False
            nudProgress.Enabled = True
            inhibitNudProgress = False
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Starts the tour in the page; seeking, pictures and video options are locked out until
    ''' tourFinish, cmdStop_Click or cmdReset_Click re-enables them.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        Dim args(0) As Object
        Try
            args(0) = "start"
            invoke_javascript("t_controlSimulator", args)
            cmdStart.Enabled = False
            gbVideo.Visible = False
            cmdTakePicture.Enabled = False
            cmdStop.Enabled = True
            nudProgress.Enabled = False
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Pauses the tour in the page and unlocks the controls that Start disabled.
    ''' </summary>
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Dim args(0) As Object
        Try
            args(0) = "pause"
            invoke_javascript("t_controlSimulator", args)
            cmdStart.Enabled = True
            gbVideo.Visible = video
            cmdTakePicture.Enabled = True
            cmdStop.Enabled = False
            running = False
            nudProgress.Enabled = True
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each view spinner sends a name/value pair through the same UpdateViewOptions script
    ''' function; the name tells the page which setting changed.
    ''' </summary>
    Private Sub nudAltitude_ValueChanged() Handles nudAltitude.ValueChanged
        Dim args(1) As Object
        Try
            args(0) = "altitude"
            args(1) = nudAltitude.Value
            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub nudRange_ValueChanged() Handles nudRange.ValueChanged
        Dim args(1) As Object
        Try
            args(0) = "range"
            args(1) = nudRange.Value

            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps tilt when it runs past either end of the -1..360 range: 360 becomes 0 and -1 becomes
    ''' 359. Setting Value here raises ValueChanged again, so the wrapped value is also sent from
    ''' that nested call.
    ''' </summary>
    Private Sub nudTilt_ValueChanged() Handles nudTilt.ValueChanged
        Dim args(1) As Object
        Try
            If nudTilt.Value = 360 Then
                nudTilt.Value = 0
            End If
            If nudTilt.Value = -1 Then
                nudTilt.Value = 359
            End If
            args(0) = "tilt"
            args(1) = nudTilt.Value

            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps rotation across ±180: stepping to 181 gives -179 and stepping to -181 gives 179, so
    ''' the spinner moves round continuously.
    ''' </summary>
    Private Sub nudRotation_ValueChanged() Handles nudRotation.ValueChanged
        Dim args(1) As Object

        Try
            If nudRotation.Value = -181 Then nudRotation.Value = 179
            If nudRotation.Value = 181 Then nudRotation.Value = -179
            args(0) = "rotation"
            args(1) = nudRotation.Value

            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps pan across ±180 in the same way as rotation.
    ''' </summary>
    Private Sub nudPan_ValueChanged() Handles nudPan.ValueChanged
        Dim args(1) As Object

        Try
            If nudPan.Value = -181 Then nudPan.Value = 179
            If nudPan.Value = 181 Then nudPan.Value = -179
            args(0) = "pan"
            args(1) = nudPan.Value

            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub nudSpeed_ValueChanged() Handles nudSpeed.ValueChanged
        Dim args(1) As Object
        Static lastSpeed As Single = 1

        Try
            args(0) = "speed"
            args(1) = nudSpeed.Value
            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Model height and scale are shown only in admin mode and are sent through the same name/value
    ''' script call as the view settings.
    ''' </summary>
    Private Sub nudHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHeight.ValueChanged
        Dim args(1) As Object
        Try
            args(0) = "modelHeight"
            args(1) = nudHeight.Value
            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub nudScale_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudScale.ValueChanged
        Dim args(1) As Object
        Try
            args(0) = "modelScale"
            args(1) = nudScale.Value
            invoke_javascript("UpdateViewOptions", args)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws a vertical red line over the graph at the current progress. For example, 0.25 of a 400
    ''' px wide box puts it at x = 100.
    ''' </summary>
    Private Sub pbInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbInfo.Paint

        Try
            e.Graphics.DrawLine(Pens.Red, progressPosn * pbInfo.Width, 0, progressPosn * pbInfo.Width, pbInfo.Height)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub cmsSummaryCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSummaryCopy.Click
        Clipboard.SetText(txtLog.Text, TextDataFormat.Text)
    End Sub

    Private Sub cmsSummaryClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSummaryClear.Click
        txtLog.Text = ""
    End Sub

    ''' <summary>
    ''' Set while getImage is capturing, so a call that arrives during the DoEvents loop is ignored
    ''' instead of starting a second capture.
    ''' </summary>
    Private busy As Boolean
    Private hbgTask As System.Threading.Thread
    Private bm As Bitmap
    Private Const KEYEVENTF_KEYUP = &H2
    Private Const VK_SNAPSHOT = 44  'print screen key
    Private Const VK_MENU = 18      'alt key
    Private Declare Sub keybd_event Lib "user32" _
        (ByVal bVk As Byte, _
        ByVal bScan As Byte, _
        ByVal dwFlags As Integer, _
        ByVal dwExtraInfo As IntPtr)
    ''' <summary>
    ''' Captures one frame: clears the clipboard, presses Print Screen from another thread, and
    ''' pumps messages until an image appears. Each frame is saved as a JPEG whose name holds a
    ''' six-digit count, e.g. frame 7 becomes pic000007.jpg; even and odd frames go to fixed folders
    ''' on two different drives. The static count carries over between calls, so frame numbers keep
    ''' rising while the program runs.
    ''' </summary>
    Public Sub getImage()
        Static frmCount As UInt32 = 0
        If Not busy Then
            Try
                busy = True
                Clipboard.Clear()

                hbgTask = New System.Threading.Thread(AddressOf backgroundSub)
                hbgTask.Start()
                ' Waits with no timeout; the loop ends only once an image is on the clipboard.
                While Not Clipboard.ContainsImage
                    Application.DoEvents()
                End While

                bm = Clipboard.GetData(DataFormats.Bitmap)

                If (frmCount And 1) = 0 Then
                    bm.Save(String.Format("c:\temp\pics\pic{0}.jpg", Format(frmCount, "000000")), System.Drawing.Imaging.ImageFormat.Jpeg)
                Else
                    bm.Save(String.Format("d:\temp\pics\pic{0}.jpg", Format(frmCount, "000000")), System.Drawing.Imaging.ImageFormat.Jpeg)
                End If

                frmCount += 1
                bm.Dispose()
                bm = Nothing

            Catch ex As Exception
                HandleException(Me.Name, ex)
            Finally
                ' Cleared in Finally, so a failed capture does not block later ones. Errors in the
                ' Catch above are reported.
                busy = False
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs on its own thread and sends only the Print Screen key-down, with no key-up event.
    ''' </summary>
    Private Sub backgroundSub()
        keybd_event(VK_SNAPSHOT, 1, 0, IntPtr.Zero)
    End Sub
    ''' <summary>
    ''' Takes a single picture the same way as getImage, then asks for a file name and draws the
    ''' logo resource at 20,40 sized 126×57 onto the image before saving. The dialog's 1-based
    ''' FilterIndex picks from formats in its fixed order (JPEG, BMP, GIF, PNG, TIFF); an index
    ''' above 5 keeps JPEG. If the dialog is cancelled, nothing is saved.
    ''' </summary>
    Private Sub cmdTakePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTakePicture.Click
        Dim map As Bitmap
        Dim g As Graphics
        Dim filter As Short = 0
        Dim formats() As System.Drawing.Imaging.ImageFormat = {System.Drawing.Imaging.ImageFormat.Jpeg, _
                                                       System.Drawing.Imaging.ImageFormat.Bmp, _
                                                       System.Drawing.Imaging.ImageFormat.Gif, _
                                                       System.Drawing.Imaging.ImageFormat.Png, _
                                                       System.Drawing.Imaging.ImageFormat.Tiff}
        Try
            Clipboard.Clear()

            hbgTask = New System.Threading.Thread(AddressOf backgroundSub)
            hbgTask.Start()
            While Not Clipboard.ContainsImage
                Application.DoEvents()
            End While

            map = Clipboard.GetData(DataFormats.Bitmap)

            sfdb.AddExtension = True
            sfdb.InitialDirectory = getPath()
            If sfdb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If sfdb.FilterIndex <= 5 Then filter = sfdb.FilterIndex - 1
                g = Graphics.FromImage(map)
                g.DrawImage(My.Resources.valrera_logo, 20, 40, 126, 57)
                map.Save(sfdb.FileName, formats(filter))
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)

        Finally
            ' Both are disposed here, whether the save succeeds, fails or is cancelled; g is still
            ' Nothing if the dialog was cancelled.
            If g IsNot Nothing Then g.Dispose()
            If map IsNot Nothing Then map.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the duplicate-image form modally over this one.
    ''' </summary>
    Private Sub cmdDuplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuplicates.Click
        My.Forms.frmDuplicateImages.ShowDialog(Me)
    End Sub

    Private Sub wbGEapi_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbGEapi.DocumentCompleted

    End Sub
End Class

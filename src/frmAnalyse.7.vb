Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports WMPLib
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports ValreRa.spotFunctions
Imports ValreRa.spotUnits
Imports ValreRa.spotStrings
Imports ValreRa.frmMain
Imports ValreRa.publics
Imports ValreRa.modAnalyse

Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pictures drawn on the page. Mono's printing (libgdiplus) reads them only when the page
    ''' ends, after PrintPage returns, so they are disposed at the next print instead of here.
    ''' </summary>
    Private printPictures As New List(Of Bitmap)

    Private Sub pdocAnalyse_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocAnalyse.PrintPage
        Dim font As New Font("Ariel", 12, FontStyle.Bold)
        Dim height As Integer
        Dim title As String = "Route Summary" & ControlChars.CrLf
        Dim ypos As Integer, xpos As Integer
        Dim pen As New Pen(Color.Black)
        ' Bitmaps are built at double the frame size and shrunk by DrawImage onto the page, so
        ' lines and text come out finer than a direct render at page size.
        Dim scale As Single = 2   'resize originals using this factor
        Dim textSize As Size
        Dim width As Integer
        Dim bmStatus As Bitmap
        Dim g As Graphics
        Dim bm1 As Bitmap
        Dim bmMap As Bitmap
        Dim bmDetails As Bitmap
        Dim bmData As Bitmap
        Dim bmAlt As Bitmap
        Dim bmSpeed As Bitmap
        Dim factor As Single

        Try
            ' The previous page has ended by the time the next PrintPage runs, so the bitmaps it
            ' was still reading can be freed here.
            For Each p As Bitmap In printPictures
                p.Dispose()
            Next
            printPictures.Clear()
            ' This is the document's own DefaultPageSettings object, not a copy, so the 40-unit
            ' margins stay on pdocAnalyse for later pages and prints.
            Dim settings As PageSettings = pdocAnalyse.DefaultPageSettings
            settings.Margins.Left = 40
            settings.Margins.Right = 40
            settings.Margins.Top = 40
            settings.Margins.Bottom = 40

            'set high quality properties
            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            e.Graphics.CompositingQuality = CompositingQuality.HighQuality
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.PageSettings.PrinterResolution.Kind = PrinterResolutionKind.High

            ' PaperSize always reports the portrait dimensions, so in landscape the usable width
            ' comes from the paper height and the usable height from the paper width.
            If pdocAnalyse.DefaultPageSettings.Landscape Then
                width = settings.PaperSize.Height - settings.Margins.Right - settings.Margins.Left
                height = settings.PaperSize.Width - settings.Margins.Top - settings.Margins.Bottom - 20
                xpos = settings.Margins.Left
                ypos = settings.Margins.Top
            Else
                height = settings.PaperSize.Height - settings.Margins.Top - settings.Margins.Bottom - 20
                width = settings.PaperSize.Width - settings.Margins.Left - settings.Margins.Right
                xpos = settings.Margins.Left
                ypos = settings.Margins.Top
            End If
            ' Only these four tabs produce a picture; any other index skips to the title, status
            ' panel and frame, which are always drawn.
            Select Case tbAnalyse.SelectedIndex
                ' The map tab combines four panels into bmMap: route or map at top left, the
                ' details tab image at top right, speed at bottom left and altitude at bottom
                ' right. Each panel gets the same share of bmMap that its screen control takes of
                ' panWholePage. For example, if picMap is 400 of a 600-high panWholePage,
                ' bmDetails is two thirds of bmMap's height.
                Case frmAnalyse.eAnalysisVars.analyseMap
                    '   create the image to be printed
                    bmMap = _
                    New Bitmap(CInt((width - xpos - 3) * scale), CInt((height - ypos + 10) * scale))

                    ' create the image for the route
                    bmDetails = New Bitmap(CInt(bmMap.Width - tcDetails.Width * scale - 5), CInt(bmMap.Height / panWholePage.Height * picMap.Height))
                    ' Speed and altitude panels are sized from picSpeed and picAlt in the same
                    ' ratio, so the printed layout keeps the on-screen proportions.
                    bmData = New Bitmap(CInt(bmMap.Width / panWholePage.Width * picSpeed.Width),
                                             CInt(bmMap.Height / panWholePage.Height * picSpeed.Height))

                    bmAlt = New Bitmap(CInt(bmMap.Width / panWholePage.Width * picAlt.Width),
                                        CInt(bmMap.Height / panWholePage.Height * picAlt.Height))

                    ' The details tab is captured at screen size into bm1, then drawn at double
                    ' size into bmStatus to match the 2x scale. The black fill shows wherever the
                    ' captured image does not cover the panel.
                    bm1 = New Bitmap(tcDetails.Width, tcDetails.Height)
                    bmStatus = New Bitmap(CInt(tcDetails.Width * scale), bmDetails.Height)
                    Dim gStatus As Graphics = Graphics.FromImage(bmStatus)
                    gStatus.FillRectangle(Brushes.Black, New Rectangle(0, 0, bmStatus.Width, bmStatus.Height))

                    ' create the image of the details
                    tcDetails.DrawToBitmap(bm1, New Rectangle(0, 0, bm1.Width, bm1.Height))
                    Graphics.FromImage(bmStatus).DrawImage(bm1, 0, 0, bm1.Width * scale, bm1.Height * scale)

                    ' Branding is placed in bmStatus starting below the enlarged details image, at
                    ' y = bm1.Height * scale.
                    showBranding(Graphics.FromImage(bmStatus), New Rectangle(0, 0, bmStatus.Width, bmStatus.Height),
                                 bm1.Height * scale, 1)

                    ' reset the expiry flag on all the images
                    picMapImageValid = False
                    picAltImageValid = False
                    picSpeedImageValid = False

                    ' With map view on and enabled, bmGoogle is scaled by the larger of the width
                    ' and height ratios so it fills bmDetails, and any overflow is cropped. For
                    ' example, bmDetails 1000x600 and bmGoogle 500x500 give ratios 2 and 1.2, so
                    ' the map is drawn at 1000x1000 and the lower 400 rows are lost. With map view
                    ' off, multiRoute draws the trace instead.
                    If mnuViewMaps.Checked And mnuViewMaps.Enabled Then
                        Graphics.FromImage(bmGoogle).InterpolationMode = InterpolationMode.HighQualityBicubic

                        If bmDetails.Width / bmGoogle.Width > bmDetails.Height / bmGoogle.Height Then
                            factor = bmDetails.Width / bmGoogle.Width
                        Else
                            factor = bmDetails.Height / bmGoogle.Height
                        End If
                        Graphics.FromImage(bmDetails).DrawImage(bmGoogle, 0, 0, bmGoogle.Width * factor, bmGoogle.Height * factor)
                    Else
                        multiRoute(Graphics.FromImage(bmDetails), bmDetails.Width, bmDetails.Height, printerType.graphics, New Point(0, 0))
                    End If
                    multiVertical(Graphics.FromImage(bmAlt), bmAlt.Width, bmAlt.Height, printerType.graphics, New Point(0, 0))
                    multiVelocity(Graphics.FromImage(bmData), bmData.Width, bmData.Height, printerType.graphics, New Point(0, 0))
                    ' The panels are put together with a 2-pixel top gap, 5-pixel gaps between the
                    ' route and status panels and above the charts, and 3 pixels between the two
                    ' charts.
                    Graphics.FromImage(bmMap).DrawImage(bmDetails, 0, 2)
                    Graphics.FromImage(bmMap).DrawImage(bmStatus, bmDetails.Width + 5, 2)
                    Graphics.FromImage(bmMap).DrawImage(bmData, 0, bmDetails.Height + 5)
                    Graphics.FromImage(bmMap).DrawImage(bmAlt, bmData.Width + 3, bmDetails.Height + 5)

                    e.Graphics.DrawImage(bmMap, xpos, ypos, width, height)

                    ' bmMap is kept in printPictures rather than disposed, because the page still
                    ' reads it after this handler returns.
                    bmAlt.Dispose()
                    bmDetails.Dispose()
                    printPictures.Add(bmMap)
                    bm1.Dispose()
                    bmStatus.Dispose()

                    '  force the map to be regenerated;
                    picMapImageValid = False
                    picAltImageValid = False
                    picSpeedImageValid = False

                ' The details tab fills the whole frame with the route or map. It is drawn into
                ' bm1 at the same size, then copied into bmDetails 2 pixels down.
                Case frmAnalyse.eAnalysisVars.analyseDetails
                    bmDetails = New Bitmap(CInt((width - xpos - 3) * scale), CInt((height - ypos + 10) * scale))

                    ' create the image for the route
                    bm1 = New Bitmap(bmDetails.Width, bmDetails.Height)

                    If mnuViewMaps.Checked And mnuViewMaps.Enabled Then
                        Graphics.FromImage(bmGoogle).InterpolationMode = InterpolationMode.HighQualityBicubic

                        ' Same cover-and-crop scaling as the map tab: the larger ratio makes
                        ' bmGoogle span both dimensions of bm1.
                        If bm1.Width / bmGoogle.Width > bm1.Height / bmGoogle.Height Then
                            factor = bm1.Width / bmGoogle.Width
                        Else
                            factor = bm1.Height / bmGoogle.Height
                        End If
                        Graphics.FromImage(bm1).DrawImage(bmGoogle, 0, 0, bmGoogle.Width * factor, bmGoogle.Height * factor)
                    Else
                        picMapImageValid = False
                        multiRoute(Graphics.FromImage(bm1), bm1.Width, bm1.Height, printerType.graphics, New Point(0, 0))
                        picMapImageValid = False
                    End If
                    Graphics.FromImage(bmDetails).DrawImage(bm1, 0, 2)

                    e.Graphics.DrawImage(bmDetails, xpos, ypos, width, height)
                    bm1.Dispose()
                    printPictures.Add(bmDetails)
                ' The duration tab prints only the altitude chart across the whole frame, drawn in
                ' printerType.printer mode rather than the graphics mode used in the composite.
                Case frmAnalyse.eAnalysisVars.analyseDuration
                    bmAlt = _
                    New Bitmap(CInt(width * scale), CInt(height * scale))

                    picAltImageValid = False
                    multiVertical(Graphics.FromImage(bmAlt), bmAlt.Width, bmAlt.Height, printerType.printer, New Point(0, 0))
                    e.Graphics.DrawImage(bmAlt, xpos, ypos, width, height)
                    picAltImageValid = False
                ' The data tab prints only the speed chart, also in printerType.printer mode at
                ' double size.
                Case frmAnalyse.eAnalysisVars.analyseData
                    bmSpeed = New Bitmap(CInt(width * scale), CInt(height * scale))
                    picSpeedImageValid = False
                    multiVelocity(Graphics.FromImage(bmSpeed), bmSpeed.Width, bmSpeed.Height, printerType.printer, New Point(0, 0))
                    e.Graphics.DrawImage(bmSpeed, xpos, ypos, width, height)
                    picSpeedImageValid = False
            End Select

            ' The title becomes the resort name, or a placeholder when resort is empty, followed
            ' by the trip date as dd/MMM/yyyy.
            If resort <> "" Then
                title = resort & " - "
            Else
                title = "Resort unknown - "
            End If

            title = title & Format(tripDate, "dd/MMM/yyyy")

            ' centre the font on the page
            textSize = Drawing.Size.Round(e.Graphics.MeasureString(title, font, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
            ' Centres the title over the frame and places it 18 units above the top margin. For
            ' width 747 and a text width of 200: 747 / 2 + 40 - 100 = 313.5.
            e.Graphics.DrawString(title, font, Drawing.Brushes.Black, width / 2 + settings.Margins.Left - textSize.Width \ 2, settings.Margins.Top - 18)

            ' printing of physicals
            Select Case sf.program
                ' The status panel is 200 wide, and its height depends on the program type: 150
                ' for ski, 210 for bike or track, and 170 otherwise.
                Case programType.ski
                    bmStatus = New Bitmap(200, 150)
                Case programType.bike, programType.track
                    bmStatus = New Bitmap(200, 210)
                Case Else
                    bmStatus = New Bitmap(200, 170)
            End Select
            g = Graphics.FromImage(bmStatus)

            ' pbStatus_Paint_ renders the status figures over a semi-transparent white (alpha
            ' 175), so the chart behind shows through. A 1-unit inset black border is then drawn.
            pbStatus_Paint_(g, bmStatus.Width, bmStatus.Height, True, Color.FromArgb(175, 255, 255, 255))
            g.DrawRectangle(Pens.Black, 1, 1, bmStatus.Width - 2, bmStatus.Height - 2)


            ' The low two bits of summaryLocation pick one of four corners. The map tab branches
            ' are empty because its composite already contains the details image and branding. The
            ' status panel is only drawn when mnuViewDetails is checked, and branding goes to the
            ' top of the opposite side, or the top right for the bottom corners.
            Select Case summaryLocation And 3   ' convert summary location to sequential options
                Case summaryCoordinates.analysisCoordTopLeft
                    Select Case tbAnalyse.SelectedIndex
                        Case frmAnalyse.eAnalysisVars.analyseMap
                        Case frmAnalyse.eAnalysisVars.analyseDetails
                            If mnuViewDetails.Checked = True Then
                                ' Top-left x offsets differ by tab (10, 60, 70) and the panel sits
                                ' 20 units below the frame top.
                                e.Graphics.DrawImage(bmStatus, xpos + 10, ypos + 20)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseDuration
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + 60, ypos + 20)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseData
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + 70, ypos + 20)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                    End Select

                Case summaryCoordinates.analysisCoordTopRight
                    Select Case tbAnalyse.SelectedIndex
                        Case frmAnalyse.eAnalysisVars.analyseMap
                        Case frmAnalyse.eAnalysisVars.analyseDetails
                            If mnuViewDetails.Checked = True Then
                                ' Right-aligned corners place the panel 20 units in from the
                                ' frame's right edge. With width 747 that is x = 40 + 747 - 200 -
                                ' 20 = 567.
                                e.Graphics.DrawImage(bmStatus, xpos + width - bmStatus.Width - 20, ypos + 20)
                            End If
                            showBranding(e.Graphics, New Point(xpos + 35, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseDuration
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + width - bmStatus.Width - 20, ypos + 20)
                            End If
                            showBranding(e.Graphics, New Point(xpos + 60, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseData
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + width - bmStatus.Width - 20, ypos + 20)
                            End If
                            showBranding(e.Graphics, New Point(xpos + 70, ypos + 20))
                    End Select

                Case summaryCoordinates.analysisCoordBottomLeft
                    Select Case tbAnalyse.SelectedIndex
                        Case frmAnalyse.eAnalysisVars.analyseMap
                        Case frmAnalyse.eAnalysisVars.analyseDetails
                            If mnuViewDetails.Checked = True Then
                                ' The bottom margin equals the top margin, so margin + height is
                                ' the frame bottom. The panel is lifted 15 units for the details
                                ' tab and 85 for the charts. For example, with height 1069 and a
                                ' 170-high panel: 40 + 1069 - 170 - 85 = 854.
                                e.Graphics.DrawImage(bmStatus, xpos + 10, settings.Margins.Bottom + height - bmStatus.Height - 15)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseDuration
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + 60, settings.Margins.Bottom + height - bmStatus.Height - 85)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseData
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + 70, settings.Margins.Bottom + height - bmStatus.Height - 85)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                    End Select
                Case summaryCoordinates.analysisCoordBottomRight
                    Select Case tbAnalyse.SelectedIndex
                        Case frmAnalyse.eAnalysisVars.analyseMap
                        Case frmAnalyse.eAnalysisVars.analyseDetails
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + width - bmStatus.Width - 20, settings.Margins.Bottom + height - bmStatus.Height - 15)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseDuration
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + width - bmStatus.Width - 20, settings.Margins.Bottom + height - bmStatus.Height - 85)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                        Case frmAnalyse.eAnalysisVars.analyseData
                            If mnuViewDetails.Checked = True Then
                                e.Graphics.DrawImage(bmStatus, xpos + width - bmStatus.Width - 20, settings.Margins.Bottom + height - bmStatus.Height - 85)
                            End If
                            showBranding(e.Graphics, New Point(xpos + width - 230, ypos + 20))
                    End Select
            End Select

            ' bmStatus is also kept until the next print, since e.Graphics may read it after the
            ' handler ends. Only its Graphics object is disposed now.
            printPictures.Add(bmStatus)
            g.Dispose()

            ' Draws a 2-unit black frame around the printed area, using the same rectangle in
            ' either orientation.
            pen.Width = 2
            If settings.Landscape Then
                e.Graphics.DrawRectangle(pen, xpos, ypos, width, height)
            Else
                e.Graphics.DrawRectangle(pen, xpos, ypos, width, height)
            End If
            font = New Font("ariel", 8, FontStyle.Regular)
            title = String.Format("(c) {0} ValreRa Ltd. All rights reserved", Now.Year)
            textSize = Drawing.Size.Round(e.Graphics.MeasureString(title, font, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
            e.Graphics.DrawString(title, font, Drawing.Brushes.Black, width \ 2 + settings.Margins.Left - textSize.Width \ 2, height + settings.Margins.Top + 2)

            settings = Nothing
            picMapImageValid = False
        Catch ex As Exception
            ' Any failure while building the page is passed to HandleException with this form's
            ' name instead of leaving the handler.
            HandleException(Me.Name, ex)
        End Try
    End Sub
    '
    '  ----------- Menu items -------------
    '
    Private Sub mnuViewShow2Ddata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewShow2Ddata.Click
        ' fix is set from the state before the toggle: a checked item gives 1 and then becomes
        ' unchecked. Bin data is then rebuilt for every open route form, and all pictures are
        ' redrawn.
        If mnuViewShow2Ddata.Checked Then
            fix = 1
        Else
            fix = 0
        End If
        mnuViewShow2Ddata.Checked = Not mnuViewShow2Ddata.Checked
        For Each form As frmAnalyse In routeCollection
            initialiseBinData(form)
        Next
        invalidateAllMap(True)
    End Sub
    ''' <summary>
    ''' Shared by the menu item and the context menu, so the menu item's Checked state holds the
    ''' setting for both. Interpolation changes derived values, so calcDetails reruns for every
    ''' route. Each map image that is ready is then passed to gmReady again so it redraws.
    ''' </summary>
    Private Sub mnuViewInterpolation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewInterpolation.Click, cmsRouteInterpolation.Click
        If mnuViewInterpolation.Checked Then
            mnuViewInterpolation.Checked = False
            myPreferance = myPreferance And Not (preferances.interpolation)
        Else
            mnuViewInterpolation.Checked = True
            myPreferance = myPreferance Or preferances.interpolation
        End If
        preferenceOptions = myPreferance  'slightly redundant, preferenceOptions is an alias for myPreferance
        'invalidate all the pics and re-calculate details
        For Each form As frmAnalyse In routeCollection
            calcDetails(form)
        Next
        invalidateAllMap(True)
        If mnuViewMaps.Checked And gmIsReady(eMapImage.pic1) = True Then
            gmReady(eMapImage.pic1)
        End If
        If mnuViewMaps.Checked And gmIsReady(eMapImage.pic2) = True Then
            gmReady(eMapImage.pic2)
        End If

    End Sub

    ''' <summary>
    ''' Toggles the accumulative-time bit. No data is recomputed; all pictures are only invalidated
    ''' so they redraw with the new axis text.
    ''' </summary>
    Private Sub mnuViewDurationToAccumulativeTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewDurationToAccumulativeTime.Click
        If mnuViewDurationToAccumulativeTime.Checked Then
            mnuViewDurationToAccumulativeTime.Checked = False
            myPreferance = myPreferance And Not (preferances.viewDurationToAccumulativeTime)
        Else
            mnuViewDurationToAccumulativeTime.Checked = True
            myPreferance = myPreferance Or preferances.viewDurationToAccumulativeTime
        End If
        preferenceOptions = myPreferance  'slightly redundant, preferenceOptions is an alias for myPreferance

        invalidateAllMap(True)

    End Sub
    ''' <summary>
    ''' The three x-axis bits are mutually exclusive: one is set and the other two cleared. Only the
    ''' altitude and speed pictures are invalidated, and the show-record menu label follows the
    ''' axis.
    ''' </summary>
    Private Sub mnuViewRouteSelTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewRouteSelTime.Click, cmsRouteSelTime.Click
        'selected "X axis by time"
        xAxis = xAxisType.xAxisByTime
        myPreferance = myPreferance Or preferances.xAxisByTime
        myPreferance = myPreferance And Not (preferances.xAxisByDistance)
        myPreferance = myPreferance And Not (preferances.xAxisByRecord)
        preferenceOptions = myPreferance  'slightly redundant, preferenceOptions is an alias for myPreferance

        mnuViewShowRec.Text = "Show Date/Time"
        invalidateAltMap(True)
        invalidateSpeedMap(True)

    End Sub
    Private Sub mnuViewRouteSelDistance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewRouteSelDistance.Click, cmsRouteSelDistance.Click
        'selected "X axis by distance"
        xAxis = xAxisType.xAxisByDistance
        ' Same exclusive-bit pattern as the time handler, selecting distance.
        myPreferance = myPreferance Or preferances.xAxisByDistance
        myPreferance = myPreferance And Not (preferances.xAxisByTime)
        myPreferance = myPreferance And Not (preferances.xAxisByRecord)
        preferenceOptions = myPreferance  'slightly redundant, preferenceOptions is an alias for myPreferance

        mnuViewShowRec.Text = "Show Distance"
        invalidateAltMap(True)
        invalidateSpeedMap(True)

    End Sub
    Private Sub mnuViewRouteSelRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewRouteSelRecord.Click, cmsRouteSelRecord.Click
        'selected "X axis by record"
        xAxis = xAxisType.xAxisByRecord
        ' Same exclusive-bit pattern, selecting record number.
        myPreferance = myPreferance Or preferances.xAxisByRecord
        myPreferance = myPreferance And Not (preferances.xAxisByDistance)
        myPreferance = myPreferance And Not (preferances.xAxisByTime)
        preferenceOptions = myPreferance  'slightly redundant, preferenceOptions is an alias for myPreferance

        mnuViewShowRec.Text = "Show Record number"
        invalidateAltMap(True)
        invalidateSpeedMap(True)

    End Sub

    Private Sub mnuSettingsLineWidth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSettingsLineWidth.SelectedIndexChanged
        'if changed, reset pic
        lineWidthDirect = mnuSettingsLineWidth.SelectedIndex + 1
        invalidatePicMap(True)

    End Sub
    '
    '  ---------- Contextsensative help -------
    '
    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        Try
            ' Opens the analysis topic inside the help file named by hpAnalyser. Errors such as a
            ' missing help file go to HandleException.
            Help.ShowHelp(Me, hpAnalyser.HelpNamespace, HelpNavigator.Topic, "valrera v5.0\Analyse.htm")
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub mnuHelpIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpIndex.Click
        Try
            Help.ShowHelpIndex(Me, hpAnalyser.HelpNamespace)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub mnuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSearch.Click
        Try
            ' HelpNavigator.Find with an empty parameter opens the help viewer's search page.
            Help.ShowHelp(Me, hpAnalyser.HelpNamespace, HelpNavigator.Find, "")
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub mnuFileImportPOIs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImportPOIs.Click
        ' Modal dialog owned by this form, closed and disposed once it returns.
        Dim frm As New frmImportPOI(Me)
        frm.ShowDialog(Me)
        frm.Close()
        frm.Dispose()
    End Sub
    Private Sub mnuSettingsDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsDetails.Click
        Dim frm As New frmDetails(Me)
        ' User data is reloaded and the route marked changed only when the dialog returns OK and
        ' reports its own changed flag.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frm.changed Then
                setupUserData()
                changed = True
            End If
        End If
        frm.Close()
        frm.Dispose()

    End Sub
    Private Sub mnuViewProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewProfile.Click
        Dim frm As New frmResults(Me)
        frm.ShowDialog(Me)
        frm.Close()
        frm.Dispose()
    End Sub
    Private Sub mnuSettingsTZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsTZ.Click
        Dim frm As New frmTimeZone(Me)

        Try
            frm.ShowDialog(Me)
            ' On confirm, times are shown in the new zone, so the time-based altitude and speed
            ' charts are invalidated and the route is marked changed.
            If frm.cancel = False Then
                ' all files now have their data displayed in a nonGMT timezone, so lets invalidate all the maps
                invalidateAltMap(True)
                invalidateSpeedMap(True)
                changed = True
            End If


            frm.Close()
            frm = Nothing


        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub mnuSettingsTraceColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSettingsTraceColour.Click
        'change CURRENT trace colors
        'change map colors

        Dim defaultForm As frmAnalyse = routeCollection(defaultTrace)
        ' The colours edited belong to the route at index defaultTrace in routeCollection, not
        ' necessarily this form. The With block applies every assignment to that form.
        With defaultForm

            Dim c As New frmColourPicker(.upDirect, .downDirect, .flatDirect, .upGoogle, .downGoogle, .flatGoogle, .lineWidthDirect, .lineWidthGoogle)
            If c.ShowDialog = DialogResult.OK Then
                If c.changed Then
                    .upDirect = c.upDirect
                    .downDirect = c.downDirect
                    .flatDirect = c.flatDirect
                    .upGoogle = c.upGoogle
                    .downGoogle = c.downGoogle
                    .flatGoogle = c.flatGoogle
                    .lineWidthDirect = c.lwDirect
                    .lineWidthGoogle = c.lwGoogle
                    ' Only when defaultTrace is 1 are the new colours and widths written under the
                    ' current-user registry key, so later sessions start with them. Colours go
                    ' through setColorRegValue, and widths are stored directly.
                    If defaultTrace = 1 Then
                        ' save it as default for next time
                        setColorRegValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "upColourDirect", .upDirect)
                        setColorRegValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "downColourDirect", .downDirect)
                        setColorRegValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "flatColourDirect", .flatDirect)
                        setColorRegValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "upColourGoogle", .upGoogle)
                        setColorRegValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "downColourGoogle", .downGoogle)
                        setColorRegValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "flatColourGoogle", .flatGoogle)
                        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "lineWidthDirect", .lineWidthDirect)
                        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ValreRa\ValreRa-ski", "lineWidthGoogle", .lineWidthGoogle)
                    End If

                    ' After any change the route picture is redrawn, Save As is enabled and the
                    ' route is marked changed, so closing will prompt to save.
                    invalidatePicMap(True)

                    mnuFileSaveAs.Enabled = True
                    changed = True
                End If
            End If

            ' The colour picker is closed and disposed whether or not the user confirmed.
            c.Close()
            c.Dispose()
        End With


    End Sub
End Class

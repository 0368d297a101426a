Public Class frmOptions
    ''' <summary>
    ''' Folder chosen in the browse dialog, or the value of getPath() when no folder is chosen.
    ''' </summary>
    Friend saveLoc As String
    ''' <summary>
    ''' Upper bound 12 gives 13 slots. The double-click handlers use 0 to 5 for the six GE boxes and
    ''' 6 to 11 for the six GM boxes. Each slot keeps the chosen pin's name and its position in
    ''' imageNames.
    ''' </summary>
    Private GEimageArray(12) As pushPin

    ''' <summary>
    ''' Kept parallel with pinImages by position, so one index picks both. For example, index 2
    ''' gives "grn-pushpin" here and the green pin image there.
    ''' </summary>
    Friend imageNames As String() = {"skilog", "ylw-pushpin", "grn-pushpin", "blue-pushpin", _
                                           "ltblu-pushpin", "pink-pushpin", "purple-pushpin", "red-pushpin", "wht-pushpin"}
    Friend pinImages As Image() = {My.Resources.skilog, My.Resources.ylw_pushpin, My.Resources.grn_pushpin, _
                                          My.Resources.blue_pushpin, My.Resources.ltblu_pushpin, _
                                          My.Resources.pink_pushpin, My.Resources.purple_pushpin, My.Resources.red_pushpin, _
                                          My.Resources.wht_pushpin}

    ''' <summary>
    ''' Records one picture box's selection. An empty name and index 0 mean nothing has been picked
    ''' for that slot yet.
    ''' </summary>
    Public Class pushPin
        Friend name As String = ""
        Friend index As Short = 0

        Friend Sub New()
        End Sub
    End Class

    Public Sub New()
        InitializeComponent()
        Dim i As Short
        ' Fills every slot before any double-click can happen, so changeImage can set fields
        ' without meeting a null entry.
        For i = 0 To CShort(GEimageArray.Length - 1)
            GEimageArray(i) = New pushPin()
        Next
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse_1.Click
        Try

            fbdSaveLocation.ShowDialog()

            ' An empty SelectedPath falls back to getPath() and shows "Default" instead of a path.
            ' Otherwise the chosen folder is stored and shown.
            If fbdSaveLocation.SelectedPath = "" Then
                saveLoc = getPath()
                lblSaveLoc.Text = "Default"
            Else
                saveLoc = fbdSaveLocation.SelectedPath
                lblSaveLoc.Text = saveLoc
            End If

        Catch ex As Exception
            HandleException(Name, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering changes the caption to "Select", and leaving restores "Browse".
    ''' </summary>
    Private Sub cmdBrowse_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse_1.MouseEnter
        cmdBrowse_1.Text = "Select"
    End Sub

    Private Sub cmdBrowse_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse_1.MouseLeave
        cmdBrowse_1.Text = "Browse"
    End Sub

    ''' <summary>
    ''' Only closes the form. Values already stored in saveLoc or the pin slots by earlier actions
    ''' stay as they are.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the picker over both parallel arrays. Only a pick that is not cancelled writes the
    ''' chosen index into slot idx and shows the matching image in pb. A cancelled picker leaves the
    ''' slot and the picture unchanged. The Finally block closes and disposes the picker even when
    ''' an exception goes to HandleException.
    ''' </summary>
    Private Sub changeImage(ByRef idx As Short, ByVal pb As PictureBox)
        Dim form As New frmPinPicker(imageNames, pinImages)
        Try
            form.ShowDialog(Me)
            If form.cancel = False Then
                GEimageArray(idx).name = imageNames(form.imageIdx)
                GEimageArray(idx).index = form.imageIdx
                pb.Image = pinImages(form.imageIdx)
            End If
            form.Close()
            form.Dispose()
        Catch ex As Exception
            HandleException(Name, ex)
        Finally
            form.Close()
            form.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each handler passes a fixed slot number with its own picture box. Adding a box means
    ''' choosing an unused slot within the array's bounds.
    ''' </summary>
    Private Sub pcGE1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGE1.DoubleClick
        changeImage(0, pcGE1)
    End Sub

    Private Sub pcGE2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGE2.DoubleClick
        changeImage(1, pcGE2)
    End Sub

    Private Sub pcGE3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGE3.DoubleClick
        changeImage(2, pcGE3)
    End Sub

    Private Sub pcGE4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGE4.DoubleClick
        changeImage(3, pcGE4)
    End Sub

    Private Sub pcGE5_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGE5.DoubleClick
        changeImage(4, pcGE5)
    End Sub

    Private Sub pcGE6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGe6.DoubleClick
        changeImage(5, pcGe6)
    End Sub

    ''' <summary>
    ''' The GM boxes continue numbering after the six GE boxes, starting at slot 6.
    ''' </summary>
    Private Sub pcGM1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGM1.DoubleClick
        changeImage(6, pcGM1)
    End Sub

    Private Sub pcGM2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGM2.DoubleClick
        changeImage(7, pcGM2)
    End Sub

    Private Sub pcGM3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGM3.DoubleClick
        changeImage(8, pcGM3)
    End Sub

    Private Sub pcGM4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGM4.DoubleClick
        changeImage(9, pcGM4)
    End Sub

    Private Sub pcGM5_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGM5.DoubleClick
        changeImage(10, pcGM5)
    End Sub

    Private Sub pcGM6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcGM6.DoubleClick
        changeImage(11, pcGM6)
    End Sub
End Class

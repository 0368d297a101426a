''' <summary>
''' Lets the user choose records from a range of binary data records in a checked list, then applies
''' each tick straight away to the given record array and to the owning analysis form's binData. In
''' POI mode the listed records are those with POI text, and a tick removes that text. In MP mode
''' the listed records are those with bit value 8 of rcr set, and a tick sets bit 16384. One of the
''' two initialise methods must be called first: it fills poiList, which maps each list row to a
''' record index and keeps that entry's original text or bit state. Cancel uses that saved state to
''' restore every record, while OK only closes and keeps the changes already written.
''' </summary>
Public Class frmDeletePOIs
    ''' <summary>
    ''' One entry per list row. idx is the record's index in bdata. mess is the displayed text, and
    ''' in POI mode it is also the text put back on uncheck or cancel. checked is the entry's tick.
    ''' </summary>
    Private Class poiClass
        Friend idx As Integer = 0
        Friend mess As String = ""
        Friend checked As Boolean = False
    End Class
    Public Enum typeEnum
        poi = 0
        mp = 1
    End Enum
    Private bdata() As pubs.binDataType
    Private poiList() As poiClass
    Private dataType As typeEnum
    Private startUp As Boolean
    Private analyse As frmAnalyse
    Public Sub New(ByRef source As ValreRa.frmAnalyse)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        analyse = source
    End Sub
    Friend Sub initialisePOI(ByRef binDataPtr() As pubs.binDataType, ByVal start As Integer, ByVal ends As Integer)
        Try
            Dim count As Integer
            Dim i As Integer
            ' Arrays are reference types, so the form works on the caller's own array rather than
            ' a copy, and later writes through bdata change it directly.
            bdata = binDataPtr
            count = 0
            For i = start To ends
                With bdata(i)
                    If .poi <> "" Then
                        count += 1
                    End If
                End With
            Next
            ' When no record qualifies, count is 0 and ReDim (-1) makes an empty array, so the
            ' later loops over UBound or Length do nothing.
            ReDim poiList(count - 1)
            count = 0
            ' The second pass walks the range in the same order, so poiList(n) stays in step with
            ' row n of clbPOIs. For example, start 10 and ends 14 with text only at 11 and 13
            ' gives idx 11 in row 0 and idx 13 in row 1.
            For i = start To ends
                With bdata(i)
                    If .poi <> "" Then
                        poiList(count) = New poiClass
                        poiList(count).idx = i
                        poiList(count).mess = bdata(i).poi
                        count += 1
                        clbPOIs.Items.Add(bdata(i).poi, False)
                    End If
                End With
            Next
            dataType = typeEnum.poi
            chkSorted.Visible = True
        Catch excep As Exception
            publics.HandleException(Me.Name, excep)
        End Try
    End Sub
    Friend Sub initialiseMP(ByRef binDataPtr() As pubs.binDataType, ByVal start As Integer, ByVal ends As Integer)
        Try
            Dim count As Integer
            Dim i As Integer
            bdata = binDataPtr
            count = 0
            For i = start To ends
                With bdata(i)
                    If (.rcr And 8) <> 0 Then
                        count += 1
                    End If
                End With
            Next
            ReDim poiList(count - 1)
            count = 0
            ' startUp is raised while rows are added, some already ticked, so the ItemCheck
            ' handler does not treat the load as user edits.
            startUp = True
            For i = start To ends
                With bdata(i)
                    If (.rcr And 8) <> 0 Then
                        poiList(count) = New poiClass
                        poiList(count).idx = i
                        poiList(count).mess = "My Places  entry #" & count + 1
                        ' checked stores the state of bit 16384 at load time. updatePOI leaves it
                        ' unchanged in this mode, so Cancel can put that original state back.
                        If (.rcr And 16384) <> 0 Then
                            poiList(count).checked = True
                        End If
                        clbPOIs.Items.Add(poiList(count).mess, poiList(count).checked)
                        count += 1
                    End If
                End With
            Next
            dataType = typeEnum.mp
            lblHeader.Text = "Check all items to be hidden"
            Me.Text = "Check 'My Place' items to hide"
            cmdOK.Text = "Confirm Changes"
            startUp = False
            chkSorted.Visible = False
        Catch excep As Exception
            publics.HandleException(Me.Name, excep)
        End Try
    End Sub

    ''' <summary>
    ''' idx is a list row, not a record index; .idx maps it to bdata, and actualRecord maps it on to
    ''' the analysis form's binData. Both copies are written so the two stay in agreement.
    ''' </summary>
    Private Sub updatePOI(ByVal idx As Short, ByVal check As System.Windows.Forms.CheckState)
        With poiList(idx)
            If dataType = typeEnum.poi Then
                If check = CheckState.Checked Then
                    ' An empty string makes the record fail the non-empty test used when the list
                    ' is loaded.
                    bdata(.idx).poi = ""
                    analyse.binData(bdata(.idx).actualRecord).poi = ""
                    .checked = True
                Else
                    bdata(.idx).poi = .mess
                    analyse.binData(bdata(.idx).actualRecord).poi = .mess
                    .checked = False
                End If
                analyse.invalidateAllMap(True)
                analyse.changed = True
                analyse.gmPOI()
            Else
                If check = CheckState.Checked Then
                    bdata(.idx).rcr = bdata(.idx).rcr Or 16384
                    analyse.binData(bdata(.idx).actualRecord).rcr = analyse.binData(bdata(.idx).actualRecord).rcr Or 16384
                    analyse.invalidateAllMap(True)
                    analyse.changed = True
                Else
                    ' Not 16384 clears only that one bit. For example, rcr 16392 becomes 8, so bit
                    ' 8 stays set and the record still qualifies for this list.
                    bdata(.idx).rcr = bdata(.idx).rcr And (Not 16384)
                    analyse.binData(bdata(.idx).actualRecord).rcr = analyse.binData(bdata(.idx).actualRecord).rcr And (Not 16384)
                    analyse.invalidateAllMap(True)
                    analyse.changed = True
                End If
            End If
        End With
    End Sub

    Private Sub clbPOIs_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbPOIs.ItemCheck
        Try
            If Not startUp Then
                ' ItemCheck is raised before the check state changes, so the new state comes from
                ' e.NewValue. The row comes from SelectedIndex, so any code that ticks rows must
                ' select the row first.
                updatePOI(CShort(clbPOIs.SelectedIndex), e.NewValue)
            End If
        Catch excep As Exception
            publics.HandleException(Me.Name, excep)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim i As Short
        Try
            If dataType = typeEnum.poi Then
                ' POI mode restores every saved text whether or not its row was ticked.
                For i = 0 To poiList.Length - 1
                    With poiList(i)
                        bdata(.idx).poi = .mess
                        analyse.binData(bdata(.idx).actualRecord).poi = .mess
                    End With
                Next
            Else
                For i = 0 To poiList.Length - 1
                    With poiList(i)
                        ' In MP mode the flag still holds the load-time state, so each record's
                        ' bit 16384 goes back to how it was when the form opened.
                        If .checked Then
                            bdata(.idx).rcr = bdata(.idx).rcr Or 16384
                            analyse.binData(bdata(.idx).actualRecord).rcr = analyse.binData(bdata(.idx).actualRecord).rcr Or 16384
                        Else
                            bdata(.idx).rcr = bdata(.idx).rcr And (Not 16384)
                            analyse.binData(bdata(.idx).actualRecord).rcr = analyse.binData(bdata(.idx).actualRecord).rcr And (Not 16384)
                        End If
                    End With
                Next
            End If
            analyse.invalidateAllMap(True)
            analyse.gmPOI()
            Me.Close()
        Catch excep As Exception
            publics.HandleException(Me.Name, excep)
        End Try
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim i As Short
        Try
            If cmdSelectAll.Text = "Select All" Then
                cmdSelectAll.Text = "Select None"
                For i = 0 To UBound(poiList)
                    ' The row is selected before it is ticked, because the ItemCheck handler finds
                    ' the row through SelectedIndex.
                    clbPOIs.SelectedIndex = i
                    clbPOIs.SetItemChecked(i, True)
                Next i
            Else
                cmdSelectAll.Text = "Select All"
                For i = 0 To UBound(poiList)
                    clbPOIs.SelectedIndex = i
                    clbPOIs.SetItemChecked(i, False)
                Next
            End If
        Catch excep As Exception
            publics.HandleException(Me.Name, excep)
        End Try
    End Sub

    Private Sub chkSorted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSorted.CheckedChanged
        Dim temp As poiClass
        Dim i As Short
        Dim j As Short
        Try
            ' Sorting needs at least two entries; with one entry or none, the list is neither
            ' reordered nor rebuilt.
            If UBound(poiList) > 0 Then
                If chkSorted.Checked Then
                    ' A bubble sort by displayed text. Unticking the box runs the same sort on
                    ' idx, which returns the entries to record order.
                    For i = 0 To UBound(poiList) - 1
                        For j = 0 To UBound(poiList) - 1 - i
                            If poiList(j + 1).mess < poiList(j).mess Then
                                temp = poiList(j)
                                poiList(j) = poiList(j + 1)
                                poiList(j + 1) = temp
                            End If
                        Next j
                    Next i
                Else
                    For i = 0 To UBound(poiList) - 1
                        For j = 0 To UBound(poiList) - 1 - i
                            If poiList(j + 1).idx < poiList(j).idx Then
                                temp = poiList(j)
                                poiList(j) = poiList(j + 1)
                                poiList(j + 1) = temp
                            End If
                        Next j
                    Next i
                End If
                ' The list is cleared and refilled from poiList with each entry's stored flag, so
                ' ticks move with their entries. startUp keeps this rebuild from writing back to
                ' the records.
                startUp = True
                For i = clbPOIs.Items.Count - 1 To 0 Step -1
                    clbPOIs.Items.RemoveAt(i)
                Next i
                For i = 0 To UBound(poiList)
                    With poiList(i)
                        clbPOIs.Items.Add(.mess, .checked)
                    End With
                Next i
                startUp = False
            End If
        Catch excep As Exception
            publics.HandleException(Me.Name, excep)
        End Try
    End Sub
End Class

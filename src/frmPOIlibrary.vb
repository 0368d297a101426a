' Keeps a library of point-of-interest records in a collection keyed by each record's tag text.
' add builds one record from its arguments and stores it, asking the user before replacing an
' entry with the same tag. Exiting only hides the form, so the stored entries remain available.
Option Explicit On
Option Strict On

Imports ValreRa.Module_Main.MapPoi

Public Class frmPOIlibrary


#Region " Reveal Form "

#End Region


#Region "Class defination "


    ''' <summary>
    ''' One library entry; oWhen defaults to the moment of construction and icon to 32 until add
    ''' overwrites them.
    ''' </summary>
    Private Class poi
        Friend lat As Double = 0.0
        Friend lon As Double = 0.0
        Friend alt As Single = 0.0
        Friend where As String = ""
        Friend oWhen As Date = Now
        Friend creator As String = ""
        Friend icon As Int16 = 32
    End Class

#End Region

#Region "Class instantiations "


#End Region

#Region "Menus and Buttons "


#End Region

#Region " Container defination "

    ''' <summary>
    ''' Items are keyed by the where text; Visual Basic Collection keys compare case-insensitively,
    ''' so tags differing only in case collide.
    ''' </summary>
    Public poiCollector As New Collection

#End Region

#Region "Declarations "


#End Region

#Region "Form Functions "


#End Region

#Region "Shared Methods "

    Public Sub add(ByVal lat As Double, ByVal lon As Double, ByVal alt As Double, ByVal where As String, ByVal dateTime As Date, ByVal icon As Int16, Optional ByVal creator As String = "")



        'roughly mirrors a line to be saved in the .lib fileformat

        Dim p As New poi()

        p.lat = lat
        p.lon = lon
        p.alt = CSng(alt) 'altitude             - reference RecordID if listsource = "matrix"- may be used to change the altitude in a listsource = "db" list in the future
        p.where = where 'tag
        p.oWhen = dateTime
        p.creator = creator 'comment field    - RecordTitle

        p.icon = icon

        ' Declining the prompt discards the new record; accepting removes then re-adds, moving the
        ' entry to the end of the collection's order.
        If poiCollector.Contains(where) Then
            If MessageBox.Show("The location """ & where & """ already exists - Replace it ?", "Location exists", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                poiCollector.Remove(where)
                poiCollector.Add(p, where)
            End If
        Else
            poiCollector.Add(p, where)
        End If

    End Sub

    Friend Sub addEntries(ByRef analyse As frmAnalyse)
        With analyse
        End With
    End Sub

    Friend Sub getEntries(ByRef analyse As frmAnalyse)
        With analyse
        End With


    End Sub
#End Region

#Region "Form Events "

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click

    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        ' Hiding rather than closing keeps this instance and its collection alive.
        Me.Hide()
    End Sub

#End Region

#Region "Private Methods "


#End Region

End Class

Imports Microsoft.Win32

''' <summary>
''' A most-recently-used file list kept in the registry under the program's key
''' (HKCU\Software\ValreRa\ValreRa-ski\&lt;subKey&gt;, values "File 1" to "File n", newest first) and shown
''' as the drop-down items of a Recent Files menu. Each item's tooltip is its number, a space and
''' the full path, so the owner's click handler opens ToolTipText.Substring(2).
''' </summary>
Public Class classMRUlist
    Private menu As ToolStripMenuItem
    Private maxEntries As Integer
    Private keyPath As String
    Private files As New List(Of String)

    ''' <param name="appName">The program the list belongs to; the registry key is the program's own
    ''' (publics.regKeyPath), so the name is not part of the path.</param>
    ''' <param name="recentMenu">The menu whose drop-down items show the list.</param>
    ''' <param name="entries">How many files the list keeps.</param>
    ''' <param name="subKey">The registry subkey that holds the list, e.g. "MruListProfiles".</param>
    Public Sub New(ByVal appName As String, ByVal recentMenu As ToolStripMenuItem, ByVal entries As Integer, ByVal subKey As String)
        menu = recentMenu
        maxEntries = entries
        keyPath = publics.regKeyPath & "\" & subKey
        Try
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(keyPath)
                If key IsNot Nothing Then
                    For i As Integer = 1 To maxEntries
                        Dim v As Object = key.GetValue("File " & CStr(i))
                        If v IsNot Nothing AndAlso v.ToString <> "" Then files.Add(v.ToString)
                    Next
                End If
            End Using
        Catch ex As Exception
            HandleException("classMRUlist", ex)
        End Try
        showMenu()
    End Sub

    ''' <summary>The newest file in the list, or "" when the list is empty.</summary>
    Public Function getFirstEntry() As String
        If files.Count = 0 Then Return ""
        Return files(0)
    End Function

    ''' <summary>
    ''' Puts fileName at the top of the list (moving it up if it is already there, compared without
    ''' regard to case), drops the oldest past the list size, then saves the list and rebuilds the menu.
    ''' </summary>
    Public Sub Add(ByVal fileName As String)
        Try
            For i As Integer = files.Count - 1 To 0 Step -1
                If String.Compare(files(i), fileName, True) = 0 Then files.RemoveAt(i)
            Next
            files.Insert(0, fileName)
            While files.Count > maxEntries
                files.RemoveAt(files.Count - 1)
            End While
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(keyPath)
                For i As Integer = 1 To maxEntries
                    If i <= files.Count Then
                        key.SetValue("File " & CStr(i), files(i - 1), RegistryValueKind.String)
                    Else
                        key.DeleteValue("File " & CStr(i), False)
                    End If
                Next
            End Using
        Catch ex As Exception
            HandleException("classMRUlist", ex)
        End Try
        showMenu()
    End Sub

    ''' <summary>One item per file: text "&amp;n name", tooltip "n path". The menu is disabled when empty.</summary>
    Private Sub showMenu()
        If menu Is Nothing Then Exit Sub
        menu.DropDownItems.Clear()
        For i As Integer = 0 To files.Count - 1
            Dim item As New ToolStripMenuItem("&" & CStr(i + 1) & " " & files(i).Substring(files(i).LastIndexOfAny(New Char() {"\"c, "/"c}) + 1))
            item.ToolTipText = CStr(i + 1) & " " & files(i)
            menu.DropDownItems.Add(item)
        Next
        menu.Enabled = files.Count > 0
    End Sub
End Class

' Stand-in for IWshRuntimeLibrary (Windows Script Host Object Model, a COM library), which can't
' be had here. Used by frmShortcut to make and find the desktop shortcuts.
' Only the members the program calls: WshShell and WshShellClass (SpecialFolders.Item,
' CreateShortcut) and IWshShortcut (TargetPath, Description, Arguments, Hotkey, WorkingDirectory,
' Save). Save writes the shortcut file as text, one field a line.
Imports System.IO

Namespace IWshRuntimeLibrary

    Public Class WshShell

        Public ReadOnly Property SpecialFolders As IWshCollection
            Get
                Return New IWshCollection
            End Get
        End Property

        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New WshShortcut(PathLink)
        End Function

    End Class

    Public Class WshShellClass
        Inherits WshShell
    End Class

    ''' <summary>
    ''' The special folders by name. "Desktop" is the user's desktop folder. "AllUsersDesktop" is
    ''' the common desktop where the system has one (Windows), else the Desktop folder in the
    ''' common application data (/usr/share/Desktop under Mono).
    ''' </summary>
    Public Class IWshCollection

        Public Function Item(ByRef Index As Object) As Object
            Select Case CStr(Index)
                Case "AllUsersDesktop"
                    Dim common As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory)
                    If common = "" Then common = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Desktop")
                    Return common
                Case "Desktop"
                    Return Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            End Select
            Return ""
        End Function

    End Class

    Public Interface IWshShortcut
        Property TargetPath As String
        Property Description As String
        Property Arguments As String
        Property Hotkey As String
        Property WorkingDirectory As String
        Sub Save()
    End Interface

    Friend Class WshShortcut
        Implements IWshShortcut

        Private fullName As String

        Friend Sub New(ByVal PathLink As String)
            fullName = PathLink
        End Sub

        Public Property TargetPath As String = "" Implements IWshShortcut.TargetPath
        Public Property Description As String = "" Implements IWshShortcut.Description
        Public Property Arguments As String = "" Implements IWshShortcut.Arguments
        Public Property Hotkey As String = "" Implements IWshShortcut.Hotkey
        Public Property WorkingDirectory As String = "" Implements IWshShortcut.WorkingDirectory

        ''' <summary>
        ''' Writes the shortcut file, making its folder when it's missing. The program's paths
        ''' split on "\" as well as "/".
        ''' </summary>
        Public Sub Save() Implements IWshShortcut.Save
            Directory.CreateDirectory(fullName.Substring(0, fullName.LastIndexOfAny(New Char() {"\"c, "/"c})))
            File.WriteAllText(fullName, "[Shortcut]" & vbCrLf & _
                              "TargetPath=" & TargetPath & vbCrLf & _
                              "Arguments=" & Arguments & vbCrLf & _
                              "Description=" & Description & vbCrLf & _
                              "Hotkey=" & Hotkey & vbCrLf & _
                              "WorkingDirectory=" & WorkingDirectory & vbCrLf)
        End Sub

    End Class

End Namespace

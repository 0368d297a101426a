Imports Microsoft.Win32

''' <summary>
''' Program-wide types and helpers: error reporting, the registry settings and the last folder used.
''' </summary>
Module publics
    Public Enum programType
        ski
        bike
        golf
        track
    End Enum

    ''' <summary>The logger's firmware family, from its $PMTK705 reply.</summary>
    Public Enum iBlueType
        NotSetToAnything
        type0
        type1
        type2
        type3
        iB747Plus
        iB747Plus1v3
        iB747Pro
    End Enum

    Friend Const regKeyPath As String = "Software\ValreRa\ValreRa-ski"

    ''' <summary>Reports an exception; safe on any thread and never throws.</summary>
    Public Sub HandleException(ByVal source As String, ByVal ex As Exception)
        Try
            Dim msg As String = String.Format("{0}: {1}", source, ex.Message)
            If sf.consoleDebug Then
                Console.WriteLine(msg & vbCrLf & ex.StackTrace)
            Else
                MessageBox.Show(msg, "ValreRa", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch
        End Try
    End Sub

    Public Function getRegKey(ByVal name As String, ByVal def As UInteger) As UInteger
        Try
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(regKeyPath)
                If key IsNot Nothing Then
                    Dim v As Object = key.GetValue(name)
                    If v IsNot Nothing Then Return CUInt(CLng(v) And &HFFFFFFFFL)
                End If
            End Using
        Catch ex As Exception
            HandleException("getRegKey", ex)
        End Try
        Return def
    End Function

    Public Sub setRegKey(ByVal name As String, ByVal value As UInteger)
        Try
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(regKeyPath)
                key.SetValue(name, CInt(value And &H7FFFFFFFUI) Or If(value > &H7FFFFFFFUI, Integer.MinValue, 0), RegistryValueKind.DWord)
            End Using
        Catch ex As Exception
            HandleException("setRegKey", ex)
        End Try
    End Sub

    Public Function getRegKeyS(ByVal name As String, ByVal def As String) As String
        Try
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(regKeyPath)
                If key IsNot Nothing Then
                    Dim v As Object = key.GetValue(name)
                    If v IsNot Nothing Then Return v.ToString
                End If
            End Using
        Catch ex As Exception
            HandleException("getRegKeyS", ex)
        End Try
        Return def
    End Function

    Public Sub setRegKeyS(ByVal name As String, ByVal value As String)
        Try
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(regKeyPath)
                key.SetValue(name, value, RegistryValueKind.String)
            End Using
        Catch ex As Exception
            HandleException("setRegKeyS", ex)
        End Try
    End Sub

    ''' <summary>The folder last used for a file, else the default data folder.</summary>
    Public Function getPath() As String
        Dim p As String = getRegKeyS("lastPath", "")
        If p <> "" AndAlso IO.Directory.Exists(p) Then Return p
        Return defaultDataPath()
    End Function

    ''' <summary>Stores the folder part of a file name as the last folder used.</summary>
    Public Sub setPath(ByVal fileName As String)
        Dim p As String = IO.Path.GetDirectoryName(fileName)
        If p <> "" Then setRegKeyS("lastPath", p)
    End Sub

    ''' <summary>The default folder for the user's data (set in Options).</summary>
    Friend Function defaultDataPath() As String
        Return getRegKeyS("dataPath", My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\ski-log data files")
    End Function
End Module

' Stand-in for Ionic.Utils.Zip.ZipFile (the old DotNetZip library), which can't be had here.
' Used to write KMZ files: classGBF2KMZpoints, frmGErender.3 (createKMZ) and pSubs (tours).
' Only the members the program calls: New(fileName), AddFile(fileName, directoryPathInArchive),
' AddFileFromString(fileName, directoryPathInArchive, content), Save() and Dispose(). The zip is
' written with System.IO.Compression (under Mono: libmono-system-io-compression4.0-cil).
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Namespace Ionic.Utils.Zip

    Public Class ZipFile
        Implements IDisposable

        Private name As String
        Private entries As New List(Of entry)

        ' An entry's name in the archive, and the file to read for it or else its text.
        Private Class entry
            Friend name As String
            Friend fileName As String
            Friend content As String
        End Class

        Public Sub New(ByVal NewZipFileName As String)
            name = NewZipFileName
        End Sub

        ''' <summary>
        ''' Adds the file under its own name in the archive folder given ("" is the root). Only
        ''' the path is kept: the file is read when the archive is saved.
        ''' </summary>
        Public Sub AddFile(ByVal FileName As String, ByVal DirectoryPathInArchive As String)
            entries.Add(New entry With {.name = entryName(FileName, DirectoryPathInArchive), .fileName = FileName})
        End Sub

        ''' <summary>
        ''' Adds an entry named as the file name's last part, in the archive folder given, holding
        ''' the text.
        ''' </summary>
        Public Sub AddFileFromString(ByVal FileName As String, ByVal DirectoryPathInArchive As String, ByVal Content As String)
            entries.Add(New entry With {.name = entryName(FileName, DirectoryPathInArchive), .content = Content})
        End Sub

        ' The program's paths split on "\" as well as "/".
        Private Function entryName(ByVal fileName As String, ByVal dir As String) As String
            Dim n As String = fileName.Substring(fileName.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
            dir = dir.Replace("\", "/").Trim("/"c)
            If dir = "" Then Return n
            Return dir & "/" & n
        End Function

        ''' <summary>
        ''' Writes the zip file with every entry added.
        ''' </summary>
        Public Sub Save()
            Using fs As New FileStream(name, FileMode.Create), zip As New ZipArchive(fs, ZipArchiveMode.Create)
                For Each en As entry In entries
                    Dim data As Byte()
                    If en.fileName IsNot Nothing Then
                        data = File.ReadAllBytes(en.fileName)
                    Else
                        data = Encoding.UTF8.GetBytes(en.content)
                    End If
                    Using s As Stream = zip.CreateEntry(en.name).Open()
                        s.Write(data, 0, data.Length)
                    End Using
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Nothing is held open between calls; it may be called more than once.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            entries.Clear()
        End Sub

    End Class

End Namespace

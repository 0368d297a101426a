Module modFTP
    Friend websiteAvailable As Boolean = False

    Friend Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        'Check if a file exists on the FTP server
        Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(ftpServer & fileUri)

        request.Credentials = New System.Net.NetworkCredential(ftpUsername, ftpPassword)
        request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
        Try
            Dim resp As System.Net.FtpWebResponse = request.GetResponse()

            Return True
        Catch ex As System.Net.WebException
            Dim response As System.Net.FtpWebResponse = ex.Response
            If response IsNot Nothing AndAlso System.Net.FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                Return False
            End If
        End Try
        Return False
    End Function

#Region "kml/kmz transfer"

    Private Function uploadToFTP_2(ByVal filename As String, ByVal toWhere As String, ByVal logon As String, ByVal password As String, ByVal realname As Boolean) As String
        'Copy filename to FTP as myRouteyyMMddHHmmss.kml & return string of new kml filename just created
        Dim OldCultureInfo As System.Globalization.CultureInfo = Nothing
        Dim newFilename As String
        Dim fileExtension As String = ".kml"

        Try
            'Check if FTP server is available for upload
            If websiteAvailable = False Then
                MessageBox.Show("The ValreRa website appears to be offline. There maybe no connection" & vbNewLine _
                                & "or the connection is very slow, please send a support query from" & vbNewLine _
                                & "our website www.valrera.example and tell us about this situation", "Website connection error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return ""
            End If

            OldCultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-GB")
            'Get the filename created
            If Not realname Then
                If filename.EndsWith("kmz") Then
                    fileExtension = ".kmz"
                End If
                newFilename = "myRoute" & Format(Now, "yyMMddHHmmss") & fileExtension
            Else
                'Use the original filename
                newFilename = filename.Substring(filename.LastIndexOf("\") + 1)
            End If
            Dim destination As String = toWhere & newFilename
            ' Get the object used to communicate with the server.
            Dim request2 As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(destination)
            request2.Method = System.Net.WebRequestMethods.Ftp.UploadFile

            request2.Credentials = New System.Net.NetworkCredential(logon, password)

            ' Copy the contents of the file to the request stream.
            Dim sourceStream As New System.IO.BinaryReader(System.IO.File.Open(filename, IO.FileMode.Open))

            Dim fileContents As Byte() = sourceStream.ReadBytes(sourceStream.BaseStream.Length)
            sourceStream.Close()
            request2.ContentLength = fileContents.Length

            Dim requestStream As System.IO.Stream = request2.GetRequestStream()
            requestStream.Write(fileContents, 0, fileContents.Length)
            requestStream.Close()

            Dim response As System.Net.FtpWebResponse = request2.GetResponse()

            If consoleDebug Then Console.WriteLine("Upload File Complete, status {0}", response.StatusDescription)

            response.Close()
            Return newFilename
        Catch ex As Exception
            MessageBox.Show("Failed to send .kml/kmz file over FTP transfer" & vbCrLf &
                  ex.Message, "FTP Transfer error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        Finally
            If OldCultureInfo IsNot Nothing Then Threading.Thread.CurrentThread.CurrentCulture = OldCultureInfo
        End Try
    End Function

    Friend Function uploadToMapsFTP(ByVal filename As String, Optional ByVal realName As Boolean = False) As String
        'Upload filename.kml to maps.valrera.example & return string of new .kml filename created
        Return uploadToFTP_2(filename, ftpServer, ftpUsername, ftpPassword, realName)
    End Function

    Private Sub deleteFTPfile_2(ByVal filename As String, ByVal toWhere As String, ByVal logon As String, ByVal password As String)
        'Delete filename from FTP
        Try
            'Check if FTP server is available
            If Not websiteAvailable Then Return

            Dim dest As String = toWhere & filename

            ' Get the object used to communicate with the server.
            Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(dest)
            request.Method = System.Net.WebRequestMethods.Ftp.DeleteFile

            request.Credentials = New System.Net.NetworkCredential(logon, password)
            Dim response As System.Net.FtpWebResponse = request.GetResponse()
            response.Close()

            Return
        Catch ex As Exception
            MessageBox.Show("Failed to delete .kml file over FTP" & vbCrLf &
                            ex.Message, "FTP Delete error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

    Friend Sub deleteMapsFTPfile(ByVal filename As String)
        'Delete file in the maps directory on FTP server
        deleteFTPfile_2(filename, ftpServer, ftpUsername, ftpPassword)
    End Sub
#End Region

#Region "version control"

    Friend Function DownloadFromFTP(ByVal filename As String, ByRef version As String) As DialogResult
        'Download a file version.txt from the FTP server
        'If some error condition, not present version.txt will be downloaded & DialogResult.Abort returned
        'If everything OK, version.txt will be downloaded and the file version will be returned in version
        Try
            'Default DialogResult.Abort
            DownloadFromFTP = DialogResult.Abort

            'Check if FTP server is available
            If Not websiteAvailable Then Return DialogResult.Abort

            'Download the file version.txt from website
            Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(ftpServer & filename)
            request.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            request.Credentials = New System.Net.NetworkCredential(ftpUsername, ftpPassword)
            Dim response As System.Net.FtpWebResponse = request.GetResponse()
            Dim responseStream As System.IO.Stream = response.GetResponseStream()
            Dim reader As New System.IO.StreamReader(responseStream)
            Dim serverText As String = reader.ReadToEnd()
            reader.Close()
            reader.Dispose()
            response.Close()
            version = serverText

            'Return to calling procedure
            Return DialogResult.OK

        Catch ex As Exception
            Return DialogResult.Abort
        End Try
    End Function
#End Region

#Region "validation"

    Friend Function upValidationToFTP(ByVal value As String) As Boolean
        Dim data As Byte()
        Dim resp As System.Net.FtpWebResponse

        Try
            'Defaults to return being false
            upValidationToFTP = False
            'Check if FTP server is available
            If Not websiteAvailable Then Return False

            'Construct the validation error filename
            Dim validationFile As String = "validation " & Format(Now, "ddMMyyyy-HHmmss") & ".txt"

            'Construct data that will be written to validationfile.txt
            Dim validationData As String = Format(Now, "dd/MM/yyyy HH:mm:ss - " & value & vbNewLine)

            ' Get the object used to communicate with the server.
            Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(ftpServer & validationFile)
            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            request.Credentials = New System.Net.NetworkCredential(ftpUsername, ftpPassword)
            ' Copy the contents of the file to the request stream.
            data = System.Text.Encoding.UTF8.GetBytes(validationData)
            request.ContentLength = data.Length
            Dim requestStream As System.IO.Stream = request.GetRequestStream()
            requestStream.Write(data, 0, data.Length)
            requestStream.Close()
            resp = request.GetResponse()
            If consoleDebug Then Console.WriteLine("Activation data written, status {0}", resp.StatusDescription)
            resp.Close()
            Return True

        Catch ex As Exception
        End Try
    End Function

    Private Function getMyIP() As String
        Dim IPRequest As System.Net.HttpWebRequest
        Dim IPResponse As System.Net.HttpWebResponse
        Dim IPAddress As String
        Dim url As String = "http://www.valrera.example/getip.php"
        Dim urlExtern As Uri = New Uri(url)

        IPRequest = System.Net.WebRequest.Create(urlExtern)
        IPRequest.Method = "GET"

        IPResponse = IPRequest.GetResponse
        Dim ReadStream As New IO.StreamReader(IPResponse.GetResponseStream)
        IPAddress = ReadStream.ReadToEnd
        IPResponse.Close()
        ReadStream.Close()

        Return IPAddress
    End Function

    Private Function ip1(ByRef myIp As String) As Boolean
        'Get my IP address
        'by checking site checkip.dyndns.org which returns a page containing
        '"Current IP Address:" followed by the address
        'I delete the chars and just return the IP address in myIp
        Dim ipFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\ip.txt"
        Try

            'check ipFile on dyndns & store in temp directory file
            My.Computer.Network.DownloadFile("http://checkip.dyndns.org/", ipFile)

            'Now read the temp ipfile
            Dim IP As String = My.Computer.FileSystem.ReadAllText(ipFile)

            'Trim characters afterwards
            Dim endpos As Integer = IP.IndexOf("Current IP Address:")
            If endpos >= 0 Then
                'Strip out the IP address from the file
                IP = IP.Substring(endpos)
                endpos = IP.IndexOfAny("0123456789")
                'Find end of ip address
                Dim endpos2 As Integer = IP.IndexOf("<")
                IP = IP.Substring(endpos, endpos2 - endpos)

                myIp = IP

                'Delete the temporary ipFile
                My.Computer.FileSystem.DeleteFile(ipFile)
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function ip2(ByRef myIp As String) As Boolean
        'Get my IP address
        'by checking site secure.informaction.com/ipecho/ which returns the IP address
        'of the remote computer
        Dim ipFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\ip.txt"
        Try

            My.Computer.Network.DownloadFile("https://secure.informaction.com/ipecho/", ipFile)

            'Now read the temp ipfile
            Dim IP As String = My.Computer.FileSystem.ReadAllText(ipFile)

            'Trim characters afterwards
            Dim endpos As Integer = IP.IndexOfAny("0123456789")
            If endpos >= 0 Then
                'Remove any garbage from start of IP address
                IP = IP.Substring(endpos).TrimEnd(vbLf)
                myIp = IP

                'Delete the temporary ipFile
                My.Computer.FileSystem.DeleteFile(ipFile)
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function ip3(ByRef myIp As String) As Boolean
        'Get my IP address
        'by checking site icanhazip.com
        Dim ipFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\ip.txt"
        Try

            My.Computer.Network.DownloadFile("http://icanhazip.com/", ipFile)

            'Now read the temp ipfile
            Dim IP As String = My.Computer.FileSystem.ReadAllText(ipFile)

            'Trim characters afterwards
            Dim endpos As Integer = IP.IndexOfAny("0123456789")
            If endpos >= 0 Then
                'Remove any garbage from start of IP address
                IP = IP.Substring(endpos).TrimEnd(vbLf)
                myIp = IP

                'Delete the temporary ipFile
                My.Computer.FileSystem.DeleteFile(ipFile)
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function ip4(ByRef myIp As String) As Boolean
        'Get my IP address
        'by accessing site ipinfo.io
        Dim ipFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\ip.txt"
        Try

            'Store the response in the temp ipfile
            My.Computer.Network.DownloadFile("http://ipinfo.io/json", ipFile)

            'Now read the temp ipfile
            Dim IP As String = My.Computer.FileSystem.ReadAllText(ipFile)

            Dim startpos As Integer = IP.IndexOf("""ip"": ")
            IP = IP.Substring(startpos + 7)

            'Find end of ip address
            Dim endpos As Integer = IP.IndexOf("""" & ",")
            IP = IP.Substring(0, endpos)

            myIp = IP

            'Delete the temporary ipFile
            My.Computer.FileSystem.DeleteFile(ipFile)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function ip5(ByRef myIp As String) As Boolean
        'Get my IP address
        'by accessing site ipecho.net
        Dim ipFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\ip.txt"
        Try
            'Store the response in the temp ipfile
            My.Computer.Network.DownloadFile("http://ipecho.net/plain", ipFile)

            'Now read the temp ipfile
            Dim IP As String = My.Computer.FileSystem.ReadAllText(ipFile)

            'Find first digit in the file
            Dim endpos As Integer = IP.IndexOfAny("0123456789")
            If endpos >= 0 Then
                myIp = IP

                'Delete the temporary ipFile
                My.Computer.FileSystem.DeleteFile(ipFile)
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function upInstallToFTP(ByVal serial As String, ByVal type As String) As Boolean
        Dim data As Byte()
        Dim installdata As String, resp As System.Net.FtpWebResponse

        Try
            'Defaults to return being false
            upInstallToFTP = False
            'Check if FTP server is available
            If Not websiteAvailable Then Return False

            'Construct the install file name that will be written to the server
            Dim installFile As String = type & "_" & Format(Now, "yyyyMMdd-HHmmss") & ".txt"

            Dim installtext As String = "Installation {0}, {1}, {2}, {3}, {4}, {5}, {6}, {7}" & vbNewLine
            installdata = String.Format(installtext,
                              Format(Now, "dd/MM/yyyy HH:mm:ss"),
                              serial,
                              getMyIP,
                              My.Application.Info.Version.ToString,
                              My.Computer.Name,
                              Environment.UserName,
                              My.Computer.Info.OSFullName,
                              My.Computer.Info.OSVersion)

            ' Get the object used to communicate with the server.
            Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(ftpServer & installFile)
            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile

            request.Credentials = New System.Net.NetworkCredential(ftpUsername, ftpPassword)

            ' Copy the contents of the file to the request stream.
            data = System.Text.Encoding.UTF8.GetBytes(installdata)
            request.ContentLength = data.Length
            Dim requestStream As System.IO.Stream = request.GetRequestStream()
            requestStream.Write(data, 0, data.Length)
            requestStream.Close()

            resp = request.GetResponse

            If consoleDebug Then Console.WriteLine("Activation data written, status {0}", resp.StatusDescription)

            resp.Close()
            Return True

        Catch ex As Exception
        End Try
    End Function

    Friend Function upUsageToFTP(ByVal serial As String) As Boolean
        Dim data As Byte()
        Dim usagedata As String, resp As System.Net.FtpWebResponse

        Try
            'Defaults to return being false
            upUsageToFTP = False
            'Check if FTP server is available
            If Not websiteAvailable Then Return False

            Dim usagetext As String = "Usage, {0}, {1}, {2}, {3}, {4}, {5}, {6}, {7}" & vbNewLine
            usagedata = String.Format(usagetext,
                              Format(Now, "dd/MM/yyyy HH:mm:ss"),
                              serial,
                              getMyIP,
                              My.Application.Info.Version.ToString,
                              My.Computer.Name,
                              Environment.UserName,
                              My.Computer.Info.OSFullName,
                              My.Computer.Info.OSVersion)

            ' Get the object used to communicate with the server.
            Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(ftpServer & "usage.txt")
            request.Method = System.Net.WebRequestMethods.Ftp.AppendFile

            request.Credentials = New System.Net.NetworkCredential(ftpUsername, ftpPassword)

            ' Copy the contents of the file to the request stream.
            data = System.Text.Encoding.UTF8.GetBytes(usagedata)
            request.ContentLength = data.Length
            Dim requestStream As System.IO.Stream = request.GetRequestStream()
            requestStream.Write(data, 0, data.Length)
            requestStream.Close()

            resp = request.GetResponse

            If consoleDebug Then Console.WriteLine("Usage data written, status {0}", resp.StatusDescription)

            resp.Close()
            Return True

        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "user information"
    Public Enum webSiteName
        couk = 1
        net = 2
    End Enum

    Friend Function uploadFileToFTP(ByRef text As String, ByVal filename As String, ByVal web As webSiteName) As Boolean
        'Upload String text as a new filename to the selected website
        Dim data As Byte()
        Dim siteName As String = ftpServer
        Try
            If web = webSiteName.net Then siteName = ftpServer2
            'Defaults to return being false
            uploadFileToFTP = False
            'Check if FTP server is available
            If Not websiteAvailable Then Return False

            ' Get the object used to communicate with the server.
            Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(siteName & filename)
            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            request.Credentials = New System.Net.NetworkCredential(ftpUsername, ftpPassword)
            ' Copy the contents of the file to the request stream.
            data = System.Text.Encoding.UTF8.GetBytes(text)
            request.ContentLength = data.Length
            Dim requestStream As System.IO.Stream = request.GetRequestStream()
            requestStream.Write(data, 0, data.Length)
            requestStream.Close()

            Dim resp As System.Net.FtpWebResponse = request.GetResponse

            If consoleDebug Then Console.WriteLine("user data written, status {0}", resp.StatusDescription)

            resp.Close()
            Return True
        Catch ex As Exception
            ' error writing user data
        End Try
    End Function
#End Region
End Module

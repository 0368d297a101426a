''' <summary>
''' The web and FTP addresses and the login the program uses. They are settings in the
''' program's .config (My.Settings), so a run points them at the server it is to use.
''' </summary>
Module internet
    Friend ReadOnly Property ftpServer() As String
        Get
            Return My.Settings.ftpServer
        End Get
    End Property
    Friend ReadOnly Property ftpServer2() As String
        Get
            Return My.Settings.ftpServer2
        End Get
    End Property
    Friend ReadOnly Property ftpUsername() As String
        Get
            Return My.Settings.ftpUsername
        End Get
    End Property
    Friend ReadOnly Property ftpPassword() As String
        Get
            Return My.Settings.ftpPassword
        End Get
    End Property
    Friend ReadOnly Property valreraSlashGooglemaps() As String
        Get
            Return My.Settings.valreraSlashGooglemaps
        End Get
    End Property
End Module

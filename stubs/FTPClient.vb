' Stand-in for EnterpriseDT.Net.Ftp's FTPClient (edtFTPnet), which no registry serves.
' It hands the members the update check calls on to the NuGet package FluentFTP.
Imports FluentFTP

Namespace EnterpriseDT.Net.Ftp
    Public Enum FTPConnectMode
        ACTIVE
        PASV
    End Enum

    Public Enum FTPTransferType
        ASCII
        BINARY
    End Enum

    Public Class FTPClient
        Private client As FluentFTP.FtpClient
        Public Property RemoteHost As String

        ''' <summary>FluentFTP logs in as it connects, so the connection opens at Login.</summary>
        Public Sub Connect()
            client = New FluentFTP.FtpClient(RemoteHost)
        End Sub

        Public Sub Login(ByVal user As String, ByVal password As String)
            client.Credentials = New System.Net.NetworkCredential(user, password)
            client.Config.ConnectTimeout = 5000
            client.Connect()
        End Sub

        ''' <summary>
        ''' Write-only in this stub, and it needs Connect to have created client first; edtFTPnet's
        ''' ConnectMode can also be read back.
        ''' </summary>
        Public WriteOnly Property ConnectMode As FTPConnectMode
            Set(ByVal value As FTPConnectMode)
                client.Config.DataConnectionType = If(value = FTPConnectMode.PASV, FtpDataConnectionType.PASV, FtpDataConnectionType.PORT)
            End Set
        End Property

        Public WriteOnly Property TransferType As FTPTransferType
            Set(ByVal value As FTPTransferType)
                Dim kind As FtpDataType = If(value = FTPTransferType.BINARY, FtpDataType.Binary, FtpDataType.ASCII)
                client.Config.DownloadDataType = kind
                client.Config.UploadDataType = kind
            End Set
        End Property

        Public Sub ChDir(ByVal folder As String)
            client.SetWorkingDirectory(folder)
        End Sub

        Public Function Dir() As String()
            Return client.GetNameListing()
        End Function

        Public Function Exists(ByVal remoteFile As String) As Boolean
            Return client.FileExists(remoteFile)
        End Function

        Public Sub Quit()
            If client IsNot Nothing Then client.Disconnect()
        End Sub
    End Class
End Namespace

' Stand-in for the System.Net.FtpClient library, which no package registry here serves. It holds only
' the members this program calls and hands each on to FluentFTP.
Imports System.IO

Namespace Global.System.Net.FtpClient

    Public Enum FtpFileSystemObjectType
        File
        Directory
        Link
    End Enum

    Public Class FtpListItem
        Public Type As FtpFileSystemObjectType
        Public Name As String
        Public Modified As DateTime
        Public Size As Long
    End Class

    Public Class FtpClient
        Public Host As String
        Public Credentials As NetworkCredential
        Public ConnectTimeout As Integer

        Private ReadOnly client As New FluentFTP.FtpClient()

        Public Sub Connect()
            client.Host = Host
            client.Credentials = Credentials
            client.Config.ConnectTimeout = ConnectTimeout
            client.Connect()
        End Sub

        Public Sub Disconnect()
            client.Disconnect()
        End Sub

        Public Sub SetWorkingDirectory(ByVal path As String)
            client.SetWorkingDirectory(path)
        End Sub

        Public Function GetWorkingDirectory() As String
            Return client.GetWorkingDirectory()
        End Function

        Public Function GetListing(ByVal path As String) As FtpListItem()
            Return Array.ConvertAll(client.GetListing(path), Function(item) New FtpListItem With {
                .Type = CType(CInt(item.Type), FtpFileSystemObjectType), .Name = item.Name, .Modified = item.Modified, .Size = item.Size})
        End Function

        ''' <summary>
        ''' The whole file is read into memory, so the stream stays readable after Disconnect.
        ''' </summary>
        Public Function OpenRead(ByVal path As String) As Stream
            Dim data() As Byte = Nothing
            client.DownloadBytes(data, path)
            Return New MemoryStream(data)
        End Function

        Public Sub DeleteFile(ByVal path As String)
            client.DeleteFile(path)
        End Sub

        Public Sub Dispose()
            client.Dispose()
        End Sub
    End Class

End Namespace

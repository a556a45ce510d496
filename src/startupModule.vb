' Runs either the interactive form or, given "-t", an unattended cleanup of a remote FTP folder.
' The cleanup reads settings and checks general internet reachability. It then lists the
' configured directory, totals file sizes and collects the names of files from the earliest
' modification day. Once the total reaches a megabyte threshold, that day's files are deleted.
' Each outcome is written to the event log with its own event ID, from 100 to 105, and the file
' and folder helpers are not called from Main.
Imports System.Net
Imports System.Net.FtpClient

Module startupModule

  <STAThread()>
  Public Sub Main(ByVal args() As String)
    If args.Length = 0 Then
      ' show the normal application form
      Dim frmMain As New frmMain
      frmMain.ShowDialog()
      Return
    End If

    ' Any first argument other than "-t" falls through the Select and exits without doing
    ' anything.
    Select Case args(0)
      Case "-t"

        ' Reachability is checked before settings are read, so an offline run logs event 101 and
        ' never contacts the FTP server.
        If Not IsConnectionAvailable() Then
          EventLog.WriteEntry("ZALRAREX GaltaTia", "Interweb not available to perform check", EventLogEntryType.Error, 101)
          Return
        End If

        Dim ftpHost As String
        Dim ftpUser As String
        Dim ftpPwd As String
        Dim ftpRemotePath As String
        Dim imageThreshold As String

        ftpHost = clsConfig.GetAppSettingString("FTPHost", "")
        ftpUser = clsConfig.GetAppSettingString("FTPUser", "")
        ftpPwd = clsConfig.GetAppSettingString("FTPPwd", "")
        imageThreshold = clsConfig.GetAppSettingString("RemoteSpaceThresholdInMB", "50") 'will trigger if remote space >= 50Mb
        ftpRemotePath = clsConfig.GetAppSettingString("FTPRemotePath", "")


        ' Only host, user and password are required; the remote path and threshold are not checked
        ' here.
        If ftpHost.Length = 0 OrElse ftpUser.Length = 0 OrElse ftpPwd.Length = 0 Then
          EventLog.WriteEntry("ZALRAREX GaltaTia", "Host or User or Password is empty.", EventLogEntryType.Error, 100)
          Return
        End If

        Dim ftp As System.Net.FtpClient.FtpClient = New System.Net.FtpClient.FtpClient()

        ftp.Host = ftpHost
        ftp.Credentials = New NetworkCredential(ftpUser, ftpPwd)
        ' ConnectTimeout is in milliseconds, so this allows ten seconds.
        ftp.ConnectTimeout = 1000 * 10
        ftp.Connect()

        ' 1048576 is 1024 × 1024 bytes, so a total of 62914560 bytes gives space = 60, which meets
        ' the default threshold of 50.
        Const megabyte As Double = 1048576
        Dim space As Double = 0
        Dim totalSize As Long = 0
        Dim startTime As DateTime = DateTime.Now
        Dim foundOldest As Boolean = False
        Dim fileCounter As Integer = 0
        Dim oldestDayFiles As New Collection
        Dim oldestDay As String = ""
        Dim oldestDate As DateTime
        Dim endTime As TimeSpan
        Dim i As Integer

        ftp.SetWorkingDirectory(ftpRemotePath)
        ' http://www.codeproject.com/Articles/649172/Using-FTP-with-csharp-NET
        For Each foundFTPFile As FtpListItem In ftp.GetListing(ftp.GetWorkingDirectory())
          If foundFTPFile.Type = FtpFileSystemObjectType.File Then
            fileCounter += 1
            ' A file from an earlier day than any seen so far makes that day the one to delete, and
            ' the files gathered for the later day are dropped.
            If Not foundOldest OrElse foundFTPFile.Modified.ToString("yyyy-MM-dd") < oldestDay Then
              foundOldest = True
              oldestDate = foundFTPFile.Modified
              oldestDay = foundFTPFile.Modified.ToString("yyyy-MM-dd")
              oldestDayFiles.Clear()
            End If
            ' This runs after any reset, so the file that set a new oldest day is itself added.
            ' With files dated B, then an earlier A, then B again, only the A file remains. The
            ' check relies on yyyy-MM-dd strings sorting in date order.
            If foundFTPFile.Modified.ToString("yyyy-MM-dd") = oldestDay Then
              oldestDayFiles.Add(foundFTPFile.Name)
            End If
            ' Sizes are summed over every file, not just the oldest day's.
            totalSize += foundFTPFile.Size
          End If
        Next
        ' An empty folder and files that all report zero size both end here with warning 103.
        If totalSize > 0 Then
          space = totalSize / megabyte

          Dim RemoteDeleteCounter As Integer
          If space >= CInt(imageThreshold) Then
            Try
              ' A DateDiff of zero or less means the oldest files are from today, so the current
              ' day's files are kept even above the threshold.
              If (DateDiff(DateInterval.Day, oldestDate.Date, Date.Today) <= 0) Then
                EventLog.WriteEntry("ZALRAREX GaltaTia", "Threshold reached - but not deleting today", EventLogEntryType.Information, 104)
              Else
                RemoteDeleteCounter = 0
                ' A VB Collection is 1-based, so the loop runs from 1 to Count.
                For i = 1 To oldestDayFiles.Count
                  ftp.DeleteFile(oldestDayFiles(i))
                  RemoteDeleteCounter = RemoteDeleteCounter + 1
                Next
                endTime = DateTime.Now.Subtract(startTime)
                EventLog.WriteEntry("ZALRAREX GaltaTia", "Threshold reached - " + RemoteDeleteCounter.ToString + " images deleted for day=" + oldestDate.ToString("dd-MM-yyyy") + ". Num Files=" + fileCounter.ToString + " Remote Size=" + space.ToString("#.#") + "MB, Time Taken=" + endTime.Minutes.ToString + "m " + endTime.Seconds.ToString + "s", EventLogEntryType.Information, 104)
              End If
            Catch ex As Exception
              ' An exception from any DeleteFile stops the loop; files already removed stay
              ' removed, and the message is logged as event 105.
              endTime = DateTime.Now.Subtract(startTime)
              EventLog.WriteEntry("ZALRAREX GaltaTia", "Threshold reached. Failed to delete images for day=" + oldestDate.ToString("dd-MM-yyyy") + ". Num Files=" + fileCounter.ToString + " Remote Size=" + space.ToString("#.#") + "MB, Time Taken=" + endTime.Minutes.ToString + "m " + endTime.Seconds.ToString + "s. " + vbNewLine + ex.Message, EventLogEntryType.Error, 105)
            End Try
          Else
            endTime = DateTime.Now.Subtract(startTime)
            EventLog.WriteEntry("ZALRAREX GaltaTia", "Threshold not reached - no delete necessary. Num Files=" + fileCounter.ToString + " Remote Size=" + space.ToString("#.#") + "MB, Time Taken=" + endTime.Minutes.ToString + "m " + endTime.Seconds.ToString + "s", EventLogEntryType.Information, 102)
          End If
        Else
          EventLog.WriteEntry("ZALRAREX GaltaTia", "No images found on remote server", EventLogEntryType.Warning, 103)
        End If
        ' Disconnect is reached after every threshold branch, including a caught deletion failure.
        ftp.Disconnect()
    End Select

  End Sub

  ''' <summary>
  ''' Reachability means a request to one fixed external web address returns a response; any
  ''' exception, including an HTTP error status, gives False.
  ''' </summary>
  Public Function IsConnectionAvailable() As Boolean
    ' Returns True if connection is available 
    Dim objUrl As New System.Uri("http://www.google.co.uk/")
    ' Setup WebRequest 
    Dim objWebReq As System.Net.WebRequest
    objWebReq = System.Net.WebRequest.Create(objUrl)
    Dim objResp As System.Net.WebResponse
    Try
      ' Attempt to get response and return True 
      objResp = objWebReq.GetResponse
      objResp.Close()
      objWebReq = Nothing
      Return True
    Catch ex As Exception
      ' Error, exit and return False 
      objWebReq = Nothing
      Return False
    End Try
  End Function

  ''' <summary>
  ''' FileInfo.Exists is False for a directory or an inaccessible path; exceptions from an invalid
  ''' path are not caught here.
  ''' </summary>
  Public Function FileExists(ByVal FileFullPath As String) As Boolean
    Dim fi As New System.IO.FileInfo(FileFullPath)
    Return fi.Exists
  End Function

  ''' <summary>
  ''' The DirectoryInfo is rebuilt after Create so that Exists is read again, not taken from the
  ''' earlier state; any exception gives False.
  ''' </summary>
  Public Function FolderExists(ByVal FolderPath As String, Optional ByVal createfolder As Boolean = False) As Boolean
    FolderExists = False

    Try
      Dim dir As New System.IO.DirectoryInfo(FolderPath)
      If Not dir.Exists AndAlso createfolder Then
        dir.Create()
        dir = New System.IO.DirectoryInfo(FolderPath)
      End If

      FolderExists = dir.Exists
    Catch ex As Exception
      FolderExists = False
    End Try
  End Function
End Module

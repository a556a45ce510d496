Imports System.IO
Imports Xunit

''' <summary>
''' The scheduled check, run as "ycamimagemanager.exe -t" under Mono against the stand-in FTP server,
''' and the entries it leaves in Mono's local event log.
''' </summary>
Public Class CheckTests

    ''' <summary>
    ''' Writes the program's settings, with one of them blanked if named, runs the check and returns
    ''' its event log entries.
    ''' </summary>
    Private Function Check(ByVal threshold As String, Optional ByVal blank As String = "", Optional ByVal proxy As String = Nothing) As String
        ' The settings are written into the exe's own .config beside it, and each call overwrites
        ' the whole file, so no value carries over from an earlier check.
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ycamimagemanager.exe")
        Dim settings As String = ""
        ' Each pair is split at "=" into key and value; the key named by blank keeps its element
        ' but gets an empty value, so blank="FTPPwd" writes value="" for FTPPwd only.
        For Each s In {"FTPHost=127.0.0.1", "FTPUser=camera", "FTPPwd=camera", "FTPRemotePath=/images", "RemoteSpaceThresholdInMB=" & threshold}
            Dim kv() As String = s.Split("="c)
            settings &= String.Format("<add key=""{0}"" value=""{1}"" />", kv(0), If(kv(0) = blank, "", kv(1)))
        Next
        File.WriteAllText(exe & ".config", "<configuration><appSettings>" & settings & "</appSettings></configuration>")
        ' A fresh GUID folder per run keeps each check's event log apart, so the returned text
        ' holds only this run's entries.
        Dim log As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Dim start As New ProcessStartInfo("mono", """" & exe & """ -t") With {.UseShellExecute = False}
        ' With "local:" and a folder, Mono keeps its event log as files under that folder, which
        ' is why the entries are read back from its "Application" subfolder.
        start.EnvironmentVariables("MONO_EVENTLOG_TYPE") = "local:" & log
        ' The proxy reaches the child only through its environment; port 9 on localhost is
        ' expected to refuse, so the check's connection test fails.
        If proxy IsNot Nothing Then start.EnvironmentVariables("http_proxy") = proxy
        ' Waiting for exit makes sure every entry is written before the log folder is read.
        Process.Start(start).WaitForExit()
        Return String.Join(vbLf, Directory.GetFiles(Path.Combine(log, "Application")).Select(AddressOf File.ReadAllText))
    End Function

    <Fact>
    Public Sub OverThresholdDeletesTheOldestDay()
        ServeSample()
        ' The sample is eight files of 131072 bytes, 1048576 bytes in all, logged as 1MB, so a
        ' threshold of 1 is reached and the two images of the oldest day go.
        Dim log As String = Check("1")
        Assert.Contains("InstanceID: 104", log)
        Assert.Contains("Threshold reached - 2 images deleted for day=" & Day(-2, 0).ToString("dd-MM-yyyy") & ". Num Files=8 Remote Size=1MB", log)
        Assert.Equal(6, Remote().Length)
        Assert.All(Remote(), Sub(n) Assert.False(n.StartsWith(Day(-2, 0).ToString("yyyy-MM-dd"))))

        ' The oldest day is found by date, not by the listing's order, and a folder over 2 GB counts.
        Serve(Day(-2, 8), Day(-1, 8), Day(-1, 12))
        Dim big As String = Path.Combine(Images, Name(Day(-1, 8)))
        Using fs As FileStream = File.OpenWrite(big)
            fs.SetLength(3L * 1024 * 1024 * 1024)
        End Using
        File.SetLastWriteTime(big, Day(-1, 8))
        ' Re-dating the file named two days back to today means its name sorts first, but by date
        ' the oldest day is yesterday, which holds the 3 GiB file and one other.
        File.SetLastWriteTime(Path.Combine(Images, Name(Day(-2, 8))), Day(0, 0, 1))
        log = Check("1")
        ' 3 GiB is 3072 MiB; the two 128 KiB files add 0.25 MiB, giving 3072.25, logged as
        ' 3072.3MB.
        Assert.Contains("Threshold reached - 2 images deleted for day=" & Day(-1, 0).ToString("dd-MM-yyyy") & ". Num Files=3 Remote Size=3072.3MB", log)
        Assert.Equal({Name(Day(-2, 8))}, Remote())
    End Sub

    <Fact>
    Public Sub OverThresholdKeepsToday()
        ' Today is the only day, so a threshold of 0 is reached but there is no older day to
        ' delete.
        Serve(Day(0, 0, 1), Day(0, 0, 2))
        Dim log As String = Check("0")
        Assert.Contains("InstanceID: 104", log)
        Assert.Contains("Threshold reached - but not deleting today", log)
        Assert.Equal(2, Remote().Length)
    End Sub

    <Fact>
    Public Sub UnderThresholdDeletesNothing()
        ServeSample()
        ' 1MB stays under a threshold of 2, so instance 102 is logged and all eight files stay.
        Dim log As String = Check("2")
        Assert.Contains("InstanceID: 102", log)
        Assert.Contains("Threshold not reached - no delete necessary. Num Files=8 Remote Size=1MB", log)
        Assert.Equal(8, Remote().Length)
    End Sub

    <Fact>
    Public Sub EmptyFolderIsReported()
        ' Serve with no times leaves the folder empty.
        Serve()
        Assert.Contains("InstanceID: 103", Check("1"))
    End Sub

    <Theory>
    <InlineData("FTPHost")>
    <InlineData("FTPUser")>
    <InlineData("FTPPwd")>
    Public Sub MissingServerSettingIsReported(ByVal key As String)
        ServeSample()
        ' Blanking any one of host, user or password must stop the check at instance 100 with no
        ' file touched.
        Dim log As String = Check("1", key)
        Assert.Contains("InstanceID: 100", log)
        Assert.Equal(8, Remote().Length)
    End Sub

    <Fact>
    Public Sub FailedConnectionCheckIsReportedBeforeAnyFtpWork()
        ServeSample()
        Dim log As String = Check("1", proxy:="http://127.0.0.1:9")
        Assert.Contains("InstanceID: 101", log)
        Assert.Equal(8, Remote().Length)
    End Sub
End Class

Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Xunit

''' <summary>
''' The main window's jobs on the Xvfb display, with the settings of this project's App.config and
''' the sample folder on the stand-in FTP server.
''' </summary>
Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' The window each test opens; Dispose closes it even when an assertion fails, and tests that
    ''' reopen it dispose the old one first.
    ''' </summary>
    Private f As frmMain

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test starts from the eight-image
        ' sample.
        ServeSample()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If f IsNot Nothing Then f.Dispose()
    End Sub

    Private Function Text(ByVal controlName As String) As String
        ' Ctl searches nested controls too and takes the first match, throwing if the name is not
        ' found.
        Return f.Ctl(Of Control)(controlName).Text
    End Function

    ''' <summary>
    ''' The one item of the list's context menu.
    ''' </summary>
    Private Function Menu(ByVal listName As String) As MenuItem
        Return f.Ctl(Of ListBox)(listName).ContextMenu.MenuItems(0)
    End Function

    Private Sub Raise(ByVal target As Object, ByVal handler As String)
        ' The protected On… method is called by reflection to fire an event that has no public
        ' trigger, such as a ListBox's OnDoubleClick or a timer's OnTick.
        target.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub StartShowsSettingsLogAndConnectionState()
        f = Open()
        Assert.Equal({"127.0.0.1", "camera", "camera", "/images", "2", "/tmp/zalrarex-tests"},
                     {Text("txtFTPHost"), Text("txtFTPUser"), Text("txtFTPPass"), Text("txtFTPPath"), Text("txtThreshold"), Text("txtTempLocation")})
        Assert.True(f.Ctl(Of CheckBox)("chkShowLast").Checked)
        Dim log As String = String.Join(vbLf, f.Items("lstLog"))
        ' The title sits between a closing bracket and a next line that opens with one.
        Assert.Contains("]  ZALRAREX Image Manager" & vbLf & "[", log)
        Assert.Contains("Interweb Available", log)
        Assert.Equal("Interweb Up", f.StatusBar.Panels(2).Text)
        f.Dispose()

        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        ' Pointing the default proxy at a refused port makes the window's connection check fail
        ' while it opens; the old proxy comes back in Finally so later tests are unaffected.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            f = Open()
        Finally
            WebRequest.DefaultWebProxy = proxy
        End Try
        Assert.Equal("Interweb Down", f.StatusBar.Panels(2).Text)
        ' With nothing listed, Next, Last and the day menu must still run without throwing; the
        ' test fails if any of them throws.
        Assert.Empty(f.Items("lstDays"))
        f.Ctl(Of Button)("btnNext").PerformClick()
        f.Ctl(Of Button)("btnLast").PerformClick()
        Menu("lstDays").PerformClick()
    End Sub

    <Fact>
    Public Sub RemoteStatusListsDaysFilesAndFiguresAndShowsNewestImage()
        f = Open()
        ' Days come in date order as long dates, and the file list starts on the newest day.
        Assert.Equal({Day(-2, 0).ToLongDateString(), Day(-1, 0).ToLongDateString(), Day(0, 0).ToLongDateString()}, f.Items("lstDays"))
        Assert.Equal({Name(Day(0, 0, 1)), Name(Day(0, 0, 2)), Name(Day(0, 0, 3))}, f.Items("lstFiles"))
        Assert.Equal(Name(Day(-2, 8)), Text("lblFF"))
        Assert.Equal(Name(Day(0, 0, 3)), Text("lblLF"))
        Assert.Equal("8 files ", Text("lblTotalNum"))
        ' 1MB of the 2MB threshold reads 50%; after the threshold is set to 1 and Run is pressed,
        ' it reads 100% and the warning shows.
        Assert.Equal("1MB  (50%)", Text("lblTotalSize"))
        Assert.False(f.Ctl(Of Label)("lblWarning").Visible)
        Assert.Equal(Name(Day(0, 0, 3)), Text("lblImageName"))
        Assert.NotNull(f.Ctl(Of PictureBox)("PictureBox1").Image)

        f.Ctl(Of TextBox)("txtThreshold").Text = "1"
        f.Ctl(Of Button)("btnRun").PerformClick()
        Assert.Equal("1MB  (100%)", Text("lblTotalSize"))
        Assert.True(f.Ctl(Of Label)("lblWarning").Visible)
    End Sub

    <Fact>
    Public Sub ChoosingADayListsThatDaysFilesOnly()
        f = Open()
        f.Ctl(Of ListBox)("lstDays").SelectedIndex = 1
        Assert.Equal({Name(Day(-1, 8)), Name(Day(-1, 12)), Name(Day(-1, 16))}, f.Items("lstFiles"))
    End Sub

    <Fact>
    Public Sub NavigationButtonsAndDoubleClickShowTheImage()
        f = Open()
        Dim picture As PictureBox = f.Ctl(Of PictureBox)("PictureBox1")
        f.Ctl(Of Button)("btnBegin").PerformClick()
        Assert.Equal(Name(Day(-2, 8)), Text("lblImageName"))
        Dim first As Image = picture.Image
        f.Ctl(Of Button)("btnPrev").PerformClick()
        ' Prev on the first image keeps the very same Image object, so the picture is not
        ' reloaded; Next does load a new one.
        Assert.Same(first, picture.Image)
        f.Ctl(Of Button)("btnNext").PerformClick()
        Assert.Equal(Name(Day(-2, 12)), Text("lblImageName"))
        Assert.NotSame(first, picture.Image)
        f.Ctl(Of Button)("btnLast").PerformClick()
        Assert.Equal(Name(Day(0, 0, 3)), Text("lblImageName"))
        Dim last As Image = picture.Image
        f.Ctl(Of Button)("btnNext").PerformClick()
        ' Next on the last image likewise keeps both the picture and its name.
        Assert.Same(last, picture.Image)
        Assert.Equal(Name(Day(0, 0, 3)), Text("lblImageName"))

        Dim files As ListBox = f.Ctl(Of ListBox)("lstFiles")
        ' Clearing first leaves row 0 as the only selection, so the double-click acts on that file
        ' alone.
        files.ClearSelected()
        files.SelectedIndex = 0
        Raise(files, "OnDoubleClick")
        Assert.Equal(Name(Day(0, 0, 1)), Text("lblImageName"))
        ' Next steps on from the double-clicked file, so the navigation position follows the
        ' double-click.
        f.Ctl(Of Button)("btnNext").PerformClick()
        Assert.Equal(Name(Day(0, 0, 2)), Text("lblImageName"))

        ' An image already in the temp folder is shown from there.
        Dim local As String = Path.Combine(Text("txtTempLocation"), Name(Day(-2, 8)))
        ' A 7×5 picture tells the local copy apart from the server's 32×24 JPEGs.
        Using bmp As New Bitmap(7, 5)
            bmp.Save(local)
        End Using
        Try
            f.Ctl(Of Button)("btnBegin").PerformClick()
            Assert.Equal(Name(Day(-2, 8)), Text("lblImageName"))
            Assert.Equal(New Size(7, 5), picture.Image.Size)
        Finally
            ' The local copy is removed so later steps fetch from the server again.
            File.Delete(local)
        End Try

        ' Prev after a relist that shortened the listing goes to its last image.
        f.Ctl(Of Button)("btnLast").PerformClick()
        f.Ctl(Of CheckBox)("chkShowLast").Checked = False
        ' The position was the eighth image; the new listing holds two, so Prev must land on the
        ' second of them.
        Serve(Day(-2, 8), Day(-2, 12))
        f.Ctl(Of Button)("btnRun").PerformClick()
        f.Ctl(Of Button)("btnPrev").PerformClick()
        Assert.Equal(Name(Day(-2, 12)), Text("lblImageName"))
    End Sub

    <Fact>
    Public Sub DeleteImagesRemovesTheSelectedFilesOnlyWhenConfirmed()
        f = Open()
        Dim files As ListBox = f.Ctl(Of ListBox)("lstFiles")
        files.ClearSelected()
        files.SetSelected(0, True)
        files.SetSelected(1, True)
        ' The answer is queued before the click, because the confirmation is modal and
        ' PerformClick returns only once it closes; the timer still ticks inside the dialog's
        ' message loop.
        Answer("No")
        Menu("lstFiles").PerformClick()
        Assert.Equal(8, Remote().Length)

        Answer("Yes")
        Menu("lstFiles").PerformClick()
        Assert.DoesNotContain(Name(Day(0, 0, 1)), Remote())
        Assert.DoesNotContain(Name(Day(0, 0, 2)), Remote())
        ' Only the two selected files, today's first and second, are gone.
        Assert.Equal(6, Remote().Length)
        Dim log As String = String.Join(vbLf, f.Items("lstLog"))
        Assert.Contains(Name(Day(0, 0, 1)) & " deleted", log)
        Assert.Contains(Name(Day(0, 0, 2)) & " deleted", log)
        Assert.Equal({Name(Day(0, 0, 3))}, f.Items("lstFiles"))

        ' A failed delete is logged, and refresh is given back.
        File.Delete(Path.Combine(Images, Name(Day(0, 0, 3))))
        files.SelectedIndex = 0
        Answer("Yes")
        Menu("lstFiles").PerformClick()
        Assert.Contains(f.Items("lstLog"), Function(l) l.Contains("Error: "))
        Assert.True(f.Ctl(Of CheckBox)("chkRefresh").Enabled)
        Assert.False(f.Ctl(Of CheckBox)("chkRefresh").Checked)
    End Sub

    <Fact>
    Public Sub DeleteDayRemovesAllThatDaysFiles()
        f = Open()
        f.Ctl(Of ListBox)("lstDays").SelectedIndex = 1
        Answer("Yes")
        Menu("lstDays").PerformClick()
        Assert.Equal({Name(Day(-2, 8)), Name(Day(-2, 12)), Name(Day(0, 0, 1)), Name(Day(0, 0, 2)), Name(Day(0, 0, 3))}, Remote())
    End Sub

    <Fact>
    Public Sub SaveWritesTheSettingsThatTheNextWindowReads()
        f = Open()
        f.Ctl(Of TabControl)("TabControl1").SelectedIndex = 2
        f.Ctl(Of TextBox)("txtFTPHost").Text = "localhost"
        ' A threshold that is not a number is saved as 50.
        f.Ctl(Of TextBox)("txtThreshold").Text = "abc"
        f.Ctl(Of CheckBox)("chkShowLast").Checked = False
        Try
            f.Ctl(Of Button)("btnSave").PerformClick()
            ' The saved file is read directly, not through the window, to check what was actually
            ' written.
            Dim saved = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).AppSettings.Settings
            Assert.Equal({"localhost", "50", "False"}, {saved("FTPHost").Value, saved("RemoteSpaceThresholdInMB").Value, saved("ShowLastRecordedImage").Value})
            f.Dispose()
            f = Open()
            Assert.Equal("localhost", Text("txtFTPHost"))
            Assert.Equal("50", Text("txtThreshold"))
            Assert.False(f.Ctl(Of CheckBox)("chkShowLast").Checked)
        Finally
            ' The values the other tests expect are written back even if an assertion failed.
            clsConfig.SetAppSettingString("FTPHost", "127.0.0.1")
            clsConfig.SetAppSettingString("RemoteSpaceThresholdInMB", "2")
            clsConfig.SetAppSettingString("ShowLastRecordedImage", "True")
        End Try
    End Sub

    <Fact>
    Public Sub SaveLoggingWritesEveryLogLine()
        f = Open()
        Dim logFile As String = "/tmp/zalrarex-tests/zalrarexImageManager.log"
        ' Deleting first means the file's lines can only come from this save; File.Delete does not
        ' throw if the file is missing.
        File.Delete(logFile)
        Answer("OK")
        Menu("lstLog").PerformClick()
        Assert.Equal(f.Items("lstLog"), File.ReadAllLines(logFile))
    End Sub

    <Fact>
    Public Sub SaveImageWritesThePictureButNeverOverAFile()
        f = Open()
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".jpg")
        ' "OK|path" types the target into the dialog's box before pressing OK.
        Answer("OK|" & target)
        f.Ctl(Of Button)("btnSaveImage").PerformClick()
        Using saved As Image = Image.FromFile(target)
            ' 32×24 matches the served JPEGs, so the shown picture is what was saved.
            Assert.Equal(New Size(32, 24), saved.Size)
        End Using

        File.WriteAllText(target, "kept")
        ' A second dialog follows when the target exists; the file must keep "kept".
        Answer("OK|" & target, "OK")
        f.Ctl(Of Button)("btnSaveImage").PerformClick()
        Assert.Equal("kept", File.ReadAllText(target))
    End Sub

    <Fact>
    Public Sub RefreshTimerRelistsUnlessDisabled()
        f = Open()
        ' Timer1 is read through a non-public instance property of frmMain.
        Dim timer As Object = GetType(frmMain).GetProperty("Timer1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
        File.Delete(Path.Combine(Images, Name(Day(0, 0, 3))))
        f.Ctl(Of CheckBox)("chkRefresh").Checked = True
        ' With chkRefresh checked, the tick does not relist, so the deleted file still shows among
        ' three.
        Raise(timer, "OnTick")
        Assert.Equal(3, f.Items("lstFiles").Length)
        f.Ctl(Of CheckBox)("chkRefresh").Checked = False
        ' Unchecked, the tick relists and the deleted file drops out.
        Raise(timer, "OnTick")
        Assert.Equal({Name(Day(0, 0, 1)), Name(Day(0, 0, 2))}, f.Items("lstFiles"))
    End Sub
End Class

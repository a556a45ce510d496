' Runs a Windows Forms viewer and cleaner for image files kept in one folder on an FTP server. At
' load it reads settings into the text boxes and, if a connection is found, starts a timer whose
' ticks rebuild the remote listing through btnRun_Click unless the refresh checkbox is ticked.
' getFTPDirectoryList fills a 1-based collection of file names, a list of days taken from
' modification dates and a storage summary, and lstDays then filters names by a yyyy-MM-dd prefix
' into lstFiles. Navigation buttons move imageIndex through the collection and getImage shows that
' file, from the temp folder when a copy is there or else by download. Deletes act on lstFiles
' entries and hold off the timer refresh while they run.
Imports System.Net
Imports System.IO
Imports System.IO.File
Imports System.Net.FtpClient
Imports belraTix.startupModule

Public Class frmMain

    ''' <summary>
    ''' Set only in Form1_Load. getImage and btnRun_Click check it, so a failed check at startup
    ''' blocks every later fetch until the form is reopened.
    ''' </summary>
    Private interwebStatus As Boolean = False

    ''' <summary>
    ''' 1-based position in ftpDirectoryList of the image on show. 0 means nothing has been picked
    ''' yet, so btnPrev does nothing until another button or a double-click sets it.
    ''' </summary>
    Private imageIndex As Integer = 0               'current remote image index

    ''' <summary>
    ''' A VB Collection, so items run from 1 to Count. It is replaced on every refresh and holds
    ''' file names in the order the server listed them.
    ''' </summary>
    Private ftpDirectoryList As New Collection      'List of image files on server

    ' **************************************************************
    ' Initialisation
    ' **************************************************************

    Public StatusBar As New ProgressStatus()

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The status bar must exist before the progress value is set and before logOut(..., True)
        ' or the panel setters index its panels.
        InitializeStatusBar()
        StatusBar.progressBar.Value = 0
        LoadConfig()
        Application.DoEvents()
        logOut("----------------------------------------------------------------------")
        logOut(Me.Text)
        logOut("By: R. Mercer (c) 2008-2014")
        logOut("Version: " & Application.ProductVersion)
        logOut("Machine: " & Environment.MachineName)
        logOut("OS: " & Environment.OSVersion.ToString())
        logOut("----------------------------------------------------------------------")
        logOut("")
        If startupModule.IsConnectionAvailable() Then
            logOut("Interweb Available")
            StatusBar.Panels(2).Text = "Interweb Up"
            interwebStatus = True
            Timer2.Enabled = True
            ' Calls the tick handler directly so the first listing is fetched at once rather than
            ' after the first timer interval.
            Timer1_Tick(sender, e)
            Timer1.Enabled = True
        Else
            logOut("Interweb NOT Available")
            StatusBar.Panels(2).Text = "Interweb Down"
        End If
        lblVersion.Text = "Version: " & Application.ProductVersion
        Application.DoEvents()
    End Sub

    Private Sub setStatusBarText(ByVal msg As String)
        StatusBar.Panels(0).Text = msg
    End Sub

    Private Sub setStatusBarDate(ByVal msg As String)
        StatusBar.Panels(3).Text = msg
    End Sub


    Private Sub LoadConfig()
        ' Each setting falls back to the given default when it is absent. For example, the
        ' threshold starts at 50 MB and the temp location starts at a fixed folder.
        txtFTPHost.Text = clsConfig.GetAppSettingString("FTPHost", "")
        txtFTPPass.Text = clsConfig.GetAppSettingString("FTPPwd", "")
        txtFTPUser.Text = clsConfig.GetAppSettingString("FTPUser", "")
        txtFTPPath.Text = clsConfig.GetAppSettingString("FTPRemotePath", "")
        txtThreshold.Text = clsConfig.GetAppSettingString("RemoteSpaceThresholdInMB", "50")
        txtTempLocation.Text = clsConfig.GetAppSettingString("TempImageLocation", "c:\temp\zalrarex")
        If txtTempLocation.Text <> "" Then
            startupModule.FolderExists(txtTempLocation.Text, True)
        End If
        chkShowLast.Checked = False
        ' CBool throws on a stored value that is not a Boolean string. btnSave_Click only ever
        ' writes "True" or "False".
        If CBool(clsConfig.GetAppSettingString("ShowLastRecordedImage", "True")) Then
            chkShowLast.Checked = True
        End If

    End Sub

    Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cleanup()
    End Sub

    Private Sub cleanup()
        ' Drops the shown image from the picture box when the form is closing.
        PictureBox1.Image = Nothing
    End Sub


    Private Sub logOut(ByVal msg As String, Optional ByVal sbOut As Boolean = False)
        ' Each entry is stamped with the current time. Selecting the last item scrolls the list to
        ' the newest entry. With sbOut the same text also goes to status panel 0.
        lstLog.Items.Add("[" & DateTime.Now.ToString & "]  " & msg)
        lstLog.SelectedIndex = lstLog.Items.Count - 1
        If sbOut Then
            setStatusBarText(msg)
        End If
    End Sub

    ' **************************************************************
    ' PicturePerSecond
    ' **************************************************************

    Private Sub getFTPDirectoryList()
        ' Tracks the date of the previous listed file, so a day entry is added each time the date
        ' changes. Files in one run of the same day give one entry.
        Dim lastDay As String = ""

        ' The outer Try catches failures in the summary step, such as CInt on a non-numeric
        ' threshold. btnRun is re-enabled on both paths so the user can retry.
        Try
            ftpDirectoryList = New Collection           'Class level variable.  List all the image files

            Dim fc As FtpClient
            btnRun.Enabled = False
            Dim totalMB As Double = 0.0
            Dim totalBytes As Int64 = 0
            lblWarning.Visible = False
            lstDays.Items.Clear()
            logOut("Getting Remote Directory List...", True)
            Application.DoEvents()

            Dim start As DateTime = DateTime.Now

            fc = New FtpClient()
            ' A connect or listing failure is logged here and the method goes on with whatever
            ' files were gathered before the error.
            Try
                fc.Host = txtFTPHost.Text
                fc.Credentials = New System.Net.NetworkCredential(txtFTPUser.Text, txtFTPPass.Text)
                fc.ConnectTimeout = 10000
                logOut("Connecting...", False)
                fc.Connect()
                fc.SetWorkingDirectory(txtFTPPath.Text)
                ' get a directory listing and show it
                Dim fo As FtpListItem
                For Each fo In fc.GetListing(fc.GetWorkingDirectory())
                    If fo.Type = FtpFileSystemObjectType.File Then
                        totalBytes += fo.Size                                   'Calculate Storage Used
                        ftpDirectoryList.Add(fo.Name)                           'List files on remote server
                        ' The day key uses dd-MM-yyyy for comparison only. The list shows the long
                        ' date string, which lstDays_SelectedIndexChanged parses back.
                        If lastDay <> fo.Modified.ToString("dd-MM-yyyy") Then   'Use modified dates to add to list of available Days to view images
                            lastDay = fo.Modified.ToString("dd-MM-yyyy")
                            lstDays.Items.Add(fo.Modified.ToLongDateString)
                        End If
                    End If
                Next
                fc.Disconnect()
                fc = Nothing
            Catch ex As Exception
                logOut("Error: " & ex.Message)
                fc.Dispose()
            End Try

            If lstDays.Items.Count > 0 Then
                lstDays.SelectedIndex = lstDays.Items.Count - 1
                lstFiles.Items.Clear()
                ' Called directly as well as through the event raised by setting SelectedIndex, so
                ' lstFiles is refilled even when no change event fires.
                lstDays_SelectedIndexChanged(Nothing, Nothing)
                lstFiles.SelectedIndex = lstFiles.Items.Count - 1
            End If

            If totalBytes > 0 Then
                ' Converts bytes to MB using 1048576 bytes per MB. For example, 78643200 bytes
                ' gives 75 MB. With a threshold of 50 that is at least the threshold, so the
                ' warning shows, and the label reads "75MB  (150%)".
                totalMB = totalBytes / 1048576.0
                If totalMB >= CInt(txtThreshold.Text) Then
                    lblWarning.Visible = True
                End If
                ' Reached only when totalBytes > 0, which needs at least one listed file, so
                ' Item(1) and Item(Count) exist.
                lblFF.Text = ftpDirectoryList.Item(1).ToString
                lblLF.Text = ftpDirectoryList.Item(ftpDirectoryList.Count).ToString
                lblTotalSize.Text = totalMB.ToString("#.#") & "MB  (" & ((totalMB / CInt(txtThreshold.Text)) * 100).ToString("#.#") & "%)"
                lblTotalNum.Text = ftpDirectoryList.Count.ToString & " files "
            End If

            Dim timeTaken As TimeSpan = DateTime.Now.Subtract(start)

            ' Only the Minutes and Seconds parts are shown, so any whole hours are left out of the
            ' text.
            logOut("Remote Directory Retrieved. Time Taken=" & timeTaken.Minutes.ToString & "m " & timeTaken.Seconds.ToString & "s", True)
            btnRun.Enabled = True
            Application.DoEvents()

        Catch ex As Exception
            logOut("Get Directory Error: " & ex.Message, True)
            btnRun.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' When imageName is given, k is ignored. The picture changes only when the image was read from
    ''' the temp folder or downloaded.
    ''' </summary>
    Private Sub getImage(ByVal k As Integer, Optional ByVal imageName As String = "")
        ' Nothing happens without a connection at startup or an empty listing. For k outside
        ' 1..Count, Collection.Item throws, and no handler here catches that.
        If Not interwebStatus Then
            Exit Sub
        End If
        If ftpDirectoryList.Count <= 0 Then
            Exit Sub
        End If
        setStatusBarText("")
        Dim remoteImage As String

        If imageName <> "" Then
            remoteImage = imageName
        Else
            remoteImage = ftpDirectoryList.Item(k).ToString
        End If
        Dim tempPath As String = ""
        ' Local copies are looked for in the configured temp folder, or in the application folder
        ' when that setting is blank.
        If txtTempLocation.Text <> "" Then
            tempPath = txtTempLocation.Text
        Else
            tempPath = Application.StartupPath()
        End If

        Dim ms As Stream = Nothing
        ' When a file of the same name exists locally, it is read from disk and no FTP call is
        ' made.
        If startupModule.FileExists(tempPath & "\" & remoteImage) Then
            logOut("Showing Local File")
            ms = New MemoryStream(File.ReadAllBytes(tempPath & "\" & remoteImage))
        Else
            logOut("Downloading image: " & remoteImage)
            Application.DoEvents()
            ' May return Nothing after repeated failures. In that case the picture and name label
            ' stay as they were.
            ms = DownloadFileFromServer(remoteImage)
            logOut("Image Retrieved")
        End If
        Application.DoEvents()
        Try
            If ms IsNot Nothing Then
                ' The new image is assigned before the old one is disposed, so the picture box
                ' never holds a disposed image. The stream is left open because Image.FromStream
                ' needs it for the image's lifetime.
                Dim previous As Image = PictureBox1.Image
                PictureBox1.Image = Image.FromStream(ms)
                If previous IsNot Nothing Then previous.Dispose()
                lblImageName.Text = remoteImage
            End If
        Catch ex As Exception
            logOut("Error: " & ex.Message)
        End Try

    End Sub


    Public Function DownloadFileFromServer(ByVal remoteFile As String) As Stream
        ' Counts failed attempts. Each pass builds a fresh client, and after the 10th failure the
        ' loop ends and Nothing is returned.
        Dim tries As Integer = 0
        While (True)
            Dim fc As FtpClient = Nothing
            Try
                fc = New FtpClient()
                fc.Host = txtFTPHost.Text
                fc.Credentials = New System.Net.NetworkCredential(txtFTPUser.Text, txtFTPPass.Text)
                fc.ConnectTimeout = 10000
                logOut("Connecting...")
                fc.Connect()
                Dim ms As System.IO.Stream = fc.OpenRead(txtFTPPath.Text & "/" & remoteFile)
                ' Disconnects once OpenRead has returned and hands the stream back to the caller.
                ' The Finally block still runs after the Return, so each attempt's client is
                ' disposed.
                fc.Disconnect()
                Return ms
            Catch ex As Exception ' try 10 times then give up
                tries += 1
                If tries = 10 Then
                    logOut("Given Up: Msg=" & ex.Message)
                    Exit While
                Else
                    logOut("Failed to delete. Trying again. Attempt No. " & tries.ToString & "...")
                End If
            Finally
                If fc IsNot Nothing Then fc.Dispose()
            End Try
        End While
        Return Nothing

    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' A ticked chkRefresh pauses the automatic refresh. deleteImages relies on this to keep
        ' refreshes out while it deletes.
        If Not chkRefresh.Checked Then
            btnRun_Click(sender, e)
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Timer2 only updates the clock in status panel 3. It is enabled at load only when a
        ' connection was found.
        setStatusBarDate(DateTime.Now.ToString)
    End Sub

    Private Sub mnuDeleteImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteImages.Click
        ' Button2 (No) is the default, so pressing Enter cancels. The count shown is the number of
        ' selected files.
        Dim result As Integer = MessageBox.Show("Really Delete " & lstFiles.SelectedItems.Count.ToString & " Remote Images?", "Delete Remote Images", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then
            deleteImages(sender, e, "")
        End If
    End Sub

    Private Sub mnuDeleteDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteDay.Click
        If lstDays.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' Parses the long date string that getFTPDirectoryList put in the list. This turns it back
        ' into a date, which is passed on in yyyy-MM-dd form.
        Dim dayDate As Date = Date.Parse(lstDays.SelectedItem.ToString)
        Dim result As Integer = MessageBox.Show("Really Delete All Remote Images for " & lstDays.SelectedItem.ToString & " ?", "Delete Remote Images", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then
            deleteImages(sender, e, dayDate.ToString("yyyy-MM-dd"))
        End If
    End Sub

    Private Sub deleteImages(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal dayDate As String)

        ' DoEvents in the loops below lets Timer1 ticks run. Ticking chkRefresh makes those ticks
        ' skip the refresh, and disabling the box stops the user from undoing that. The old state
        ' is saved to restore afterwards.
        Dim rState As Boolean = chkRefresh.Checked
        chkRefresh.Enabled = False
        If Not chkRefresh.Checked Then
            chkRefresh.Checked = True
        End If
        logOut("Deleting Image(s)...", True)
        Application.DoEvents()
        Dim fc As FtpClient
        fc = New FtpClient()
        fc.Host = txtFTPHost.Text
        fc.Credentials = New System.Net.NetworkCredential(txtFTPUser.Text, txtFTPPass.Text)
        fc.ConnectTimeout = 10000
        Try
            fc.Connect()
            Dim k As Integer
            Dim imageCount As Integer = 0

            ' A non-empty dayDate deletes every entry in lstFiles, which
            ' lstDays_SelectedIndexChanged filled with the chosen day's files. An empty one
            ' deletes only the selected entries.
            If dayDate <> "" Then
                ' Maximum equals the number of files. When it is 0 the loop never runs, so
                ' UpdatePBLabel never divides by zero.
                StatusBar.progressBar.Maximum = lstFiles.Items.Count()
                StatusBar.progressBar.Value = 0

                For k = 0 To lstFiles.Items.Count() - 1
                    ' Remote paths are built as the configured folder, a slash and the file name.
                    ' A failure stops the loop, and files deleted before it stay deleted.
                    fc.DeleteFile(txtFTPPath.Text & "/" & lstFiles.Items(k).ToString)
                    imageCount += 1
                    logOut(lstFiles.Items(k).ToString & " deleted")
                    StatusBar.progressBar.Value = k + 1
                    UpdatePBLabel()
                    Application.DoEvents()
                Next
            Else
                StatusBar.progressBar.Maximum = lstFiles.SelectedItems.Count()
                StatusBar.progressBar.Value = 0
                For k = 0 To lstFiles.SelectedItems.Count() - 1
                    fc.DeleteFile(txtFTPPath.Text & "/" & lstFiles.SelectedItems(k).ToString)
                    imageCount += 1
                    logOut(lstFiles.SelectedItems(k).ToString & " deleted")
                    StatusBar.progressBar.Value = k + 1
                    UpdatePBLabel()
                    Application.DoEvents()
                Next
            End If
            fc.Disconnect()
            logOut("Images Deleted (" & imageCount.ToString & ")", True)
        Catch ex As Exception
            logOut("Error: " & ex.Message)
            fc.Dispose()
        End Try
        ' Restores the refresh checkbox, then calls the tick handler so the listing is rebuilt,
        ' unless the user had refresh paused.
        chkRefresh.Enabled = True
        chkRefresh.Checked = rState
        Timer1_Tick(sender, e)

    End Sub


    Private Sub btnExit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        btnExit.Text = "Bye Bye..."
        btnExit.Enabled = False
        End
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        ' Resets the progress bar left over from a delete before refreshing.
        StatusBar.progressBar.Value = 0
        If Not interwebStatus Then
            MessageBox.Show("No Connection to the Internet", "Interweb Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        getFTPDirectoryList()
        ' With "show last" set, each refresh, including each timer tick, jumps to the last listed
        ' file.
        If chkShowLast.Checked Then
            btnLast_Click(sender, e)
        End If
    End Sub

    ' **************************************************************
    ' First Image
    ' **************************************************************

    Private Sub btnBegin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBegin.Click
        ' Moves to the first item of the 1-based collection and shows it.
        imageIndex = 1
        getImage(imageIndex)
    End Sub

    ' **************************************************************
    ' Prev Image
    ' **************************************************************

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If imageIndex > 1 Then
            ' Math.Min pulls the index back inside the list if a refresh made the list shorter
            ' than the current position.
            imageIndex = Math.Min(imageIndex - 1, ftpDirectoryList.Count)
            getImage(imageIndex)
        End If
    End Sub

    ' **************************************************************
    ' Next Image
    ' **************************************************************

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Stops at Count, so Next never runs past the last listed file.
        If imageIndex < ftpDirectoryList.Count Then
            imageIndex += 1
            getImage(imageIndex)
        End If
    End Sub

    ' **************************************************************
    ' Last Image
    ' **************************************************************

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' With an empty list this sets imageIndex to 0, and getImage returns at once.
        imageIndex = ftpDirectoryList.Count
        getImage(imageIndex)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        clsConfig.SetAppSettingString("FTPHost", txtFTPHost.Text)
        clsConfig.SetAppSettingString("FTPUser", txtFTPUser.Text)
        clsConfig.SetAppSettingString("FTPPwd", txtFTPPass.Text)
        clsConfig.SetAppSettingString("FTPRemotePath", txtFTPPath.Text)
        ' A blank or non-numeric threshold is replaced with 50 before saving. This keeps the CInt
        ' calls in getFTPDirectoryList working.
        If txtThreshold.Text = "" OrElse Not IsNumeric(txtThreshold.Text) Then
            txtThreshold.Text = "50"
        End If
        clsConfig.SetAppSettingString("RemoteSpaceThresholdInMB", txtThreshold.Text)
        If chkShowLast.Checked Then
            clsConfig.SetAppSettingString("ShowLastRecordedImage", "True")
        Else
            clsConfig.SetAppSettingString("ShowLastRecordedImage", "False")

        End If
    End Sub

    Private Sub lstFiles_DoubleClick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.DoubleClick
        ' Matches the clicked name to its position in ftpDirectoryList so Prev and Next carry on
        ' from that file. The first match wins.
        If lstFiles.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Dim j As Integer
        For j = 1 To ftpDirectoryList.Count
            If ftpDirectoryList.Item(j).ToString = lstFiles.SelectedItem.ToString Then
                imageIndex = j
                getImage(j)
                Exit Sub
            End If
        Next
    End Sub

    Private Sub lstDays_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDays.SelectedIndexChanged
        If lstDays.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' Files are matched on a name prefix in yyyy-MM-dd form, not on their modified date.
        Dim dayDate As String = Date.Parse(lstDays.SelectedItem.ToString).ToString("yyyy-MM-dd")
        Dim dayFound As Boolean = False
        lstFiles.Items.Clear()
        For i As Integer = 1 To ftpDirectoryList.Count
            If ftpDirectoryList.Item(i).ToString.StartsWith(dayDate) Then
                dayFound = True
                lstFiles.Items.Add(ftpDirectoryList.Item(i).ToString)
            Else
                ' After the first run of matching names, the first name that does not match ends
                ' the search. Matches later in the list are not added.
                If dayFound Then
                    Exit Sub
                End If
            End If
        Next
    End Sub

    Private Sub mnuSaveLogging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveLogging.Click
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileLoc As String
            ' The log file is written to the temp folder, or to the application folder when that
            ' setting is blank. CreateText overwrites any earlier log of that name.
            If txtTempLocation.Text <> "" Then
                fileLoc = txtTempLocation.Text
            Else
                fileLoc = Application.StartupPath()
            End If
            sw = File.CreateText(fileLoc & "\zalrarexImageManager.log")
            Dim i As Integer
            For i = 0 To lstLog.Items.Count - 1
                sw.WriteLine(lstLog.Items(i).ToString)
            Next
            MessageBox.Show("Log file saved to: " & fileLoc & "\zalrarexImageManager.log", "Save Log", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Save Log", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Closes the writer on success and on failure, which flushes the written lines to
            ' disk.
            If sw IsNot Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    Private Sub btnSaveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveImage.Click
        Dim imageName As String = ""
        ' InputBox returns an empty string on Cancel, so the Length check also covers cancelling.
        ' Saving is refused when the file already exists.
        imageName = InputBox("Enter the path and filename to save to:", "Save Image", txtTempLocation.Text & "\\" & lblImageName.Text)
        If imageName.Length > 0 Then
            If startupModule.FileExists(imageName) Then
                MsgBox("Select another name as this already exists", MsgBoxStyle.Exclamation, "Save Image")
            Else
                If PictureBox1.Image IsNot Nothing Then
                    PictureBox1.Image.Save(imageName)
                End If
            End If
        End If
    End Sub

    Private Sub UpdatePBLabel()
        ' Integer division gives a whole percentage. For example, 3 of 8 gives 300 \ 8 = 37, so
        ' the text is "37% Done".
        Dim str As String = ((StatusBar.progressBar.Value * 100) \ StatusBar.progressBar.Maximum).ToString()

        str &= "% Done"

        ' Draws straight onto the progress bar's surface. The text is not kept, so the next
        ' repaint of the bar clears it.
        Dim g As System.Drawing.Graphics = StatusBar.progressBar.CreateGraphics()

        Using labelFont As New System.Drawing.Font("Verdana", 8, System.Drawing.FontStyle.Regular)
            g.DrawString(str, labelFont, System.Drawing.Brushes.White, 5, 0)
        End Using

        g.Dispose()

    End Sub


    '********************************************************************
    '   Set Status Bar Control 
    '********************************************************************
    Private Sub InitializeStatusBar()
        ' Four panels are built, and their order sets the panel indexes the rest of the form uses.
        Dim sbTextmsg As New System.Windows.Forms.StatusBarPanel
        Dim sbProgress As New System.Windows.Forms.StatusBarPanel
        Dim sbTextconnection As New System.Windows.Forms.StatusBarPanel
        Dim sbTextclock As New System.Windows.Forms.StatusBarPanel

        sbTextmsg.Text = "ZALRAREX Image Manager"
        sbTextmsg.AutoSize = StatusBarPanelAutoSize.Contents
        sbProgress.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        sbTextconnection.Text = ""
        sbTextconnection.AutoSize = StatusBarPanelAutoSize.Contents
        sbTextclock.AutoSize = StatusBarPanelAutoSize.Contents

        ' Add Main Panel
        With StatusBar
            .Panels.Add(sbTextmsg)
            .Panels.Add(sbProgress)
            .Panels.Add(sbTextconnection)
            .Panels.Add(sbTextclock)
            .ShowPanels = True

            ' Must come after the panels are added, because the setter indexes Panels. Index 1 is
            ' sbProgress. The panel order is 0 message, 1 progress, 2 connection state and 3
            ' clock, and setStatusBarText and setStatusBarDate rely on it.
            .ProgressBarPanel = 1
            .progressBar.Minimum = 0
            .progressBar.Maximum = 100
            .progressBar.Style = ProgressBarStyle.Continuous

        End With

        ' Add the control to the form.
        Me.Controls.Add(StatusBar)

    End Sub

    ''' <summary>
    ''' A StatusBar that hosts a ProgressBar over the panel marked by ProgressBarPanel. The bar stays
    ''' hidden until that panel is first owner-drawn.
    ''' </summary>
    Public Class ProgressStatus
        Inherits System.Windows.Forms.StatusBar
        ''' <summary>
        ''' Added as a child control but hidden. Reposition shows it and fits it to the owner-drawn
        ''' panel's bounds.
        ''' </summary>
        Public progressBar As New System.Windows.Forms.ProgressBar()
        ''' <summary>
        ''' -1 means no panel has been chosen yet. In that state no panel is owner-drawn, so the bar
        ''' never appears.
        ''' </summary>
        Private _progressBarPanel As Integer = -1

        Public Sub New()
            MyBase.New()
            Me.progressBar.Hide()
            Me.Controls.Add(progressBar)
        End Sub

        Public Property ProgressBarPanel() As Integer
            Get
                Return _progressBarPanel
            End Get
            Set(ByVal value As Integer)
                _progressBarPanel = value
                ' Only an owner-draw panel raises DrawItem, so this style is what lets Reposition
                ' place the bar.
                Me.Panels(Me._progressBarPanel).Style = StatusBarPanelStyle.OwnerDraw
            End Set
        End Property

        Private Sub Reposition(ByVal sender As Object, ByVal sbdevent As StatusBarDrawItemEventArgs) Handles MyBase.DrawItem
            'Resposition progress bar
            Me.progressBar.Location = New Point(sbdevent.Bounds.X, sbdevent.Bounds.Y)
            ' Runs on every draw of that panel, so the bar follows the panel when the form is
            ' resized.
            Me.progressBar.Size = New Size(sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            Me.progressBar.Show()
        End Sub

    End Class

    Private Sub frmMain_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Keeps the tab control tracking the form size, with fixed margins subtracted from width
        ' and height.
        TabControl1.Width = Me.Width - 25
        TabControl1.Height = Me.Height - 70
    End Sub
End Class

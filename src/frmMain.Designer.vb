<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.mnuDeleteImages = New System.Windows.Forms.MenuItem()
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu()
        Me.mnuDeleteDay = New System.Windows.Forms.MenuItem()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.lstDays = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSaveImage = New System.Windows.Forms.Button()
        Me.chkRefresh = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnBegin = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblImageName = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblLF = New System.Windows.Forms.Label()
        Me.lblTotalNum = New System.Windows.Forms.Label()
        Me.lblTotalSize = New System.Windows.Forms.Label()
        Me.lblFF = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLastFile = New System.Windows.Forms.Label()
        Me.lblfirstFile = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.ContextMenu3 = New System.Windows.Forms.ContextMenu()
        Me.mnuSaveLogging = New System.Windows.Forms.MenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtTempLocation = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtFTPUser = New System.Windows.Forms.TextBox()
        Me.txtFTPPass = New System.Windows.Forms.TextBox()
        Me.txtFTPPath = New System.Windows.Forms.TextBox()
        Me.txtThreshold = New System.Windows.Forms.TextBox()
        Me.txtFTPHost = New System.Windows.Forms.TextBox()
        Me.chkShowLast = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDeleteImages})
        '
        'mnuDeleteImages
        '
        Me.mnuDeleteImages.Index = 0
        Me.mnuDeleteImages.Text = "Delete Image(s)"
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDeleteDay})
        '
        'mnuDeleteDay
        '
        Me.mnuDeleteDay.Index = 0
        Me.mnuDeleteDay.Text = "Delete Day"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(922, 719)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 21
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(914, 693)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Main"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstFiles)
        Me.GroupBox2.Controls.Add(Me.lstDays)
        Me.GroupBox2.Location = New System.Drawing.Point(666, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 641)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Remote Image List"
        '
        'lstFiles
        '
        Me.lstFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFiles.ContextMenu = Me.ContextMenu1
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.Location = New System.Drawing.Point(7, 166)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFiles.Size = New System.Drawing.Size(186, 457)
        Me.lstFiles.TabIndex = 20
        '
        'lstDays
        '
        Me.lstDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDays.ContextMenu = Me.ContextMenu2
        Me.lstDays.HorizontalScrollbar = True
        Me.lstDays.Location = New System.Drawing.Point(7, 14)
        Me.lstDays.Name = "lstDays"
        Me.lstDays.Size = New System.Drawing.Size(186, 145)
        Me.lstDays.TabIndex = 22
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSaveImage)
        Me.GroupBox1.Controls.Add(Me.chkRefresh)
        Me.GroupBox1.Controls.Add(Me.btnExit)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnLast)
        Me.GroupBox1.Controls.Add(Me.btnNext)
        Me.GroupBox1.Controls.Add(Me.btnPrev)
        Me.GroupBox1.Controls.Add(Me.btnBegin)
        Me.GroupBox1.Controls.Add(Me.btnRun)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.lblImageName)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.lblLF)
        Me.GroupBox1.Controls.Add(Me.lblTotalNum)
        Me.GroupBox1.Controls.Add(Me.lblTotalSize)
        Me.GroupBox1.Controls.Add(Me.lblFF)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblLastFile)
        Me.GroupBox1.Controls.Add(Me.lblfirstFile)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(659, 641)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ZALRAREX Images"
        '
        'btnSaveImage
        '
        Me.btnSaveImage.Location = New System.Drawing.Point(540, 41)
        Me.btnSaveImage.Name = "btnSaveImage"
        Me.btnSaveImage.Size = New System.Drawing.Size(107, 21)
        Me.btnSaveImage.TabIndex = 29
        Me.btnSaveImage.Text = "Save..."
        '
        'chkRefresh
        '
        Me.chkRefresh.Location = New System.Drawing.Point(542, 64)
        Me.chkRefresh.Name = "chkRefresh"
        Me.chkRefresh.Size = New System.Drawing.Size(107, 19)
        Me.chkRefresh.TabIndex = 28
        Me.chkRefresh.Text = "Disable Refresh"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(540, 14)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(107, 22)
        Me.btnExit.TabIndex = 27
        Me.btnExit.Text = "Exit"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 14)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Viewed Image:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(620, 114)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(27, 21)
        Me.btnLast.TabIndex = 24
        Me.btnLast.Text = ">>"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(594, 114)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(26, 21)
        Me.btnNext.TabIndex = 23
        Me.btnNext.Text = ">"
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(567, 114)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(27, 21)
        Me.btnPrev.TabIndex = 22
        Me.btnPrev.Text = "<"
        '
        'btnBegin
        '
        Me.btnBegin.Location = New System.Drawing.Point(540, 114)
        Me.btnBegin.Name = "btnBegin"
        Me.btnBegin.Size = New System.Drawing.Size(27, 21)
        Me.btnBegin.TabIndex = 21
        Me.btnBegin.Text = "<<"
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(540, 84)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(107, 28)
        Me.btnRun.TabIndex = 20
        Me.btnRun.Text = "Remote Status"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(7, 142)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(640, 480)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'lblImageName
        '
        Me.lblImageName.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImageName.ForeColor = System.Drawing.Color.Blue
        Me.lblImageName.Location = New System.Drawing.Point(107, 109)
        Me.lblImageName.Name = "lblImageName"
        Me.lblImageName.Size = New System.Drawing.Size(240, 14)
        Me.lblImageName.TabIndex = 18
        Me.lblImageName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.Red
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWarning.ForeColor = System.Drawing.Color.White
        Me.lblWarning.Location = New System.Drawing.Point(360, 85)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(167, 21)
        Me.lblWarning.TabIndex = 17
        Me.lblWarning.Text = "Warning: Remote Space Low"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'lblLF
        '
        Me.lblLF.ForeColor = System.Drawing.Color.Blue
        Me.lblLF.Location = New System.Drawing.Point(107, 47)
        Me.lblLF.Name = "lblLF"
        Me.lblLF.Size = New System.Drawing.Size(240, 14)
        Me.lblLF.TabIndex = 16
        Me.lblLF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalNum
        '
        Me.lblTotalNum.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalNum.Location = New System.Drawing.Point(107, 68)
        Me.lblTotalNum.Name = "lblTotalNum"
        Me.lblTotalNum.Size = New System.Drawing.Size(240, 13)
        Me.lblTotalNum.TabIndex = 15
        Me.lblTotalNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalSize
        '
        Me.lblTotalSize.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalSize.Location = New System.Drawing.Point(107, 88)
        Me.lblTotalSize.Name = "lblTotalSize"
        Me.lblTotalSize.Size = New System.Drawing.Size(140, 14)
        Me.lblTotalSize.TabIndex = 14
        Me.lblTotalSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFF
        '
        Me.lblFF.ForeColor = System.Drawing.Color.Blue
        Me.lblFF.Location = New System.Drawing.Point(107, 26)
        Me.lblFF.Name = "lblFF"
        Me.lblFF.Size = New System.Drawing.Size(240, 14)
        Me.lblFF.TabIndex = 13
        Me.lblFF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 14)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Total Size:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Total Files:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLastFile
        '
        Me.lblLastFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastFile.Location = New System.Drawing.Point(33, 47)
        Me.lblLastFile.Name = "lblLastFile"
        Me.lblLastFile.Size = New System.Drawing.Size(67, 14)
        Me.lblLastFile.TabIndex = 10
        Me.lblLastFile.Text = "Last File:"
        Me.lblLastFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblfirstFile
        '
        Me.lblfirstFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfirstFile.Location = New System.Drawing.Point(40, 26)
        Me.lblfirstFile.Name = "lblfirstFile"
        Me.lblfirstFile.Size = New System.Drawing.Size(60, 14)
        Me.lblfirstFile.TabIndex = 9
        Me.lblfirstFile.Text = "First File:"
        Me.lblfirstFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(914, 693)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Logging"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lstLog)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(753, 569)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Logging"
        '
        'lstLog
        '
        Me.lstLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstLog.ContextMenu = Me.ContextMenu3
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.Location = New System.Drawing.Point(7, 18)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(740, 535)
        Me.lstLog.TabIndex = 6
        '
        'ContextMenu3
        '
        Me.ContextMenu3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSaveLogging})
        '
        'mnuSaveLogging
        '
        Me.mnuSaveLogging.Index = 0
        Me.mnuSaveLogging.Text = "Save"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(914, 693)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Config"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtTempLocation)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.btnSave)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.txtFTPUser)
        Me.GroupBox4.Controls.Add(Me.txtFTPPass)
        Me.GroupBox4.Controls.Add(Me.txtFTPPath)
        Me.GroupBox4.Controls.Add(Me.txtThreshold)
        Me.GroupBox4.Controls.Add(Me.txtFTPHost)
        Me.GroupBox4.Controls.Add(Me.chkShowLast)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(457, 346)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Configuration"
        '
        'txtTempLocation
        '
        Me.txtTempLocation.Location = New System.Drawing.Point(207, 173)
        Me.txtTempLocation.Name = "txtTempLocation"
        Me.txtTempLocation.Size = New System.Drawing.Size(213, 20)
        Me.txtTempLocation.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(60, 171)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(140, 21)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Temp Image Location"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(340, 303)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 28)
        Me.btnSave.TabIndex = 30
        Me.btnSave.Text = "Save"
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(20, 284)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(427, 10)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        '
        'txtFTPUser
        '
        Me.txtFTPUser.Location = New System.Drawing.Point(207, 63)
        Me.txtFTPUser.Name = "txtFTPUser"
        Me.txtFTPUser.Size = New System.Drawing.Size(213, 20)
        Me.txtFTPUser.TabIndex = 14
        '
        'txtFTPPass
        '
        Me.txtFTPPass.Location = New System.Drawing.Point(207, 91)
        Me.txtFTPPass.Name = "txtFTPPass"
        Me.txtFTPPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPass.Size = New System.Drawing.Size(213, 20)
        Me.txtFTPPass.TabIndex = 16
        '
        'txtFTPPath
        '
        Me.txtFTPPath.Location = New System.Drawing.Point(207, 120)
        Me.txtFTPPath.Name = "txtFTPPath"
        Me.txtFTPPath.Size = New System.Drawing.Size(213, 20)
        Me.txtFTPPath.TabIndex = 18
        '
        'txtThreshold
        '
        Me.txtThreshold.Location = New System.Drawing.Point(207, 146)
        Me.txtThreshold.Name = "txtThreshold"
        Me.txtThreshold.Size = New System.Drawing.Size(213, 20)
        Me.txtThreshold.TabIndex = 20
        '
        'txtFTPHost
        '
        Me.txtFTPHost.Location = New System.Drawing.Point(207, 36)
        Me.txtFTPHost.Name = "txtFTPHost"
        Me.txtFTPHost.Size = New System.Drawing.Size(213, 20)
        Me.txtFTPHost.TabIndex = 9
        '
        'chkShowLast
        '
        Me.chkShowLast.Location = New System.Drawing.Point(39, 229)
        Me.chkShowLast.Name = "chkShowLast"
        Me.chkShowLast.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkShowLast.Size = New System.Drawing.Size(180, 21)
        Me.chkShowLast.TabIndex = 24
        Me.chkShowLast.Text = "Show Last Recorded Image"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(60, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(140, 21)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "FTP Username:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(60, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 21)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "FTP Password:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(60, 118)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 21)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "FTP Remote Path:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(60, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(140, 20)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Threshold (MB):"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(60, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "FTP Server Host:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.lblVersion)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.PictureBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(914, 693)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "About"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(203, 312)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(193, 21)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "ycamimagemanager.exe -t"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(170, 291)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(413, 21)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "2. Add the '-t' to the command line so your binary reads:"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(170, 270)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(413, 21)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "1. Create a Task Schedule poitning to the binary ycamimagemanager.exe"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(150, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(360, 48)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "To use this software with Task Scheduler in order to automatically delete the olde" & _
    "st day's worth of images when your threshold value is reached:"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(150, 201)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(360, 21)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Using with Task Scheduler"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(150, 139)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(360, 62)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Feel free to contact me.  I will respond to everybody.  I will fix any reported b" & _
    "ugs and will also consider implementing new features people may suggest."
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(150, 97)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(420, 35)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "This software is freeware.  It is fully functional so if you like it and continue " & _
    "to use it all I ask is that you tell me: r.mercer@mail.example. Thank you."
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(150, 69)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(193, 21)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "Version: "
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(150, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(200, 21)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "by R. Mercer (c) 2008-2014"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(150, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(280, 21)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "ZALRAREX Remote Image Manager"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(13, 21)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(77, 107)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(934, 720)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "ZALRAREX Image Manager"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDeleteImages As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDeleteDay As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnBegin As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblImageName As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblLF As System.Windows.Forms.Label
    Friend WithEvents lblTotalNum As System.Windows.Forms.Label
    Friend WithEvents lblTotalSize As System.Windows.Forms.Label
    Friend WithEvents lblFF As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLastFile As System.Windows.Forms.Label
    Friend WithEvents lblfirstFile As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents lstDays As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFTPHost As System.Windows.Forms.TextBox
    Friend WithEvents txtThreshold As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPPath As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPPass As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPUser As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents chkShowLast As System.Windows.Forms.CheckBox
    Friend WithEvents txtTempLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu3 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSaveLogging As System.Windows.Forms.MenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnSaveImage As System.Windows.Forms.Button
    Friend WithEvents chkRefresh As System.Windows.Forms.CheckBox

End Class

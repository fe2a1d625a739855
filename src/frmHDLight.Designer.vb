<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHDLight
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents cmdMonitor As System.Windows.Forms.Button
	Friend WithEvents TextBoxDirectory As System.Windows.Forms.TextBox
	Friend WithEvents ListBoxWatcherLog As System.Windows.Forms.ListBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ToolTipWatch As System.Windows.Forms.ToolTip
	Friend WithEvents cmdDrives As System.Windows.Forms.Button
	Friend WithEvents cboDriveList As System.Windows.Forms.ComboBox
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents cmdArray1 As System.Windows.Forms.Button
	Friend WithEvents cmdArray2 As System.Windows.Forms.Button
	Friend WithEvents cmdArray3 As System.Windows.Forms.Button
	Friend WithEvents lstArray0 As System.Windows.Forms.ListBox
	Friend WithEvents lstArray1 As System.Windows.Forms.ListBox
	Friend WithEvents lstArray2 As System.Windows.Forms.ListBox
	Friend WithEvents cmdArray0 As System.Windows.Forms.Button
	Friend WithEvents lstArray3 As System.Windows.Forms.ListBox
	Friend WithEvents lblLightArray0 As System.Windows.Forms.Label
	Friend WithEvents lblLightArray1 As System.Windows.Forms.Label
	Friend WithEvents lblLightArray2 As System.Windows.Forms.Label
	Friend WithEvents lblLightArray3 As System.Windows.Forms.Label
	Friend WithEvents cmdMultidisk As System.Windows.Forms.Button
	Friend WithEvents cmdShowActivity As System.Windows.Forms.Button
	Friend WithEvents grpDriveCActivity As System.Windows.Forms.GroupBox
	Friend WithEvents grpMultiDisk As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmdArrayX As System.Windows.Forms.Button
	Friend WithEvents lstArrayX As System.Windows.Forms.ListBox
	Friend WithEvents lblLightArrayX As System.Windows.Forms.Label
	Friend WithEvents cmdArray4 As System.Windows.Forms.Button
	Friend WithEvents lstArray4 As System.Windows.Forms.ListBox
	Friend WithEvents lblLightArray4 As System.Windows.Forms.Label
	Friend WithEvents cmdArray5 As System.Windows.Forms.Button
	Friend WithEvents cmdArray6 As System.Windows.Forms.Button
	Friend WithEvents cmdArray7 As System.Windows.Forms.Button
	Friend WithEvents cmdArray8 As System.Windows.Forms.Button
	Friend WithEvents cmdArray9 As System.Windows.Forms.Button
	Friend WithEvents lblLightArray5 As System.Windows.Forms.Label
	Friend WithEvents lblLightArray6 As System.Windows.Forms.Label
	Friend WithEvents lblLightArray7 As System.Windows.Forms.Label
	Friend WithEvents lblLightArray8 As System.Windows.Forms.Label
	Friend WithEvents lblLightArray9 As System.Windows.Forms.Label
	Friend WithEvents lstArray5 As System.Windows.Forms.ListBox
	Friend WithEvents lstArray6 As System.Windows.Forms.ListBox
	Friend WithEvents lstArray7 As System.Windows.Forms.ListBox
	Friend WithEvents lstArray8 As System.Windows.Forms.ListBox
	Friend WithEvents lstArray9 As System.Windows.Forms.ListBox
	Friend WithEvents cmdLightBar As System.Windows.Forms.Button
	Friend WithEvents cmdMini As System.Windows.Forms.Button
	Friend WithEvents cmdAbout As System.Windows.Forms.Button
	Friend WithEvents btnEnd As System.Windows.Forms.Button
	Friend WithEvents cmdSystray As System.Windows.Forms.Button
	Friend WithEvents niMain As System.Windows.Forms.NotifyIcon
	Friend WithEvents ttMain As System.Windows.Forms.ToolTip

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHDLight))
		Me.cmdMonitor = New System.Windows.Forms.Button
		Me.ToolTipWatch = New System.Windows.Forms.ToolTip(Me.components)
		Me.cboDriveList = New System.Windows.Forms.ComboBox
		Me.cmdMultidisk = New System.Windows.Forms.Button
		Me.cmdShowActivity = New System.Windows.Forms.Button
		Me.cmdMini = New System.Windows.Forms.Button
		Me.cmdAbout = New System.Windows.Forms.Button
		Me.TextBoxDirectory = New System.Windows.Forms.TextBox
		Me.ListBoxWatcherLog = New System.Windows.Forms.ListBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmdDrives = New System.Windows.Forms.Button
		Me.TabControl1 = New System.Windows.Forms.TabControl
		Me.cmdArray1 = New System.Windows.Forms.Button
		Me.cmdArray2 = New System.Windows.Forms.Button
		Me.cmdArray3 = New System.Windows.Forms.Button
		Me.lstArray0 = New System.Windows.Forms.ListBox
		Me.lstArray1 = New System.Windows.Forms.ListBox
		Me.lstArray2 = New System.Windows.Forms.ListBox
		Me.cmdArray0 = New System.Windows.Forms.Button
		Me.lstArray3 = New System.Windows.Forms.ListBox
		Me.lblLightArray0 = New System.Windows.Forms.Label
		Me.lblLightArray1 = New System.Windows.Forms.Label
		Me.lblLightArray2 = New System.Windows.Forms.Label
		Me.lblLightArray3 = New System.Windows.Forms.Label
		Me.grpDriveCActivity = New System.Windows.Forms.GroupBox
		Me.grpMultiDisk = New System.Windows.Forms.GroupBox
		Me.cmdLightBar = New System.Windows.Forms.Button
		Me.lstArray9 = New System.Windows.Forms.ListBox
		Me.lstArray8 = New System.Windows.Forms.ListBox
		Me.lstArray7 = New System.Windows.Forms.ListBox
		Me.lstArray6 = New System.Windows.Forms.ListBox
		Me.lstArray5 = New System.Windows.Forms.ListBox
		Me.lblLightArray9 = New System.Windows.Forms.Label
		Me.lblLightArray8 = New System.Windows.Forms.Label
		Me.lblLightArray7 = New System.Windows.Forms.Label
		Me.lblLightArray6 = New System.Windows.Forms.Label
		Me.lblLightArray5 = New System.Windows.Forms.Label
		Me.cmdArray9 = New System.Windows.Forms.Button
		Me.cmdArray8 = New System.Windows.Forms.Button
		Me.cmdArray7 = New System.Windows.Forms.Button
		Me.cmdArray6 = New System.Windows.Forms.Button
		Me.cmdArray5 = New System.Windows.Forms.Button
		Me.cmdArray4 = New System.Windows.Forms.Button
		Me.lstArray4 = New System.Windows.Forms.ListBox
		Me.lblLightArray4 = New System.Windows.Forms.Label
		Me.lblLightArrayX = New System.Windows.Forms.Label
		Me.lstArrayX = New System.Windows.Forms.ListBox
		Me.cmdArrayX = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.btnEnd = New System.Windows.Forms.Button
		Me.cmdSystray = New System.Windows.Forms.Button
		Me.niMain = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.ttMain = New System.Windows.Forms.ToolTip(Me.components)
		Me.grpDriveCActivity.SuspendLayout()
		Me.grpMultiDisk.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdMonitor
		'
		Me.cmdMonitor.Location = New System.Drawing.Point(56, 8)
		Me.cmdMonitor.Name = "cmdMonitor"
		Me.cmdMonitor.Size = New System.Drawing.Size(56, 24)
		Me.cmdMonitor.TabIndex = 0
		Me.cmdMonitor.Text = "Monitor"
		'
		'cboDriveList
		'
		Me.cboDriveList.Location = New System.Drawing.Point(120, 8)
		Me.cboDriveList.Name = "cboDriveList"
		Me.cboDriveList.Size = New System.Drawing.Size(56, 21)
		Me.cboDriveList.TabIndex = 6
		Me.cboDriveList.Text = "C:\"
		Me.ToolTipWatch.SetToolTip(Me.cboDriveList, "Select a disk drive to monitor.")
		'
		'cmdMultidisk
		'
		Me.cmdMultidisk.Location = New System.Drawing.Point(8, 68)
		Me.cmdMultidisk.Name = "cmdMultidisk"
		Me.cmdMultidisk.Size = New System.Drawing.Size(168, 24)
		Me.cmdMultidisk.TabIndex = 20
		Me.cmdMultidisk.Text = "Multi Disk Monitor --->"
		Me.ToolTipWatch.SetToolTip(Me.cmdMultidisk, "Monitor Single or Multiple disk drives.")
		'
		'cmdShowActivity
		'
		Me.cmdShowActivity.Location = New System.Drawing.Point(8, 38)
		Me.cmdShowActivity.Name = "cmdShowActivity"
		Me.cmdShowActivity.Size = New System.Drawing.Size(168, 24)
		Me.cmdShowActivity.TabIndex = 22
		Me.cmdShowActivity.Text = "Show Activity --->"
		Me.ToolTipWatch.SetToolTip(Me.cmdShowActivity, "Show/Hide disk activity.")
		'
		'cmdMini
		'
		Me.cmdMini.Location = New System.Drawing.Point(62, 123)
		Me.cmdMini.Name = "cmdMini"
		Me.cmdMini.Size = New System.Drawing.Size(27, 16)
		Me.cmdMini.TabIndex = 25
		Me.cmdMini.Text = "-"
		Me.ToolTipWatch.SetToolTip(Me.cmdMini, "Mini mode/Normal mode")
		Me.cmdMini.Visible = False
		'
		'cmdAbout
		'
		Me.cmdAbout.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAbout.Location = New System.Drawing.Point(136, 98)
		Me.cmdAbout.Name = "cmdAbout"
		Me.cmdAbout.Size = New System.Drawing.Size(40, 16)
		Me.cmdAbout.TabIndex = 26
		Me.cmdAbout.Text = "About"
		Me.ToolTipWatch.SetToolTip(Me.cmdAbout, "About DKHardDrive-Light")
		'
		'TextBoxDirectory
		'
		Me.TextBoxDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TextBoxDirectory.Location = New System.Drawing.Point(0, 8)
		Me.TextBoxDirectory.Name = "TextBoxDirectory"
		Me.TextBoxDirectory.Size = New System.Drawing.Size(24, 20)
		Me.TextBoxDirectory.TabIndex = 1
		Me.TextBoxDirectory.Text = "c:\"
		Me.TextBoxDirectory.Visible = False
		'
		'ListBoxWatcherLog
		'
		Me.ListBoxWatcherLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ListBoxWatcherLog.Location = New System.Drawing.Point(16, 32)
		Me.ListBoxWatcherLog.Name = "ListBoxWatcherLog"
		Me.ListBoxWatcherLog.Size = New System.Drawing.Size(568, 147)
		Me.ListBoxWatcherLog.TabIndex = 3
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Blue
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(32, 24)
		Me.Label1.TabIndex = 4
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cmdDrives
		'
		Me.cmdDrives.Location = New System.Drawing.Point(480, 16)
		Me.cmdDrives.Name = "cmdDrives"
		Me.cmdDrives.Size = New System.Drawing.Size(72, 24)
		Me.cmdDrives.TabIndex = 5
		Me.cmdDrives.Text = "Get Drives"
		Me.cmdDrives.Visible = False
		'
		'TabControl1
		'
		Me.TabControl1.Location = New System.Drawing.Point(16, 80)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(752, 256)
		Me.TabControl1.TabIndex = 7
		'
		'cmdArray1
		'
		Me.cmdArray1.Location = New System.Drawing.Point(72, 56)
		Me.cmdArray1.Name = "cmdArray1"
		Me.cmdArray1.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray1.TabIndex = 8
		Me.cmdArray1.Text = "Button1"
		Me.cmdArray1.Visible = False
		'
		'cmdArray2
		'
		Me.cmdArray2.Location = New System.Drawing.Point(120, 56)
		Me.cmdArray2.Name = "cmdArray2"
		Me.cmdArray2.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray2.TabIndex = 9
		Me.cmdArray2.Text = "Button2"
		Me.cmdArray2.Visible = False
		'
		'cmdArray3
		'
		Me.cmdArray3.Location = New System.Drawing.Point(176, 56)
		Me.cmdArray3.Name = "cmdArray3"
		Me.cmdArray3.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray3.TabIndex = 10
		Me.cmdArray3.Text = "Button3"
		Me.cmdArray3.Visible = False
		'
		'lstArray0
		'
		Me.lstArray0.Location = New System.Drawing.Point(576, 56)
		Me.lstArray0.Name = "lstArray0"
		Me.lstArray0.Size = New System.Drawing.Size(24, 17)
		Me.lstArray0.TabIndex = 11
		Me.lstArray0.Visible = False
		'
		'lstArray1
		'
		Me.lstArray1.Location = New System.Drawing.Point(600, 56)
		Me.lstArray1.Name = "lstArray1"
		Me.lstArray1.Size = New System.Drawing.Size(24, 17)
		Me.lstArray1.TabIndex = 12
		Me.lstArray1.Visible = False
		'
		'lstArray2
		'
		Me.lstArray2.Location = New System.Drawing.Point(624, 56)
		Me.lstArray2.Name = "lstArray2"
		Me.lstArray2.Size = New System.Drawing.Size(24, 17)
		Me.lstArray2.TabIndex = 13
		Me.lstArray2.Visible = False
		'
		'cmdArray0
		'
		Me.cmdArray0.Location = New System.Drawing.Point(16, 56)
		Me.cmdArray0.Name = "cmdArray0"
		Me.cmdArray0.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray0.TabIndex = 14
		Me.cmdArray0.Text = "Button0"
		Me.cmdArray0.Visible = False
		'
		'lstArray3
		'
		Me.lstArray3.Location = New System.Drawing.Point(648, 56)
		Me.lstArray3.Name = "lstArray3"
		Me.lstArray3.Size = New System.Drawing.Size(24, 17)
		Me.lstArray3.TabIndex = 15
		Me.lstArray3.Visible = False
		'
		'lblLightArray0
		'
		Me.lblLightArray0.BackColor = System.Drawing.Color.Black
		Me.lblLightArray0.Location = New System.Drawing.Point(16, 24)
		Me.lblLightArray0.Name = "lblLightArray0"
		Me.lblLightArray0.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray0.TabIndex = 16
		Me.lblLightArray0.Text = "Label2"
		Me.lblLightArray0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray0.Visible = False
		'
		'lblLightArray1
		'
		Me.lblLightArray1.BackColor = System.Drawing.Color.Black
		Me.lblLightArray1.Location = New System.Drawing.Point(56, 24)
		Me.lblLightArray1.Name = "lblLightArray1"
		Me.lblLightArray1.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray1.TabIndex = 17
		Me.lblLightArray1.Text = "Label2"
		Me.lblLightArray1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray1.Visible = False
		'
		'lblLightArray2
		'
		Me.lblLightArray2.BackColor = System.Drawing.Color.Black
		Me.lblLightArray2.Location = New System.Drawing.Point(96, 24)
		Me.lblLightArray2.Name = "lblLightArray2"
		Me.lblLightArray2.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray2.TabIndex = 18
		Me.lblLightArray2.Text = "Label2"
		Me.lblLightArray2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray2.Visible = False
		'
		'lblLightArray3
		'
		Me.lblLightArray3.BackColor = System.Drawing.Color.Black
		Me.lblLightArray3.Location = New System.Drawing.Point(136, 24)
		Me.lblLightArray3.Name = "lblLightArray3"
		Me.lblLightArray3.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray3.TabIndex = 19
		Me.lblLightArray3.Text = "Label2"
		Me.lblLightArray3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray3.Visible = False
		'
		'grpDriveCActivity
		'
		Me.grpDriveCActivity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpDriveCActivity.Controls.Add(Me.ListBoxWatcherLog)
		Me.grpDriveCActivity.Location = New System.Drawing.Point(200, 16)
		Me.grpDriveCActivity.Name = "grpDriveCActivity"
		Me.grpDriveCActivity.Size = New System.Drawing.Size(600, 192)
		Me.grpDriveCActivity.TabIndex = 23
		Me.grpDriveCActivity.TabStop = False
		Me.grpDriveCActivity.Text = "Disk Activity"
		Me.grpDriveCActivity.Visible = False
		'
		'grpMultiDisk
		'
		Me.grpMultiDisk.Controls.Add(Me.lstArray0)
		Me.grpMultiDisk.Controls.Add(Me.lstArray1)
		Me.grpMultiDisk.Controls.Add(Me.lstArray2)
		Me.grpMultiDisk.Controls.Add(Me.lstArray3)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray0)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray1)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray2)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray3)
		Me.grpMultiDisk.Controls.Add(Me.cmdLightBar)
		Me.grpMultiDisk.Controls.Add(Me.lstArray9)
		Me.grpMultiDisk.Controls.Add(Me.lstArray8)
		Me.grpMultiDisk.Controls.Add(Me.lstArray7)
		Me.grpMultiDisk.Controls.Add(Me.lstArray6)
		Me.grpMultiDisk.Controls.Add(Me.lstArray5)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray9)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray8)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray7)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray6)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray5)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray9)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray8)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray7)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray6)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray5)
		Me.grpMultiDisk.Controls.Add(Me.cmdArray4)
		Me.grpMultiDisk.Controls.Add(Me.lstArray4)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray4)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArrayX)
		Me.grpMultiDisk.Controls.Add(Me.lstArrayX)
		Me.grpMultiDisk.Controls.Add(Me.cmdArrayX)
		Me.grpMultiDisk.Controls.Add(Me.TabControl1)
		Me.grpMultiDisk.Controls.Add(Me.cmdDrives)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray0)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray1)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray3)
		Me.grpMultiDisk.Controls.Add(Me.lblLightArray2)
		Me.grpMultiDisk.Location = New System.Drawing.Point(16, 224)
		Me.grpMultiDisk.Name = "grpMultiDisk"
		Me.grpMultiDisk.Size = New System.Drawing.Size(784, 344)
		Me.grpMultiDisk.TabIndex = 24
		Me.grpMultiDisk.TabStop = False
		Me.grpMultiDisk.Text = "Multi Disk Monitoring"
		Me.grpMultiDisk.Visible = False
		'
		'cmdLightBar
		'
		Me.cmdLightBar.Location = New System.Drawing.Point(688, 24)
		Me.cmdLightBar.Name = "cmdLightBar"
		Me.cmdLightBar.Size = New System.Drawing.Size(80, 24)
		Me.cmdLightBar.TabIndex = 41
		Me.cmdLightBar.Text = "Hide Activity"
		'
		'lstArray9
		'
		Me.lstArray9.Location = New System.Drawing.Point(600, 72)
		Me.lstArray9.Name = "lstArray9"
		Me.lstArray9.Size = New System.Drawing.Size(24, 17)
		Me.lstArray9.TabIndex = 40
		Me.lstArray9.Visible = False
		'
		'lstArray8
		'
		Me.lstArray8.Location = New System.Drawing.Point(576, 72)
		Me.lstArray8.Name = "lstArray8"
		Me.lstArray8.Size = New System.Drawing.Size(24, 17)
		Me.lstArray8.TabIndex = 39
		Me.lstArray8.Visible = False
		'
		'lstArray7
		'
		Me.lstArray7.Location = New System.Drawing.Point(744, 56)
		Me.lstArray7.Name = "lstArray7"
		Me.lstArray7.Size = New System.Drawing.Size(24, 17)
		Me.lstArray7.TabIndex = 38
		Me.lstArray7.Visible = False
		'
		'lstArray6
		'
		Me.lstArray6.Location = New System.Drawing.Point(720, 56)
		Me.lstArray6.Name = "lstArray6"
		Me.lstArray6.Size = New System.Drawing.Size(24, 17)
		Me.lstArray6.TabIndex = 37
		Me.lstArray6.Visible = False
		'
		'lstArray5
		'
		Me.lstArray5.Location = New System.Drawing.Point(696, 56)
		Me.lstArray5.Name = "lstArray5"
		Me.lstArray5.Size = New System.Drawing.Size(24, 17)
		Me.lstArray5.TabIndex = 36
		Me.lstArray5.Visible = False
		'
		'lblLightArray9
		'
		Me.lblLightArray9.BackColor = System.Drawing.Color.Black
		Me.lblLightArray9.Location = New System.Drawing.Point(376, 24)
		Me.lblLightArray9.Name = "lblLightArray9"
		Me.lblLightArray9.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray9.TabIndex = 35
		Me.lblLightArray9.Text = "Label2"
		Me.lblLightArray9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray9.Visible = False
		'
		'lblLightArray8
		'
		Me.lblLightArray8.BackColor = System.Drawing.Color.Black
		Me.lblLightArray8.Location = New System.Drawing.Point(336, 24)
		Me.lblLightArray8.Name = "lblLightArray8"
		Me.lblLightArray8.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray8.TabIndex = 34
		Me.lblLightArray8.Text = "Label2"
		Me.lblLightArray8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray8.Visible = False
		'
		'lblLightArray7
		'
		Me.lblLightArray7.BackColor = System.Drawing.Color.Black
		Me.lblLightArray7.Location = New System.Drawing.Point(296, 24)
		Me.lblLightArray7.Name = "lblLightArray7"
		Me.lblLightArray7.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray7.TabIndex = 33
		Me.lblLightArray7.Text = "Label2"
		Me.lblLightArray7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray7.Visible = False
		'
		'lblLightArray6
		'
		Me.lblLightArray6.BackColor = System.Drawing.Color.Black
		Me.lblLightArray6.Location = New System.Drawing.Point(256, 24)
		Me.lblLightArray6.Name = "lblLightArray6"
		Me.lblLightArray6.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray6.TabIndex = 32
		Me.lblLightArray6.Text = "Label2"
		Me.lblLightArray6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray6.Visible = False
		'
		'lblLightArray5
		'
		Me.lblLightArray5.BackColor = System.Drawing.Color.Black
		Me.lblLightArray5.Location = New System.Drawing.Point(216, 24)
		Me.lblLightArray5.Name = "lblLightArray5"
		Me.lblLightArray5.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray5.TabIndex = 31
		Me.lblLightArray5.Text = "Label2"
		Me.lblLightArray5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray5.Visible = False
		'
		'cmdArray9
		'
		Me.cmdArray9.Location = New System.Drawing.Point(512, 56)
		Me.cmdArray9.Name = "cmdArray9"
		Me.cmdArray9.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray9.TabIndex = 30
		Me.cmdArray9.Text = "Button9"
		Me.cmdArray9.Visible = False
		'
		'cmdArray8
		'
		Me.cmdArray8.Location = New System.Drawing.Point(456, 56)
		Me.cmdArray8.Name = "cmdArray8"
		Me.cmdArray8.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray8.TabIndex = 29
		Me.cmdArray8.Text = "Button8"
		Me.cmdArray8.Visible = False
		'
		'cmdArray7
		'
		Me.cmdArray7.Location = New System.Drawing.Point(400, 56)
		Me.cmdArray7.Name = "cmdArray7"
		Me.cmdArray7.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray7.TabIndex = 28
		Me.cmdArray7.Text = "Button7"
		Me.cmdArray7.Visible = False
		'
		'cmdArray6
		'
		Me.cmdArray6.Location = New System.Drawing.Point(344, 56)
		Me.cmdArray6.Name = "cmdArray6"
		Me.cmdArray6.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray6.TabIndex = 27
		Me.cmdArray6.Text = "Button6"
		Me.cmdArray6.Visible = False
		'
		'cmdArray5
		'
		Me.cmdArray5.Location = New System.Drawing.Point(288, 56)
		Me.cmdArray5.Name = "cmdArray5"
		Me.cmdArray5.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray5.TabIndex = 26
		Me.cmdArray5.Text = "Button5"
		Me.cmdArray5.Visible = False
		'
		'cmdArray4
		'
		Me.cmdArray4.Location = New System.Drawing.Point(232, 56)
		Me.cmdArray4.Name = "cmdArray4"
		Me.cmdArray4.Size = New System.Drawing.Size(56, 24)
		Me.cmdArray4.TabIndex = 23
		Me.cmdArray4.Text = "Button4"
		Me.cmdArray4.Visible = False
		'
		'lstArray4
		'
		Me.lstArray4.Location = New System.Drawing.Point(672, 56)
		Me.lstArray4.Name = "lstArray4"
		Me.lstArray4.Size = New System.Drawing.Size(24, 17)
		Me.lstArray4.TabIndex = 24
		Me.lstArray4.Visible = False
		'
		'lblLightArray4
		'
		Me.lblLightArray4.BackColor = System.Drawing.Color.Black
		Me.lblLightArray4.Location = New System.Drawing.Point(176, 24)
		Me.lblLightArray4.Name = "lblLightArray4"
		Me.lblLightArray4.Size = New System.Drawing.Size(32, 24)
		Me.lblLightArray4.TabIndex = 25
		Me.lblLightArray4.Text = "Label2"
		Me.lblLightArray4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArray4.Visible = False
		'
		'lblLightArrayX
		'
		Me.lblLightArrayX.BackColor = System.Drawing.Color.Black
		Me.lblLightArrayX.Location = New System.Drawing.Point(560, 16)
		Me.lblLightArrayX.Name = "lblLightArrayX"
		Me.lblLightArrayX.Size = New System.Drawing.Size(16, 16)
		Me.lblLightArrayX.TabIndex = 22
		Me.lblLightArrayX.Text = "Label2"
		Me.lblLightArrayX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblLightArrayX.Visible = False
		'
		'lstArrayX
		'
		Me.lstArrayX.Location = New System.Drawing.Point(648, 16)
		Me.lstArrayX.Name = "lstArrayX"
		Me.lstArrayX.Size = New System.Drawing.Size(24, 17)
		Me.lstArrayX.TabIndex = 21
		Me.lstArrayX.Visible = False
		'
		'cmdArrayX
		'
		Me.cmdArrayX.Location = New System.Drawing.Point(584, 16)
		Me.cmdArrayX.Name = "cmdArrayX"
		Me.cmdArrayX.Size = New System.Drawing.Size(64, 16)
		Me.cmdArrayX.TabIndex = 20
		Me.cmdArrayX.Text = "Monitor"
		Me.cmdArrayX.Visible = False
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(94, 120)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(90, 22)
		Me.Label2.TabIndex = 21
		Me.Label2.Text = "<--- Send to tray"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label2.Visible = False
		'
		'btnEnd
		'
		Me.btnEnd.Location = New System.Drawing.Point(-64, 152)
		Me.btnEnd.Name = "btnEnd"
		Me.btnEnd.Size = New System.Drawing.Size(120, 24)
		Me.btnEnd.TabIndex = 30
		Me.btnEnd.Text = "Exit"
		Me.btnEnd.Visible = False
		'
		'cmdSystray
		'
		Me.cmdSystray.Location = New System.Drawing.Point(-64, 120)
		Me.cmdSystray.Name = "cmdSystray"
		Me.cmdSystray.Size = New System.Drawing.Size(120, 32)
		Me.cmdSystray.TabIndex = 29
		Me.cmdSystray.Text = "Show Tray Icon"
		Me.cmdSystray.Visible = False
		'
		'niMain
		'
		Me.niMain.Icon = CType(resources.GetObject("niMain.Icon"), System.Drawing.Icon)
		Me.niMain.Text = "DKCapsLock - Status"
		Me.niMain.Visible = True
		'
		'frmHDLight
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(826, 612)
		Me.Controls.Add(Me.btnEnd)
		Me.Controls.Add(Me.cmdSystray)
		Me.Controls.Add(Me.grpMultiDisk)
		Me.Controls.Add(Me.grpDriveCActivity)
		Me.Controls.Add(Me.cmdShowActivity)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.TextBoxDirectory)
		Me.Controls.Add(Me.cmdMonitor)
		Me.Controls.Add(Me.cboDriveList)
		Me.Controls.Add(Me.cmdMini)
		Me.Controls.Add(Me.cmdAbout)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.cmdMultidisk)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmHDLight"
		Me.ShowInTaskbar = False
		Me.Text = "DKHardDrive-Light"
		Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
		Me.grpDriveCActivity.ResumeLayout(False)
		Me.grpMultiDisk.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class

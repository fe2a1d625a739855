' Shows disk-activity lights and logs by starting FileSystemWatcher instances and flashing a label
' whenever one reports a change. In single-disk mode, TextBoxDirectory names the folder, fsw
' watches it, and ListBoxWatcherLog is the log. In multi-disk mode, GetDrives builds one tab per
' logical drive, and each tab's button starts or stops its own watcher (fsw0 to fsw9) through
' button_Click and the matching DiskArray function. Every watcher uses the form as
' SynchronizingObject, so its handlers run on the UI thread and change controls directly. Closing
' the window normally hides it behind the tray icon niMain; btnEnd_Click is the real exit. The
' window position is saved to two files next to the executable on close and read back on load.
Imports System.IO
Imports System.Math
Imports System.Threading
Imports System.ComponentModel

''' <summary>
''' Form and startup object at once. Its fields hold per-slot watcher state that the DiskArray
''' functions, the OnChange/OnRename/OnError handlers and the layout code all index by the same
''' digit, 0 to 9.
''' </summary>
Public Class frmHDLight
    ''' <summary>
    ''' While True, closing the window hides it to the tray. Load sets it, and only the Exit menu
    ''' item (through btnEnd_Click) clears it.
    ''' </summary>
    Public myHideForm1 As Boolean
    ''' <summary>
    ''' Built in Form1_Load with About, Restore, a separator and Exit. It is attached to niMain
    ''' there, and again each time the window is hidden to the tray.
    ''' </summary>
    Private TrayContextMenu As New ContextMenu

    ''' <summary>
    ''' Win32 SetWindowPos flags. Combined as SWP_NOMOVE Or SWP_NOSIZE (together 3), they make the
    ''' call ignore its x, y, cx and cy arguments, so only the z-order changes.
    ''' </summary>
    Const SWP_NOMOVE As Short = &H2
    Const SWP_NOSIZE As Short = &H1
    ''' <summary>
    ''' Passed as hWndInsertAfter, HWND_TOPMOST places the window in the topmost band, above all
    ''' non-topmost windows.
    ''' </summary>
    Const HWND_TOPMOST As Short = -1
    Const HWND_NOTOPMOST As Short = -2
    ''' <summary>
    ''' Declared with Integer handles, which is why callers pass Me.Handle.ToInt32 rather than the
    ''' IntPtr itself.
    ''' </summary>
    Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    Dim fswX As IO.FileSystemWatcher
    ''' <summary>
    ''' fsw serves both the single-disk monitor (cmdMonitor_Click and Form1_Load) and DiskArrayX.
    ''' Each Monitor click on either side replaces the reference, and each Stop on either side
    ''' disposes whatever it holds at that moment.
    ''' </summary>
    Dim fsw As IO.FileSystemWatcher
    ''' <summary>
    ''' fsw0 to fsw9 belong to the tab slots with the same digit. Each is created by its DiskArray
    ''' function, disposed when that slot's button says Stop, and disposed by GetDrives whenever the
    ''' drive list is rebuilt.
    ''' </summary>
    Dim fsw0 As IO.FileSystemWatcher
    Dim fsw1 As IO.FileSystemWatcher
    Dim fsw2 As IO.FileSystemWatcher
    Dim fsw3 As IO.FileSystemWatcher
    Dim fsw4 As IO.FileSystemWatcher
    Dim fsw5 As IO.FileSystemWatcher
    Dim fsw6 As IO.FileSystemWatcher
    Dim fsw7 As IO.FileSystemWatcher
    Dim fsw8 As IO.FileSystemWatcher
    Dim fsw9 As IO.FileSystemWatcher
    ''' <summary>
    ''' GetDrives sets each of these to True when it fills the slot with the same digit. Form1_Load
    ''' checks them in order, so the last True one decides MultiDrivesWidth.
    ''' </summary>
    Dim LastDrive0 As Boolean
    Dim LastDrive1 As Boolean
    Dim LastDrive2 As Boolean
    Dim LastDrive3 As Boolean
    Dim LastDrive4 As Boolean
    Dim LastDrive5 As Boolean
    Dim LastDrive6 As Boolean
    Dim LastDrive7 As Boolean
    Dim LastDrive8 As Boolean
    Dim LastDrive9 As Boolean
    ''' <summary>
    ''' Left edge of the light label in the highest slot filled at load. cmdLightBar_Click and
    ''' cmdMultidisk_Click add widths to it to place the light-bar button and to size the collapsed
    ''' window.
    ''' </summary>
    Dim MultiDrivesWidth As Integer

    ''' <summary>
    ''' MultiDiskflag is True while the tabbed multi-disk view is shown. frmHDLight_Resize does its
    ''' layout only in that mode; cmdMultidisk_Click sets both flags opposite to each other.
    ''' </summary>
    Dim MultiDiskflag As Boolean
    Dim SingleDiskflag As Boolean
    ''' <summary>
    ''' True while the multi-disk view is collapsed to the light bar. frmHDLight_Resize then returns
    ''' early, so the small window is not relaid out and grpMultiDisk keeps the size
    ''' cmdLightBar_Click restores from.
    ''' </summary>
    Dim LightBarON As Boolean

    ''' <summary>
    ''' Runs the form's default instance on the UI thread. Application.Run returns when that form
    ''' closes or when Application.Exit is called.
    ''' </summary>
    Public Shared Sub Main()
        '::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ' Purpose: Launches this Form.
        '::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        System.Windows.Forms.Application.Run(frmHDLight)
    End Sub

    ''' <summary>
    ''' InitializeComponent must come first, because the AddHandler calls below need the designer's
    ''' buttons to exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The ten tab buttons share one dispatcher, and button_Click tells them apart by sender.
        ' The empty Handles-clause subs for cmdArray0 to cmdArray3 further down also run on each
        ' click and do nothing.
        AddHandler cmdArray0.Click, AddressOf button_Click
        AddHandler cmdArray1.Click, AddressOf button_Click
        AddHandler cmdArray2.Click, AddressOf button_Click
        AddHandler cmdArray3.Click, AddressOf button_Click
        AddHandler cmdArray4.Click, AddressOf button_Click
        AddHandler cmdArray5.Click, AddressOf button_Click
        AddHandler cmdArray6.Click, AddressOf button_Click
        AddHandler cmdArray7.Click, AddressOf button_Click
        AddHandler cmdArray8.Click, AddressOf button_Click
        AddHandler cmdArray9.Click, AddressOf button_Click
    End Sub

    ''' <summary>
    ''' Writes Left and Top as decimal text into two files, LocL and LocT, in the startup folder, in
    ''' the same order ReadLastRetainedLocation reads them. Example: a window at Left 250 and Top
    ''' 120 leaves the files holding 250 and 120. A failure such as a read-only folder jumps to
    ''' SaveData_Error, which shows a message but does not cancel the close.
    ''' </summary>
    Public Sub RetainLastLocation()
        '::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ' Purpose: Saves last window location.
        '::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        On Error GoTo SaveData_Error
Path1:
        Dim path As String = Application.StartupPath
        Dim fileWrite As String

        'Save Left Location of previous window
        fileWrite = path & "\LocL"
        ' A StreamWriter built from a path overwrites an existing file, so each save replaces the
        ' last position instead of appending to it.
        Dim writerL = New System.IO.StreamWriter(fileWrite)
        Dim LocationL As String
        ' Assigning the Integer Left to a String stores its decimal text, e.g. 250 becomes "250".
        LocationL = Me.Left
        writerL.Write(LocationL)
        writerL.Flush()
        writerL.Close()

Path2:
        'Save Top Location of previous window
        fileWrite = path & "\LocT"
        Dim writerT = New System.IO.StreamWriter(fileWrite)
        Dim LocationT As String
        LocationT = Me.Top
        writerT.Write(LocationT)
        writerT.Flush()
        writerT.Close()

        Exit Sub
        '''''''''''

SaveData_Error:
        ' Reached only through the On Error jump; Err still holds the number and text of the
        ' failed step.
        MsgBox("SaveData Error: " & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation, "Save Data failed")

    End Sub
    ''' <summary>
    ''' Restores the window to the position saved in LocL and LocT. On a first run neither file
    ''' exists, so the first open fails with error 53, which the handler swallows, and the window
    ''' keeps its designer position. If LocL exists but LocT does not, Left is already applied
    ''' before the second open fails, so only Top stays unchanged.
    ''' </summary>
    Public Sub ReadLastRetainedLocation()
        '::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ' Purpose: Reads last window location. Called in Form_Load
        '::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        On Error GoTo ReadData_Error
Path1:
        Dim path As String = Application.StartupPath
        Dim fileRead As String

        'Read Left location and set
        fileRead = path & "\LocL"
        Dim readerL As New IO.StreamReader(fileRead)
        Dim LocationL As String
        ' Only the first line is read. Assigning the String to Me.Left converts it back to an
        ' Integer, so text that is not a number raises an error that ends in the message box
        ' below.
        LocationL = readerL.ReadLine.ToString
        Me.Left = LocationL
        readerL.Close()
Path2:
        'Read Top location
        fileRead = path & "\LocT"
        Dim readerT As New IO.StreamReader(fileRead)
        Dim LocationT As String
        LocationT = readerT.ReadLine.ToString
        Me.Top = LocationT
        readerT.Close()

        Exit Sub
        '''''''''''
ReadData_Error:
        Dim errnumber As Integer
        errnumber = Err.Number
        ' A reader left open here would keep RetainLastLocation from writing the file.
        If Not (readerL Is Nothing) Then readerL.Close()
        If Not (readerT Is Nothing) Then readerT.Close()
        If errnumber = 53 Then Exit Sub 'File not found
        ' Any error other than 53 is reported, for example a LocL file holding non-numeric text.
        ' The Sub then ends normally, so loading continues.
        MsgBox("ReadData Error: " & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation, "Read Data failed")
    End Sub
    '::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
    Private Shared systemShutdown As Boolean = False
    ''' <summary>
    ''' WM_QUERYENDSESSION (0x11) is the message Windows sends to each top-level window when the
    ''' user logs off or shuts down.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = &H11
    ''' <summary>
    ''' Sees every window message before normal handling, so a session end can be told apart from a
    ''' user close before FormClosing runs. Each message is still passed to the base WndProc below.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_QUERYENDSESSION Then
            systemShutdown = True
        End If
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Start/stop toggle for tab slot 0, driven by the caption of cmdArray0. "Stop" disposes fsw0
    ''' and shows "Monitor" again; "Monitor" starts a new recursive watcher on the drive named by
    ''' the selected tab. The button lives on its own tab, so that tab is the selected one whenever
    ''' the button can be clicked. The function returns no value, and button_Click ignores its
    ''' result.
    ''' </summary>
    Public Function DiskArray0()
        Dim strPath As String
        ' Lower-casing matches the caption in any case. A caption other than stop or monitor falls
        ' through both branches and nothing happens.
        Select Case cmdArray0.Text.ToLower
            Case "stop"
                If Not (fsw0 Is Nothing) Then
                    ' Disposing ends the watcher's events. The field keeps the disposed object
                    ' until the next Monitor click replaces it.
                    fsw0.Dispose()
                End If
                cmdArray0.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray0, "Monitor this disk drive.")
                ' TextBoxDirectory is shared with the single-disk monitor, so stopping this slot
                ' re-enables it even while other slots are still running.
                TextBoxDirectory.Enabled = True
            Case "monitor"
                ' The tab text comes from GetDrives, e.g. "C:\". An empty caption ends the click
                ' with nothing changed.
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                ' Drive names from GetLogicalDrives already end in a backslash, so this branch
                ' runs only for a caption without one: "D:" becomes "D:\" and is also written into
                ' TextBoxDirectory.
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                ' A drive that is listed but not ready, such as a card reader with no card, fails
                ' this test and gets the error box instead of a watcher.
                If Directory.Exists(strPath) = True Then
                    ' The slot's log starts empty for each new monitoring run.
                    lstArray0.Items.Clear()

                    fsw0 = New IO.FileSystemWatcher
                    ' With the form as SynchronizingObject, the watcher raises its events on the
                    ' UI thread, which the handlers need because they change labels and lists
                    ' directly.
                    fsw0.SynchronizingObject = Me
                    fsw0.Path = strPath
                    fsw0.Filter = ""
                    ' Recursive, so a change anywhere below the drive root counts as activity for
                    ' this slot.
                    fsw0.IncludeSubdirectories = True

                    ' All eight notify categories are included, so changes to last-access time or
                    ' to security settings make the light flash as well as file writes do.
                    fsw0.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security

                    ' Handlers go onto this fresh instance only, so repeated Monitor/Stop cycles
                    ' never stack duplicate handlers on one watcher.
                    AddHandler fsw0.Created, AddressOf OnChangeArray0
                    AddHandler fsw0.Changed, AddressOf OnChangeArray0
                    AddHandler fsw0.Deleted, AddressOf OnChangeArray0
                    AddHandler fsw0.Renamed, AddressOf OnRenameArray0
                    AddHandler fsw0.Error, AddressOf OnErrorArray0
                    ' Events begin only once this is True, after path, filter, flags and handlers
                    ' are all in place.
                    fsw0.EnableRaisingEvents = True
                    ' The caption is the slot's state: the next click takes the stop branch.
                    cmdArray0.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray0, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select
    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0, bound to cmdArray1, fsw1, lstArray1 and the OnChangeArray1,
    ''' OnRenameArray1 and OnErrorArray1 handlers.
    ''' </summary>
    Public Function DiskArray1()
        Dim strPath As String
        Select Case cmdArray1.Text.ToLower
            Case "stop"
                If Not (fsw1 Is Nothing) Then
                    fsw1.Dispose()
                End If
                cmdArray1.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray1, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray1.Items.Clear()

                    fsw1 = New IO.FileSystemWatcher
                    fsw1.SynchronizingObject = Me
                    fsw1.Path = strPath
                    fsw1.Filter = ""
                    fsw1.IncludeSubdirectories = True

                    fsw1.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security

                    AddHandler fsw1.Created, AddressOf OnChangeArray1
                    AddHandler fsw1.Changed, AddressOf OnChangeArray1
                    AddHandler fsw1.Deleted, AddressOf OnChangeArray1
                    AddHandler fsw1.Renamed, AddressOf OnRenameArray1
                    AddHandler fsw1.Error, AddressOf OnErrorArray1
                    fsw1.EnableRaisingEvents = True
                    cmdArray1.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray1, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select


    End Function

    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 2, with cmdArray2, fsw2, lstArray2 and the slot 2
    ''' handlers.
    ''' </summary>
    Public Function DiskArray2()
        Dim strPath As String
        Select Case cmdArray2.Text.ToLower
            Case "stop"
                If Not (fsw2 Is Nothing) Then
                    fsw2.Dispose()
                End If
                cmdArray2.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray2, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray2.Items.Clear()

                    fsw2 = New IO.FileSystemWatcher
                    fsw2.SynchronizingObject = Me
                    fsw2.Path = strPath
                    fsw2.Filter = ""
                    fsw2.IncludeSubdirectories = True

                    fsw2.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security

                    AddHandler fsw2.Created, AddressOf OnChangeArray2
                    AddHandler fsw2.Changed, AddressOf OnChangeArray2
                    AddHandler fsw2.Deleted, AddressOf OnChangeArray2
                    AddHandler fsw2.Renamed, AddressOf OnRenameArray2
                    AddHandler fsw2.Error, AddressOf OnErrorArray2
                    fsw2.EnableRaisingEvents = True
                    cmdArray2.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray2, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 3, with cmdArray3, fsw3, lstArray3 and the slot 3
    ''' handlers.
    ''' </summary>
    Public Function DiskArray3()
        Dim strPath As String
        Select Case cmdArray3.Text.ToLower
            Case "stop"
                If Not (fsw3 Is Nothing) Then
                    fsw3.Dispose()
                End If
                cmdArray3.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray3, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray3.Items.Clear()

                    fsw3 = New IO.FileSystemWatcher
                    fsw3.SynchronizingObject = Me
                    fsw3.Path = strPath
                    fsw3.Filter = ""
                    fsw3.IncludeSubdirectories = True

                    fsw3.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security

                    AddHandler fsw3.Created, AddressOf OnChangeArray3
                    AddHandler fsw3.Changed, AddressOf OnChangeArray3
                    AddHandler fsw3.Deleted, AddressOf OnChangeArray3
                    AddHandler fsw3.Renamed, AddressOf OnRenameArray3
                    AddHandler fsw3.Error, AddressOf OnErrorArray3
                    fsw3.EnableRaisingEvents = True
                    cmdArray3.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray3, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Same toggle for the X slot, with cmdArrayX, lstArrayX and the ArrayX handlers. It keeps its
    ''' watcher in fsw, the same field the single-disk monitor starts and stops.
    ''' </summary>
    Public Function DiskArrayX()
        Dim strPath As String
        Select Case cmdArrayX.Text.ToLower
            Case "stop"
                If Not (fsw Is Nothing) Then
                    fsw.Dispose()
                End If
                cmdArrayX.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArrayX, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArrayX.Items.Clear()

                    fsw = New IO.FileSystemWatcher
                    fsw.SynchronizingObject = Me
                    fsw.Path = strPath
                    fsw.Filter = ""
                    fsw.IncludeSubdirectories = True

                    fsw.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security

                    AddHandler fsw.Created, AddressOf OnChangeArrayX
                    AddHandler fsw.Changed, AddressOf OnChangeArrayX
                    AddHandler fsw.Deleted, AddressOf OnChangeArrayX
                    AddHandler fsw.Renamed, AddressOf OnRenameArrayX
                    AddHandler fsw.Error, AddressOf OnErrorArrayX
                    fsw.EnableRaisingEvents = True
                    cmdArrayX.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArrayX, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select


    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 4, with cmdArray4, fsw4, lstArray4 and the slot 4
    ''' handlers.
    ''' </summary>
    Public Function DiskArray4()
        Dim strPath As String
        Select Case cmdArray4.Text.ToLower
            Case "stop"
                If Not (fsw4 Is Nothing) Then
                    fsw4.Dispose()
                End If
                cmdArray4.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray4, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray4.Items.Clear()

                    fsw4 = New IO.FileSystemWatcher
                    fsw4.SynchronizingObject = Me
                    fsw4.Path = strPath
                    fsw4.Filter = ""
                    fsw4.IncludeSubdirectories = True

                    fsw4.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security

                    AddHandler fsw4.Created, AddressOf OnChangeArray4
                    AddHandler fsw4.Changed, AddressOf OnChangeArray4
                    AddHandler fsw4.Deleted, AddressOf OnChangeArray4
                    AddHandler fsw4.Renamed, AddressOf OnRenameArray4
                    AddHandler fsw4.Error, AddressOf OnErrorArray4
                    fsw4.EnableRaisingEvents = True
                    cmdArray4.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray4, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 5, with cmdArray5, fsw5, lstArray5 and the slot 5
    ''' handlers.
    ''' </summary>
    Public Function DiskArray5()
        Dim strPath As String
        Select Case cmdArray5.Text.ToLower
            Case "stop"
                If Not (fsw5 Is Nothing) Then
                    fsw5.Dispose()
                End If
                cmdArray5.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray5, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray5.Items.Clear()

                    fsw5 = New IO.FileSystemWatcher
                    fsw5.SynchronizingObject = Me
                    fsw5.Path = strPath
                    fsw5.Filter = ""
                    fsw5.IncludeSubdirectories = True

                    fsw5.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security
                    AddHandler fsw5.Created, AddressOf OnChangeArray5
                    AddHandler fsw5.Changed, AddressOf OnChangeArray5
                    AddHandler fsw5.Deleted, AddressOf OnChangeArray5
                    AddHandler fsw5.Renamed, AddressOf OnRenameArray5
                    AddHandler fsw5.Error, AddressOf OnErrorArray5
                    fsw5.EnableRaisingEvents = True
                    cmdArray5.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray5, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 6, with cmdArray6, fsw6, lstArray6 and the slot 6
    ''' handlers.
    ''' </summary>
    Public Function DiskArray6()
        Dim strPath As String
        Select Case cmdArray6.Text.ToLower
            Case "stop"
                If Not (fsw6 Is Nothing) Then
                    fsw6.Dispose()
                End If
                cmdArray6.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray6, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray6.Items.Clear()

                    fsw6 = New IO.FileSystemWatcher
                    fsw6.SynchronizingObject = Me
                    fsw6.Path = strPath
                    fsw6.Filter = ""
                    fsw6.IncludeSubdirectories = True

                    fsw6.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security
                    AddHandler fsw6.Created, AddressOf OnChangeArray6
                    AddHandler fsw6.Changed, AddressOf OnChangeArray6
                    AddHandler fsw6.Deleted, AddressOf OnChangeArray6
                    AddHandler fsw6.Renamed, AddressOf OnRenameArray6
                    AddHandler fsw6.Error, AddressOf OnErrorArray6
                    fsw6.EnableRaisingEvents = True
                    cmdArray6.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray6, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 7, with cmdArray7, fsw7, lstArray7 and the slot 7
    ''' handlers.
    ''' </summary>
    Public Function DiskArray7()
        Dim strPath As String
        Select Case cmdArray7.Text.ToLower
            Case "stop"
                If Not (fsw7 Is Nothing) Then
                    fsw7.Dispose()
                End If
                cmdArray7.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray7, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray7.Items.Clear()

                    fsw7 = New IO.FileSystemWatcher
                    fsw7.SynchronizingObject = Me
                    fsw7.Path = strPath
                    fsw7.Filter = ""
                    fsw7.IncludeSubdirectories = True

                    fsw7.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security
                    AddHandler fsw7.Created, AddressOf OnChangeArray7
                    AddHandler fsw7.Changed, AddressOf OnChangeArray7
                    AddHandler fsw7.Deleted, AddressOf OnChangeArray7
                    AddHandler fsw7.Renamed, AddressOf OnRenameArray7
                    AddHandler fsw7.Error, AddressOf OnErrorArray7
                    fsw7.EnableRaisingEvents = True
                    cmdArray7.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray7, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 8, with cmdArray8, fsw8, lstArray8 and the slot 8
    ''' handlers.
    ''' </summary>
    Public Function DiskArray8()
        Dim strPath As String
        Select Case cmdArray8.Text.ToLower
            Case "stop"
                If Not (fsw8 Is Nothing) Then
                    fsw8.Dispose()
                End If
                cmdArray8.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray8, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray8.Items.Clear()

                    fsw8 = New IO.FileSystemWatcher
                    fsw8.SynchronizingObject = Me
                    fsw8.Path = strPath
                    fsw8.Filter = ""
                    fsw8.IncludeSubdirectories = True

                    fsw8.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security
                    AddHandler fsw8.Created, AddressOf OnChangeArray8
                    AddHandler fsw8.Changed, AddressOf OnChangeArray8
                    AddHandler fsw8.Deleted, AddressOf OnChangeArray8
                    AddHandler fsw8.Renamed, AddressOf OnRenameArray8
                    AddHandler fsw8.Error, AddressOf OnErrorArray8
                    fsw8.EnableRaisingEvents = True
                    cmdArray8.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray8, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function
    ''' <summary>
    ''' Same toggle as DiskArray0 for slot 9, with cmdArray9, fsw9, lstArray9 and the slot 9
    ''' handlers.
    ''' </summary>
    Public Function DiskArray9()
        Dim strPath As String
        Select Case cmdArray9.Text.ToLower
            Case "stop"
                If Not (fsw9 Is Nothing) Then
                    fsw9.Dispose()
                End If
                cmdArray9.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdArray9, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                strPath = TabControl1.SelectedTab.Text.Trim
                If strPath = "" Then
                    Exit Function
                End If
                If Not (strPath.EndsWith("\")) Then
                    strPath += "\"
                    TextBoxDirectory.Text = strPath
                End If

                If Directory.Exists(strPath) = True Then
                    lstArray9.Items.Clear()

                    fsw9 = New IO.FileSystemWatcher
                    fsw9.SynchronizingObject = Me
                    fsw9.Path = strPath
                    fsw9.Filter = ""
                    fsw9.IncludeSubdirectories = True

                    fsw9.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security
                    AddHandler fsw9.Created, AddressOf OnChangeArray9
                    AddHandler fsw9.Changed, AddressOf OnChangeArray9
                    AddHandler fsw9.Deleted, AddressOf OnChangeArray9
                    AddHandler fsw9.Renamed, AddressOf OnRenameArray9
                    AddHandler fsw9.Error, AddressOf OnErrorArray9
                    fsw9.EnableRaisingEvents = True
                    cmdArray9.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdArray9, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(strPath & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select

    End Function


    ''' <summary>
    ''' Rebuilds the tab strip and the drive combo from Directory.GetLogicalDrives, one tab per
    ''' drive in the order returned. Each of the first ten drives gets the slot controls with its
    ''' index moved onto its tab, reset to "Monitor" and sized to the tab control; an eleventh drive
    ''' onward gets an empty tab. A rebuild disposes the watcher of each slot it fills, so those
    ''' drives start unmonitored. Returns no value.
    ''' </summary>
    Public Function GetDrives()
        ' Errors are skipped line by line, so a failing step does not stop the remaining drives
        ' from being added.
        On Error Resume Next
        ' The old pages are discarded; the slot controls on them are re-parented onto the new
        ' pages below.
        TabControl1.TabPages.Clear()
        cboDriveList.Items.Clear()
        Dim Drives() As String = Directory.GetLogicalDrives
        Dim i As Long
        ' i indexes both the drive array and the slot: drive 0 fills slot 0, drive 1 fills slot 1,
        ' and so on up to slot 9.
        For i = Drives.GetLowerBound(0) To Drives.GetUpperBound(0)
            cboDriveList.Items.Add(Drives(i))

            Dim TabPage As New TabPage

            ' The tab caption is the drive root. The slot's DiskArray function later reads it as
            ' the path to watch, and it also becomes the light label's text.
            TabPage.Text = Drives(i)

            TabControl1.TabPages.Add(TabPage)
            If i = 0 Then

                cmdArray0.Visible = True
                lstArray0.Visible = True
                lblLightArray0.Visible = True
                ' Adding the button to the page moves it from its previous parent, since a control
                ' has only one parent at a time.
                TabControl1.TabPages(0).Controls.Add(cmdArray0)
                ' A watch that this button ran stops here, so the "Monitor" caption holds true.
                If Not (fsw0 Is Nothing) Then fsw0.Dispose()
                cmdArray0.Text = "Monitor"
                ' The button sits at 10,10 and the list at 10,40 inside the page, with the list
                ' filling the rest. For example, a 739 by 245 tab control gives a 709 by 165 list.
                cmdArray0.Left = 10
                cmdArray0.Top = 10

                TabControl1.TabPages(0).Controls.Add(lstArray0)

                lstArray0.Left = 10
                lstArray0.Top = 40
                lstArray0.Width = TabControl1.Width - 30
                lstArray0.Height = TabControl1.Height - 80

                ' The light label shows the drive name, e.g. "C:\", so the row of lights reads as
                ' a row of drives.
                lblLightArray0.Text = TabControl1.TabPages(0).Text

                ' Read by Form1_Load to find the highest filled slot.
                LastDrive0 = True
            ElseIf i = 1 Then
                ' Slots 1 to 9 below repeat the slot 0 steps with their own button, list, label,
                ' watcher and flag.
                cmdArray1.Visible = True
                lstArray1.Visible = True
                lblLightArray1.Visible = True
                TabControl1.TabPages(1).Controls.Add(cmdArray1)
                If Not (fsw1 Is Nothing) Then fsw1.Dispose()
                cmdArray1.Text = "Monitor"
                cmdArray1.Left = 10
                cmdArray1.Top = 10

                TabControl1.TabPages(1).Controls.Add(lstArray1)

                lstArray1.Left = 10
                lstArray1.Top = 40
                lstArray1.Width = TabControl1.Width - 30
                lstArray1.Height = TabControl1.Height - 80

                lblLightArray1.Text = TabControl1.TabPages(1).Text

                LastDrive1 = True
            ElseIf i = 2 Then
                cmdArray2.Visible = True
                lstArray2.Visible = True
                lblLightArray2.Visible = True
                TabControl1.TabPages(2).Controls.Add(cmdArray2)
                If Not (fsw2 Is Nothing) Then fsw2.Dispose()
                cmdArray2.Text = "Monitor"
                cmdArray2.Left = 10
                cmdArray2.Top = 10

                TabControl1.TabPages(2).Controls.Add(lstArray2)

                lstArray2.Left = 10
                lstArray2.Top = 40
                lstArray2.Width = TabControl1.Width - 30
                lstArray2.Height = TabControl1.Height - 80

                lblLightArray2.Text = TabControl1.TabPages(2).Text

                LastDrive2 = True

            ElseIf i = 3 Then
                cmdArray3.Visible = True
                lstArray3.Visible = True
                lblLightArray3.Visible = True
                TabControl1.TabPages(3).Controls.Add(cmdArray3)
                If Not (fsw3 Is Nothing) Then fsw3.Dispose()
                cmdArray3.Text = "Monitor"
                cmdArray3.Left = 10
                cmdArray3.Top = 10

                TabControl1.TabPages(3).Controls.Add(lstArray3)

                lstArray3.Left = 10
                lstArray3.Top = 40
                lstArray3.Width = TabControl1.Width - 30
                lstArray3.Height = TabControl1.Height - 80

                lblLightArray3.Text = TabControl1.TabPages(3).Text

                LastDrive3 = True
            ElseIf i = 4 Then
                cmdArray4.Visible = True
                lstArray4.Visible = True
                lblLightArray4.Visible = True
                TabControl1.TabPages(4).Controls.Add(cmdArray4)
                If Not (fsw4 Is Nothing) Then fsw4.Dispose()
                cmdArray4.Text = "Monitor"
                cmdArray4.Left = 10
                cmdArray4.Top = 10

                TabControl1.TabPages(4).Controls.Add(lstArray4)

                lstArray4.Left = 10
                lstArray4.Top = 40
                lstArray4.Width = TabControl1.Width - 30
                lstArray4.Height = TabControl1.Height - 80

                lblLightArray4.Text = TabControl1.TabPages(4).Text

                LastDrive4 = True
            ElseIf i = 5 Then

                cmdArray5.Visible = True
                lstArray5.Visible = True
                lblLightArray5.Visible = True
                TabControl1.TabPages(5).Controls.Add(cmdArray5)
                If Not (fsw5 Is Nothing) Then fsw5.Dispose()
                cmdArray5.Text = "Monitor"
                cmdArray5.Left = 10
                cmdArray5.Top = 10

                TabControl1.TabPages(5).Controls.Add(lstArray5)

                lstArray5.Left = 10
                lstArray5.Top = 40
                lstArray5.Width = TabControl1.Width - 30
                lstArray5.Height = TabControl1.Height - 80

                lblLightArray5.Text = TabControl1.TabPages(5).Text

                LastDrive5 = True
            ElseIf i = 6 Then
                cmdArray6.Visible = True
                lstArray6.Visible = True
                lblLightArray6.Visible = True
                TabControl1.TabPages(6).Controls.Add(cmdArray6)
                If Not (fsw6 Is Nothing) Then fsw6.Dispose()
                cmdArray6.Text = "Monitor"
                cmdArray6.Left = 10
                cmdArray6.Top = 10

                TabControl1.TabPages(6).Controls.Add(lstArray6)

                lstArray6.Left = 10
                lstArray6.Top = 40
                lstArray6.Width = TabControl1.Width - 30
                lstArray6.Height = TabControl1.Height - 80

                lblLightArray6.Text = TabControl1.TabPages(6).Text

                LastDrive6 = True
            ElseIf i = 7 Then
                cmdArray7.Visible = True
                lstArray7.Visible = True
                lblLightArray7.Visible = True
                TabControl1.TabPages(7).Controls.Add(cmdArray7)
                If Not (fsw7 Is Nothing) Then fsw7.Dispose()
                cmdArray7.Text = "Monitor"
                cmdArray7.Left = 10
                cmdArray7.Top = 10

                TabControl1.TabPages(7).Controls.Add(lstArray7)

                lstArray7.Left = 10
                lstArray7.Top = 40
                lstArray7.Width = TabControl1.Width - 30
                lstArray7.Height = TabControl1.Height - 80

                lblLightArray7.Text = TabControl1.TabPages(7).Text

                LastDrive7 = True
            ElseIf i = 8 Then
                cmdArray8.Visible = True
                lstArray8.Visible = True
                lblLightArray8.Visible = True
                TabControl1.TabPages(8).Controls.Add(cmdArray8)
                If Not (fsw8 Is Nothing) Then fsw8.Dispose()
                cmdArray8.Text = "Monitor"
                cmdArray8.Left = 10
                cmdArray8.Top = 10

                TabControl1.TabPages(8).Controls.Add(lstArray8)

                lstArray8.Left = 10
                lstArray8.Top = 40
                lstArray8.Width = TabControl1.Width - 30
                lstArray8.Height = TabControl1.Height - 80

                lblLightArray8.Text = TabControl1.TabPages(8).Text

                LastDrive8 = True
            ElseIf i = 9 Then
                cmdArray9.Visible = True
                lstArray9.Visible = True
                lblLightArray9.Visible = True
                TabControl1.TabPages(9).Controls.Add(cmdArray9)
                If Not (fsw9 Is Nothing) Then fsw9.Dispose()
                cmdArray9.Text = "Monitor"
                cmdArray9.Left = 10
                cmdArray9.Top = 10

                TabControl1.TabPages(9).Controls.Add(lstArray9)

                lstArray9.Left = 10
                lstArray9.Top = 40
                lstArray9.Width = TabControl1.Width - 30
                lstArray9.Height = TabControl1.Height - 80

                lblLightArray9.Text = TabControl1.TabPages(9).Text

                LastDrive9 = True
            End If

        Next
    End Function
    ''' <summary>
    ''' Tray menu Restore: shows the hidden form and takes it out of a minimised state, the same
    ''' effect as double-clicking niMain.
    ''' </summary>
    Private Sub mnuRestore_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Show()
        WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' This is the only tray path that really quits. btnEnd_Click clears myHideForm1 and calls
    ''' Application.Exit, so FormClosing lets that close through; the End statement below then
    ''' stops the process.
    ''' </summary>
    Private Sub mnuExit_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnEnd_Click(sender, Nothing)
        ' Handles queued window messages before End stops the process immediately.
        System.Windows.Forms.Application.DoEvents()
        myHideForm1 = False
        End
    End Sub

    ''' <summary>
    ''' Lays out the multi-disk group, the tab control and the ten slot lists from the form size.
    ''' When maximised, it fits them to the current size. In the normal state it first forces the
    ''' form to 420 by 809, which gives a 345 by 784 group, a 245 by 739 tab control and 165 by 709
    ''' lists. A minimised window is left unchanged.
    ''' </summary>
    Public Function MultiDiskResize()
        '******************************************************************************
        'Purpose:  Resize control when app window in MultiDisk mode
        '******************************************************************************
        On Error Resume Next
        If Me.WindowState = FormWindowState.Maximized Then

            grpMultiDisk.Height = Me.Height - 75
            grpMultiDisk.Width = Me.Width - 25

            ' The tab control sits 20 pixels below the slot 0 light label, so the row of lights
            ' stays visible above the tabs.
            TabControl1.Top = lblLightArray0.Top + lblLightArray0.Height + 20
            TabControl1.Height = grpMultiDisk.Height - 100
            TabControl1.Width = grpMultiDisk.Width - 45

            lstArray0.Left = 10
            lstArray0.Top = 40
            lstArray0.Width = TabControl1.Width - 30
            lstArray0.Height = TabControl1.Height - 80

            lstArray1.Left = 10
            lstArray1.Top = 40
            lstArray1.Width = TabControl1.Width - 30
            lstArray1.Height = TabControl1.Height - 80

            lstArray2.Left = 10
            lstArray2.Top = 40
            lstArray2.Width = TabControl1.Width - 30
            lstArray2.Height = TabControl1.Height - 80

            lstArray3.Left = 10
            lstArray3.Top = 40
            lstArray3.Width = TabControl1.Width - 30
            lstArray3.Height = TabControl1.Height - 80

            lstArray4.Left = 10
            lstArray4.Top = 40
            lstArray4.Width = TabControl1.Width - 30
            lstArray4.Height = TabControl1.Height - 80

            lstArray5.Left = 10
            lstArray5.Top = 40
            lstArray5.Width = TabControl1.Width - 30
            lstArray5.Height = TabControl1.Height - 80

            lstArray6.Left = 10
            lstArray6.Top = 40
            lstArray6.Width = TabControl1.Width - 30
            lstArray6.Height = TabControl1.Height - 80

            lstArray7.Left = 10
            lstArray7.Top = 40
            lstArray7.Width = TabControl1.Width - 30
            lstArray7.Height = TabControl1.Height - 80

            lstArray8.Left = 10
            lstArray8.Top = 40
            lstArray8.Width = TabControl1.Width - 30
            lstArray8.Height = TabControl1.Height - 80

            lstArray9.Left = 10
            lstArray9.Top = 40
            lstArray9.Width = TabControl1.Width - 30
            lstArray9.Height = TabControl1.Height - 80

        ElseIf Me.WindowState = FormWindowState.Normal Then
            ' Setting Height and Width raises Resize, which repeats this layout when MultiDiskflag
            ' is already True. The assignments below then arrive at the same values.
            Me.Height = 420
            Me.Width = 809
            grpMultiDisk.Height = Me.Height - 75
            grpMultiDisk.Width = Me.Width - 25
            TabControl1.Top = lblLightArray0.Top + lblLightArray0.Height + 20
            TabControl1.Height = grpMultiDisk.Height - 100
            TabControl1.Width = grpMultiDisk.Width - 45

            lstArray0.Left = 10
            lstArray0.Top = 40
            lstArray0.Width = TabControl1.Width - 30
            lstArray0.Height = TabControl1.Height - 80

            lstArray1.Left = 10
            lstArray1.Top = 40
            lstArray1.Width = TabControl1.Width - 30
            lstArray1.Height = TabControl1.Height - 80

            lstArray2.Left = 10
            lstArray2.Top = 40
            lstArray2.Width = TabControl1.Width - 30
            lstArray2.Height = TabControl1.Height - 80

            lstArray3.Left = 10
            lstArray3.Top = 40
            lstArray3.Width = TabControl1.Width - 30
            lstArray3.Height = TabControl1.Height - 80

            lstArray4.Left = 10
            lstArray4.Top = 40
            lstArray4.Width = TabControl1.Width - 30
            lstArray4.Height = TabControl1.Height - 80

            lstArray5.Left = 10
            lstArray5.Top = 40
            lstArray5.Width = TabControl1.Width - 30
            lstArray5.Height = TabControl1.Height - 80

            lstArray6.Left = 10
            lstArray6.Top = 40
            lstArray6.Width = TabControl1.Width - 30
            lstArray6.Height = TabControl1.Height - 80

            lstArray7.Left = 10
            lstArray7.Top = 40
            lstArray7.Width = TabControl1.Width - 30
            lstArray7.Height = TabControl1.Height - 80

            lstArray8.Left = 10
            lstArray8.Top = 40
            lstArray8.Width = TabControl1.Width - 30
            lstArray8.Height = TabControl1.Height - 80

            lstArray9.Left = 10
            lstArray9.Top = 40
            lstArray9.Width = TabControl1.Width - 30
            lstArray9.Height = TabControl1.Height - 80
        End If
    End Function
    ''' <summary>
    ''' Has no body; calling it changes nothing.
    ''' </summary>
    Public Function SingleDiskResize()
    End Function
    Private Sub frmHDLight_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Decides between hiding to the tray and really closing. A session end seen by WndProc lets
    ''' the close through. Otherwise myHideForm1 True cancels the close and hides the window behind
    ''' the tray icon, while False, set by btnEnd_Click, lets it close. Example: after a normal
    ''' load, the close box hides the window, but the tray Exit item ends the program.
    ''' </summary>
    Private Sub frmHDLight_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not systemShutdown Then
            If myHideForm1 = True Then
                e.Cancel = True
                Me.Hide()
                ' While the form is hidden, the tray icon takes its title and icon, replacing any
                ' red or blue icon OnChange set.
                niMain.Text = Me.Text
                niMain.Icon = Me.Icon
                niMain.ContextMenu = TrayContextMenu
                niMain.Visible = True
            Else
                e.Cancel = False
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Startup sequence: a single-instance check, a topmost window, the last saved position, the
    ''' drive tabs, the compact size, a first single-disk watcher on whatever TextBoxDirectory
    ''' holds, and finally the tray menu and icon. myHideForm1 is set last, so only from then on
    ''' does the close box hide the window.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetProcessesByName lists every process with this executable's name, this one included.
        ' With one instance running, UBound is 0 and loading goes on; with a second copy already
        ' running, UBound is 1 and End stops this new copy before any window work.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then End

        ' The form stays hidden while the steps below move and resize it.
        Me.Visible = False
        Dim myStartFolder As String

        SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
        ' The position is restored before the drives are listed and the size is set, so the saved
        ' Left and Top apply to whatever size the window takes next.
        ReadLastRetainedLocation()
        GetDrives()
        ' Each later True overrides the earlier ones, so with three drives MultiDrivesWidth ends
        ' up as lblLightArray2.Left.
        If LastDrive0 = True Then
            MultiDrivesWidth = lblLightArray0.Left
        End If
        If LastDrive1 = True Then
            MultiDrivesWidth = lblLightArray1.Left
        End If
        If LastDrive2 = True Then
            MultiDrivesWidth = lblLightArray2.Left
        End If
        If LastDrive3 = True Then
            MultiDrivesWidth = lblLightArray3.Left
        End If
        If LastDrive4 = True Then
            MultiDrivesWidth = lblLightArray4.Left
        End If
        If LastDrive5 = True Then
            MultiDrivesWidth = lblLightArray5.Left
        End If
        If LastDrive6 = True Then
            MultiDrivesWidth = lblLightArray6.Left
        End If
        If LastDrive7 = True Then
            MultiDrivesWidth = lblLightArray7.Left
        End If
        If LastDrive8 = True Then
            MultiDrivesWidth = lblLightArray8.Left
        End If
        If LastDrive9 = True Then
            MultiDrivesWidth = lblLightArray9.Left
        End If

        'Set default size when window first launched
        Me.Height = 145
        ' 145 by 193 is the compact single-disk size, which cmdShowActivity_Click and
        ' cmdMultidisk_Click also return to.
        Me.Width = 193

        'Set activity area
        grpDriveCActivity.Top = Label2.Top


        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        Select Case cmdMonitor.Text.ToLower
            ' The same Monitor/Stop logic as cmdMonitor_Click, run once at load. If the caption
            ' reads Monitor and TextBoxDirectory holds a folder, watching starts at once. An empty
            ' box ends Load here instead, which skips the tray menu and icon setup and leaves
            ' myHideForm1 False.
            Case "stop"
                If Not (fsw Is Nothing) Then
                    fsw.Dispose()
                End If
                cmdMonitor.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdMonitor, "Select a drive to monitor")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                myStartFolder = TextBoxDirectory.Text.Trim
                ' Label1 shows the folder as typed, before any trailing backslash is added.
                Label1.Text = TextBoxDirectory.Text
                If myStartFolder = "" Then
                    Exit Sub
                End If
                If Not (myStartFolder.EndsWith("\")) Then
                    myStartFolder += "\"
                    TextBoxDirectory.Text = myStartFolder
                End If

                If Directory.Exists(myStartFolder) = True Then
                    ListBoxWatcherLog.Items.Clear()

                    fsw = New IO.FileSystemWatcher
                    fsw.SynchronizingObject = Me
                    fsw.Path = myStartFolder
                    fsw.Filter = ""
                    fsw.IncludeSubdirectories = True

                    fsw.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security
                    ''''''''''
                    'FOR EACH LISTBOX DECLARE THESE HANDLERS
                    AddHandler fsw.Created, AddressOf OnChange
                    AddHandler fsw.Changed, AddressOf OnChange
                    AddHandler fsw.Deleted, AddressOf OnChange
                    AddHandler fsw.Renamed, AddressOf OnRename
                    AddHandler fsw.Error, AddressOf OnError
                    ''''''''''
                    fsw.EnableRaisingEvents = True
                    cmdMonitor.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdMonitor, "Stop monitoring")
                    TextBoxDirectory.Enabled = False

                Else
                    MessageBox.Show(myStartFolder & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        grpDriveCActivity.Top = Label2.Top

        'Keep window on top/Set always On top
        ' Topmost is applied again after load has resized the form and started the single-disk
        ' watcher.
        SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)

        'Populate popup menu with Restore command
        TrayContextMenu.MenuItems.Add("&About", New EventHandler(AddressOf Me.cmdAbout_Click))
        ' Each menu item gets its handler as an EventHandler delegate. The About item reuses
        ' cmdAbout_Click.
        TrayContextMenu.MenuItems.Add("&Restore", New EventHandler(AddressOf Me.mnuRestore_click))
        TrayContextMenu.MenuItems.Add("-") 'separator
        TrayContextMenu.MenuItems.Add("&Exit", New EventHandler(AddressOf Me.mnuExit_click))
        niMain.Text = Me.Text
        niMain.Icon = Me.Icon
        niMain.ContextMenu = TrayContextMenu
        niMain.Visible = True
        ' From here on, closing the window hides it to the tray; see frmHDLight_FormClosing.
        myHideForm1 = True

    End Sub

    ''' <summary>
    ''' Keeps the multi-disk layout in step with the form size. It does nothing in single-disk mode
    ''' or while the light bar is collapsed, so those fixed sizes are left as set. Example: a form
    ''' 420 high and 809 wide yields a 345 by 784 group, a 245 by 739 tab control and 709 by 165
    ''' lists.
    ''' </summary>
    Private Sub frmHDLight_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If LightBarON = True Then
            Exit Sub
        End If
        If MultiDiskflag = False Then
            Exit Sub
        End If

        If MultiDiskflag = True Then
            grpMultiDisk.Height = Me.Height - 75
            grpMultiDisk.Width = Me.Width - 25

            TabControl1.Top = lblLightArray0.Top + lblLightArray0.Height + 20
            TabControl1.Height = grpMultiDisk.Height - 100
            TabControl1.Width = grpMultiDisk.Width - 45

            lstArray0.Left = 10
            lstArray0.Top = 40
            lstArray0.Width = TabControl1.Width - 30
            lstArray0.Height = TabControl1.Height - 80

            lstArray1.Left = 10
            lstArray1.Top = 40
            lstArray1.Width = TabControl1.Width - 30
            lstArray1.Height = TabControl1.Height - 80

            lstArray2.Left = 10
            lstArray2.Top = 40
            lstArray2.Width = TabControl1.Width - 30
            lstArray2.Height = TabControl1.Height - 80

            lstArray3.Left = 10
            lstArray3.Top = 40
            lstArray3.Width = TabControl1.Width - 30
            lstArray3.Height = TabControl1.Height - 80

            lstArray4.Left = 10
            lstArray4.Top = 40
            lstArray4.Width = TabControl1.Width - 30
            lstArray4.Height = TabControl1.Height - 80

            lstArray5.Left = 10
            lstArray5.Top = 40
            lstArray5.Width = TabControl1.Width - 30
            lstArray5.Height = TabControl1.Height - 80

            lstArray6.Left = 10
            lstArray6.Top = 40
            lstArray6.Width = TabControl1.Width - 30
            lstArray6.Height = TabControl1.Height - 80

            lstArray7.Left = 10
            lstArray7.Top = 40
            lstArray7.Width = TabControl1.Width - 30
            lstArray7.Height = TabControl1.Height - 80

            lstArray8.Left = 10
            lstArray8.Top = 40
            lstArray8.Width = TabControl1.Width - 30
            lstArray8.Height = TabControl1.Height - 80

            lstArray9.Left = 10
            lstArray9.Top = 40
            lstArray9.Width = TabControl1.Width - 30
            lstArray9.Height = TabControl1.Height - 80

            lstArrayX.Left = 10
            lstArrayX.Top = 40
            lstArrayX.Width = TabControl1.Width - 30
            lstArrayX.Height = TabControl1.Height - 80

            ' The mode button follows the group's bottom edge, 5 pixels below it.
            cmdMultidisk.Top = grpMultiDisk.Top + grpMultiDisk.Height + 5
        End If
    End Sub
    ''' <summary>
    ''' Single-disk handler for created, changed and deleted items. It turns Label1 red and the tray
    ''' icon to redico.ico, logs the time, change type and full path, then after half a second shows
    ''' blue and bluico.ico. Both icon files are loaded from the startup folder on each event.
    ''' </summary>
    Private Sub OnChange(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        On Error GoTo OnChangeError
LogOnChange:
        Label1.BackColor = Color.Red
        ' Refresh paints the red now, because the Sleep below holds the UI thread and no paint
        ' message would be handled until it ends.
        Label1.Refresh()
        Dim myStartFolder As String
        myStartFolder = System.Windows.Forms.Application.StartupPath
        niMain.Icon = New Icon(myStartFolder & "\redico.ico")
        niMain.Text = "DKHardDrive-Light: Activity"
        ListBoxWatcherLog.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        ' Sleep blocks the form's thread for 500 ms, so further watcher events and clicks wait
        ' until it returns. The per-slot handlers use Await instead.
        Thread.Sleep(500)
        Label1.BackColor = Color.Blue
        niMain.Icon = New Icon(myStartFolder & "\bluico.ico")
        niMain.Text = "DKHardDrive-Light: Idle"
        Exit Sub
OnChangeError:

        Dim errnumber As Integer
        errnumber = Err.Number
        ' Every error number takes the same path: a message box, then Resume Next continues with
        ' the line after the failing one. A missing icon file therefore still lets the log entry
        ' and the colour changes happen.
        Select Case errnumber
            Case Else
                MsgBox("OnChange Error: " & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation, "Application error")
                Resume Next
        End Select
    End Sub
    ''' <summary>
    ''' Per-drive flash: red for 500 ms while the entry is added to that drive's list, then back to
    ''' black. The pause is awaited, so the form handles further events and clicks meanwhile.
    ''' </summary>
    Private Async Sub OnChangeArray0(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray0.BackColor = Color.Red
        ' Refresh paints the red at once, before the list update and the delay.
        lblLightArray0.Refresh()
        lstArray0.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        ' Overlapping events share one light. If a second event arrives 300 ms after the first,
        ' the first handler's delay ends 200 ms later and turns the light black while the second
        ' is still waiting; the second sets black again at 800 ms.
        Await Task.Delay(500)
        lblLightArray0.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 1 with lblLightArray1 and lstArray1.
    ''' </summary>
    Private Async Sub OnChangeArray1(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray1.BackColor = Color.Red
        lblLightArray1.Refresh()
        lstArray1.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray1.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 2.
    ''' </summary>
    Private Async Sub OnChangeArray2(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray2.BackColor = Color.Red
        lblLightArray2.Refresh()
        lstArray2.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray2.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 3.
    ''' </summary>
    Private Async Sub OnChangeArray3(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray3.BackColor = Color.Red
        lblLightArray3.Refresh()
        lstArray3.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray3.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for the X slot with lblLightArrayX and lstArrayX.
    ''' </summary>
    Private Async Sub OnChangeArrayX(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArrayX.BackColor = Color.Red
        lblLightArrayX.Refresh()
        lstArrayX.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArrayX.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 4.
    ''' </summary>
    Private Async Sub OnChangeArray4(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray4.BackColor = Color.Red
        lblLightArray4.Refresh()
        lstArray4.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray4.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 5.
    ''' </summary>
    Private Async Sub OnChangeArray5(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray5.BackColor = Color.Red
        lblLightArray5.Refresh()
        lstArray5.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray5.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 6.
    ''' </summary>
    Private Async Sub OnChangeArray6(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray6.BackColor = Color.Red
        lblLightArray6.Refresh()
        lstArray6.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray6.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 7.
    ''' </summary>
    Private Async Sub OnChangeArray7(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray7.BackColor = Color.Red
        lblLightArray7.Refresh()
        lstArray7.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray7.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 8.
    ''' </summary>
    Private Async Sub OnChangeArray8(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray8.BackColor = Color.Red
        lblLightArray8.Refresh()
        lstArray8.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray8.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same flash-and-log as OnChangeArray0, for slot 9.
    ''' </summary>
    Private Async Sub OnChangeArray9(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        lblLightArray9.BackColor = Color.Red
        lblLightArray9.Refresh()
        lstArray9.Items.Add(String.Format("{0} - {1} - {2}", DateTime.Now.ToString, e.ChangeType.ToString, e.FullPath))
        Await Task.Delay(500)
        lblLightArray9.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' A watcher failure, such as an internal buffer overflow when many changes arrive at once, is
    ''' logged with its exception message. After 500 ms, Label1 is set to black.
    ''' </summary>
    Private Async Sub OnError(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        ListBoxWatcherLog.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        Label1.BackColor = Color.Black

    End Sub
    ''' <summary>
    ''' Logs a slot 0 watcher error with its time and message to lstArray0, then sets that slot's
    ''' light to black after 500 ms. The slot handlers below do the same for their own list and
    ''' label.
    ''' </summary>
    Private Async Sub OnErrorArray0(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray0.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray0.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray1(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray1.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray1.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray2(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray2.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray2.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray3(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray3.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray3.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArrayX(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArrayX.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArrayX.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray4(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray4.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray4.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray5(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray5.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray5.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray6(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray6.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray6.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray7(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray7.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray7.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray8(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray8.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray8.BackColor = Color.Black

    End Sub
    Private Async Sub OnErrorArray9(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        lstArray9.Items.Add(String.Format("{0} - {1}", DateTime.Now.ToString, e.GetException.Message))

        Await Task.Delay(500)
        lblLightArray9.BackColor = Color.Black

    End Sub
    ''' <summary>
    ''' Logs a rename as the old path followed by the new one, e.g. "... - Renamed - C:\a.txt to
    ''' C:\b.txt". Label1 flashes red for 500 ms and ends black, not the blue OnChange ends with.
    ''' </summary>
    Private Async Sub OnRename(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        Label1.BackColor = Color.Red
        Label1.Refresh()
        ListBoxWatcherLog.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        Label1.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Rename counterpart of OnChangeArray0: logs the old and new full paths to lstArray0 with the
    ''' same 500 ms flash. The slot handlers below repeat this for their own list and label.
    ''' </summary>
    Private Async Sub OnRenameArray0(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray0.BackColor = Color.Red
        lblLightArray0.Refresh()
        lstArray0.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray0.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray1(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray1.BackColor = Color.Red
        lblLightArray1.Refresh()
        lstArray1.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray1.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray2(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray2.BackColor = Color.Red
        lblLightArray2.Refresh()
        lstArray2.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray2.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray3(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray3.BackColor = Color.Red
        lblLightArray3.Refresh()
        lstArray3.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray3.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArrayX(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArrayX.BackColor = Color.Red
        lblLightArrayX.Refresh()
        lstArrayX.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArrayX.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray4(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray4.BackColor = Color.Red
        lblLightArray4.Refresh()
        lstArray4.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray4.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray5(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray5.BackColor = Color.Red
        lblLightArray5.Refresh()
        lstArray5.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray5.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray6(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray6.BackColor = Color.Red
        lblLightArray6.Refresh()
        lstArray6.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray6.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray7(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray7.BackColor = Color.Red
        lblLightArray7.Refresh()
        lstArray7.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray7.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray8(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray8.BackColor = Color.Red
        lblLightArray8.Refresh()
        lstArray8.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray8.BackColor = Color.Black
    End Sub
    Private Async Sub OnRenameArray9(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        lblLightArray9.BackColor = Color.Red
        lblLightArray9.Refresh()
        lstArray9.Items.Add(String.Format("{0} - {1} - {2} to {3}", DateTime.Now.ToString, e.ChangeType.ToString, e.OldFullPath, e.FullPath))
        Await Task.Delay(500)
        lblLightArray9.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Rescans the drives. GetDrives disposes any running tab-slot watchers and resets their
    ''' buttons to Monitor.
    ''' </summary>
    Private Sub cmdDrives_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrives.Click
        GetDrives()
    End Sub

    ''' <summary>
    ''' Choosing a drive retargets the single-disk monitor by clicking cmdMonitor in code. When
    ''' stopped, it copies the drive into the text box and starts. When running, it stops, copies
    ''' and starts again: picking D:\ while C:\ is watched disposes the C:\ watcher and opens one on
    ''' D:\.
    ''' </summary>
    Private Sub cboDriveList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDriveList.SelectedIndexChanged
        cboDriveList.Text = cboDriveList.Text
        ' The caption is compared exactly here, unlike the lower-cased match in cmdMonitor_Click.
        If cmdMonitor.Text = "Monitor" Then
            TextBoxDirectory.Text = cboDriveList.Text
            cmdMonitor.PerformClick()
        ElseIf cmdMonitor.Text = "Stop" Then
            cmdMonitor.PerformClick()
            TextBoxDirectory.Text = cboDriveList.Text
            cmdMonitor.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Single-disk Monitor/Stop toggle on the folder in TextBoxDirectory, logging to
    ''' ListBoxWatcherLog through OnChange, OnRename and OnError. Any folder can be watched, not
    ''' only a drive root. A folder that does not exist gets an error box and leaves the caption at
    ''' Monitor.
    ''' </summary>
    Private Sub cmdMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonitor.Click
        Dim myStartFolder As String
        Select Case cmdMonitor.Text.ToLower
            Case "stop"
                If Not (fsw Is Nothing) Then
                    fsw.Dispose()
                End If
                cmdMonitor.Text = "Monitor"
                ToolTipWatch.SetToolTip(cmdMonitor, "Monitor this disk drive.")
                TextBoxDirectory.Enabled = True
            Case "monitor"
                ' The path is trimmed for the checks, but Label1 below gets the text exactly as
                ' typed.
                myStartFolder = TextBoxDirectory.Text.Trim
                Label1.Text = TextBoxDirectory.Text
                If myStartFolder = "" Then
                    Exit Sub
                End If
                If Not (myStartFolder.EndsWith("\")) Then
                    ' A path typed as C:\Temp becomes C:\Temp\, and the box shows the new form.
                    myStartFolder += "\"
                    TextBoxDirectory.Text = myStartFolder
                End If

                If Directory.Exists(myStartFolder) = True Then
                    ListBoxWatcherLog.Items.Clear()

                    fsw = New IO.FileSystemWatcher
                    ' The events arrive on the UI thread, which OnChange's direct updates to
                    ' Label1, niMain and the log rely on.
                    fsw.SynchronizingObject = Me
                    fsw.Path = myStartFolder
                    fsw.Filter = ""
                    fsw.IncludeSubdirectories = True

                    fsw.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName _
                    Or NotifyFilters.Attributes _
                    Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess _
                    Or NotifyFilters.CreationTime Or NotifyFilters.Security
                    ''''''''''
                    'FOR EACH LISTBOX DECLARE THESE HANDLERS
                    AddHandler fsw.Created, AddressOf OnChange
                    AddHandler fsw.Changed, AddressOf OnChange
                    AddHandler fsw.Deleted, AddressOf OnChange
                    AddHandler fsw.Renamed, AddressOf OnRename
                    AddHandler fsw.Error, AddressOf OnError
                    ''''''''''

                    fsw.EnableRaisingEvents = True
                    ' The caption now marks the running state, and the next click disposes this
                    ' watcher.
                    cmdMonitor.Text = "Stop"
                    ToolTipWatch.SetToolTip(cmdMonitor, "Stop monitoring")
                    ' Locking the box keeps the shown path equal to the one being watched until
                    ' Stop.
                    TextBoxDirectory.Enabled = False
                Else
                    MessageBox.Show(myStartFolder & " is not Found!", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Routes a click from cmdArray0 to cmdArray9 to the DiskArray function with the same digit by
    ''' comparing sender references. A sender that is none of them is ignored.
    ''' </summary>
    Private Sub button_Click(ByVal sender As Object, ByVal evArgs As EventArgs)
        If sender Is cmdArray0 Then
            DiskArray0()
        ElseIf sender Is cmdArray1 Then
            DiskArray1()
        ElseIf sender Is cmdArray2 Then
            DiskArray2()
        ElseIf sender Is cmdArray3 Then
            DiskArray3()
        ElseIf sender Is cmdArray4 Then
            DiskArray4()
        ElseIf sender Is cmdArray5 Then
            DiskArray5()
        ElseIf sender Is cmdArray6 Then
            DiskArray6()
        ElseIf sender Is cmdArray7 Then
            DiskArray7()
        ElseIf sender Is cmdArray8 Then
            DiskArray8()
        ElseIf sender Is cmdArray9 Then
            DiskArray9()
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' This handler and the three empty cmdArray handlers after it do nothing. The work for these
    ''' buttons runs in button_Click, attached in New.
    ''' </summary>
    Private Sub cmdArray1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArray1.Click

    End Sub

    Private Sub cmdArray2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArray2.Click

    End Sub

    Private Sub cmdArray0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArray0.Click

    End Sub

    Private Sub cmdArray3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArray3.Click

    End Sub

    ''' <summary>
    ''' Switches between the single-disk and multi-disk views, using its own caption as the state.
    ''' Going to multi-disk leaves maximised, sets the flags, lays out, shows the tab group in
    ''' Label1's place and widens the form to 420 by 809. Going to single-disk hides the group,
    ''' shrinks to 145 by 193, and starts the single-disk monitor if it is stopped.
    ''' </summary>
    Private Sub cmdMultidisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultidisk.Click
        ' Entering either view resets the activity toggle's caption, so its next click shows the
        ' log.
        cmdShowActivity.Text = "Show Activity --->"
        If cmdMultidisk.Text = "Multi Disk Monitor --->" Then
            If cmdMonitor.Text = "Stop" Then
            End If
            ' The window is set to Normal first so MultiDiskResize and the sizes below act on a
            ' normal window. The border becomes a resizable tool window.
            If Me.WindowState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Normal
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow

            End If
            MultiDiskflag = True
            SingleDiskflag = False
            MultiDiskResize()
            grpMultiDisk.Visible = True
            grpDriveCActivity.Visible = False
            ' The group takes the spot of Label1, the single-disk light.
            grpMultiDisk.Top = Label1.Top
            grpMultiDisk.Left = Label1.Left
            cmdMultidisk.Text = "<--- Single Disk Monitor"
            cmdMultidisk.Top = grpMultiDisk.Top + grpMultiDisk.Height + 5
            If Me.WindowState = FormWindowState.Maximized Then

            Else
                Me.Height = 420
                Me.Width = 809
                ' Places the light-bar button 10 pixels right of the highest filled light. With
                ' that label at Left 300 and the lights 40 wide, the button lands at 350.
                cmdLightBar.Left = MultiDrivesWidth + lblLightArray0.Width + 10
            End If
        ElseIf cmdMultidisk.Text = "<--- Single Disk Monitor" Then
            If Me.WindowState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Normal
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
            End If
            MultiDiskflag = False
            SingleDiskflag = True
            grpMultiDisk.Visible = False
            Me.Height = 145
            Me.Width = 193
            cmdMultidisk.Text = "Multi Disk Monitor --->"
            cmdMultidisk.Top = cmdShowActivity.Top + cmdShowActivity.Height + 5
            ' Coming back to single-disk mode restarts the folder watcher if it was stopped, by
            ' clicking cmdMonitor in code.
            If cmdMonitor.Text = "Monitor" Then
                cmdMonitor.PerformClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggles the single-disk log panel by caption. Showing it sizes the form to 235 by 820, so
    ''' the group becomes 175 high and 605 wide. Hiding it returns to the compact 145 by 193.
    ''' </summary>
    Private Sub cmdShowActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowActivity.Click

        If cmdShowActivity.Text = "Show Activity --->" Then
            grpDriveCActivity.Visible = True
            Me.Height = 235
            Me.Width = 820
            grpDriveCActivity.Top = cboDriveList.Top + 10
            grpDriveCActivity.Height = Me.Height - 60
            grpDriveCActivity.Width = Me.Width - 215
            cmdShowActivity.Text = "<--- Hide Activity"
        ElseIf cmdShowActivity.Text = "<--- Hide Activity" Then
            grpDriveCActivity.Visible = False
            Me.Height = 145
            Me.Width = 193
            cmdShowActivity.Text = "Show Activity --->"
        End If

    End Sub

    Private Sub grpMultiDisk_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpMultiDisk.Enter

    End Sub

    ''' <summary>
    ''' Collapses the multi-disk view to just the row of lights, and back. On collapse, LightBarON
    ''' stops Resize from relaying out, the height drops to 100, and the width just covers the
    ''' lights and this button. Example: lights ending at Left 300, 40 wide, with a 100-wide button,
    ''' give 300 + 40 + 100 + 50 = 490.
    ''' </summary>
    Private Sub cmdLightBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLightBar.Click
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow

        End If
        If cmdLightBar.Text = "Hide Activity" Then
            LightBarON = True
            Me.Height = 100
            Me.Width = MultiDrivesWidth + lblLightArray0.Width + cmdLightBar.Width + 50
            cmdLightBar.Text = "Show Activity"
        ElseIf cmdLightBar.Text = "Show Activity" Then
            ' Cleared before the size change so that Resize lays out the group again for the
            ' restored size.
            LightBarON = False
            ' These offsets undo the ones in the Resize handler (group = form - 75 high, - 25
            ' wide). Both are set at once, so the form returns to the size the group had before it
            ' was collapsed.
            Me.Size = New Size(grpMultiDisk.Width + 25, grpMultiDisk.Height + 75)
            cmdLightBar.Text = "Hide Activity"
        End If
    End Sub

    ''' <summary>
    ''' Hides to the tray directly, without a close request, so OnClosing does not run and the
    ''' window position is not saved on this path.
    ''' </summary>
    Private Sub cmdMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMini.Click
        Me.Hide()
        niMain.Text = Me.Text
        niMain.Icon = Me.Icon
        niMain.ContextMenu = TrayContextMenu
        niMain.Visible = True
    End Sub

    ''' <summary>
    ''' Also serves as the tray menu's About item. frmAbout is the form's default instance, so
    ''' repeated clicks reuse it.
    ''' </summary>
    Private Sub cmdAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbout.Click
        frmAbout.Show()

    End Sub

    ''' <summary>
    ''' Shows the selected entry in full in a message box, since long paths can run past the list's
    ''' width.
    ''' </summary>
    Private Sub ListBoxWatcherLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxWatcherLog.DoubleClick
        MsgBox(ListBoxWatcherLog.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    ''' <summary>
    ''' The same full-entry view for slot 0's log. The other slot lists below follow the same
    ''' pattern.
    ''' </summary>
    Private Sub lstArray0_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray0.DoubleClick
        MsgBox(lstArray0.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray1.DoubleClick
        MsgBox(lstArray1.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray2.DoubleClick
        MsgBox(lstArray2.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray3.DoubleClick
        MsgBox(lstArray3.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray4.DoubleClick
        MsgBox(lstArray4.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray5_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray5.DoubleClick
        MsgBox(lstArray5.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray6.DoubleClick
        MsgBox(lstArray6.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray7_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray7.DoubleClick
        MsgBox(lstArray7.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray8_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray8.DoubleClick
        MsgBox(lstArray8.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArray9_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArray9.DoubleClick
        MsgBox(lstArray9.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub
    Private Sub lstArrayX_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArrayX.DoubleClick
        MsgBox(lstArrayX.SelectedItem, MsgBoxStyle.Information, "Drive activity")

    End Sub

    ''' <summary>
    ''' Same as cmdMini_Click: hides to the tray without a close request, so no position is saved.
    ''' </summary>
    Private Sub cmdSystray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSystray.Click
        Me.Hide()
        niMain.Text = Me.Text
        niMain.Icon = Me.Icon
        niMain.ContextMenu = TrayContextMenu
        niMain.Visible = True
    End Sub

    Private Sub niMain_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles niMain.MouseDown
    End Sub

    Private Sub niMain_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles niMain.MouseDown

    End Sub

    ''' <summary>
    ''' Clearing myHideForm1 before Application.Exit makes FormClosing accept the resulting close
    ''' instead of hiding the window again.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        myHideForm1 = False
        Application.Exit()

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Saves the window position on each close request the form handles, before FormClosing chooses
    ''' between hiding and closing. Hiding through the close box therefore also records the
    ''' position.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        RetainLastLocation()
    End Sub

    ''' <summary>
    ''' Double-clicking the tray icon restores the window like the Restore menu item; the icon
    ''' itself stays visible.
    ''' </summary>
    Private Sub niMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles niMain.DoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub


End Class

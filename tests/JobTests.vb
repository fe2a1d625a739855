Imports System.IO

''' <summary>
''' One test for each job of ../shared/JOBS.md, through the form as the program joins it.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Each logical drive gets one tab and one drive-list entry, in the order GetLogicalDrives
    ''' returns. Only the first ten tabs hold a cmdArray and an lstArray, hence the Math.Min bound.
    ''' Each lblLightArray label carries its drive's name.
    ''' </summary>
    <Fact>
    Public Sub Start_FillsDrivesSizesWindowStartsWatchAndTray()
        Dim f As frmHDLight = Loaded()
        Try
            Dim drives() As String = Directory.GetLogicalDrives()
            Assert.Equal(drives, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
            Assert.Equal(drives, f.cboDriveList.Items.Cast(Of String).ToArray())
            For i As Integer = 0 To Math.Min(drives.Length, 10) - 1
                Assert.Same(f.TabControl1.TabPages(i), f.Controls.Find("cmdArray" & i, True)(0).Parent)
                Assert.Same(f.TabControl1.TabPages(i), f.Controls.Find("lstArray" & i, True)(0).Parent)
                Assert.Equal("Monitor", f.Controls.Find("cmdArray" & i, True)(0).Text)
                Assert.Equal(drives(i), f.Controls.Find("lblLightArray" & i, True)(0).Text)
            Next
            ' After loading, the window is at the compact single-disk size, 193 by 145, and is
            ' already watching c:\. The tray icon is visible, and its menu has four items, the
            ' third being a separator.
            Assert.Equal(New Size(193, 145), f.Size)
            Assert.Equal("c:\", f.TextBoxDirectory.Text)
            Assert.Equal("Stop", f.cmdMonitor.Text)
            Assert.Equal({"&About", "&Restore", "-", "&Exit"}, f.niMain.ContextMenu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray())
            Assert.True(f.niMain.Visible)
            Assert.Empty(Shown)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub SecondCopy_EndsAtOnce()
        Dim firstLines As New Concurrent.ConcurrentQueue(Of String)
        Dim secondLines As New Concurrent.ConcurrentQueue(Of String)
        ' The copies are separate processes, and the first is not treated as loaded until it
        ' prints a line starting with SetWindowPos.
        Dim first As Process = Launch(firstLines)
        Try
            Assert.True(Until(Function() firstLines.Any(Function(l) l.StartsWith("SetWindowPos")), 30000), "the first copy did not load")
            ' The second copy must exit within 15 seconds without ever reaching SetWindowPos,
            ' while the first keeps running; the Finally kills the first in every case.
            Dim second As Process = Launch(secondLines)
            Assert.True(second.WaitForExit(15000), "the second copy still runs")
            Assert.DoesNotContain(secondLines, Function(l) l.StartsWith("SetWindowPos"))
            Assert.False(first.HasExited)
        Finally
            first.Kill()
        End Try
    End Sub

    ''' <summary>Starts the program with the README's start script, collecting what it prints.</summary>
    Private Shared Function Launch(ByVal lines As Concurrent.ConcurrentQueue(Of String)) As Process
        ' The script path is wrapped in single quotes so that bash keeps a checkout path
        ' containing spaces as one argument.
        Dim p As New Process With {.StartInfo = New ProcessStartInfo("bash", "'" & Root & "/stubs/dkhdlight.sh'") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}}
        ' e.Data is Nothing when a stream closes. Appending "" turns it into an empty string, so
        ' StartsWith on a queued line cannot throw.
        AddHandler p.OutputDataReceived, Sub(s, e) lines.Enqueue(e.Data & "")
        AddHandler p.ErrorDataReceived, Sub(s, e) lines.Enqueue(e.Data & "")
        p.Start()
        ' Asynchronous reading can only begin after Start. It drains both pipes as the child
        ' writes, so the child does not stall on a full pipe.
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    <Fact>
    Public Sub SingleDisk_LogsEachChangeFlashesLightAndTrayThenStops()
        Dim f As frmHDLight = Loaded()
        Try
            ' These three recorders capture the light's colour at each change, the colour at each
            ' paint, and, at each change, the tray tooltip plus the icon's centre pixel.
            Dim lights = Colours(f.Label1)
            Dim painted As New List(Of Color)
            AddHandler f.Label1.Paint, Sub() painted.Add(f.Label1.BackColor)
            Dim tray As New List(Of String)
            AddHandler f.Label1.BackColorChanged, Sub() tray.Add(f.niMain.Text & " " & f.niMain.Icon.ToBitmap().GetPixel(8, 8).ToArgb())
            Dim folder As String = Path.Combine(DriveC, "sub")
            ' A folder left behind by an earlier run is removed, so that CreateDirectory raises a
            ' fresh Created event.
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
            Assert.True(Logged(f.ListBoxWatcherLog, " - Created - " & folder))
            ' The pump lets the light from the folder's creation run its course; the lists are
            ' then cleared so that only the file write is measured.
            Pump(1000)
            lights.Clear()
            tray.Clear()
            File.WriteAllText(Path.Combine(folder, "a.txt"), "a")
            Assert.True(Logged(f.ListBoxWatcherLog, " - Created - " & Path.Combine(folder, "a.txt")))
            ' The light turns red, then returns to blue between 450 and 5000 ms later. The tray
            ' entry taken at the second change carries the Activity tooltip and a red icon centre.
            ' The Idle tooltip and blue icon arrive later, which is why Until waits for them.
            Assert.Equal(Color.Red, lights(0).Key)
            Assert.Equal(Color.Blue, lights(1).Key)
            Assert.InRange(lights(1).Value - lights(0).Value, 450, 5000)
            Assert.Contains(Color.Red, painted)
            Assert.Equal("DKHardDrive-Light: Activity " & Color.Red.ToArgb(), tray(1))
            Assert.True(Until(Function() f.niMain.Text = "DKHardDrive-Light: Idle"))
            Assert.Equal(Color.Blue.ToArgb(), f.niMain.Icon.ToBitmap().GetPixel(8, 8).ToArgb())

            ' The pump lets d1's creation be handled before the rename, so the Renamed entry that
            ' follows joins the old name to the new one with " to ".
            Directory.CreateDirectory(Path.Combine(folder, "d1"))
            Pump(1500)
            Directory.Move(Path.Combine(folder, "d1"), Path.Combine(folder, "d2"))
            Assert.True(Logged(f.ListBoxWatcherLog, " - Renamed - " & Path.Combine(folder, "d1") & " to " & Path.Combine(folder, "d2")))
            File.Delete(Path.Combine(folder, "a.txt"))
            Assert.True(Logged(f.ListBoxWatcherLog, " - Deleted - " & Path.Combine(folder, "a.txt")))
            Directory.Delete(folder, True)
            ' None of these changes caused a message box.
            Assert.Empty(Shown)

            ' Stopping the watch changes the caption back. The count is taken after a 600 ms pump,
            ' so any entry still pending from before is already in it; the later write in c:\ must
            ' then add nothing.
            f.cmdMonitor.PerformClick()
            Assert.Equal("Monitor", f.cmdMonitor.Text)
            Pump(600)
            Dim count As Integer = f.ListBoxWatcherLog.Items.Count
            File.WriteAllText(Path.Combine(DriveC, "after-stop.txt"), "a")
            Pump(1000)
            File.Delete(Path.Combine(DriveC, "after-stop.txt"))
            Assert.Equal(count, f.ListBoxWatcherLog.Items.Count)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub DriveChoice_MovesTheWatch()
        Dim f As frmHDLight = Loaded()
        Try
            ' Picking a drive in the list puts it in the folder box and moves the running watch to
            ' it; the caption stays "Stop", and a file written there is logged.
            f.cboDriveList.SelectedIndex = f.cboDriveList.Items.IndexOf(DriveD)
            Assert.Equal(DriveD, f.TextBoxDirectory.Text)
            Assert.Equal("Stop", f.cmdMonitor.Text)
            Dim name As String = Path.Combine(DriveD, "choice.txt")
            File.WriteAllText(name, "a")
            Assert.True(Logged(f.ListBoxWatcherLog, " - Created - " & name))
            File.Delete(name)
            Assert.True(Logged(f.ListBoxWatcherLog, " - Deleted - " & name))
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub ShowActivity_WidensWithTheLogAndBack()
        Dim f As frmHDLight = Loaded()
        Try
            ' One click widens the window to 820 by 235 and shows the C drive activity group; a
            ' second click returns to the compact 193 by 145.
            f.cmdShowActivity.PerformClick()
            Assert.Equal(New Size(820, 235), f.Size)
            Assert.True(f.grpDriveCActivity.Visible)
            f.cmdShowActivity.PerformClick()
            Assert.Equal(New Size(193, 145), f.Size)
            Assert.False(f.grpDriveCActivity.Visible)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub MultiDisk_ShowsLightsAndTabsThenSingleRestartsTheWatch()
        Dim f As frmHDLight = Loaded()
        Try
            ' The watch is stopped before switching modes. Multidisk grows the window to 809 by
            ' 420 and shows the lights and tabs. Switching back restores the compact size, hides
            ' the group and starts the single-disk watch again.
            f.cmdMonitor.PerformClick()
            f.cmdMultidisk.PerformClick()
            Assert.Equal(New Size(809, 420), f.Size)
            Assert.True(f.lblLightArray0.Visible)
            Assert.True(f.TabControl1.Visible)
            Assert.Equal("<--- Single Disk Monitor", f.cmdMultidisk.Text)
            f.cmdMultidisk.PerformClick()
            Assert.Equal(New Size(193, 145), f.Size)
            Assert.False(f.grpMultiDisk.Visible)
            Assert.Equal("Stop", f.cmdMonitor.Text)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub DriveTab_WatchesItsDriveIntoItsList()
        Dim f As frmHDLight = Loaded()
        Try
            f.cmdMultidisk.PerformClick()
            Dim tab = DriveTab(f, DriveD)
            Dim lights = Colours(tab.Light)
            ' A tab's button watches only its own drive and logs into its own list. Its light goes
            ' red and then black, whereas the single-disk light returns to blue.
            tab.Monitor.PerformClick()
            Assert.Equal("Stop", tab.Monitor.Text)
            Dim name As String = Path.Combine(DriveD, "tab.txt")
            File.WriteAllText(name, "a")
            Assert.True(Logged(tab.Log, " - Created - " & name))
            Assert.True(Until(Function() lights.Count >= 2))
            Assert.Equal({Color.Red, Color.Black}, lights.Take(2).Select(Function(c) c.Key))
            Assert.InRange(lights(1).Value - lights(0).Value, 450, 5000)
            ' A burst is logged as it comes: no half-second light holds back the next entry.
            Dim burst() As String = {"b1", "b2", "b3", "b4"}.Select(Function(b) Path.Combine(DriveD, b)).ToArray()
            ' The clock starts before the first write. Four half-second lights in a row would need
            ' at least 1800 ms, which exceeds the 1500 ms bound checked below.
            Dim clock As Stopwatch = Stopwatch.StartNew()
            For Each b As String In burst
                File.WriteAllText(b, "b")
            Next
            Assert.True(Until(Function() burst.All(Function(b) tab.Log.Items.Cast(Of Object).Any(Function(x) x.ToString().EndsWith(" - Created - " & b)))))
            Assert.InRange(clock.ElapsedMilliseconds, 0, 1500)
            Array.ForEach(burst, AddressOf File.Delete)
            Directory.CreateDirectory(Path.Combine(DriveD, "r1"))
            Pump(1500)
            Directory.Move(Path.Combine(DriveD, "r1"), Path.Combine(DriveD, "r2"))
            Assert.True(Logged(tab.Log, " - Renamed - " & Path.Combine(DriveD, "r1") & " to " & Path.Combine(DriveD, "r2")))
            Directory.Delete(Path.Combine(DriveD, "r2"))
            File.Delete(name)
            Assert.True(Logged(tab.Log, " - Deleted - " & name))
            ' A second click stops this tab's watch, and the caption returns to "Monitor".
            tab.Monitor.PerformClick()
            Assert.Equal("Monitor", tab.Monitor.Text)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub DiskArrayX_WatchesTheSelectedTabIntoListX()
        Dim f As frmHDLight = Loaded()
        Try
            ' DiskArrayX follows whichever tab is selected. With the single-disk watch stopped and
            ' the D tab chosen, the first call watches that drive into lstArrayX with a
            ' red-then-black light, and the second call stops it.
            f.cmdMonitor.PerformClick()
            DriveTab(f, DriveD)
            Dim lights = Colours(f.lblLightArrayX)
            f.DiskArrayX()
            Assert.Equal("Stop", f.cmdArrayX.Text)
            Dim name As String = Path.Combine(DriveD, "x.txt")
            File.WriteAllText(name, "a")
            Assert.True(Logged(f.lstArrayX, " - Created - " & name))
            Assert.True(Until(Function() lights.Count >= 2))
            Assert.Equal({Color.Red, Color.Black}, lights.Take(2).Select(Function(c) c.Key))
            File.Delete(name)
            Assert.True(Logged(f.lstArrayX, " - Deleted - " & name))
            f.DiskArrayX()
            Assert.Equal("Monitor", f.cmdArrayX.Text)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub LightBar_ShrinksToTheLightsAndBack()
        Dim f As frmHDLight = Loaded()
        Try
            f.cmdMultidisk.PerformClick()
            ' Lights beyond the drive count are hidden, so the last visible light marks where the
            ' bar ends.
            Dim last As Label = Enumerable.Range(0, 10).Select(Function(i) CType(f.Controls.Find("lblLightArray" & i, True)(0), Label)).Last(Function(l) l.Visible)
            f.cmdLightBar.PerformClick()
            ' The collapsed width is that light's right edge plus the button width plus 50, and
            ' the height is 100. A second click restores 809 by 420 and the "Hide Activity"
            ' caption.
            Assert.Equal(New Size(last.Left + last.Width + f.cmdLightBar.Width + 50, 100), f.Size)
            Assert.Equal("Show Activity", f.cmdLightBar.Text)
            f.cmdLightBar.PerformClick()
            Assert.Equal(New Size(809, 420), f.Size)
            Assert.Equal("Hide Activity", f.cmdLightBar.Text)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub MultiDiskLayout_FollowsTheWindow()
        Dim f As frmHDLight = Loaded()
        Try
            f.cmdMultidisk.PerformClick()
            ' At 900 by 500 the group is 875 by 425, which is 25 and 75 less than the window. The
            ' tabs are 45 and 100 smaller than the group, and the button sits 5 below it.
            ' MultiDiskResize then resets the window to 809 by 420, giving 809 − 25 = 784 and 420
            ' − 75 = 345.
            f.Size = New Size(900, 500)
            Assert.Equal(New Size(875, 425), f.grpMultiDisk.Size)
            Assert.Equal(New Size(830, 325), f.TabControl1.Size)
            Assert.Equal(800, f.lstArray0.Width)
            Assert.Equal(f.grpMultiDisk.Bottom + 5, f.cmdMultidisk.Top)
            f.MultiDiskResize()
            Assert.Equal(New Size(809, 420), f.Size)
            Assert.Equal(New Size(784, 345), f.grpMultiDisk.Size)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClickOnAnEntry_ShowsIt()
        Dim f As frmHDLight = Loaded()
        Try
            ' Every log list is covered: the single-disk list, lstArrayX and the ten tab lists. A
            ' double-click shows each one's selected entry in a "Drive activity" box, in the order
            ' the clicks were raised.
            Dim lists As New List(Of ListBox) From {f.ListBoxWatcherLog, f.lstArrayX}
            lists.AddRange(Enumerable.Range(0, 10).Select(Function(i) CType(f.Controls.Find("lstArray" & i, True)(0), ListBox)))
            For Each list As ListBox In lists
                list.Items.Add("entry of " & list.Name)
                list.SelectedIndex = list.Items.Count - 1
                Raise(list, "OnDoubleClick")
            Next
            Assert.Equal(lists.Select(Function(l) "Drive activity|entry of " & l.Name), Shown)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub Close_HidesToTheTrayAndSavesTheLocation()
        Dim f As frmHDLight = Loaded()
        Try
            f.Location = New Point(120, 80)
            ' Close does not dispose the form. It hides the form, keeps the tray icon, and writes
            ' Left and Top to LocL and LocT as plain numbers.
            f.Close()
            Assert.False(f.Visible)
            Assert.False(f.IsDisposed)
            Assert.True(f.niMain.Visible)
            Assert.Equal("120", File.ReadAllText(Path.Combine(Application.StartupPath, "LocL")))
            Assert.Equal("80", File.ReadAllText(Path.Combine(Application.StartupPath, "LocT")))
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub Tray_DoubleClickAndMenuRestoreTheWindowAndOpenAbout()
        Dim f As frmHDLight = Loaded()
        Try
            f.WindowState = FormWindowState.Minimized
            f.Close()
            ' Starting from hidden and minimized, both the tray double-click and menu item 1,
            ' "&Restore", show the window again in the Normal state.
            Raise(f.niMain, "OnDoubleClick")
            Assert.True(f.Visible)
            Assert.Equal(FormWindowState.Normal, f.WindowState)
            f.WindowState = FormWindowState.Minimized
            f.Close()
            f.niMain.ContextMenu.MenuItems(1).PerformClick()
            Assert.True(f.Visible)
            Assert.Equal(FormWindowState.Normal, f.WindowState)
            ' Menu item 0, "&About", opens exactly one About form, and it is closed again so that
            ' Shut leaves no window behind.
            f.niMain.ContextMenu.MenuItems(0).PerformClick()
            Dim about As frmAbout = Application.OpenForms.OfType(Of frmAbout).Single()
            Assert.True(about.Visible)
            about.cmdOK.PerformClick()
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub About_OpensAndOkClosesIt()
        Dim f As frmHDLight = Loaded()
        Try
            ' OK both closes and disposes the About form; its caption names the program.
            f.cmdAbout.PerformClick()
            Dim about As frmAbout = Application.OpenForms.OfType(Of frmAbout).Single()
            Assert.Equal("About DKHardDrive-Light", about.Text)
            Assert.True(about.Visible)
            about.cmdOK.PerformClick()
            Assert.True(about.IsDisposed)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub Location_IsReadBackAtTheNextStartAndSavedAgain()
        ' Files written before Loaded set the starting location to 77,66. RetainLastLocation
        ' overwrites them, and ReadLastRetainedLocation moves a displaced window back to 130,90.
        File.WriteAllText(Path.Combine(Application.StartupPath, "LocL"), "77")
        File.WriteAllText(Path.Combine(Application.StartupPath, "LocT"), "66")
        Dim f As frmHDLight = Loaded()
        Try
            Assert.Equal(New Point(77, 66), f.Location)
            f.Location = New Point(130, 90)
            f.RetainLastLocation()
            Assert.Equal("130", File.ReadAllText(Path.Combine(Application.StartupPath, "LocL")))
            Assert.Equal("90", File.ReadAllText(Path.Combine(Application.StartupPath, "LocT")))
            f.Location = New Point(5, 5)
            f.ReadLastRetainedLocation()
            Assert.Equal(New Point(130, 90), f.Location)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub GetDrives_RebuildsTabsAndListWithoutDuplicates()
        Dim f As frmHDLight = Loaded()
        Try
            ' Drives are rebuilt twice, once directly and once through the Drives button, yet each
            ' drive still has exactly one tab and one list entry, so a rebuild replaces what was
            ' there before.
            f.GetDrives()
            Raise(f.cmdDrives, "OnClick")
            Dim drives() As String = Directory.GetLogicalDrives()
            Assert.Equal(drives, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
            Assert.Equal(drives, f.cboDriveList.Items.Cast(Of String).ToArray())
        Finally
            Shut(f)
        End Try
    End Sub
End Class

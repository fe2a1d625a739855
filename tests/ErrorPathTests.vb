Imports System.IO
Imports System.Reflection

''' <summary>
''' The branches and error paths that the jobs rest on.
''' </summary>
Public Class ErrorPathTests
    ''' <summary>
    ''' Loading starts a watch, so the first click stops it and each later click is an attempt to
    ''' start one; a failed attempt leaves the caption at "Monitor" instead of "Stop".
    ''' </summary>
    <Fact>
    Public Sub MissingFolderOrDrive_SaysNotFoundAndStartsNoWatch()
        Dim f As frmHDLight = Loaded()
        Try
            f.cmdMonitor.PerformClick()
            f.TextBoxDirectory.Text = "no-such-folder"
            f.cmdMonitor.PerformClick()
            Assert.Equal("Monitor", f.cmdMonitor.Text)
            f.TextBoxDirectory.Text = ""
            f.cmdMonitor.PerformClick()
            Assert.Equal("Monitor", f.cmdMonitor.Text)
            f.cmdMultidisk.PerformClick()
            Dim tab = DriveTab(f, "/")
            tab.Monitor.PerformClick()
            Assert.Equal("Monitor", tab.Monitor.Text)
            ' Only two boxes are expected, so the empty folder text is refused without any
            ' message. The other two messages show a backslash appended to the folder before the
            ' check, and a drive tab's button reports its missing drive in the same "Drive Error"
            ' wording as the single-disk button.
            Assert.Equal({"Drive Error|no-such-folder\ is not Found!", "Drive Error|/\ is not Found!"}, Shown)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub WatcherError_IsLogged()
        Dim f As frmHDLight = Loaded()
        Try
            ' The single-disk watcher is held in a private field, so it is read by reflection, and
            ' its OnError raises the Error event that a lost watch would raise.
            Dim fsw As Object = GetType(frmHDLight).GetField("fsw", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            Raise(fsw, "OnError", New ErrorEventArgs(New IOException("watch lost")))
            Assert.True(Logged(f.ListBoxWatcherLog, " - watch lost"))
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub MissingTrayIcon_IsReportedAndTheChangeStillLogged()
        ' The icon is moved aside before Loaded runs, so the form starts without it; the Finally
        ' moves it back so that later tests find it.
        Dim icon As String = Path.Combine(Application.StartupPath, "redico.ico")
        File.Move(icon, icon & ".away")
        Dim f As frmHDLight = Loaded()
        Try
            Dim name As String = Path.Combine(DriveC, "no-icon.txt")
            File.WriteAllText(name, "a")
            Assert.True(Logged(f.ListBoxWatcherLog, " - Created - " & name))
            ' The change handler reports the icon failure in an "Application error" box, yet the
            ' Created entry above is still logged, and the Deleted entry below shows the watch
            ' keeps running after the error.
            Assert.StartsWith("Application error|OnChange Error: 53 ", Shown.First())
            File.Delete(name)
            Assert.True(Logged(f.ListBoxWatcherLog, " - Deleted - " & name))
        Finally
            Shut(f)
            File.Move(icon & ".away", icon)
        End Try
    End Sub

    <Fact>
    Public Sub Location_NoFilesIsSilentAndUnreadableTextIsReportedThenSavedOver()
        Dim f As frmHDLight = Loaded()
        Try
            ' Loaded ran with no LocL or LocT file and no box was shown, so a missing location
            ' file is silent.
            Assert.Empty(Shown)
            File.WriteAllText(Path.Combine(Application.StartupPath, "LocL"), "left")
            File.WriteAllText(Path.Combine(Application.StartupPath, "LocT"), "top")
            Dim before As Point = f.Location
            ' Text that is not a number makes the read fail: the location is left as it was, and
            ' exactly one "Read Data failed" box is shown.
            f.ReadLastRetainedLocation()
            Assert.Equal(before, f.Location)
            Assert.StartsWith("Read Data failed|ReadData Error: 13 ", Assert.Single(Shown))
            ' Closing writes the current Left and Top over the unreadable files, and no second box
            ' appears.
            f.Close()
            Assert.Equal(f.Left.ToString(), File.ReadAllText(Path.Combine(Application.StartupPath, "LocL")))
            Assert.Equal(f.Top.ToString(), File.ReadAllText(Path.Combine(Application.StartupPath, "LocT")))
            Assert.Single(Shown)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub Resize_LeavesTheLayoutWhileCollapsedOrInSingleDiskMode()
        Dim f As frmHDLight = Loaded()
        Try
            Dim singleDisk As Size = f.grpMultiDisk.Size
            f.Size = New Size(600, 300)
            Assert.Equal(singleDisk, f.grpMultiDisk.Size)
            f.cmdMultidisk.PerformClick()
            f.cmdLightBar.PerformClick()
            Dim collapsed As Size = f.grpMultiDisk.Size
            f.Size = New Size(700, 200)
            Assert.Equal(collapsed, f.grpMultiDisk.Size)
            ' While the layout is collapsed it keeps 784 by 345, which is the group size the 809
            ' by 420 multi-disk window gives.
            Assert.Equal(New Size(784, 345), collapsed)
        Finally
            Shut(f)
        End Try
    End Sub

    <Fact>
    Public Sub SessionEnd_LetsTheCloseThrough()
        Dim f As frmHDLight = Loaded()
        Try
            f.cmdMonitor.PerformClick()
            ' Message &H11 is the session-end query. It sets the shared systemShutdown flag, so
            ' the following Close disposes the form instead of hiding it, and the location is
            ' still saved.
            Raise(f, "WndProc", Message.Create(f.Handle, &H11, IntPtr.Zero, IntPtr.Zero))
            f.Close()
            Assert.True(f.IsDisposed)
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, "LocL")))
        Finally
            ' systemShutdown is Shared and outlives the form, so it is reset here; otherwise every
            ' later test's Close would dispose its form.
            GetType(frmHDLight).GetField("systemShutdown", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, False)
            Shut(f)
        End Try
    End Sub
End Class

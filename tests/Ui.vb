Imports System.IO
Imports System.Reflection

<Assembly: Xunit.v3.Parallelization(Mode:=Xunit.Sdk.ParallelMode.None)>

''' <summary>
''' Steps the tests share: the stand-in drives, a loaded form, pumping its messages, raising the
''' events a mouse would, and closing the message boxes the form shows.
''' </summary>
Friend Module Ui
    ''' <summary>The checkout: the tests run from tests/bin/Debug/net48.</summary>
    Friend ReadOnly Root As String = Path.GetFullPath(Path.Combine(Application.StartupPath, "../../../.."))
    Friend Const DriveD As String = "/mnt/D:\"
    Friend Const DriveC As String = "c:\"
    ''' <summary>Each message box the form showed, as "caption|text", since Loaded.</summary>
    Friend Shown As New List(Of String)
    Private WithEvents BoxCloser As Timer
    Private prepared As Boolean

    ''' <summary>
    ''' Creates frmHDLight and shows it, so that Form1_Load runs. The window is made Normal first:
    ''' with no window manager, a minimized window under Xvfb keeps its designer size.
    ''' </summary>
    Friend Function Loaded() As frmHDLight
        If Not prepared Then
            Process.Start("bash", "'" & Root & "/stubs/host.sh' . '" & Application.StartupPath & "'").WaitForExit()
            prepared = True
        End If
        Shown.Clear()
        BoxCloser = New Timer With {.Interval = 100}
        BoxCloser.Start()
        Dim f As New frmHDLight
        f.WindowState = FormWindowState.Normal
        f.Show()
        Return f
    End Function

    Private Sub BoxCloser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles BoxCloser.Tick
        ' The newest box first: a box can open while another one waits.
        Dim box As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
        If box Is Nothing Then Exit Sub
        Shown.Add(box.Text & "|" & CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
        box.Close()
    End Sub

    ''' <summary>Stops every watch the form runs, disposes it and removes the saved location.</summary>
    Friend Sub Shut(ByVal f As frmHDLight)
        If Not f.IsDisposed Then
            If f.cmdMonitor.Text = "Stop" Then Raise(f.cmdMonitor, "OnClick")
            For i As Integer = 0 To 9
                If f.Controls.Find("cmdArray" & i, True)(0).Text = "Stop" Then CallByName(f, "DiskArray" & i, CallType.Method)
            Next
            If f.cmdArrayX.Text = "Stop" Then f.DiskArrayX()
            Pump(300)
        End If
        BoxCloser.Stop()
        f.Dispose()
        File.Delete(Path.Combine(Application.StartupPath, "LocL"))
        File.Delete(Path.Combine(Application.StartupPath, "LocT"))
    End Sub

    ''' <summary>Pumps the form's messages until the condition holds, five seconds at most.</summary>
    Friend Function Until(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse clock.ElapsedMilliseconds > milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>Pumps the form's messages for the given time.</summary>
    Friend Sub Pump(ByVal milliseconds As Integer)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Until(Function() clock.ElapsedMilliseconds >= milliseconds)
    End Sub

    ''' <summary>Raises a protected or private On... event method, as the mouse would.</summary>
    Friend Sub Raise(ByVal target As Object, ByVal method As String, Optional ByVal args As Object = Nothing)
        Dim m As MethodInfo = target.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(x) x.Name = method)
        m.Invoke(target, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>Records each colour a light takes, with the time it took it.</summary>
    Friend Function Colours(ByVal light As Label) As List(Of KeyValuePair(Of Color, Long))
        Dim seen As New List(Of KeyValuePair(Of Color, Long))
        Dim clock As Stopwatch = Stopwatch.StartNew()
        AddHandler light.BackColorChanged, Sub() seen.Add(New KeyValuePair(Of Color, Long)(light.BackColor, clock.ElapsedMilliseconds))
        Return seen
    End Function

    ''' <summary>Pumps the form's messages until the list holds an entry that ends so.</summary>
    Friend Function Logged(ByVal list As ListBox, ByVal ending As String) As Boolean
        Return Until(Function() list.Items.Cast(Of Object).Any(Function(x) x.ToString().EndsWith(ending)))
    End Function

    ''' <summary>Selects the tab of the drive and gives its button, log and light.</summary>
    Friend Function DriveTab(ByVal f As frmHDLight, ByVal drive As String) As (Monitor As Button, Log As ListBox, Light As Label)
        Dim i As Integer = f.TabControl1.TabPages.Cast(Of TabPage).ToList().FindIndex(Function(p) p.Text = drive)
        f.TabControl1.SelectedIndex = i
        Return (CType(f.Controls.Find("cmdArray" & i, True)(0), Button), CType(f.Controls.Find("lstArray" & i, True)(0), ListBox), CType(f.Controls.Find("lblLightArray" & i, True)(0), Label))
    End Function
End Module

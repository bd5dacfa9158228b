Imports System.Reflection
Imports ScreenSaverLockSchduler
Imports ScreenSaverLockSchduler.EnvIni

' The jobs of the program, driven through its own forms as a user drives them (run under Xvfb).
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' The INI path and the shortcut's expected contents are both derived from this assembly
    ''' location, as in EnvIni.
    ''' </summary>
    Private ReadOnly Exe As String = GetType(frmMain).Assembly.Location
    ''' <summary>
    ''' This is where the tests expect the startup shortcut to appear off Windows.
    ''' </summary>
    Private ReadOnly Lnk As String = Environment.GetEnvironmentVariable("HOME") & "/.config/autostart/ScreenSaverLockSchduler.lnk"
    ''' <summary>
    ''' Exceptions raised on the UI thread are gathered here and asserted empty in Dispose, so a
    ''' failing handler fails the test.
    ''' </summary>
    Private ReadOnly Errors As New List(Of Exception)
    ''' <summary>
    ''' The default form instances; setting one to Nothing makes the next access build a fresh form.
    ''' </summary>
    Private ReadOnly Forms As Global.ScreenSaverLockSchduler.My.MyProject.MyForms = Global.ScreenSaverLockSchduler.My.MyProject.Forms

    ''' <summary>
    ''' xUnit builds a new instance for each test. Deleting the INI and shortcut (File.Delete
    ''' ignores missing files) and then reading gives every test the default zeroed settings and
    ''' freshly sized arrays in the shared module.
    ''' </summary>
    Public Sub New()
        IO.File.Delete(IO.Path.ChangeExtension(Exe, ".ini"))
        IO.File.Delete(Lnk)
        AddHandler Application.ThreadException, AddressOf OnError
        EnvInit(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Drops the main form so the next test starts with a new one.
        Forms.frmMain = Nothing
        RemoveHandler Application.ThreadException, AddressOf OnError
        Assert.Empty(Errors)
    End Sub

    Private Sub OnError(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Errors.Add(e.Exception)
    End Sub

    ' Works the next form whose Name or Text is key once it shows, then closes it if act left it open.
    Private Sub Answer(ByVal key As String, ByVal act As Action(Of Form))
        ' A Windows Forms timer ticks only while messages are pumped, including inside a modal
        ' dialog's own loop. So Answer must be called before the click or load that shows the
        ' dialog, and act then runs inside that dialog's loop.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' Matching on Text as well as Name lets message boxes be found
                                   ' by their title, such as "重要".
                                   If f.Visible AndAlso (f.Name = key OrElse f.Text = key) Then
                                       ' Stopping first keeps a second tick from re-entering while
                                       ' act is still running.
                                       t.Stop()
                                       act(f)
                                       If f.Visible Then f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Function StartMain() As frmMain
        ' As Application.Run starts the main form
        Forms.frmMain.Show()
        Forms.frmMain.Activate()
        Settle()
        Return Forms.frmMain
    End Function

    ' Lets the window manager carry out what the forms asked of it.
    Private Sub Settle()
        ' The condition is always false, so this always waits the full 1.5 seconds while pumping
        ' messages.
        Pump(1.5, Function() False)
    End Sub

    Private Sub CallPrivate(ByVal f As frmMain, ByVal name As String, ByVal ParamArray args() As Object)
        ' Reaches private handlers by name. An exception inside the handler arrives wrapped in
        ' TargetInvocationException.
        GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Sub

    Private Sub Pump(ByVal seconds As Double, ByVal until As Func(Of Boolean))
        ' The loop ends at the time limit or once until is true; a timeout is not an error here,
        ' so callers assert afterwards.
        Dim limit As Date = Now.AddSeconds(seconds)
        Do While Now < limit AndAlso Not until()
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Private Function WindowNamed(ByVal title As String) As Boolean
        ' xwininfo prints the X window tree, with each window title in double quotes.
        Dim p = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
        Dim tree As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' Including the quotes makes this an exact title match rather than a substring match.
        Return tree.Contains("""" & title & """")
    End Function

    <Fact>
    Public Sub Start_AsksTheStoredPassword_ThenShowsTheSettings()
        Sys.pass = "abc"
        Sys.JikkoTp = 2
        EnvInit(1)
        ' Clearing Sys after saving makes every value the form shows come from the file.
        Sys = New SysInfo
        Dim refused As String = Nothing
        Answer("frmPass", Sub(p)
                              Dim d = DirectCast(p, frmPass)
                              d.TextBox1.Text = "abd"
                              d.OK_Button.PerformClick()
                              refused = d.lbMsg.Text
                              d.TextBox1.Text = "abc"
                              d.OK_Button.PerformClick()
                          End Sub)
        ' The first attempt, "abd", captures the refusal message; the second, "abc", passes, so
        ' ForceEnd must end False.
        Dim f = StartMain()
        Assert.Equal("パスワードが違います。", refused)
        Assert.False(ForceEnd)
        Assert.True(f.Visible)
        Assert.True(f.CheckBox2.Checked)
        Assert.Equal("abc", f.TextBox1.Text)
        ' JikkoTp 2 is expected to select the third schedule option.
        Assert.True(f.rbTp3.Checked)
    End Sub

    <Fact>
    Public Sub SecondStart_ShowsTheAlreadyRunningNotice()
        ' Starts the real program in its own process and waits until its main window title
        ' appears.
        Dim first = Process.Start("mono", """" & Exe & """")
        Try
            Pump(30, Function() WindowNamed("スクリーンセーバーロックスケジューラ"))
            Dim second = Process.Start("mono", """" & Exe & """")
            ' The second instance must exit by itself within 30 seconds and leave a window titled
            ' "注意".
            Assert.True(second.WaitForExit(30000))
            Pump(30, Function() WindowNamed("注意"))
            Assert.True(WindowNamed("注意"))
        Finally
            ' Killing in Finally keeps the first instance from outliving a failed assertion.
            first.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub PatternDialog_OkKeepsSlotsAndWaits_CancelDropsThem()
        Dim f = StartMain()
        Dim title As String = Nothing
        Dim shownLock As Object = Nothing
        Answer("frmPat", Sub(p)
                             Dim d = DirectCast(p, frmPat)
                             title = d.Text
                             ' Row 27 is slot 28 (13:30-14:00), and "待ち時間３" is colWait's third
                             ' item, so time is expected to be stored as 2.
                             d.dgvPat.Rows(27).Cells(1).Value = True
                             d.dgvPat.Rows(27).Cells(2).Value = "待ち時間３"
                             d.nudT1.Value = 10
                             d.OK_Button.PerformClick()
                         End Sub)
        ' The second pattern button edits Scr(1), shown as （2）.
        f.btnPt2.PerformClick()
        Assert.Equal("動作パターン（2）設定", title)
        Assert.Equal(1, Scr(1).pat(28).lock)
        Assert.Equal(2, Scr(1).pat(28).time)
        Assert.Equal(10, Sys.t1)
        Answer("frmPat", Sub(p)
                             Dim d = DirectCast(p, frmPat)
                             shownLock = d.dgvPat.Rows(27).Cells(1).Value
                             d.dgvPat.Rows(27).Cells(1).Value = False
                             d.nudT1.Value = 5
                             d.Cancel_Button.PerformClick()
                         End Sub)
        f.btnPt2.PerformClick()
        ' The reopened dialog shows the saved lock; the changes made before Cancel must leave lock
        ' 1 and t1 10.
        Assert.Equal(True, shownLock)
        Assert.Equal(1, Scr(1).pat(28).lock)
        Assert.Equal(10, Sys.t1)
    End Sub

    <Fact>
    Public Sub WeekAndMonthDialogs_FillTheTablesThatPickTodaysPattern()
        Dim f = StartMain()
        ' Weekday gives 1 for Sunday, so subtracting 1 matches WeeklyPattern's 0-based index.
        Dim wd As Integer = Weekday(Today) - 1
        f.rbTp2.Checked = True
        Answer("frmWeek", Sub(p)
                              ' In the week dialog "パターン（３）" is index 2. In the month dialog
                              ' "パターン（２）" is also index 2, because item 0 there means the weekday
                              ' fallback.
                              DirectCast(p, frmWeek).dgvWeek.Rows(wd).Cells(1).Value = "パターン（３）"
                              DirectCast(p, frmWeek).OK_Button.PerformClick()
                          End Sub)
        f.btnPtSet.PerformClick()
        Assert.Equal(2, WeeklyPattern(wd))
        CallPrivate(f, "GetJikkoPattern")
        ' Same checks reference identity: UseScr.pat must be the very array of the chosen pattern.
        Assert.Same(Scr(2).pat, UseScr.pat)

        f.rbTp3.Checked = True
        Answer("frmMonth", Sub(p)
                               DirectCast(p, frmMonth).dgvMonth.Rows(Today.Day - 1).Cells(1).Value = "パターン（２）"
                               DirectCast(p, frmMonth).OK_Button.PerformClick()
                           End Sub)
        f.btnPtSet.PerformClick()
        Assert.Equal(2, MonthlyPattern(0).dd(Today.Day))
        CallPrivate(f, "GetJikkoPattern")
        Assert.Same(Scr(1).pat, UseScr.pat)
        ' 0 in the date table falls back to the weekday's pattern
        MonthlyPattern(0).dd(Today.Day) = 0
        CallPrivate(f, "GetJikkoPattern")
        Assert.Same(Scr(2).pat, UseScr.pat)

        f.rbTp1.Checked = True
        ' The table button is expected to be disabled for the daily mode.
        Assert.False(f.btnPtSet.Enabled)
        CallPrivate(f, "GetJikkoPattern")
        Assert.Same(Scr(0).pat, UseScr.pat)
    End Sub

    <Fact>
    Public Sub Settings_SurviveWritingAndReading()
        ' A password with a space; the DoesNotContain check shows it is not written in plain text.
        Sys.pass = "pa ss"
        Sys.JikkoTp = 1
        Sys.t3 = 45
        Scr(0).pat(1).lock = 1
        Scr(2).pat(48).time = 2
        WeeklyPattern(6) = 1
        MonthlyPattern(0).yy = 2026
        MonthlyPattern(0).dd(31) = 3
        EnvInit(1)
        Assert.DoesNotContain("pa ss", IO.File.ReadAllText(IO.Path.ChangeExtension(Exe, ".ini")))
        Sys = New SysInfo
        ' Resetting a saved value first proves that the read restores it from the file.
        WeeklyPattern(6) = 0
        EnvInit(0)
        Assert.Equal("pa ss", Sys.pass)
        Assert.Equal(1, Sys.JikkoTp)
        Assert.Equal(45, Sys.t3)
        Assert.Equal(1, Scr(0).pat(1).lock)
        Assert.Equal(2, Scr(2).pat(48).time)
        Assert.Equal(1, WeeklyPattern(6))
        Assert.Equal(2026, MonthlyPattern(0).yy)
        Assert.Equal(3, MonthlyPattern(0).dd(31))
    End Sub

    <Fact>
    Public Sub Run_RefusesAnEmptyPassword_AndConfirmsAChangedOne()
        Dim f = StartMain()
        f.CheckBox2.Checked = True
        ' An empty password with CheckBox2 set is expected to raise a "重要" message and not start.
        Answer("重要", Sub(m) m.Close())
        f.btnGo.PerformClick()
        Assert.Equal("実行(&S)", f.btnGo.Text)

        f.TextBox1.Text = "new1"
        Answer("frmPass", Sub(p)
                              DirectCast(p, frmPass).TextBox1.Text = "new2"
                              DirectCast(p, frmPass).OK_Button.PerformClick()
                              ' OK with a mismatch keeps the dialog open; Cancel then closes it,
                              ' and the form is expected to clear the new password.
                              DirectCast(p, frmPass).Cancel_Button.PerformClick()
                          End Sub)
        f.btnGo.PerformClick()
        Assert.Equal("", f.TextBox1.Text)
        Assert.Equal("", Sys.pass)
        Assert.Equal("実行(&S)", f.btnGo.Text)

        f.TextBox1.Text = "new1"
        Answer("frmPass", Sub(p)
                              DirectCast(p, frmPass).TextBox1.Text = "new1"
                              DirectCast(p, frmPass).OK_Button.PerformClick()
                          End Sub)
        f.btnGo.PerformClick()
        ' A matching confirmation clears passwordCheckflg and starts the run, so the button
        ' switches to 停止.
        Assert.False(passwordCheckflg)
        Assert.Equal("new1", Sys.pass)
        Assert.Equal("停止(&S)", f.btnGo.Text)
    End Sub

    <Fact>
    Public Sub Run_SavesAndRegistersStartup_StartupRunsByItself_StopUnlocks()
        Dim f = StartMain()
        f.CheckBox1.Checked = True
        f.btnGo.PerformClick()
        Settle()
        Assert.Equal("停止(&S)", f.btnGo.Text)
        Assert.False(f.btnPt1.Enabled)
        Assert.True(f.Timer1.Enabled)
        Assert.False(f.Visible)
        ' The shortcut's text is the executable path, since WshShortcut.Save writes TargetPath
        ' into the file.
        Assert.Equal(Exe, IO.File.ReadAllText(Lnk))

        ' Simulates a relaunch: a new form and cleared settings must resume running from the saved
        ' file.
        Forms.frmMain = Nothing
        Sys = New SysInfo
        f = StartMain()
        Assert.Equal("停止(&S)", f.btnGo.Text)
        Assert.True(f.Timer1.Enabled)

        ' Stop, once restored from the tray icon (under Mono the restored form still reports
        ' Visible False, so the click is made through its handler)
        CallPrivate(f, "NotifyIcon1_Click", f.NotifyIcon1, EventArgs.Empty)
        Settle()
        Assert.True(f.btnGo.Enabled)
        CallPrivate(f, "btnGo_Click", f.btnGo, EventArgs.Empty)
        Assert.True(f.btnPt1.Enabled)
        Assert.False(f.Timer1.Enabled)
        f.CheckBox1.Checked = False
        ' btnGo toggles, so this second click starts again with startup off, which must delete the
        ' shortcut.
        CallPrivate(f, "btnGo_Click", f.btnGo, EventArgs.Empty)
        Assert.False(IO.File.Exists(Lnk))
    End Sub

    <Fact>
    Public Sub Schedule_FirstTickAppliesTheSlot_ThenStaysQuiet_LockGoesThroughTheControlPanel()
        ' The desktop as Mono's registry keeps it: a screen saver chosen, off, no lock.
        Dim values As String = Environment.GetEnvironmentVariable("HOME") & "/.mono/registry/CurrentUser/control panel/desktop/values.xml"
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(values))
        IO.File.WriteAllText(values, "<values><value name=""SCRNSAVE.EXE"" type=""string"">ssstars.scr</value>" & _
                             "<value name=""ScreenSaveActive"" type=""string"">0</value></values>")
        Sys.t1 = 10
        EnvInit(1)
        Dim f = StartMain()
        f.btnGo.PerformClick()
        ' Polls until the slot's wait t1 (time 0) has been applied and the screen saver switched
        ' on.
        Pump(10, Function()
                     GetSCRini()
                     Return ScrTimeout = 10 And ScrActive = 1
                 End Function)
        Assert.Equal(10, ScrTimeout)
        Assert.Equal(1, ScrActive)
        Dim written As Date = IO.File.GetLastWriteTime(values)
        ' An unchanged file over later ticks shows that the same slot is not applied again.
        Pump(2.5, Function() False)
        Assert.Equal(written, IO.File.GetLastWriteTime(values))

        ' A slot with the lock on goes through the control panel, then sets the wait again.
        For i As Integer = 1 To 48
            ' Turning the lock on for every slot makes the current slot differ, so the next tick
            ' must rewrite the registry.
            Scr(0).pat(i).lock = 1
        Next
        Pump(10, Function() IO.File.GetLastWriteTime(values) <> written)
        Assert.NotEqual(written, IO.File.GetLastWriteTime(values))

        ' Stopped, given the weekday schedule and run again the same day: today's pattern follows it.
        CallPrivate(f, "btnGo_Click", f.btnGo, EventArgs.Empty)
        f.rbTp2.Checked = True
        WeeklyPattern(Weekday(Today) - 1) = 2
        CallPrivate(f, "btnGo_Click", f.btnGo, EventArgs.Empty)
        Pump(1.5, Function() False)
        Assert.Same(Scr(2).pat, UseScr.pat)
    End Sub

    <Fact>
    Public Sub Tray_CloseHides_RestoreAsksThePassword()
        Sys.pass = "abc"
        EnvInit(1)
        Answer("frmPass", Sub(p)
                              DirectCast(p, frmPass).TextBox1.Text = "abc"
                              DirectCast(p, frmPass).OK_Button.PerformClick()
                          End Sub)
        Dim f = StartMain()
        ' Closing is expected to hide the form to the tray instead of disposing it.
        f.Close()
        Settle()
        Assert.False(f.IsDisposed)
        Assert.False(f.Visible)
        Assert.True(f.NotifyIcon1.Visible)

        ' Cancelling the restore prompt must leave ForceEnd True and the form hidden.
        Answer("frmPass", Sub(p) DirectCast(p, frmPass).Cancel_Button.PerformClick())
        CallPrivate(f, "NotifyIcon1_Click", f.NotifyIcon1, EventArgs.Empty)
        Settle()
        Assert.True(ForceEnd)
        Assert.False(f.Visible)

        Answer("frmPass", Sub(p)
                              DirectCast(p, frmPass).TextBox1.Text = "abc"
                              DirectCast(p, frmPass).OK_Button.PerformClick()
                          End Sub)
        CallPrivate(f, "NotifyIcon1_Click", f.NotifyIcon1, EventArgs.Empty)
        Settle()
        ' The correct password restores the window and hides the tray icon.
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        Assert.False(f.NotifyIcon1.Visible)
        Assert.True(f.btnGo.Enabled)
    End Sub

    <Fact>
    Public Sub Help_ShowsTheProgramsVersionInfo_AndOpensTheHelpFile()
        ' Reads the assembly attributes that the version dialog is expected to display.
        Dim info As New ApplicationServices.AssemblyInfo(GetType(frmMain).Assembly)
        Assert.Equal("スクリーンセーバーロックスケジューラ", info.Title)
        Assert.Equal("ScreenSaverLockScheduler", info.ProductName)
        Assert.NotEqual("", info.Copyright)
        Assert.Equal("1.0.0.0", info.Version.ToString)
        Dim f = StartMain()
        Dim version As String = Nothing
        Answer("frmAbout", Sub(a)
                               version = DirectCast(a, frmAbout).LabelVersion.Text
                               ' Any exception from opening help is caught by OnError and fails
                               ' the test in Dispose.
                               DirectCast(a, frmAbout).btnHelp.PerformClick()
                               DirectCast(a, frmAbout).OKButton.PerformClick()
                           End Sub)
        f.btnHelp.PerformClick()
        Assert.Equal("Version " & Global.ScreenSaverLockSchduler.My.MyProject.Application.Info.Version.ToString, version)
    End Sub

End Class

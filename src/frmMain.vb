''' <summary>
''' Keeps the screen saver's active state, timeout and lock matched to a schedule pattern chosen for
''' the current day. Load reads the settings into Sys with EnvInit(0) and shows them in the
''' controls. btnGo saves them with EnvInit(1), locks editing, loads the day's pattern into UseScr
''' with GetJikkoPattern and starts Timer1. Each tick picks the half-hour slot of UseScr.pat for the
''' current time, reads the current state with GetSCRini and calls ScrLockSet only when they differ.
''' Closing from the window only minimizes to the tray icon, and reopening from the icon asks for
''' the password through frmPass when one is set.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' True only while the window has been restored from the tray icon; Resize uses it to decide
    ''' whether btnGo is usable, and minimizing clears it.
    ''' </summary>
    Dim NotifyClickFlg As Boolean                       'タスクバーからのNotifyアイコン押下フラグ
    ''' <summary>
    ''' Stays False until Shown finishes, so the Resize events raised during startup do not change
    ''' btnGo.
    ''' </summary>
    Dim FirstDispFlg As Boolean = False

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '×ボタンを押されても終了せず、タスクトレイにアイコンを表示する
        Select Case e.CloseReason
            ' Only a user close is cancelled and turned into a minimize, which Resize turns into
            ' hiding the form and showing the icon; Application.Exit and other close reasons still
            ' close the form.
            Case CloseReason.UserClosing
                e.Cancel = True 'キャンセル
                Me.WindowState = FormWindowState.Minimized
            Case Else
        End Select
    End Sub

    '------------------------------------------------------------------------------
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'OSバージョン探し
        GetWinVer()
        ' WinOS.Vs is filled by GetWinVer; Application.Exit does not leave this method by itself,
        ' hence the Exit Sub after it.
        If WinOS.Vs < 5 Then
            MessageBox.Show("このプログラムはWindows2000以上で使用可能です。", "注意", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Application.Exit()
            Exit Sub
        End If
        'NotifyIconの設定
        With NotifyIcon1
            .Icon = Me.Icon
            .Text = Me.Text
            .Visible = True
        End With
        Timer1.Enabled = False
        ' Loads the stored settings into Sys, so it must run before any control below reads Sys;
        ' checking a run-type radio button also fires its CheckedChanged handler, which writes the
        ' same value back and sets btnPtSet.
        EnvInit(0)

        CheckBox1.Checked = (Sys.startup = 1)
        CheckBox2.Checked = (Sys.pass <> "")
        ' A value outside 0 to 2 leaves every run-type button as designed.
        Select Case Sys.JikkoTp
            Case 0
                rbTp1.Checked = True
            Case 1
                rbTp2.Checked = True
            Case 2
                rbTp3.Checked = True
            Case Else
        End Select

        Select Case Sys.usertp
            Case 0
                rbU1.Checked = True
            Case 1
                rbU2.Checked = True
            Case Else
        End Select

        'パスワード設定があり、スタートアップ登録されていない場合
        TextBox1.Text = Sys.pass
        ' With startup registered, Shown starts running at once, so no password is asked at load;
        ' a password alone causes the prompt here.
        If Sys.pass <> "" And Sys.startup = 0 Then
            frmPass.ShowDialog()
            frmPass.Dispose()
            ' フォームが強制終了されていたら強制終了する
            If ForceEnd Then
                Application.Exit()
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Restoring hides the tray icon; once the first display is over, btnGo is usable only when
        ' the restore came through the icon, which is where the password is checked.
        Select Case Me.WindowState
            Case FormWindowState.Normal
                NotifyIcon1.Visible = False
                If FirstDispFlg Then
                    'NotifyIcon経由で起動した場合
                    If NotifyClickFlg Then
                        btnGo.Enabled = True
                    Else
                        btnGo.Enabled = False
                    End If
                End If
                ' Keeps a minimum size of 478 by 357; if either side is smaller, both are reset.
                If Me.Width < 478 Or Me.Height < 357 Then
                    Me.Width = 478
                    Me.Height = 357
                End If
            ' Minimizing hides the form and shows only the icon, and clearing NotifyClickFlg makes
            ' a restore by any other route leave btnGo disabled.
            Case FormWindowState.Minimized
                If Me.Visible Then
                    Me.Visible = False
                End If
                NotifyIcon1.Visible = True
                NotifyClickFlg = False
        End Select
    End Sub


    '------------------------------------------------------------------------------
    'タスクバーのNotifyCLICKされた時の処理
    '------------------------------------------------------------------------------
    Private Sub NotifyIcon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click
        '多重実行の防止
        Static BusyFlg As Boolean = False

        ' BusyFlg keeps a second click from opening another password dialog while one is open.
        If BusyFlg Then Exit Sub
        NotifyClickFlg = True   'Notifyアイコンから表示
        'パスワードがあれば入力求める
        BusyFlg = True
        If Sys.pass <> "" Then
            frmPass.ShowDialog()
            frmPass.Dispose()
            ' フォームが強制終了されていたら強制終了する
            If ForceEnd Then
                ' Cleared before leaving so later clicks are handled.
                BusyFlg = False
                Exit Sub
            End If
        End If
        Me.Visible = True
        ' Set again: under Mono, showing the minimized form raises a Resize that clears it.
        NotifyClickFlg = True
        ' Raises Resize, which sees NotifyClickFlg set and enables btnGo.
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
        BusyFlg = False
    End Sub

    '----------------------------------------------------------------------------
    '実行・停止ボタン押下処理
    '----------------------------------------------------------------------------
    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGo.Click
        ' The button's caption serves as the running flag: this caption means stopped, and
        ' ButtonSetting switches it.
        If btnGo.Text = "実行(&S)" Then
            '実行中でない時
            'パスワードチェック
            If CheckBox2.Checked = True Then
                'パスワード設定時
                If TextBox1.Text = "" Then
                    MessageBox.Show("パスワードを入力してください。", "重要", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TextBox1.Focus()
                    Exit Sub
                End If
                'パスワード設定変更時のみチェック
                If TextBox1.Text <> Sys.pass Then
                    ' The flag is set before the dialog; if it is still True afterwards, the new
                    ' password is rejected and cleared.
                    passwordCheckflg = True
                    frmPass.ShowDialog()
                    frmPass.Dispose()
                    If passwordCheckflg Then
                        TextBox1.Text = ""
                        TextBox1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            'テキスト編集内容反映
            Sys.usertp = CInt(IIf(rbU1.Checked, 0, 1))
            ' The settings are written to Sys first so that EnvInit(1) saves the values now shown.
            Sys.startup = CInt(IIf(CheckBox1.Checked, 1, 0))
            If CheckBox2.Checked Then
                Sys.pass = Trim(TextBox1.Text)
            Else
                Sys.pass = ""
            End If
            'ファイルEDIT
            EnvIni.EnvInit(1)

            ' Editing is locked before minimizing, and minimizing hides the form through Resize.
            ButtonSetting(1) '設定無効
            Me.WindowState = FormWindowState.Minimized
            ' The run type or its assignment may have changed since the last run the same day.
            GetJikkoPattern()
            'タイマー開始
            Timer1.Enabled = True

        Else
            Timer1.Enabled = False
            ButtonSetting(0) '設定有効
        End If
    End Sub

    ''' <summary>
    ''' md = 1 means running and disables every editing control; any other value enables them, and
    ''' the dependent controls then follow their check boxes.
    ''' </summary>
    Private Sub ButtonSetting(ByVal md As Integer)
        'ボタンの機能有効・無効設定
        Dim flg As Boolean
        If md = 1 Then
            '実行中
            btnGo.Text = "停止(&S)"
            flg = False
        Else
            '停止中
            btnGo.Text = "実行(&S)"
            flg = True
        End If

        btnPt1.Enabled = flg
        btnPt2.Enabled = flg
        btnPt3.Enabled = flg
        btnHelp.Enabled = flg
        btnQuit.Enabled = flg

        'スタートアップ登録
        CheckBox1.Enabled = flg
        ' When enabled again, the user-type buttons are only usable while startup is checked.
        If CheckBox1.Enabled Then
            rbU1.Enabled = CheckBox1.Checked
            rbU2.Enabled = CheckBox1.Checked
        Else
            rbU1.Enabled = False
            rbU2.Enabled = False
        End If

        'パスワード保護
        CheckBox2.Enabled = flg
        ' Likewise the password box and its label only when password protection is checked.
        If CheckBox2.Enabled Then
            TextBox1.Enabled = CheckBox2.Checked
            lbPass.Enabled = CheckBox2.Checked
        Else
            TextBox1.Enabled = False
            lbPass.Enabled = False
        End If
        GroupBox1.Enabled = flg
    End Sub
    '----------------------------------------------------------------------------
    '終了ボタン押下処理
    '----------------------------------------------------------------------------
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Application.Exit()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The user-type choice only applies with startup registration, so it is editable only
        ' while that box is checked.
        rbU1.Enabled = CheckBox1.Checked
        rbU2.Enabled = CheckBox1.Checked
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        TextBox1.Enabled = CheckBox2.Checked
        lbPass.Enabled = CheckBox2.Checked
        If CheckBox2.Checked Then
            If TextBox1.Text = "" Then
                TextBox1.Focus()
            End If
        End If
    End Sub

    '----------------------------------------------------------------------------
    '運用タイプのコントロール処理
    '----------------------------------------------------------------------------
    Private Sub rbTp1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTp1.CheckedChanged
        ' Sys.JikkoTp changes as soon as a button is checked, before the run is started; only the
        ' weekly and monthly types have a pattern assignment dialog.
        If rbTp1.Checked = True Then
            btnPtSet.Enabled = False
            Sys.JikkoTp = 0
        End If
    End Sub

    Private Sub rbTp2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTp2.CheckedChanged

        If rbTp2.Checked = True Then
            btnPtSet.Enabled = True
            Sys.JikkoTp = 1
        End If
    End Sub

    Private Sub rbTp3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTp3.CheckedChanged

        If rbTp3.Checked = True Then
            btnPtSet.Enabled = True
            Sys.JikkoTp = 2
        End If
    End Sub

    Private Sub btnPtSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPtSet.Click
        ' Type 0 uses one pattern for every day, so there is nothing to assign.
        Select Case Sys.JikkoTp
            Case 1
                frmWeek.ShowDialog()  '週次設定
            Case 2
                frmMonth.ShowDialog() '月次設定
            Case Else

        End Select
    End Sub

    Private Sub btnPt1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPt1.Click
        ' SelPatNo tells frmPat which of the three patterns, 0 to 2, to edit.
        SelPatNo = 0
        frmPat.ShowDialog()
    End Sub

    Private Sub btnPt2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPt2.Click
        SelPatNo = 1
        frmPat.ShowDialog()
    End Sub

    Private Sub btnPt3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPt3.Click
        SelPatNo = 2
        frmPat.ShowDialog()
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'ロック設定タイマー1000ms
        Static BusyFlg As Boolean = False
        ' Starts as the default Date, so the first tick always loads a pattern. After that it
        ' reloads when the day changes; Run also loads it.
        Static PastToday As Date    '処理日記録
        ' Skips a tick that arrives while the previous one is still running.
        If BusyFlg Then Exit Sub
        BusyFlg = True
        Dim SetTimeoutValue As Integer
        '日がかわった時のみ使用するパターンを取得する
        If Today <> PastToday Then
            GetJikkoPattern()
        End If

        Dim Hh As Integer
        Dim Mm As Integer
        Dim mNo As Integer
        Dim Syori As EnvIni.ScrSyori
        Hh = Now.Hour
        Mm = Now.Minute
        ' Two slots per hour counted from 1, plus one for the second half hour, giving 1 to 48; at
        ' 13:45, mNo = 1 + 26 + 1 = 28. The Case Else below cannot be reached, as Minute is 0 to
        ' 59.
        mNo = 1 + 2 * Hh
        Select Case Mm
            Case 0 To 29
                mNo += 0
            Case 30 To 59
                mNo += 1
            Case Else
        End Select

        '時刻をチェックし使用するパターン取得
        Syori = UseScr.pat(mNo)

        ' Refreshes ScrActive, ScrIsSecure, ScrTimeout and ScrSaveFile before they are compared
        ' with the slot.
        Call GetSCRini()

        '現在の設定時間
        Select Case Syori.time
            ' Time codes 0 to 2 pick t1 to t3; any other code leaves the timeout at 0, which is
            ' treated as off below.
            Case 0
                SetTimeoutValue = Sys.t1
            Case 1
                SetTimeoutValue = Sys.t2
            Case 2
                SetTimeoutValue = Sys.t3
            Case Else
        End Select

        '状態が異なれば書き換える
        If ((ScrActive = 1) And (ScrIsSecure <> Syori.lock)) Or _
           ((ScrActive = 1) And (ScrTimeout <> SetTimeoutValue)) Or _
           ((ScrActive = 0) And (SetTimeoutValue > 0)) Or _
           ((ScrActive = 1) And (SetTimeoutValue = 0)) Or _
           (ScrSaveFile Is Nothing) Or (ScrSaveFile = "") Then
            ' Rewrites when active with a different lock or timeout, inactive while a timeout is
            ' wanted, active while none is wanted, or no file is set; for example ScrActive = 0
            ' with a timeout of 300 rewrites.
            Console.WriteLine("変化あり：ScrActive=" & ScrActive & _
                              ",ScrIsSecure=" & ScrIsSecure & _
                              ",Syori.lock=" & Syori.lock & _
                              ",ScrTimeout=" & ScrTimeout & _
                              ",tm=" & SetTimeoutValue)
            Call ScrLockSet(Syori.lock, Syori.time)
        End If

        ' Updated on every tick, so the pattern is reloaded only on the first tick of a new day.
        PastToday = Today  '記録更新
        BusyFlg = False
    End Sub



    '----------------------------------------------------------
    '実行パターン取得
    Private Sub GetJikkoPattern()
        ' A type outside 0 to 2 leaves UseScr as it was.
        Select Case Sys.JikkoTp
            Case 0 '毎日
                UseScr = Scr(0)
            Case 1 '曜日
                Dim m As Integer
                ' Weekday gives 1 for Sunday up to 7, so m runs 0 to 6 as an index into
                ' WeeklyPattern.
                m = Weekday(Today) - 1
                UseScr = Scr(WeeklyPattern(m))
            Case 2 '日付
                Dim dd As Integer
                Dim m As Integer
                ' A year of 0 is treated as no monthly table, and the weekly assignment is used.
                If MonthlyPattern(0).yy = 0 Then
                    '曜日決定
                    m = Weekday(Today) - 1
                    UseScr = Scr(WeeklyPattern(m))
                Else

                    dd = Today.Day
                    ' A day entry of 0 falls back to the weekly assignment; any other entry is a
                    ' pattern number counted from 1, so 2 on the 15th gives Scr(1).
                    If MonthlyPattern(0).dd(dd) = 0 Then
                        m = Weekday(Today) - 1
                        UseScr = Scr(WeeklyPattern(m))
                    Else
                        UseScr = Scr(MonthlyPattern(0).dd(dd) - 1)
                    End If
                End If

        End Select
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Sys.startup = 1 Then
            ' Starting through the button's handler applies the same save, lock and minimize steps
            ' as a manual start. PerformClick would do nothing here, as the minimized form is hidden.
            btnGo_Click(btnGo, EventArgs.Empty)
        Else
            ' Restored before it is made visible: under Mono, making it visible raises Shown again.
            Me.WindowState = FormWindowState.Normal
            Me.Visible = True
            ' Under Mono the window manager's restore arrives as a later Resize; handle it here.
            Application.DoEvents()
        End If
        ' Set last so that the Resize raised while showing the form at startup does not change
        ' btnGo.
        FirstDispFlg = True
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opened modally, like the other dialogs in this form.
        frmAbout.ShowDialog()
    End Sub
End Class

''' <summary>
''' Wraps user32 and kernel32 calls to change and query the Windows screen saver: its timeout,
''' whether it is enabled, whether it is running, and starting it on demand. OffScreenSaver keeps it
''' from starting, either by moving the cursor or by sending Escape. The two Secure routines drive
''' the display control panel by hand. They launch it, wait until a dialog with a known title
''' appears, type accelerator keystrokes into it with SendKeys, and then restart the saver through
''' frmMain's window if it was running beforehand. Which dialog title and keys are used depends on
''' osInfo.WinOS.Vs.
''' </summary>
Module scrapi

    ''スクリーンセーバ抑止人感センサー制御
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer

    Private Declare Function SetCursorPos Lib "user32" (ByVal x As Integer, ByVal y As Integer) As Integer

    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Private Const SC_SCREENSAVE As Integer = &HF140

    Private Const SPI_SETSCREENSAVETIMEOUT As Short = 15
    Private Const SPI_SETSCREENSAVEACTIVE As Short = 17
    Private Const SPI_GETSCREENSAVERRUNNING As Short = 114 '&H72 '2009 1017 修正

    Private Const WM_SYSCOMMAND As Short = &H112S
    Private Const WM_COMMAND As Short = &H111S
    Private Const SPIF_UPDATEINIFILE As Short = &H1S
    Private Const SPIF_SENDWININICHANGE As Short = &H2S
    Private Const SPIF_SENDCHANGE As Short = SPIF_SENDWININICHANGE

    ' Both names are passed as plain LPStr: Mono's copy-back of a Declare's ByVal String fails on
    ' Nothing (vbNullString) and on Japanese text.
    Public Declare Function FindWindow Lib "USER32" Alias "FindWindowA" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpClassName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpWindowName As String) As Integer

    ''' <summary>
    ''' lParam is passed ByRef, so callers that pass a literal 0 hand the API the address of a
    ''' temporary zero rather than a null pointer.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer

    Private Declare Function SystemParametersInfo Lib "user32.dll" Alias "SystemParametersInfoA" (ByVal uiAction As Integer, ByVal uiParam As Integer, ByRef pvParam As Integer, ByVal fWinIni As Integer) As Integer

    Public Sub SetScreenSaverTimeOut(ByVal tm As Integer)
        Dim t As Integer
        Dim dmy As Integer
        ' The argument is in minutes and the API expects seconds, so tm=5 becomes 300; the API's
        ' result is discarded.
        t = tm * 60
        dmy = SystemParametersInfo(SPI_SETSCREENSAVETIMEOUT, t, 0, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
    End Sub


    Public Sub SetScreenSaverActive(ByVal md As Integer)
        Dim dmy As Integer
        ' md goes straight to uiParam, where a nonzero value enables the screen saver and 0
        ' disables it.
        dmy = SystemParametersInfo(SPI_SETSCREENSAVEACTIVE, md, 0, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
    End Sub


    Public Sub GetScrnSaveExeList()
        Dim p As String
        Dim myFileName() As String
        p = Environment.GetFolderPath(Environment.SpecialFolder.System)
        ' The search does not recurse and returns full paths, each printed on its own console
        ' line.
        myFileName = IO.Directory.GetFiles(p, "*.scr")
        For i As Integer = 0 To myFileName.Length - 1
            Console.WriteLine(myFileName(i))
        Next
    End Sub

    Public Sub SetScreenSaverSecure(ByVal sec As Integer)
        Dim wasRunning As Boolean
        Dim s As String
        Dim t As String
        Dim ret As Integer
        Dim hw As Integer
        Dim lmt As Date
        ' The running state is read before the control panel takes focus, so the saver can be
        ' restarted once the keys have been sent.
        wasRunning = CheckScreenSaverRunning()
        ' In SendKeys syntax % is Alt, so sec=10 yields Alt+W followed by the characters 1 and 0.
        s = "%w" & sec.ToString
        ' コントロールパネルの起動画面を開く
        ret = Shell("control.exe desk.cpl ,1", AppWinStyle.NormalFocus)
        ' Both polling loops below stop at this deadline, ten seconds after launch.
        lmt = Now.AddSeconds(10)

        If osInfo.WinOS.Vs >= 6 Then
            ''windows 2008 対応
            t = "%r{ENTER}" ''Windows vista

            ' This polls for up to ten seconds until a window with exactly this title exists, so
            ' the keystrokes are sent only once the dialog is open.
            Do While hw = 0 And Now < lmt
                hw = FindWindow(vbNullString, "スクリーン セーバーの設定")
                Sleep(100)
            Loop
        Else
            ''NT 2000 XP
            t = "%p{ENTER}"

            Do While hw = 0 And Now < lmt
                hw = FindWindow(vbNullString, "画面のプロパティ")
                Sleep(100)
            Loop
        End If
        ' The dialog did not open: no keys are sent.
        If hw = 0 Then Exit Sub

        ' With sec=10 and Vs 6 or more, the string sent is "%w10%r{ENTER}"; SendWait returns only
        ' after the keys are processed.
        SendKeys.SendWait(s & t)
        If wasRunning = True Then StartScreenSaver(frmMain.Handle)
        ' The routine blocks for a further five seconds after the keystrokes.
        Sleep(5000)
    End Sub


    Public Sub SetScreenSaverSecure2(ByVal sec As Integer, ByVal md As Integer)
        Dim wasRunning As Boolean
        Dim t As String
        Dim s As String
        Dim lockKeys As String
        Dim ret As Integer
        Dim hw As Integer
        Dim lmt As Date
        wasRunning = CheckScreenSaverRunning()
        ' Alt+S and a Down arrow are sent ahead of the wait value in both modes.
        t = "%s{DOWN}"
        s = "%w" & sec.ToString
        ' コントロールパネルの起動画面を開く
        ret = Shell("control.exe desk.cpl ,1", AppWinStyle.NormalFocus)
        lmt = Now.AddSeconds(10)

        If osInfo.WinOS.Vs >= 6 Then
            lockKeys = "%r{ENTER}"

            Do While hw = 0 And Now < lmt
                hw = FindWindow(vbNullString, "スクリーン セーバーの設定")
                Sleep(100)
            Loop

        Else
            ''XP
            lockKeys = "%p{ENTER}"

            Do While hw = 0 And Now < lmt
                hw = FindWindow(vbNullString, "画面のプロパティ")
                Sleep(100)
            Loop

        End If
        If hw = 0 Then Exit Sub
        ' With md=1, sec=5 and Vs below 6, the keys sent are "%s{DOWN}%w5%p{ENTER}"; with any
        ' other md, the lock accelerator is left out and only Enter follows.
        If md = 1 Then
            SendKeys.SendWait(t & s & lockKeys)
        Else
            SendKeys.SendWait(t & s & "{ENTER}")
        End If

        If wasRunning = True Then StartScreenSaver(frmMain.Handle)
        Sleep(5000)
    End Sub


    Public Sub StartScreenSaver(ByVal hwnd As Integer)
        SendMessage(hwnd, WM_SYSCOMMAND, SC_SCREENSAVE, 0)
    End Sub


    Public Function CheckScreenSaverRunning() As Boolean
        Dim bRet As Integer
        Dim bScrSaverRun As Integer
        ' The running flag comes back through pvParam, not through the return value, which is
        ' ignored.
        bRet = SystemParametersInfo(SPI_GETSCREENSAVERRUNNING, 0, bScrSaverRun, 0)
        CheckScreenSaverRunning = (bScrSaverRun <> 0)
    End Function

    ''' <summary>
    ''' The field order (x, then y, both Integer) matches the point layout that GetCursorPos fills.
    ''' </summary>
    Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''ﾀｲﾌﾟ=0 人感センサー' ﾀｲﾌﾟ=1 キーセンス
    Public Sub OffScreenSaver(ByVal tp As Integer)
        Dim pt As POINTAPI
        If tp = 0 Then
            GetCursorPos(pt)
            ' A one-pixel diagonal move and back counts as user input and restarts the idle
            ' timer, and leaves the cursor where it was.
            SetCursorPos(pt.x + 1, pt.y + 1)
            SetCursorPos(pt.x, pt.y)
        Else
            ' Every tp other than 0 takes this path, and Send returns without waiting for the key
            ' to be processed.
            SendKeys.Send("{ESC}")
        End If
    End Sub

End Module

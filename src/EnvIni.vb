''' <summary>
''' Holds the program's shared settings and a copy of the current screen-saver registry state in
''' module-level variables that the forms read and edit directly. EnvInit(0) fills them from an INI
''' file beside the executable, and EnvInit(1) writes them back in the same section.key layout, then
''' creates or removes a startup shortcut. GetSCRini refreshes the Scr* values from the current
''' user's Control Panel\Desktop key. ScrLockSet relies on ScrSaveFile and ScrIsSecure from that
''' read, so GetSCRini has to run first. The pattern and date arrays are sized only by EnvInit(0),
''' so it must run before any code indexes pat or dd.
''' </summary>
Module EnvIni

    'システム設定
    Public Structure SysInfo
        Dim startup As Integer      'スタートアップ登録 0:しない 1:する
        Dim usertp As Integer       '登録先 0:現ユーザーのみ 1:全ユーザー
        Dim pass As String          'パスワード（設定ファイルには暗号化して保存）
        Dim JikkoTp As Integer      '運用タイプ 0:毎日 1:曜日別 2:日付別
        Dim t1 As Integer           '待ち時間（分） 0:スクリーンセーバー無効
        ''' <summary>
        ''' t2 and t3 follow the same rule as t1: minutes, with 0 turning the screen saver off in
        ''' ScrLockSet.
        ''' </summary>
        Dim t2 As Integer
        Dim t3 As Integer
    End Structure

    '30分単位の処理内容
    Public Structure ScrSyori
        Dim lock As Integer         'パスワードロック 0:なし 1:あり
        Dim time As Integer         '待ち時間 0:t1 1:t2 2:t3
    End Structure

    '動作パターン
    Public Structure ScrPattern
        ''' <summary>
        ''' EnvInit(0) sizes this as 0..48 and leaves index 0 unused, so slot i covers minutes
        ''' (i-1)*30 to i*30; slot 28, for example, is 13:30-14:00.
        ''' </summary>
        Dim pat() As ScrSyori       '1～48（0:00からの30分単位）
    End Structure

    '日付別の割当
    Public Structure MonthTable
        Dim yy As Integer           '0:割当なし
        ''' <summary>
        ''' EnvInit(0) sizes this as 0..31, and index 0 is unused.
        ''' </summary>
        Dim dd() As Integer         '1～31 0:曜日別のパターン 1～3:パターン番号
    End Structure

    Public Sys As SysInfo
    ''' <summary>
    ''' Three patterns, indexes 0..2, stored in the INI as sections Pattern1..Pattern3.
    ''' </summary>
    Public Scr(2) As ScrPattern
    Public UseScr As ScrPattern                 '本日使用するパターン
    Public WeeklyPattern(6) As Integer          '0:日曜～6:土曜 値はパターン(0～2)
    ''' <summary>
    ''' Only element 0 is ever used, so there is a single date table.
    ''' </summary>
    Public MonthlyPattern(0) As MonthTable
    Public SelPatNo As Integer                  '設定中のパターン(0～2)
    Public passwordCheckflg As Boolean          'パスワード変更の確認中
    ''' <summary>
    ''' frmPass sets this on entry when it asks for the stored password, and clears it only on a
    ''' correct entry.
    ''' </summary>
    Public ForceEnd As Boolean                  'パスワード入力が取り消された

    '現在のスクリーンセーバーの状態
    Public ScrActive As Integer
    Public ScrIsSecure As Integer
    Public ScrTimeout As Integer                '分
    Public ScrSaveFile As String

    ''' <summary>
    ''' The same constant is the key for both EncryptString and DecryptString, so reading and
    ''' writing must agree on it.
    ''' </summary>
    Private Const PassKey As String = "ScreenSaverLockSchduler"
    Private ReadOnly ExePath As String = Reflection.Assembly.GetExecutingAssembly().Location
    ''' <summary>
    ''' The INI sits beside the executable with the same base name, so app.exe pairs with app.ini.
    ''' </summary>
    Private ReadOnly IniFile As String = IO.Path.ChangeExtension(ExePath, ".ini")

    '------------------------------------------------------------------------------
    '設定ファイル md=0:読込 md=1:書込とスタートアップ登録
    '------------------------------------------------------------------------------
    Public Sub EnvInit(ByVal md As Integer)
        ' Any md other than 0 takes the write branch.
        If md = 0 Then
            Dim v As New Dictionary(Of String, String)
            Dim sec As String = ""
            ' If the file is missing, the dictionary stays empty and every setting reads as 0,
            ' with an empty password.
            If IO.File.Exists(IniFile) Then
                For Each s As String In IO.File.ReadAllLines(IniFile)
                    ' Trim strips bracket characters from both ends. Lines that are neither
                    ' headers nor contain "=" (blank or comment lines) are skipped.
                    If s.StartsWith("[") Then
                        sec = s.Trim("["c, "]"c)
                    ElseIf s.Contains("=") Then
                        ' The line is split at its first "=", so a value may itself contain "=". A
                        ' repeated key keeps its last value, and a key seen before any header gets
                        ' a leading ".".
                        v(sec & "." & s.Substring(0, s.IndexOf("="))) = s.Substring(s.IndexOf("=") + 1)
                    End If
                Next
            End If
            ' A missing key yields "0" and so 0. A present but non-numeric value makes CInt throw
            ' InvalidCastException.
            Dim GetVal = Function(k As String) CInt(If(v.ContainsKey(k), v(k), "0"))
            Sys.startup = GetVal("Sys.startup")
            Sys.usertp = GetVal("Sys.usertp")
            Sys.JikkoTp = GetVal("Sys.JikkoTp")
            Sys.t1 = GetVal("Sys.t1")
            Sys.t2 = GetVal("Sys.t2")
            Sys.t3 = GetVal("Sys.t3")
            ' Resetting first makes an absent or empty entry give an empty password instead of
            ' keeping the previous one.
            Sys.pass = ""
            If v.ContainsKey("Sys.pass") AndAlso v("Sys.pass") <> "" Then
                Sys.pass = DecryptString(v("Sys.pass"), PassKey)
            End If
            For p As Integer = 0 To 2
                ' Each read allocates a new array, so values from an earlier read are discarded.
                ReDim Scr(p).pat(48)
                For i As Integer = 1 To 48
                    ' For p=1 and i=28, the keys are Pattern2.lock28 and Pattern2.time28.
                    Scr(p).pat(i).lock = GetVal("Pattern" & (p + 1) & ".lock" & i)
                    Scr(p).pat(i).time = GetVal("Pattern" & (p + 1) & ".time" & i)
                Next
            Next
            For w As Integer = 0 To 6
                ' Weekly.0 is Sunday through Weekly.6 Saturday, matching the WeeklyPattern
                ' indexes.
                WeeklyPattern(w) = GetVal("Weekly." & w)
            Next
            MonthlyPattern(0).yy = GetVal("Monthly.yy")
            ReDim MonthlyPattern(0).dd(31)
            For d As Integer = 1 To 31
                MonthlyPattern(0).dd(d) = GetVal("Monthly." & d)
            Next
        Else
            Dim ini As New List(Of String)
            ini.Add("[Sys]")
            ini.Add("startup=" & Sys.startup)
            ini.Add("usertp=" & Sys.usertp)
            ' An empty password is written as an empty value, not encrypted, so the reader's empty
            ' check gives "" back.
            ini.Add("pass=" & If(Sys.pass = "", "", EncryptString(Sys.pass, PassKey)))
            ini.Add("JikkoTp=" & Sys.JikkoTp)
            ini.Add("t1=" & Sys.t1)
            ini.Add("t2=" & Sys.t2)
            ini.Add("t3=" & Sys.t3)
            ' Section and key names mirror exactly what the read branch looks up.
            For p As Integer = 0 To 2
                ini.Add("[Pattern" & (p + 1) & "]")
                For i As Integer = 1 To 48
                    ini.Add("lock" & i & "=" & Scr(p).pat(i).lock)
                    ini.Add("time" & i & "=" & Scr(p).pat(i).time)
                Next
            Next
            ini.Add("[Weekly]")
            For w As Integer = 0 To 6
                ini.Add(w & "=" & WeeklyPattern(w))
            Next
            ini.Add("[Monthly]")
            ini.Add("yy=" & MonthlyPattern(0).yy)
            For d As Integer = 1 To 31
                ini.Add(d & "=" & MonthlyPattern(0).dd(d))
            Next
            ' The whole file is replaced on every save.
            IO.File.WriteAllLines(IniFile, ini.ToArray())

            'スタートアップ登録・解除
            Dim lnk As String
            ' usertp 1 picks the all-users startup folder, any other value the current user's. The
            ' shortcut name is the executable's base name plus .lnk.
            lnk = GetSpecialfolder(IIf(Sys.usertp = 1, "ALLUSERSSTARTUP", "STARTUP")) & "\" & _
                  IO.Path.GetFileNameWithoutExtension(ExePath) & ".lnk"
            ' startup 1 creates or rewrites the shortcut; any other value deletes an existing one.
            If Sys.startup = 1 Then
                MakeShortCut(lnk, ExePath)
            ElseIf IO.File.Exists(lnk) Then
                IO.File.Delete(lnk)
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------
    '現在のスクリーンセーバーの設定を取得する
    '------------------------------------------------------------------------------
    Public Sub GetSCRini()
        'キーは毎回閉じる（Monoは閉じたキーを次に開く時に読み直す）
        Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\Desktop")
            ' If the key is missing, every value is Nothing, so CInt gives 0 and CStr gives
            ' Nothing, which compares equal to "" in ScrLockSet.
            Dim GetVal = Function(n As String) If(k Is Nothing, Nothing, k.GetValue(n))
            ScrActive = CInt(GetVal("ScreenSaveActive"))
            ScrIsSecure = CInt(GetVal("ScreenSaverIsSecure"))
            ' The registry holds seconds, and integer division turns them into minutes, e.g. 630
            ' gives 10.
            ScrTimeout = CInt(GetVal("ScreenSaveTimeOut")) \ 60
            ScrSaveFile = CStr(GetVal("SCRNSAVE.EXE"))
        End Using
    End Sub

    '------------------------------------------------------------------------------
    'スクリーンセーバーのロックと待ち時間を設定する
    '------------------------------------------------------------------------------
    Public Sub ScrLockSet(ByVal lock As Integer, ByVal time As Integer)
        Dim tm As Integer
        ' A time outside 0..2 leaves tm at 0, so the screen saver is turned off.
        Select Case time
            Case 0
                tm = Sys.t1
            Case 1
                tm = Sys.t2
            Case 2
                tm = Sys.t3
        End Select

        ' A zero wait only deactivates the screen saver; lock and timeout are left as they are.
        If tm = 0 Then
            SetScreenSaverActive(0)
        Else
            ' With no screen saver file chosen, the wait and lock go together to
            ' SetScreenSaverSecure2. Otherwise SetScreenSaverSecure is called only when the
            ' requested lock differs from the ScrIsSecure last read.
            If ScrSaveFile = "" Then
                'スクリーンセーバー未選択
                SetScreenSaverSecure2(tm, lock)
            ElseIf lock <> ScrIsSecure Then
                SetScreenSaverSecure(tm)
            End If
            ' Timeout and activation are written on every call with a non-zero wait, whichever
            ' branch ran above.
            SetScreenSaverTimeOut(tm)
            SetScreenSaverActive(1)
        End If
    End Sub

End Module

''' <summary>
''' Records the running OS's major version in WinOS.Vs for other code to read, and declares the ANSI
''' ShellExecute entry point of shell32 for opening a file with its associated application. WinOS.Vs
''' stays 0 until GetWinVer has run.
''' </summary>
Module osInfo

    'OSのバージョン情報
    Public Structure WinOSInfo
        Dim Vs As Integer       'メジャーバージョン
    End Structure

    Public WinOS As WinOSInfo

    ''関連付けられたアプリケーションでファイルを開く
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    '------------------------------------------------------------------------------
    'OSバージョン取得
    '------------------------------------------------------------------------------
    Public Sub GetWinVer()
        ' Only the major part of Environment.OSVersion is kept.
        WinOS.Vs = Environment.OSVersion.Version.Major
    End Sub

End Module

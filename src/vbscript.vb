Imports System.Runtime.InteropServices

Module vbscript


    ''SHELL ScriptのSpecialfolder名を取得する ver　NT4.0志向
    ''XP shfolder.dll shell32.dllをロードする

    Private Const MAX_PATH As Short = 260S


    ''SHGetFolderPath()の第4引数

    Private Const SHGFP_TYPE_CURRENT As Short = &H0S

    Private Const SHGFP_TYPE_DEFAULT As Short = &H1S


    ''SHGetFolderPath()の第2引数

    Private Const CSIDL_DESKTOP As Short = &H0S

    Private Const CSIDL_INTERNET As Short = &H1S

    Private Const CSIDL_PROGRAMS As Short = &H2S

    Private Const CSIDL_CONTROLS As Short = &H3S

    Private Const CSIDL_PRINTERS As Short = &H4S

    Private Const CSIDL_PERSONAL As Short = &H5S

    Private Const CSIDL_FAVORITES As Short = &H6S

    Private Const CSIDL_STARTUP As Short = &H7S

    Private Const CSIDL_RECENT As Short = &H8S

    Private Const CSIDL_SENDTO As Short = &H9S

    Private Const CSIDL_BITBUCKET As Short = &HAS

    Private Const CSIDL_STARTMENU As Short = &HBS

    Private Const CSIDL_DESKTOPDIRECTORY As Short = &H10S

    Private Const CSIDL_DRIVES As Short = &H11S

    Private Const CSIDL_NETWORK As Short = &H12S

    Private Const CSIDL_NETHOOD As Short = &H13S

    Private Const CSIDL_FONTS As Short = &H14S

    Private Const CSIDL_TEMPLATES As Short = &H15S

    Private Const CSIDL_COMMON_STARTMENU As Short = &H16S

    Private Const CSIDL_COMMON_PROGRAMS As Short = &H17S

    Private Const CSIDL_COMMON_STARTUP As Short = &H18S

    Private Const CSIDL_COMMON_DESKTOPDIRECTORY As Short = &H19S

    Private Const CSIDL_APPDATA As Short = &H1AS

    Private Const CSIDL_PRINTHOOD As Short = &H1BS

    Private Const CSIDL_LOCAL_APPDATA As Short = &H1CS

    Private Const CSIDL_ALTSTARTUP As Short = &H1DS

    Private Const CSIDL_COMMON_ALTSTARTUP As Short = &H1ES

    Private Const CSIDL_COMMON_FAVORITES As Short = &H1FS

    Private Const CSIDL_INTERNET_CACHE As Short = &H20S

    Private Const CSIDL_COOKIES As Short = &H21S

    Private Const CSIDL_HISTORY As Short = &H22S

    Private Const CSIDL_COMMON_APPDATA As Short = &H23S

    Private Const CSIDL_WINDOWS As Short = &H24S

    Private Const CSIDL_SYSTEM As Short = &H25S

    Private Const CSIDL_PROGRAM_FILES As Short = &H26S

    Private Const CSIDL_MYPICTURES As Short = &H27S

    Private Const CSIDL_PROFILE As Short = &H28S

    Private Const CSIDL_SYSTEMX86 As Short = &H29S

    Private Const CSIDL_PROGRAM_FILESX86 As Short = &H2AS

    Private Const CSIDL_PROGRAM_FILES_COMMON As Short = &H2BS

    Private Const CSIDL_PROGRAM_FILES_COMMONX86 As Short = &H2CS

    Private Const CSIDL_COMMON_TEMPLATES As Short = &H2DS

    Private Const CSIDL_COMMON_DOCUMENTS As Short = &H2ES

    Private Const CSIDL_COMMON_ADMINTOOLS As Short = &H2FS

    Private Const CSIDL_ADMINTOOLS As Short = &H30S

    Private Const CSIDL_CONNECTIONS As Short = &H31S


    ''以下はOR 演算子(Or)で SHGetFolderPath()に渡す

    Private Const CSIDL_FLAG_CREATE As Short = &H8000S

    Private Const CSIDL_FLAG_DONT_VERIFY As Short = &H4000S

    Private Const CSIDL_FLAG_MASK As Short = &HFF00S


    ''SpecialFolder のパスを取得

    ''現在のFolderパスを取得する
    Public Declare Function SHGetFolderPath Lib "ShFolder.dll" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwFlags As Integer, ByVal pszPath As String) As Integer


    ''' <summary>
    ''' This maps STARTUP or ALLUSERSSTARTUP, in any letter case, to the per-user or all-users
    ''' startup folder path.
    ''' </summary>
    Public Function GetSpecialfolder(ByVal fname As String) As String
        Dim csidl As Integer
        Dim ret As Integer
        Dim cfpth As String

        ' The ANSI call writes the path into this fixed buffer of MAX_PATH characters and ends
        ' it with a null character.
        cfpth = Space(MAX_PATH)
        ' Any other name leaves csidl at 0, which is CSIDL_DESKTOP, so the desktop path is
        ' returned instead.
        Select Case fname.ToUpper
            Case "STARTUP"
                csidl = CSIDL_STARTUP
            Case "ALLUSERSSTARTUP"
                csidl = CSIDL_COMMON_STARTUP
        End Select
        ret = SHGetFolderPath(0, csidl, 0, SHGFP_TYPE_CURRENT, cfpth)
        ' This keeps the text before the first null character. If the buffer holds no null,
        ' InStr gives 0 and Left receives -1, which throws.
        GetSpecialfolder = Left(cfpth, InStr(cfpth, Chr(0)) - 1)

    End Function


    ''リンクを作成する。　VB Scriptを使用する
    ''sPath ショートカット作成場所
    ''tPath ターゲットパス

    Public Sub MakeShortCut(ByVal sPath As String, ByVal tPath As String)

        '' To create a shortcut you need to create a WshShortcut object using a string as a parameter, the string must specify a filepath for the shortcut
        '' the shortcut defines the path of the file associated with the shortcut, so the TargetPath must be set.

        Dim objShell As Object
        Dim objLink As Object = Nothing

        ' This is late-bound, so it needs Windows Script Host registered on the machine.
        objShell = CreateObject("WScript.Shell")

        Try
            ''an object can be created using the CreateShortcut property of the WshShell object
            objLink = objShell.CreateShortcut(sPath)

            ' sPath needs a .lnk extension for CreateShortcut to accept it, and the file is
            ' written only when Save runs.
            With objLink
                ''sets the path to the file associated with the shortcut
                .TargetPath = tPath

                ''saves the shortcut in the specified location
                .Save()
            End With

        Finally
            ''Releases the COM object.
            KillComObject(objLink)
            ' The link is released before the shell object that created it.
            KillComObject(objShell)
        End Try

    End Sub
    ''解放するサブルーチンCOM Objectのロックを解除します。
    ''OBJECTが不要になった時実施。

    Private Sub KillComObject(ByRef comObj As Object)
        ' Any error during the release is swallowed. Finally always clears the caller's
        ' variable, because comObj is passed ByRef.
        Try
            If Not comObj Is Nothing Then
                If Marshal.IsComObject(comObj) = True Then
                    Dim var As Integer
                    Do
                        ' ReleaseComObject returns the remaining reference count, so looping
                        ' until it reaches zero drops every reference held by this runtime
                        ' wrapper.
                        var = Marshal.ReleaseComObject(comObj)
                    Loop While var > 0
                End If
            End If
        Catch
        Finally
            comObj = Nothing
        End Try
    End Sub


End Module

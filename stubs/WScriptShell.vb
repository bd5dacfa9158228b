' Stand-in for the Windows Script Host's COM object WScript.Shell, built into the program off Windows only:
' CreateObject("WScript.Shell") finds this class by its ProgId. It has only what vbscript.MakeShortCut calls.
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WScriptShell
    Public Function CreateShortcut(ByVal path As String) As WshShortcut
        Return New WshShortcut With {.FullName = path}
    End Function
End Class

Public Class WshShortcut
    Public FullName As String
    Public TargetPath As String

    'ショートカットのファイルにリンク先を書く
    Public Sub Save()
        IO.File.WriteAllText(FullName, TargetPath)
    End Sub
End Class

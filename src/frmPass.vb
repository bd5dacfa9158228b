''' <summary>
''' Password dialog with two modes chosen by passwordCheckflg: confirming a newly typed password
''' against frmMain.TextBox1, or checking the stored Sys.pass. Success is reported by clearing a
''' shared flag, passwordCheckflg or ForceEnd respectively, and closing. A failed attempt shows a
''' message and keeps the dialog open for another try.
''' </summary>
Public Class frmPass

    '------------------------------------------------------------------------------
    'passwordCheckflg=True:変更したパスワードの確認 False:保存されたパスワードの入力
    '------------------------------------------------------------------------------
    Private Sub frmPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In confirmation mode, ForceEnd is left as it was.
        If passwordCheckflg Then
            Label1.Text = "確認のため、もう一度パスワードを入力してください。"
        Else
            '正しいパスワードが入力されるまでは強制終了扱い
            ForceEnd = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If passwordCheckflg Then
            ' An empty entry is never accepted, even when the other text is also empty.
            If TextBox1.Text <> "" And TextBox1.Text = frmMain.TextBox1.Text Then
                passwordCheckflg = False
                Me.Close()
                Exit Sub
            End If
        ElseIf TextBox1.Text <> "" And TextBox1.Text = Sys.pass Then
            ForceEnd = False
            Me.Close()
            Exit Sub
        End If
        ' Reached on any mismatch in either mode.
        lbMsg.Text = "パスワードが違います。"
        TextBox1.Text = ""
        TextBox1.Focus()
    End Sub

End Class

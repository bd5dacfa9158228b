''' <summary>
''' An about dialog that fills its labels from assembly metadata on load, closes on OK, opens a help
''' file through the shell and opens the link's address. Load stores the help path in Err.HelpFile,
''' which the help button later reads.
''' </summary>
Public NotInheritable Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'アセンブリの名称を設定する

        'タイトル文字列を変数に取得する。
        Dim appTitle As String
        'アセンブリにタイトルが何かあれば
        If My.Application.Info.Title <> "" Then
            '変数にアセンブリタイトル設定する
            appTitle = My.Application.Info.Title

        Else
            'アセンブリにタイトルが無ければ、変数にアセンブリ名に拡張子を除外したものを取得する
            appTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        '画面に製品名を設定する
        Me.LabelProductName.Text = My.Application.Info.ProductName
        '画面にバージョンを設定する
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.lbsoft.Text = "for Windows2000/XP/2003/Vista/2008/7"
        'ディスクリプション（説明）を設定する
        Me.lbsoft2.Text = "ｽｸﾘｰﾝｾｰﾊﾞｰのﾊﾟｽﾜｰﾄﾞと待ち時間をｽｹｼﾞｭｰﾘﾝｸﾞ"
        '著作権を設定する
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        ' The help path is built from the application folder and kept in Err.HelpFile so
        ' btnHelp_Click can reuse it.
        Err.HelpFile = My.Application.Info.DirectoryPath & "\ssls.chm"
        ' One link spans the whole label text and carries the address that LinkLabel1_LinkClicked
        ' passes on.
        Me.LinkLabel1.Links.Add(0, LinkLabel1.Text.Length, "http://ssls-home.example/")
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the stored help file with the "Open" verb, using the application folder as the
        ' working directory.
        Call osInfo.ShellExecute(Me.Handle.ToInt32, "Open", Err.HelpFile, "", My.Application.Info.DirectoryPath, 1)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' LinkData is the address attached during Load; Process.Start hands it to its default
        ' handler.
        Process.Start(e.Link.LinkData)
    End Sub

End Class

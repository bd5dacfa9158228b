<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnPt1 = New System.Windows.Forms.Button
        Me.btnPt2 = New System.Windows.Forms.Button
        Me.btnPt3 = New System.Windows.Forms.Button
        Me.rbTp1 = New System.Windows.Forms.RadioButton
        Me.rbTp2 = New System.Windows.Forms.RadioButton
        Me.rbTp3 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnPtSet = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btnGo = New System.Windows.Forms.Button
        Me.btnQuit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.rbU1 = New System.Windows.Forms.RadioButton
        Me.rbU2 = New System.Windows.Forms.RadioButton
        Me.lbPass = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(422, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "このソフトはスクリーンセーバーにロック機能を有効にさせるスケジュールを作成するものです．"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(425, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "一日24時間の動作パターンを３つまで作成でき、曜日単位または日付単位に指定します．"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(415, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "動作パターンにはパスワードの有無とスクリーンセーバーの待ち時間を個別指定できます．"
        '
        'btnPt1
        '
        Me.btnPt1.Location = New System.Drawing.Point(19, 91)
        Me.btnPt1.Name = "btnPt1"
        Me.btnPt1.Size = New System.Drawing.Size(139, 31)
        Me.btnPt1.TabIndex = 3
        Me.btnPt1.Text = "動作パターン（１）設定"
        Me.btnPt1.UseVisualStyleBackColor = True
        '
        'btnPt2
        '
        Me.btnPt2.Location = New System.Drawing.Point(166, 91)
        Me.btnPt2.Name = "btnPt2"
        Me.btnPt2.Size = New System.Drawing.Size(139, 31)
        Me.btnPt2.TabIndex = 4
        Me.btnPt2.Text = "動作パターン（２）設定"
        Me.btnPt2.UseVisualStyleBackColor = True
        '
        'btnPt3
        '
        Me.btnPt3.Location = New System.Drawing.Point(313, 91)
        Me.btnPt3.Name = "btnPt3"
        Me.btnPt3.Size = New System.Drawing.Size(139, 31)
        Me.btnPt3.TabIndex = 5
        Me.btnPt3.Text = "動作パターン（３）設定"
        Me.btnPt3.UseVisualStyleBackColor = True
        '
        'rbTp1
        '
        Me.rbTp1.AutoSize = True
        Me.rbTp1.Location = New System.Drawing.Point(25, 24)
        Me.rbTp1.Name = "rbTp1"
        Me.rbTp1.Size = New System.Drawing.Size(137, 16)
        Me.rbTp1.TabIndex = 6
        Me.rbTp1.TabStop = True
        Me.rbTp1.Text = "毎日パターン（１）を使用"
        Me.rbTp1.UseVisualStyleBackColor = True
        '
        'rbTp2
        '
        Me.rbTp2.AutoSize = True
        Me.rbTp2.Location = New System.Drawing.Point(25, 50)
        Me.rbTp2.Name = "rbTp2"
        Me.rbTp2.Size = New System.Drawing.Size(111, 16)
        Me.rbTp2.TabIndex = 7
        Me.rbTp2.TabStop = True
        Me.rbTp2.Text = "曜日別に指定する"
        Me.rbTp2.UseVisualStyleBackColor = True
        '
        'rbTp3
        '
        Me.rbTp3.AutoSize = True
        Me.rbTp3.Location = New System.Drawing.Point(25, 76)
        Me.rbTp3.Name = "rbTp3"
        Me.rbTp3.Size = New System.Drawing.Size(111, 16)
        Me.rbTp3.TabIndex = 8
        Me.rbTp3.TabStop = True
        Me.rbTp3.Text = "日付別に指定する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rbTp3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btnPtSet)
        Me.GroupBox1.Controls.Add(Me.rbTp3)
        Me.GroupBox1.Controls.Add(Me.rbTp2)
        Me.GroupBox1.Controls.Add(Me.rbTp1)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 142)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(187, 167)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "運用タイプ"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(41, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "（曜日別を元に作成）"
        '
        'btnPtSet
        '
        Me.btnPtSet.Enabled = False
        Me.btnPtSet.Location = New System.Drawing.Point(25, 119)
        Me.btnPtSet.Name = "btnPtSet"
        Me.btnPtSet.Size = New System.Drawing.Size(137, 31)
        Me.btnPtSet.TabIndex = 9
        Me.btnPtSet.Text = "パターン割当"
        Me.btnPtSet.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(225, 146)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(232, 16)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Text = "スタートアップに登録する（起動後自動実行）"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(225, 176)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(124, 16)
        Me.CheckBox2.TabIndex = 10
        Me.CheckBox2.Text = "パスワードで保護する"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(347, 173)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(105, 19)
        Me.TextBox1.TabIndex = 11
        Me.TextBox1.UseSystemPasswordChar = True
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(225, 270)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(80, 31)
        Me.btnGo.TabIndex = 12
        Me.btnGo.Text = "実行(&S)"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnQuit.Location = New System.Drawing.Point(382, 270)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(69, 31)
        Me.btnQuit.TabIndex = 14
        Me.btnQuit.Text = "終了(&Q)"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(309, 270)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(69, 31)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "ヘルプ(&H)"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(223, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(229, 40)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "「実行」するとタイマーが働き、指定された時刻になるとパターンが読込まれます．「終了」した場合は、その" & _
            "時点でのパターンが継続されます．"
        '
        'rbU1
        '
        Me.rbU1.AutoSize = True
        Me.rbU1.Enabled = False
        Me.rbU1.Location = New System.Drawing.Point(382, 128)
        Me.rbU1.Name = "rbU1"
        Me.rbU1.Size = New System.Drawing.Size(91, 16)
        Me.rbU1.TabIndex = 8
        Me.rbU1.TabStop = True
        Me.rbU1.Text = "現ﾕｰｻﾞｰのみ"
        Me.rbU1.UseVisualStyleBackColor = True
        Me.rbU1.Visible = False
        '
        'rbU2
        '
        Me.rbU2.AutoSize = True
        Me.rbU2.Enabled = False
        Me.rbU2.Location = New System.Drawing.Point(410, 128)
        Me.rbU2.Name = "rbU2"
        Me.rbU2.Size = New System.Drawing.Size(94, 16)
        Me.rbU2.TabIndex = 9
        Me.rbU2.TabStop = True
        Me.rbU2.Text = "全ﾕｰｻﾞｰ対象"
        Me.rbU2.UseVisualStyleBackColor = True
        Me.rbU2.Visible = False
        '
        'lbPass
        '
        Me.lbPass.AutoSize = True
        Me.lbPass.Enabled = False
        Me.lbPass.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbPass.Location = New System.Drawing.Point(253, 195)
        Me.lbPass.Name = "lbPass"
        Me.lbPass.Size = New System.Drawing.Size(201, 11)
        Me.lbPass.TabIndex = 15
        Me.lbPass.Text = "起動時やアイコンからの復帰時に要求します．"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 325)
        Me.Controls.Add(Me.lbPass)
        Me.Controls.Add(Me.rbU2)
        Me.Controls.Add(Me.rbU1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnPt3)
        Me.Controls.Add(Me.btnPt2)
        Me.Controls.Add(Me.btnPt1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(478, 357)
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "スクリーンセーバーロックスケジューラ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnPt1 As System.Windows.Forms.Button
    Friend WithEvents btnPt2 As System.Windows.Forms.Button
    Friend WithEvents btnPt3 As System.Windows.Forms.Button
    Friend WithEvents rbTp1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTp2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTp3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPtSet As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbU1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbU2 As System.Windows.Forms.RadioButton
    Friend WithEvents lbPass As System.Windows.Forms.Label

End Class

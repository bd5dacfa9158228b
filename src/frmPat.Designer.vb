<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPat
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
        Me.dgvPat = New System.Windows.Forms.DataGridView
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLock = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colWait = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudT1 = New System.Windows.Forms.NumericUpDown
        Me.nudT2 = New System.Windows.Forms.NumericUpDown
        Me.nudT3 = New System.Windows.Forms.NumericUpDown
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        CType(Me.dgvPat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudT3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvPat
        '
        Me.dgvPat.AllowUserToAddRows = False
        Me.dgvPat.AllowUserToDeleteRows = False
        Me.dgvPat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTime, Me.colLock, Me.colWait})
        Me.dgvPat.Location = New System.Drawing.Point(12, 12)
        Me.dgvPat.Name = "dgvPat"
        Me.dgvPat.RowHeadersVisible = False
        Me.dgvPat.RowTemplate.Height = 21
        Me.dgvPat.Size = New System.Drawing.Size(300, 400)
        Me.dgvPat.TabIndex = 0
        '
        'colTime
        '
        Me.colTime.HeaderText = "時間帯"
        Me.colTime.Name = "colTime"
        Me.colTime.ReadOnly = True
        '
        'colLock
        '
        Me.colLock.HeaderText = "パスワード"
        Me.colLock.Name = "colLock"
        Me.colLock.Width = 70
        '
        'colWait
        '
        Me.colWait.HeaderText = "待ち時間"
        Me.colWait.Items.AddRange(New Object() {"待ち時間１", "待ち時間２", "待ち時間３"})
        Me.colWait.Name = "colWait"
        Me.colWait.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(330, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "待ち時間１（分）"
        '
        'nudT1
        '
        Me.nudT1.Location = New System.Drawing.Point(430, 12)
        Me.nudT1.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudT1.Name = "nudT1"
        Me.nudT1.Size = New System.Drawing.Size(60, 19)
        Me.nudT1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(330, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "待ち時間２（分）"
        '
        'nudT2
        '
        Me.nudT2.Location = New System.Drawing.Point(430, 42)
        Me.nudT2.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudT2.Name = "nudT2"
        Me.nudT2.Size = New System.Drawing.Size(60, 19)
        Me.nudT2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(330, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "待ち時間３（分）"
        '
        'nudT3
        '
        Me.nudT3.Location = New System.Drawing.Point(430, 72)
        Me.nudT3.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudT3.Name = "nudT3"
        Me.nudT3.Size = New System.Drawing.Size(60, 19)
        Me.nudT3.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(330, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 40)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "待ち時間を０分にするとスクリーンセーバーを無効にします．"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(336, 388)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(74, 24)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.Text = "OK(&O)"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(416, 388)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(74, 24)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "キャンセル(&C)"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'frmPat
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(504, 426)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudT3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudT2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudT1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvPat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "動作パターン設定"
        CType(Me.dgvPat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudT3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvPat As System.Windows.Forms.DataGridView
    Friend WithEvents colTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLock As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colWait As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudT1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudT2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudT3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class

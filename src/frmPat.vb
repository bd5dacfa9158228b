''' <summary>
''' Editor for one pattern, Scr(SelPatNo), and for the wait lengths t1-t3, so the caller must set
''' SelPatNo before showing it. Load fills 48 rows with a time-range label, a lock checkbox and a
''' wait choice from colWait. Only OK writes the grid and the three NumericUpDowns back into the
''' shared settings.
''' </summary>
Public Class frmPat

    '------------------------------------------------------------------------------
    '動作パターン Scr(SelPatNo) の30分ごとのロックと待ち時間、待ち時間 t1～t3 を編集する
    '------------------------------------------------------------------------------
    Private Sub frmPat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim m As Integer
        ' The title shows a 1-based number, so SelPatNo 1 gives （2）.
        Me.Text = "動作パターン（" & (SelPatNo + 1) & "）設定"
        ' A NumericUpDown throws ArgumentOutOfRangeException if the stored value lies outside its
        ' Minimum..Maximum.
        nudT1.Value = Sys.t1
        nudT2.Value = Sys.t2
        nudT3.Value = Sys.t3
        dgvPat.Rows.Clear()
        For i As Integer = 1 To 48
            ' m is the slot's start minute. For i=28, m=810 gives "13:30-14:00"; the last row,
            ' i=48, gives "23:30-24:00". The lock cell is True only for lock=1, and time is used
            ' as an index into colWait.
            m = (i - 1) * 30
            dgvPat.Rows.Add(String.Format("{0:00}:{1:00}-{2:00}:{3:00}", m \ 60, m Mod 60, (m + 30) \ 60, (m + 30) Mod 60), _
                            Scr(SelPatNo).pat(i).lock = 1, colWait.Items(Scr(SelPatNo).pat(i).time))
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Commits a pending cell edit, such as a checkbox just toggled, so the loop below reads
        ' the edited value.
        dgvPat.EndEdit()
        For i As Integer = 1 To 48
            ' A True cell gives 1; False or an empty cell gives 0.
            Scr(SelPatNo).pat(i).lock = CInt(IIf(dgvPat.Rows(i - 1).Cells(1).Value, 1, 0))
            ' This is -1 if the cell value is not one of colWait's items.
            Scr(SelPatNo).pat(i).time = colWait.Items.IndexOf(dgvPat.Rows(i - 1).Cells(2).Value)
        Next
        Sys.t1 = CInt(nudT1.Value)
        Sys.t2 = CInt(nudT2.Value)
        Sys.t3 = CInt(nudT3.Value)
        Me.Close()
    End Sub

    '待ち時間はクリックするごとに次の選択肢に切り替える
    Private Sub dgvPat_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPat.CellClick
        ' Only the wait column cycles here; the lock column is toggled by its checkbox.
        If e.RowIndex >= 0 And e.ColumnIndex = 2 Then
            With dgvPat.Rows(e.RowIndex).Cells(2)
                ' Wraps from the last choice back to the first.
                .Value = colWait.Items((colWait.Items.IndexOf(.Value) + 1) Mod colWait.Items.Count)
            End With
        End If
    End Sub

End Class

''' <summary>
''' Dialog that assigns one of colPat's items to each weekday, Sunday to Saturday, in WeeklyPattern,
''' storing the item's index. Load copies the table into seven rows, and clicks cycle a row's
''' choice. Only OK copies the indexes back, so closing any other way leaves WeeklyPattern
''' unchanged.
''' </summary>
Public Class frmWeek

    '------------------------------------------------------------------------------
    '曜日ごとに使用する動作パターン WeeklyPattern(0:日曜～6:土曜) を割り当てる
    '------------------------------------------------------------------------------
    Private Sub frmWeek_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgvWeek.Rows.Clear()
        For w As Integer = 0 To 6
            ' Substring(w, 1) picks that weekday's character, so w=0 is Sunday, matching
            ' WeeklyPattern's order.
            dgvWeek.Rows.Add("日月火水木金土".Substring(w, 1) & "曜日", colPat.Items(WeeklyPattern(w)))
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For w As Integer = 0 To 6
            ' Row w writes WeeklyPattern(w); a value not among the items gives -1.
            WeeklyPattern(w) = colPat.Items.IndexOf(dgvWeek.Rows(w).Cells(1).Value)
        Next
        Me.Close()
    End Sub

    '動作パターンはクリックするごとに次の選択肢に切り替える
    Private Sub dgvWeek_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWeek.CellClick
        ' Header clicks (row -1) and other columns are ignored.
        If e.RowIndex >= 0 And e.ColumnIndex = 1 Then
            With dgvWeek.Rows(e.RowIndex).Cells(1)
                ' Wraps from the last pattern back to the first.
                .Value = colPat.Items((colPat.Items.IndexOf(.Value) + 1) Mod colPat.Items.Count)
            End With
        End If
    End Sub

End Class

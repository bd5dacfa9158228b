''' <summary>
''' Dialog that edits the date table MonthlyPattern(0).dd as 31 grid rows, one per day, each holding
''' an item of colPat whose index is the stored number. Load copies the table into the grid, and
''' clicks cycle a row's choice. Only OK copies the indexes back and stamps yy with the current
''' year, so closing any other way leaves the table unchanged.
''' </summary>
Public Class frmMonth

    '------------------------------------------------------------------------------
    '日付ごとに使用する動作パターン MonthlyPattern(0).dd(1～31) を割り当てる
    '0:曜日別のパターン 1～3:パターン番号
    '------------------------------------------------------------------------------
    Private Sub frmMonth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgvMonth.Rows.Clear()
        For d As Integer = 1 To 31
            ' dd(d) is used directly as an item index, so stored values must lie within colPat's
            ' item count; row d-1 shows day d.
            dgvMonth.Rows.Add(d & "日", colPat.Items(MonthlyPattern(0).dd(d)))
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For d As Integer = 1 To 31
            ' IndexOf returns -1 for a cell value that is not one of the items.
            MonthlyPattern(0).dd(d) = colPat.Items.IndexOf(dgvMonth.Rows(d - 1).Cells(1).Value)
        Next
        '割当表あり
        MonthlyPattern(0).yy = Today.Year
        Me.Close()
    End Sub

    '動作パターンはクリックするごとに次の選択肢に切り替える
    Private Sub dgvMonth_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMonth.CellClick
        ' The header row has index -1 and is excluded.
        If e.RowIndex >= 0 And e.ColumnIndex = 1 Then
            With dgvMonth.Rows(e.RowIndex).Cells(1)
                ' Mod wraps the last item back to the first: with 4 items, index 3 goes to 0, and
                ' an unknown value (-1) goes to item 0.
                .Value = colPat.Items((colPat.Items.IndexOf(.Value) + 1) Mod colPat.Items.Count)
            End With
        End If
    End Sub

End Class

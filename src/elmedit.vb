Public Class elmedit
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i As Integer

        ' RowCount includes the grid's blank new-entry row at the bottom, so it is excluded from
        ' the element count.
        mainForm.ne = DataGridView1.RowCount - 1

        ' Columns: element, node 1, node 2, material. Elements are numbered by their row.
        For i = 1 To mainForm.ne
            mainForm.ii(i) = DataGridView1(1, i - 1).Value
            mainForm.jj(i) = DataGridView1(2, i - 1).Value
            mainForm.mm(i) = DataGridView1(3, i - 1).Value
        Next i

        mainForm.elmdraw()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DataGridView1.Rows.Clear()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub elmedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        For i = 1 To mainForm.ne
            DataGridView1.Rows.Add(i, mainForm.ii(i), mainForm.jj(i), mainForm.mm(i))
        Next i

    End Sub

End Class

Public Class constraint
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i, nn As Integer

        ' Every support of the model is cleared first, so a row left out of the grid is released.
        For i = 1 To mainForm.n3
            mainForm.ifix(i) = 0
            mainForm.tu0(i) = 0.0
        Next i

        ' RowCount includes the grid's blank new-entry row at the bottom, so it is excluded from
        ' the support count.
        mainForm.nb = DataGridView1.RowCount - 1

        ' Columns: node, x fix, x value, y fix, y value, rotation fix, rotation ratio; stored as
        ' datainput stores a support line.
        For i = 1 To mainForm.nb
            nn = DataGridView1(0, i - 1).Value
            mainForm.ifix(3 * nn - 2) = DataGridView1(1, i - 1).Value
            mainForm.tu0(3 * nn - 2) = DataGridView1(2, i - 1).Value
            mainForm.ifix(3 * nn - 1) = DataGridView1(3, i - 1).Value
            mainForm.tu0(3 * nn - 1) = DataGridView1(4, i - 1).Value
            mainForm.ifix(3 * nn) = DataGridView1(5, i - 1).Value
            mainForm.tu0(3 * nn) = DataGridView1(6, i - 1).Value
            mainForm.fixno(i) = nn
        Next i

        mainForm.elmdraw()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DataGridView1.Rows.Clear()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub constraint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i, nn As Integer

        For i = 1 To mainForm.nb
            nn = mainForm.fixno(i)
            DataGridView1.Rows.Add(nn, mainForm.ifix(3 * nn - 2), mainForm.tu0(3 * nn - 2), mainForm.ifix(3 * nn - 1), mainForm.tu0(3 * nn - 1), mainForm.ifix(3 * nn), mainForm.tu0(3 * nn))
        Next i

    End Sub

End Class

Public Class nodeedit
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i As Integer
        Dim xmin, ymin, xmax, ymax As Single

        ' Sentinels so the first node read replaces them.
        xmin = 1.0E+20
        ymin = 1.0E+20
        xmax = -1.0E+20
        ymax = -1.0E+20

        ' RowCount includes the grid's blank new-entry row at the bottom, so it is excluded from
        ' the node count.
        mainForm.np = DataGridView1.RowCount - 1
        mainForm.n3 = 3 * mainForm.np

        ' Columns: node, x, y. Nodes are numbered by their row, as datainput requires.
        For i = 1 To mainForm.np
            mainForm.xx(i) = Val(DataGridView1(1, i - 1).Value)
            mainForm.yy(i) = Val(DataGridView1(2, i - 1).Value)

            If mainForm.xx(i) > xmax Then xmax = mainForm.xx(i)
            If mainForm.yy(i) > ymax Then ymax = mainForm.yy(i)
            If mainForm.xx(i) < xmin Then xmin = mainForm.xx(i)
            If mainForm.yy(i) < ymin Then ymin = mainForm.yy(i)
        Next i

        mainForm.scaleset(xmin, ymin, xmax, ymax)
        mainForm.elmdraw()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DataGridView1.Rows.Clear()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub nodeedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        For i = 1 To mainForm.np
            DataGridView1.Rows.Add(i, mainForm.xx(i), mainForm.yy(i))
        Next i

    End Sub

End Class

Public Class loadset
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i, nn As Integer

        ' Every load of the model is cleared first, so a row left out of the grid is released.
        For i = 1 To mainForm.n3
            mainForm.tf0(i) = 0.0
            mainForm.tf(i) = 0.0
        Next i

        ' RowCount includes the grid's blank new-entry row at the bottom.
        mainForm.nf = DataGridView1.RowCount - 1

        ' Columns: node, x load, y load, moment; stored as datainput stores a load line.
        For i = 1 To mainForm.nf
            nn = DataGridView1(0, i - 1).Value
            mainForm.tf0(3 * nn - 2) = DataGridView1(1, i - 1).Value
            mainForm.tf0(3 * nn - 1) = DataGridView1(2, i - 1).Value
            mainForm.tf0(3 * nn) = DataGridView1(3, i - 1).Value
            mainForm.tf(3 * nn - 2) = mainForm.tf0(3 * nn - 2)
            mainForm.tf(3 * nn - 1) = mainForm.tf0(3 * nn - 1)
            mainForm.tf(3 * nn) = mainForm.tf0(3 * nn)
            mainForm.loadno(i) = nn
        Next i

        mainForm.elmdraw()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DataGridView1.Rows.Clear()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub loadset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i, nn As Integer

        For i = 1 To mainForm.nf
            nn = mainForm.loadno(i)
            DataGridView1.Rows.Add(nn, mainForm.tf0(3 * nn - 2), mainForm.tf0(3 * nn - 1), mainForm.tf0(3 * nn))
        Next i

    End Sub

End Class

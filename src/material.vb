Public Class material
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i, ma As Integer

        ' RowCount includes the grid's blank new-entry row at the bottom, so it is excluded from
        ' the material count.
        If DataGridView1.RowCount - 1 <= 0 Then
            MessageBox.Show("材料データエラーです． 材料データを入れて下さい．")
            Exit Sub
        End If

        mainForm.nm = DataGridView1.RowCount - 1

        ' Columns: number, E, A, I. Materials are stored by the number in the row, as datainput
        ' stores a material line.
        For i = 1 To mainForm.nm
            ma = DataGridView1(0, i - 1).Value
            mainForm.ee(ma) = DataGridView1(1, i - 1).Value
            mainForm.aa(ma) = DataGridView1(2, i - 1).Value
            mainForm.ai(ma) = DataGridView1(3, i - 1).Value
        Next i

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DataGridView1.Rows.Clear()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub material_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        For i = 1 To mainForm.nm
            DataGridView1.Rows.Add(i, mainForm.ee(i), mainForm.aa(i), mainForm.ai(i))
        Next i

    End Sub

End Class

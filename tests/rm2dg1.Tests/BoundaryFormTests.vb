Imports rm2dg1

Public Class BoundaryFormTests

    <Fact>
    Sub ConstraintSetStoresTheRowsAndDropsTheOthers()
        Dim f As mainForm = ReadModel("examples/portal.da")
        f.設定ToolStripMenuItem.PerformClick()
        Dim c As constraint = Global.rm2dg1.My.MyProject.Forms.constraint
        Assert.Equal({"1", "4"}, c.DataGridView1.Rows.Cast(Of DataGridViewRow).Take(2).Select(Function(r) CStr(r.Cells(0).Value)))
        c.DataGridView1.Rows.Clear()
        c.DataGridView1.Rows.Add(2, 0, 0.0, 1, 0.0, 0, 0.0)
        c.DataGridView1.Rows.Add(3, 1, 0.0, 1, 0.0, 1, 0.5)
        c.Button1.PerformClick()
        Assert.Equal({2, 2, 3}, {f.nb, f.fixno(1), f.fixno(2)})
        Assert.Equal({0, 0, 0, 0, 1, 0, 1, 1, 1, 0, 0, 0}, f.ifix.Skip(1).Take(12))
        Assert.Equal(0.5F, f.tu0(9))
        c.DataGridView1.Rows.RemoveAt(0)
        c.Button1.PerformClick()
        Assert.Equal({1, 3}, {f.nb, f.fixno(1)})
        Assert.Equal({0, 0, 0, 0, 0, 0, 1, 1, 1, 0, 0, 0}, f.ifix.Skip(1).Take(12))
    End Sub

    <Fact>
    Sub LoadSetStoresTheRowsAndDropsTheOthers()
        Dim f As mainForm = ReadModel("examples/portal.da")
        f.設定SToolStripMenuItem.PerformClick()
        Dim l As loadset = Global.rm2dg1.My.MyProject.Forms.loadset
        Assert.Equal(2, l.DataGridView1.Rows(0).Cells(0).Value)
        l.DataGridView1.Rows.Add(3, 0.0, -5.0, 2.0)
        l.Button1.PerformClick()
        Assert.Equal({2, 2, 3}, {f.nf, f.loadno(1), f.loadno(2)})
        Assert.Equal({10.0F, 0, 0, 0, -5.0F, 2.0F}, f.tf0.Skip(4).Take(6))
        l.DataGridView1.Rows.RemoveAt(0)
        l.Button1.PerformClick()
        Assert.Equal({1, 3}, {f.nf, f.loadno(1)})
        Assert.Equal({0, 0, 0, 0, -5.0F, 2.0F}, f.tf0.Skip(4).Take(6))
        Assert.Equal(f.tf0.Take(13), f.tf.Take(13))
    End Sub

End Class

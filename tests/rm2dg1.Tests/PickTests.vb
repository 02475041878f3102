' Each test loads examples/portal.da into a mainForm, then drives it by clicking menu items and
' sending mouse events at node positions given by At. The tests check the form's public counts and
' arrays. They cover releasing a support and a load and then saving, adding a node's row in the
' constraint and loadset forms, and dragging the drawing with ToolStripButton6.
Imports System.IO
Imports rm2dg1

Public Class PickTests

    <Fact>
    Sub ClickingANodeReleasesItsSupportOrLoad()
        Dim f As mainForm = ReadModel("examples/portal.da")
        f.解除RToolStripMenuItem.PerformClick()
        Assert.Equal({"拘束を解除する節点をクリックして下さい．"}, Answered)
        Mouse(f, "OnMouseDown", At(3, 2))
        Mouse(f, "OnMouseDown", At(0, 0) + New Size(11, 0))
        ' After these two clicks, nb is still 2 and fixno still holds nodes 1 and 4.
        Assert.Equal({2, 1, 4}, {f.nb, f.fixno(1), f.fixno(2)})
        Mouse(f, "OnMouseDown", At(0, 0) + New Size(6, 6))
        Assert.Equal({1, 4}, {f.nb, f.fixno(1)})
        ' The node's three ifix flags and tu0 values sit at indices 1 to 3, so node n uses
        ' 3(n-1)+1 to 3n.
        Assert.Equal({0, 0, 0}, f.ifix.Skip(1).Take(3))
        Assert.Equal({0.0F, 0.0F, 0.0F}, f.tu0.Skip(1).Take(3))
        f.解除RToolStripMenuItem1.PerformClick()
        Mouse(f, "OnMouseDown", At(0, 4))
        Assert.Equal(0, f.nf)
        Assert.Equal(0.0F, f.tf0(4))
        Dim saved As String = Path.Combine(Path.GetTempPath(), "rm2dg1-released.da")
        ' Deleting first means the lines read back come from this save and not from an earlier
        ' run.
        File.Delete(saved)
        f.SaveFileDialog1.FileName = saved
        f.保存SToolStripMenuItem.PerformClick()
        Dim lines As String() = File.ReadAllLines(saved)
        ' Trim drops surrounding whitespace, so only the field values and the comma spacing are
        ' compared.
        Assert.Equal("4, 3, 1, 1, 0", lines(0).Trim())
        Assert.StartsWith("4, 1, 0.0, 1, 0.0, 1, 1.0", lines(9))
        Assert.StartsWith("2-D Frame Analysis", lines(10))
    End Sub

    <Fact>
    Sub ClickingANodeInSetModeAddsItsRow()
        Dim f As mainForm = ReadModel("examples/portal.da")
        f.設定ToolStripMenuItem.PerformClick()
        Mouse(f, "OnMouseDown", At(6, 4))
        Dim c As constraint = Global.rm2dg1.My.MyProject.Forms.constraint
        Assert.Equal({"1", "4", "3"}, c.DataGridView1.Rows.Cast(Of DataGridViewRow).Take(3).Select(Function(r) CStr(r.Cells(0).Value)))
        f.設定SToolStripMenuItem.PerformClick()
        Mouse(f, "OnMouseDown", At(6, 4))
        Dim l As loadset = Global.rm2dg1.My.MyProject.Forms.loadset
        ' Cell (2, 1) is column 2 of row 1.
        l.DataGridView1(2, 1).Value = -3.0
        l.Button1.PerformClick()
        Assert.Equal({2, 2, 3}, {f.nf, f.loadno(1), f.loadno(2)})
        ' Node 3's values occupy indices 7 to 9, so column 2 maps to tf0(8).
        Assert.Equal(-3.0F, f.tf0(8))
    End Sub

    <Fact>
    Sub DraggingMovesTheDrawingOncePerPress()
        Dim f As mainForm = ReadModel("examples/portal.da")
        Dim x As Single = xoff, y As Single = yoff
        f.ToolStripButton6.PerformClick()
        Mouse(f, "OnMouseDown", New Point(100, 100))
        Mouse(f, "OnMouseMove", New Point(110, 105))
        Mouse(f, "OnMouseMove", New Point(130, 120))
        Mouse(f, "OnMouseUp", New Point(130, 120))
        ' The offset follows the press-to-release distance, 30 and 20, whatever the intermediate
        ' moves were.
        Assert.Equal({x + 30, y + 20}, {xoff, yoff})
        Mouse(f, "OnMouseDown", New Point(130, 120))
        Mouse(f, "OnMouseMove", New Point(200, 200))
        ' The second press does not drag, so the offsets keep their first-drag values.
        Assert.Equal({x + 30, y + 20}, {xoff, yoff})
    End Sub

End Class

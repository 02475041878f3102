Imports rm2dg1

Public Class BuildTests

    Private Function Grid(rows As DataGridView) As String()
        Return rows.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    <Fact>
    Sub MaterialFormStoresWhatItListsAndRefusesAnEmptyGrid()
        Dim f As mainForm = NewMain()
        f.材料データToolStripMenuItem.PerformClick()
        Dim m As material = Global.rm2dg1.My.MyProject.Forms.material
        m.Button1.PerformClick()
        Assert.Equal({"材料データエラーです． 材料データを入れて下さい．"}, Answered)
        Assert.Equal(0, f.nm)
        m.DataGridView1.Rows.Add(2, 3.0, 4.0, 5.0)
        m.DataGridView1.Rows.Add(1, 2.0E+8, 0.01, 0.0001)
        m.Button1.PerformClick()
        Assert.Equal({2, 3, 4, 5}, {f.nm, f.ee(2), f.aa(2), f.ai(2)})
        m.Button3.PerformClick()
        f.材料データMToolStripMenuItem.PerformClick()
        Assert.Equal({"1 2E+08 0.01 0.0001", "2 3 4 5"}, Grid(Global.rm2dg1.My.MyProject.Forms.material.DataGridView1))
    End Sub

    <Fact>
    Sub KeyPointsAreStoredAndListedAgain()
        Dim f As mainForm = NewMain()
        f.キーポイント作成ToolStripMenuItem.PerformClick()
        Dim k As keypoint = Global.rm2dg1.My.MyProject.Forms.keypoint
        k.Button1.PerformClick()
        Assert.Equal({"Key Pointエラーです． Key Point番号を入れて下さい．"}, Answered)
        k.DataGridView1.Rows.Add(1, 0.0, 0.0)
        k.DataGridView1.Rows.Add(2, 3.0, 1.5)
        k.Button1.PerformClick()
        Assert.Equal({2, 3, 1.5F}, {f.totalkeypointno, f.kpx(2), f.kpy(2)})
        k.Button3.PerformClick()
        f.キーポイント入力ToolStripMenuItem.PerformClick()
        k = Global.rm2dg1.My.MyProject.Forms.keypoint
        Assert.Equal({"1 0 0", "2 3 1.5"}, Grid(k.DataGridView1))
        ' Text that is no number is read as 0.
        k.DataGridView1(1, 1).Value = "abc"
        k.Button1.PerformClick()
        Assert.Equal(0.0F, f.kpx(2))
    End Sub

    <Fact>
    Sub AFrameBuiltFromNothingAnalyses()
        Dim f As mainForm = NewMain()
        f.材料データToolStripMenuItem.PerformClick()
        Dim m As material = Global.rm2dg1.My.MyProject.Forms.material
        m.DataGridView1.Rows.Add(1, 2.0E+8, 0.01, 0.0001)
        m.Button1.PerformClick()
        f.キーポイント作成ToolStripMenuItem.PerformClick()
        Dim k As keypoint = Global.rm2dg1.My.MyProject.Forms.keypoint
        For i As Integer = 0 To 2
            k.DataGridView1.Rows.Add(i + 1, i, 0.0)
        Next
        k.Button1.PerformClick()
        f.要素作成ToolStripMenuItem.PerformClick()
        Assert.Equal({3, 9}, {f.np, f.n3})
        Assert.True(f.境界条件BToolStripMenuItem.Enabled And f.解析AToolStripMenuItem1.Enabled And f.編集EToolStripMenuItem.Enabled)
        Mouse(f, "OnMouseDown", At(0, 0))
        Mouse(f, "OnMouseMove", At(1, 1))
        Dim mid As Point = At(0.5, 0.5), b As Bitmap = f.PictureBox1.Image
        Assert.Contains(Color.Red.ToArgb(), {-1, 0, 1}.Select(Function(d) b.GetPixel(mid.X, mid.Y + d).ToArgb()))
        Mouse(f, "OnMouseDown", At(0, 0))
        Assert.Equal(0, f.ne)
        Mouse(f, "OnMouseDown", At(1, 0))
        Mouse(f, "OnMouseDown", At(1, 0))
        Mouse(f, "OnMouseDown", At(2, 0))
        Assert.Equal({2, 1, 2, 2, 3, 1}, {f.ne, f.ii(1), f.jj(1), f.ii(2), f.jj(2), f.mm(2)})
        f.設定ToolStripMenuItem.PerformClick()
        Mouse(f, "OnMouseDown", At(0, 0))
        Dim c As constraint = Global.rm2dg1.My.MyProject.Forms.constraint
        c.DataGridView1.Rows(0).SetValues(1, 1, 0.0, 1, 0.0, 1, 1.0)
        c.Button1.PerformClick()
        f.設定SToolStripMenuItem.PerformClick()
        Mouse(f, "OnMouseDown", At(2, 0))
        Dim l As loadset = Global.rm2dg1.My.MyProject.Forms.loadset
        l.DataGridView1.Rows(0).SetValues(3, 0.0, -10.0, 0.0)
        l.Button1.PerformClick()
        f.FEM解析FToolStripMenuItem.PerformClick()
        ' PL^3/3EI = 10 * 8 / (3 * 2e8 * 1e-4)
        Assert.Equal(-0.0013333, f.tu(8), 6)
    End Sub

End Class

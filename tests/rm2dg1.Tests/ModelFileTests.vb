Imports System.IO
Imports rm2dg1

Public Class ModelFileTests

    <Fact>
    Sub ReadingTheExampleDrawsItAndEnablesTheModelMenus()
        Dim f As mainForm = ReadModel("examples/portal.da")
        Assert.Equal({4, 3, 1, 2, 1}, {f.np, f.ne, f.nm, f.nb, f.nf})
        Assert.Equal(6.0F, f.xx(3))
        Assert.Equal(10.0F, f.tf0(4))
        Assert.True(f.境界条件BToolStripMenuItem.Enabled And f.解析AToolStripMenuItem1.Enabled And f.編集EToolStripMenuItem.Enabled)
        Assert.Equal(Color.Black.ToArgb(), CType(f.PictureBox1.Image, Bitmap).GetPixel(CInt(sx * 3 + xoff), CInt(sy * 4 + yoff)).ToArgb())
        ' A load of a moment alone is still drawn.
        f = ReadLines("2, 1, 1, 1, 1", "1, 0.0, 0.0", "2, 2.0, 0.0", "1, 1, 2, 1", "1, 2.0e8, 1.0e-2, 1.0e-4",
                      "1, 1, 0.0, 1, 0.0, 1, 1.0", "2, 0.0, 0.0, 5.0", "Moment")
        Assert.True(Count(f, Color.Green) > 0)
        ' More nodes than a third of the arrays hold.
        Dim lines As New List(Of String) From {"400, 399, 1, 1, 0"}
        lines.AddRange(Enumerable.Range(1, 400).Select(Function(i) i & ", " & i & ".0, 0.0"))
        lines.AddRange(Enumerable.Range(1, 399).Select(Function(i) i & ", " & i & ", " & i + 1 & ", 1"))
        lines.AddRange({"1, 2.0e8, 1.0e-2, 1.0e-4", "1, 1, 0.0, 1, 0.0, 1, 1.0", "Long beam"})
        f = ReadLines(lines.ToArray())
        Assert.Equal({400, 399}, {f.np, f.ne})
    End Sub

    <Fact>
    Sub ToolbarReadsToo()
        Dim f As mainForm = NewMain()
        f.OpenFileDialog1.FileName = Path.Combine(Top, "examples", "portal.da")
        f.ToolStripButton1.PerformClick()
        Assert.Equal(4, f.np)
    End Sub

    <Fact>
    Sub CancellingTheReadChangesNothingShown()
        Dim f As mainForm = NewMain()
        Cancelling = True
        f.OpenFileDialog1.FileName = Path.Combine(Top, "examples", "portal.da")
        f.読み込みRToolStripMenuItem1.PerformClick()
        Assert.Equal(0, f.np)
        Assert.False(f.境界条件BToolStripMenuItem.Enabled Or f.解析AToolStripMenuItem1.Enabled)
        Assert.Null(f.PictureBox1.Image)
    End Sub

    <Fact>
    Sub BadFilesStopTheReadWithTheirMessages()
        Dim f As mainForm = ReadLines("2, 1, 1, 1, 0", "1, 0.0, 0.0", "3, 2.0, 0.0")
        Assert.Equal({"節点データエラー  節点No= 3"}, Answered)
        Assert.False(f.解析AToolStripMenuItem1.Enabled)
        f = ReadLines("2, 1, 0, 1, 0", "1, 0.0, 0.0", "2, 2.0, 0.0")
        Assert.Equal({"データエラー(材料数) 要素No.= 0"}, Answered)
        Assert.False(f.解析AToolStripMenuItem1.Enabled)
    End Sub

    <Fact>
    Sub SavedFileHoldsTheModelAndReadsBack()
        Dim f As mainForm = ReadModel("examples/portal.da")
        Dim saved As String = Path.Combine(Path.GetTempPath(), "rm2dg1-saved.da")
        File.Delete(saved)
        f.SaveFileDialog1.FileName = saved
        f.保存SToolStripMenuItem.PerformClick()
        Dim example As String() = File.ReadAllLines(Path.Combine(Top, "examples", "portal.da"))
        Assert.Equal(example.Take(12), File.ReadAllLines(saved).Take(12).Select(Function(l) l.TrimEnd()))
        Dim g As mainForm = ReadModel(saved)
        Assert.Equal({4, 3, 1, 2, 1}, {g.np, g.ne, g.nm, g.nb, g.nf})
        Assert.Equal(1.0F, g.tu0(12))
        Assert.Equal(0.0001F, g.ai(1))
        ' A settlement and a partial fixity keep their decimals.
        f = ReadLines("2, 1, 1, 1, 0", "1, 0.0, 0.0", "2, 2.0, 0.0", "1, 1, 2, 1", "1, 2.0e8, 1.0e-2, 1.0e-4", "1, 1, 0.0, 1, -0.0125, 1, 0.75", "Settlement")
        File.Delete(saved)
        f.SaveFileDialog1.FileName = saved
        f.保存SToolStripMenuItem.PerformClick()
        g = ReadModel(saved)
        Assert.Equal({-0.0125F, 0.75F}, {g.tu0(2), g.tu0(3)})
    End Sub

    <Fact>
    Sub NewModelClearsItFromBothCommands()
        Dim f As mainForm = ReadModel("examples/portal.da")
        For Each item As ToolStripItem In {f.ToolStripButton4, f.新規作成NToolStripMenuItem}
            f.ToolStripButton1.PerformClick()
            item.PerformClick()
            Assert.Equal({0, 0, 0, 0, 0}, {f.np, f.ne, f.nm, f.nb, f.nf})
            Assert.False(f.境界条件BToolStripMenuItem.Enabled Or f.解析AToolStripMenuItem1.Enabled Or f.編集EToolStripMenuItem.Enabled)
            Assert.True(f.モデル作成CToolStripMenuItem.Enabled)
        Next
    End Sub

    <Fact>
    Sub ClosingAsksAndCancelKeepsTheWindow()
        Dim f As mainForm = NewMain()
        Cancelling = True
        f.Close()
        Assert.Equal({"終了してよろしいですか？"}, Answered)
        Assert.False(f.IsDisposed)
        Assert.True(f.Visible)
    End Sub

End Class

Imports System.IO
Imports rm2dg1

Public Class EditTests

    <Fact>
    Sub MovedNodeIsWhatTheAnalysisSees()
        Dim f As mainForm = ReadModel("examples/portal.da")
        f.節点NToolStripMenuItem1.PerformClick()
        Dim n As nodeedit = Global.rm2dg1.My.MyProject.Forms.nodeedit
        Assert.Equal(6.0F, n.DataGridView1(1, 3).Value)
        n.DataGridView1(1, 2).Value = 12.0
        n.DataGridView1(1, 3).Value = 12.0
        Dim scale As Single = sx
        n.Button1.PerformClick()
        Assert.Equal(scale * 6 / 12, sx, 3)
        f.FEM解析FToolStripMenuItem.PerformClick()
        Assert.Contains("   3        1.2000e+1     4.0000e+0", File.ReadAllText("kekka"))
        ' Text that is no number is read as 0.
        n.DataGridView1(2, 2).Value = "abc"
        n.Button1.PerformClick()
        Assert.Equal(0.0F, f.yy(3))
    End Sub

    <Fact>
    Sub ChangedElementMaterialIsWhatTheAnalysisSees()
        Dim f As mainForm = ReadModel("examples/portal.da")
        f.FEM解析FToolStripMenuItem.PerformClick()
        Dim sway As Single = f.tu(4)
        f.材料要素EToolStripMenuItem.PerformClick()
        Dim m As material = Global.rm2dg1.My.MyProject.Forms.material
        Dim el As elmedit = Global.rm2dg1.My.MyProject.Forms.elmedit
        Assert.Equal("3", CStr(el.DataGridView1(2, 1).Value))
        m.DataGridView1.Rows.Add(2, 2.05E+8, 0.01, 0.01)
        m.Button1.PerformClick()
        el.DataGridView1(3, 1).Value = 2
        el.Button1.PerformClick()
        Assert.Equal({3, 2}, {f.ne, f.mm(2)})
        f.FEM解析FToolStripMenuItem.PerformClick()
        Assert.True(f.tu(4) < 0.8 * sway)
    End Sub

    <Fact>
    Sub ChangedLoadIsWhatTheAnalysisAndTheFileSee()
        Dim f As mainForm = ReadModel("examples/portal.da")
        f.FEM解析FToolStripMenuItem.PerformClick()
        Dim sway As Single = f.tu(4)
        f.拘束荷重CToolStripMenuItem.PerformClick()
        Assert.True(Global.rm2dg1.My.MyProject.Forms.constraint.Visible)
        Dim l As loadset = Global.rm2dg1.My.MyProject.Forms.loadset
        l.DataGridView1(1, 0).Value = 20.0
        l.Button1.PerformClick()
        f.FEM解析FToolStripMenuItem.PerformClick()
        Assert.Equal(2 * sway, f.tu(4), 6)
        Dim saved As String = Path.Combine(Path.GetTempPath(), "rm2dg1-edited.da")
        File.Delete(saved)
        f.SaveFileDialog1.FileName = saved
        f.保存SToolStripMenuItem.PerformClick()
        Assert.StartsWith("2, 2.0000e+1, 0.0000e+0, 0.0000e+0", File.ReadAllLines(saved)(11))
    End Sub

    <Fact>
    Sub VersionShowsTheNameAndVersion()
        Dim f As mainForm = NewMain()
        f.Version表示VToolStripMenuItem.PerformClick()
        Assert.Equal({"平面ラーメンの有限要素解析" & vbCrLf & "Ver.1.05 (2010/04)"}, Answered)
    End Sub

End Class

' Checks that a new mainForm enables only the file and model-creation menus and starts with cntno
' at 20.
Imports rm2dg1

Public Class StartTests

    <Fact>
    Sub StartsWithOnlyFileModelAndVersionEnabled()
        Dim f As mainForm = NewMain()
        Assert.True(f.ファイルFToolStripMenuItem1.Enabled And f.モデル作成CToolStripMenuItem.Enabled)
        Assert.False(f.境界条件BToolStripMenuItem.Enabled Or f.解析AToolStripMenuItem1.Enabled Or f.表示PToolStripMenuItem1.Enabled Or f.編集EToolStripMenuItem.Enabled)
        Assert.Equal(20, f.cntno)
    End Sub

End Class

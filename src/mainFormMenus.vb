' Menu and toolbar handlers for the main form that switch it between input and display modes,
' mostly by setting form-level Boolean flags before calling a drawing routine or opening the
' constraint or load window. Mode handlers clear the flags of competing modes so that one input
' mode is raised at a time. The new-model handler disables later-stage menus, zeroes the model
' counters and binds a fresh white bitmap to the picture box. Hover handlers write hints into the
' status bar, and the display menu shows a summary of result maxima there.
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Private Sub コピーCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーCToolStripMenuItem.Click
        ' Puts whatever image the picture box currently shows on the clipboard in bitmap format.
        Clipboard.SetData(DataFormats.Bitmap, Me.PictureBox1.Image)
    End Sub

    Private Sub 変形図DToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 変形図DToolStripMenuItem1.Click
        ' Both flags are raised before deformed() runs, so the routine already sees them as True.
        nodedrawflag = True
        elmdrawflag = True
        deformed()

    End Sub

    Private Sub 曲げモーメント図MToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 曲げモーメント図MToolStripMenuItem.Click
        nodedrawflag = True
        momentdraw()

    End Sub

    Private Sub せん断力図SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles せん断力図SToolStripMenuItem.Click
        nodedrawflag = True
        shearforcedraw()

    End Sub

    Private Sub 軸力図AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 軸力図AToolStripMenuItem.Click
        ' Unlike the moment and shear handlers, nodedrawflag is not touched here, so it keeps
        ' whatever value it had.
        axforce()

    End Sub

    Private Sub 変位拘束ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 変位拘束ToolStripMenuItem.Click
        ' Entering constraint input clears the load, element-drawing, element-making and rubber
        ' modes and highlights nodes instead of elements; Show opens the window without blocking,
        ' so these flags stay in effect while it is open.
        constsetflag = True
        loadsetflag = False
        elmdrawflag = False
        elmmakeflag = False
        rubberflag = False
        nodehilight = True
        elmhilight = False
        constraint.Show()

    End Sub

    Private Sub 荷重設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 荷重設定ToolStripMenuItem.Click
        ' Load input mode; unlike the constraint handlers, elmmakeflag is left as it was.
        loadsetflag = True
        constsetflag = False
        elmdrawflag = False
        elmhilight = False
        rubberflag = False
        nodehilight = True
        loadset.Show()

    End Sub

    ''' <summary>
    ''' End stops the program at once, so this handler does not save the model first.
    ''' </summary>
    Private Sub 終了EToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了EToolStripMenuItem1.Click

        End

    End Sub

    ''' <summary>
    ''' Same flags as the other constraint handler, plus constresetflag cleared, and the elements
    ''' are redrawn with nodes before the window opens.
    ''' </summary>
    Private Sub 設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定ToolStripMenuItem.Click
        constsetflag = True
        constresetflag = False
        loadsetflag = False
        elmdrawflag = False
        elmmakeflag = False
        rubberflag = False
        nodehilight = True
        elmhilight = False
        nodedrawflag = True
        Call elmdraw()
        constraint.Show()


    End Sub

    Private Sub 設定SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定SToolStripMenuItem.Click
        loadsetflag = True
        constsetflag = False
        elmdrawflag = False
        elmhilight = False
        rubberflag = False
        nodehilight = True
        loadset.Show()

    End Sub

    Private Sub 解除RToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 解除RToolStripMenuItem.Click
        ' The redraw happens before the mode flags change, while the load-release handler changes
        ' flags first and redraws afterwards.
        nodedrawflag = True
        Call elmdraw()
        loadsetflag = False
        constsetflag = False
        constresetflag = True
        elmdrawflag = False
        elmmakeflag = False
        MessageBox.Show("拘束を解除する節点をクリックして下さい．")

    End Sub

    Private Sub 解除RToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 解除RToolStripMenuItem1.Click
        nodedrawflag = True
        ' Entering load release clears constresetflag and the set modes, so only this release mode
        ' stays raised while the user clicks nodes.
        loadresetflag = True
        loadsetflag = False
        constsetflag = False
        constresetflag = False
        elmdrawflag = False
        elmdraw()
        MessageBox.Show("荷重を解除する節点をクリックして下さい．")

    End Sub

    Private Sub 保存SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存SToolStripMenuItem.Click
        datasave()

    End Sub

    ''' <summary>
    ''' Shared by the toolbar button and the new-model menu item; only model creation stays enabled
    ''' until the later stages are reached.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click, 新規作成NToolStripMenuItem.Click
        境界条件BToolStripMenuItem.Enabled = False
        解析AToolStripMenuItem1.Enabled = False
        表示PToolStripMenuItem1.Enabled = False
        編集EToolStripMenuItem.Enabled = False
        ファイル保存.Enabled = False
        モデル作成CToolStripMenuItem.Enabled = True
        ' The five counters are zeroed so the new model starts empty.
        ne = 0
        np = 0
        nf = 0
        nm = 0
        nb = 0
        ' The bitmap takes the picture box's current size, and g draws onto that same image, so
        ' later drawing through g appears in the box.
        bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Me.PictureBox1.Image = bmp
        g = Graphics.FromImage(Me.PictureBox1.Image)
        g.Clear(Color.White)

    End Sub

    Private Sub モデル作成CToolStripMenuItem_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles モデル作成CToolStripMenuItem.MouseLeave
        ' Leaving writes a single space rather than an empty string, as the other menus do.
        ToolStripStatusLabel2.Text = " "
    End Sub

    Private Sub モデル作成CToolStripMenuItem_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles モデル作成CToolStripMenuItem.MouseMove
        ' Set on every mouse move rather than once on enter, unlike the other menus.
        ToolStripStatusLabel2.Text = "モデル作成"
    End Sub

    Private Sub 編集EToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集EToolStripMenuItem.MouseEnter
        ToolStripStatusLabel2.Text = "編集"
    End Sub

    Private Sub 編集EToolStripMenuItem_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集EToolStripMenuItem.MouseLeave
        ToolStripStatusLabel2.Text = " "
    End Sub

    Private Sub 境界条件BToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 境界条件BToolStripMenuItem.MouseEnter
        ToolStripStatusLabel2.Text = "境界条件"
    End Sub

    Private Sub 境界条件BToolStripMenuItem_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 境界条件BToolStripMenuItem.MouseLeave
        ToolStripStatusLabel2.Text = " "
    End Sub

    Private Sub 解析AToolStripMenuItem1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 解析AToolStripMenuItem1.MouseEnter
        ToolStripStatusLabel2.Text = "解析"
    End Sub

    Private Sub 解析AToolStripMenuItem1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 解析AToolStripMenuItem1.MouseLeave
        ToolStripStatusLabel2.Text = " "
    End Sub

    Private Sub 表示PToolStripMenuItem1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示PToolStripMenuItem1.MouseEnter
        ' "#.####e+0" gives scientific form with up to four decimals, e.g. 12345.6 becomes
        ' 1.2346e+4; moment and displacement are tagged with a node number, shear and axial force
        ' with an element number.
        ToolStripStatusLabel2.Text = "最大モーメント= " & Format(maxmoment, "#.####e+0") & " (節点 " & maxmomentno & " ) ,最大せん断力= " & Format(maxshearforce, "#.####e+0") & "(要素 " & maxsfelno & "), 最大軸力 = " & Format(axfmaximum, "#.####e+0") & " (要素 " & axfmaxelmno & ") ,最大変位 = " & Format(dispmax, "#.####e+0") & " (節点 " & maxdispno & " ) "

    End Sub

    ''' <summary>
    ''' Left empty, so the maxima summary stays in the status bar after the pointer leaves.
    ''' </summary>
    Private Sub 表示PToolStripMenuItem1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示PToolStripMenuItem1.MouseLeave

    End Sub


    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Moving and magnifying are kept exclusive: turning on move turns off magnify.
        moveflag = True
        magnifyflag = False

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer-held components are released only on an explicit dispose, then the base form
        ' disposes its own resources.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class

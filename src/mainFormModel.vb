Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ' 軸力図の色分け数と，その色 (1..cntno)
    Public cntno As Integer
    ''' <summary>
    ''' The arrays hold indexes 0 to 20, so cntno can be at most 20.
    ''' </summary>
    Public colormap(20) As SolidBrush
    Public colorpen(20) As Pen

    ''' <summary>
    ''' The node whose screen point lies nearest (x, y), within 10 pixels; 0 when none is that near.
    ''' </summary>
    Function nodepick(ByVal x As Integer, ByVal y As Integer) As Integer
        Dim i As Integer
        Dim d, dmin As Single

        ' Only nodes within 10 pixels can win. Each closer node lowers the limit, so the nearest
        ' one is kept.
        dmin = 10
        nodepick = 0
        For i = 1 To np
            ' Model coordinates become screen points through the scale sx, sy and the offsets
            ' xoff, yoff. A node at screen (100,100) clicked at (106,108) is 10 pixels away and is
            ' still picked.
            d = Math.Sqrt((sx * xx(i) + xoff - x) ^ 2 + (sy * yy(i) + yoff - y) ^ 2)
            ' With <=, a later node wins a tie, so nodes on the same screen point return the
            ' highest number.
            If d <= dmin Then
                dmin = d
                nodepick = i
            End If
        Next i
    End Function

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim i, j, ip As Integer

        If e.Button <> MouseButtons.Left Then Exit Sub

        ' 図形移動: the drag starts here.
        If moveflag = True Then
            startX = e.X
            startY = e.Y
            Exit Sub
        End If

        ' A press away from every node does nothing in any mode.
        ip = nodepick(e.X, e.Y)
        If ip = 0 Then Exit Sub

        ' Only the first mode flag that is True is acted on.
        If constsetflag = True Then
            ' A row for the node, to be filled in and stored with 設定.
            constraint.Show()
            constraint.DataGridView1.Rows.Add(New Object() {ip})
        ElseIf loadsetflag = True Then
            loadset.Show()
            loadset.DataGridView1.Rows.Add(New Object() {ip})
        ElseIf elmmakeflag = True Then
            ' The first node picked starts the element and the rubber band; a second, other node
            ' ends it. Material 1 is given to the new element.
            If rubberflag = False Then
                inums = ip
                ' The start node's screen point is kept for the rubber band drawn in MouseMove.
                ptstart = New Point(sx * xx(ip) + xoff, sy * yy(ip) + yoff)
                rubberflag = True
            ElseIf ip <> inums Then
                inume = ip
                ' The new element takes the next number, ne+1, and is stored at that index.
                ne = ne + 1
                ii(ne) = inums
                jj(ne) = inume
                mm(ne) = 1
                rubberflag = False
                elmdraw()
            End If
        ElseIf constresetflag = True Then
            ' The node is taken out of fixno by shifting later entries down one place. A node that
            ' is not listed changes nothing, but the picture is still redrawn.
            For i = 1 To nb
                If fixno(i) = ip Then
                    For j = i To nb - 1
                        fixno(j) = fixno(j + 1)
                    Next j
                    nb = nb - 1
                    ' The node's three dof are cleared, so node 2 clears entries 4, 5 and 6.
                    For j = 3 * ip - 2 To 3 * ip
                        ifix(j) = 0
                        tu0(j) = 0.0
                    Next j
                    Exit For
                End If
            Next i
            elmdraw()
        ElseIf loadresetflag = True Then
            ' The same shift-down removal is done on the loaded-node list.
            For i = 1 To nf
                If loadno(i) = ip Then
                    For j = i To nf - 1
                        loadno(j) = loadno(j + 1)
                    Next j
                    nf = nf - 1
                    ' Both tf0 and tf are cleared for the node's three dof.
                    For j = 3 * ip - 2 To 3 * ip
                        tf0(j) = 0.0
                        tf(j) = 0.0
                    Next j
                    Exit For
                End If
            Next i
            elmdraw()
        End If

    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        ' The drawing follows the pointer while the left button is down.
        If moveflag = True And e.Button = MouseButtons.Left Then
            ' The offset grows by the pointer's travel since the last event, and then the start
            ' point resets. A move from x=100 to x=105 adds 5.
            xoff = xoff + e.X - startX
            yoff = yoff + e.Y - startY
            startX = e.X
            startY = e.Y
            elmdraw()
        End If

        ' Rubber band from the start node of the element being made to the pointer.
        If rubberflag = True Then
            ' The line is drawn after elmdraw, so it lands on top of what elmdraw draws.
            ptend = e.Location
            elmdraw()
            g.DrawLine(Pens.Red, ptstart, ptend)
        End If

    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' One drag for each press of 図形移動.
        moveflag = False
    End Sub

    Private Sub 材料データToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 材料データToolStripMenuItem.Click, 材料データMToolStripMenuItem.Click
        material.Show()
    End Sub

    Private Sub キーポイント作成ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles キーポイント作成ToolStripMenuItem.Click, キーポイント入力ToolStripMenuItem.Click
        keypoint.Show()
    End Sub

    ''' <summary>
    ''' Element mode: the key points become the nodes, and elements are made by picking two nodes.
    ''' </summary>
    Private Sub 要素作成ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 要素作成ToolStripMenuItem.Click, 要素作成EToolStripMenuItem.Click
        Dim i As Integer

        ' Entering element mode clears the other modes and drops any half-made element.
        elmmakeflag = True
        constsetflag = False
        loadsetflag = False
        constresetflag = False
        loadresetflag = False
        moveflag = False
        rubberflag = False

        ' The current nodes are replaced by the key points, with three dof per node.
        np = totalkeypointno
        n3 = 3 * np
        For i = 1 To np
            xx(i) = kpx(i)
            yy(i) = kpy(i)
        Next i

        ' nodedrawflag is set before elmdraw, so node labels are drawn in this mode.
        nodedrawflag = True
        Call elmdraw()
        境界条件BToolStripMenuItem.Enabled = True
        解析AToolStripMenuItem1.Enabled = True
        表示PToolStripMenuItem1.Enabled = False
        編集EToolStripMenuItem.Enabled = True

    End Sub

    Private Sub 節点NToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 節点NToolStripMenuItem1.Click
        nodeedit.Show()
    End Sub

    Private Sub 材料要素EToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 材料要素EToolStripMenuItem.Click
        material.Show()
        ' The material and element windows open together.
        elmedit.Show()
    End Sub

    Private Sub 拘束荷重CToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 拘束荷重CToolStripMenuItem.Click
        constraint.Show()
        ' The constraint and load windows open together.
        loadset.Show()
    End Sub

    Private Sub Version表示VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Version表示VToolStripMenuItem.Click
        MessageBox.Show("平面ラーメンの有限要素解析" & vbCrLf & "Ver.1.05 (2010/04)", "Version")
    End Sub

End Class

' Draws results of a plane frame analysis onto PictureBox1 and handles the main form's menu,
' toolbar and lifecycle events. scaleset fills the shared model-to-screen factors sx, sy, xoff,
' yoff and the span dxy, which every drawing routine reads to map node coordinates xx/yy and
' element end nodes ii/jj to pixels. momentdraw, shearforcedraw and axforce each start a fresh
' Bitmap, assign it to PictureBox1.Image and keep its Graphics in the shared g, which elmnodraw
' and hanrei then draw on without creating their own. The colour brushes and pens built at load
' time are indexed by the same band numbers that axforce stores in axfcolor and hanrei uses for
' the legend.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "変数定義"
#End Region

#Region "要素番号描画"
    ''' <summary>
    ''' Labels each element at the midpoint of its two end nodes, on whatever surface is currently
    ''' in g, with its number and a circle whose top-left corner sits at that point.
    ''' </summary>
    Public Sub elmnodraw()

        ' Circle size in pixels grows with the digit count: 0.9%, 1.1% and 1.3% of the picture
        ' width for one, two and three or more digits; ch is not reset, which works because i only
        ' increases.
        Dim ch As Single = 0.009 * PictureBox1.Width
        Dim x1, y1, x2, y2 As Single
        Dim X, Y As Single
        Dim axs, ays As Single

        For i = 1 To ne

            x1 = xx(ii(i))
            y1 = yy(ii(i))
            x2 = xx(jj(i))
            y2 = yy(jj(i))

            X = (x1 + x2) / 2
            Y = (y1 + y2) / 2

            axs = sx * X + xoff
            ays = sy * Y + yoff

            ' Str gives positive numbers a leading space, so the digits start slightly right of
            ' the midpoint.
            g.DrawString(Str(i), myfont1, System.Drawing.Brushes.Blue, axs, ays)
            If i >= 10 And i < 100 Then
                ch = 0.011 * PictureBox1.Width
                ' The nudge scales the screen position itself, so the shift grows with distance
                ' from the picture's top-left corner (e.g. x=500 moves 5 px, x=100 moves 1 px).
                axs = axs * 1.01
                ays = ays * 0.99
            End If
            If i >= 100 And i < 1000 Then
                ch = 0.013 * PictureBox1.Width
                axs = axs * 1.0
            End If
            g.DrawEllipse(System.Drawing.Pens.Black, axs, ays, 3 * ch, 3 * ch)
        Next


    End Sub
#End Region

#Region "曲げモーメント図描画"
    ''' <summary>
    ''' Clears the picture, draws the frame in green with node dots, then draws each element's end
    ''' moments as perpendicular ordinates joined by a straight line and hatched back to the member.
    ''' </summary>
    Private Sub momentdraw()
        Dim x, y, ax, ay, bx, by As Single

        ' Overwritten below with 0.1*dxy, so ordinates are sized in model units rather than
        ' pixels.
        Dim mapsize As Single = 0.14 * PictureBox1.Width

        Dim i As Integer

        ' With no end moment anywhere there is nothing to scale the ordinates by, so the deformed
        ' shape is shown instead, as the axial force diagram does.
        If maxmoment = 0 Then
            MessageBox.Show("すべての要素の曲げモーメントがゼロです。")
            deformed()
            Exit Sub
        End If

        bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = bmp
        g = Graphics.FromImage(PictureBox1.Image)

        Dim p1x, p1y, p2x, p2y As Single
        Dim cx, cy, dx, dy, px, py As Single

        Dim myPen As New System.Drawing.Pen(System.Drawing.Color.Red)
        myPen.Width = 2

        For i = 1 To ne
            ax = xx(ii(i))
            ay = yy(ii(i))
            bx = xx(jj(i))
            by = yy(jj(i))
            p1x = sx * ax + xoff
            p1y = sy * ay + yoff
            p2x = sx * bx + xoff
            p2y = sy * by + yoff
            g.DrawLine(System.Drawing.Pens.Green, p1x, p1y, p2x, p2y)
        Next

        Dim r As Single = 0.01 * PictureBox1.Width

        For i = 1 To np
            ax = xx(i)
            ay = yy(i)
            p1x = sx * ax + xoff
            p1y = sy * ay + yoff
            ' Dots are centred on the node by shifting the bounding box back by half the diameter
            ' r.
            g.FillEllipse(System.Drawing.Brushes.Black, p1x - r / 2, p1y - r / 2, r, r)
        Next

        mapsize = 0.1 * dxy

        Dim qx(11), qy(11), wx(11), wy(11) As Single
        Dim vx(6), vy(6) As Single

        For k = 1 To ne
            ax = xx(ii(k))
            ay = yy(ii(k))
            bx = xx(jj(k))
            by = yy(jj(k))
            Dim theta As Single

            ' Vertical members get ±pi/2 directly; Atan2 would give the same angle, so the branch
            ' only spells out that case.
            If bx = ax Then
                If by > ay Then
                    theta = 1.5707965
                End If
                If by < ay Then
                    theta = -1.5707965
                End If
            Else
                theta = Atan2(by - ay, bx - ax)
            End If

            ' Ordinates are in model units, with the largest end moment drawn at 10% of dxy.
            ' Example: dxy=10, moment 50, maxmoment 100 gives an offset of 0.5.
            cx = mapsize * moment(k, 1) / Abs(maxmoment)
            cy = mapsize * moment(k, 2) / Abs(maxmoment)

            ' (-sin θ, cos θ) is the unit normal to the left of the direction from end ii to end
            ' jj in model coordinates, so positive moments go to that side and negative ones to
            ' the other before sy flips the screen y.
            dx = ax - cx * Sin(theta)
            dy = ay + cx * Cos(theta)
            px = bx - cy * Sin(theta)
            py = by + cy * Cos(theta)

            p1x = sx * ax + xoff
            p1y = sy * ay + yoff
            p2x = sx * bx + xoff
            p2y = sy * by + yoff
            qx(1) = sx * dx + xoff
            qy(1) = sy * dy + yoff
            wx(1) = sx * px + xoff
            wy(1) = sy * py + yoff

            ' Hatch lines join points at the same fraction along the member and along the ordinate
            ' line; with j stepping by a Single 0.2, the last step may fall just short of 1, and
            ' the member end is then covered by the outline below.
            For j As Single = 0 To 1 Step 0.2
                vx(0) = p1x + j * (p2x - p1x)
                vy(0) = p1y + j * (p2y - p1y)
                vx(1) = qx(1) + j * (wx(1) - qx(1))
                vy(1) = qy(1) + j * (wy(1) - qy(1))
                g.DrawLine(myPen, vx(0), vy(0), vx(1), vy(1))
            Next

            ' Closes the diagram outline: member start to ordinate, across the ordinate ends, back
            ' to the member end.
            g.DrawLine(myPen, p1x, p1y, qx(1), qy(1))
            g.DrawLine(myPen, qx(1), qy(1), wx(1), wy(1))
            g.DrawLine(myPen, wx(1), wy(1), p2x, p2y)

            ' When end ii holds the largest moment only that value is printed, in red; end jj is
            ' checked only if ii is not the maximum, and only members without a maximum get both
            ' ends printed in black.
            If Abs(moment(k, 1)) = Abs(maxmoment) Then
                g.DrawString(Format(moment(k, 1), "#.####e+0"), myfont2, System.Drawing.Brushes.Red, qx(1), qy(1))
            ElseIf Abs(moment(k, 2)) = Abs(maxmoment) Then
                g.DrawString(Format(moment(k, 2), "#.####e+0"), myfont2, System.Drawing.Brushes.Red, wx(1), wy(1))
            Else
                g.DrawString(Format(moment(k, 1), "#.####e+0"), myfont2, System.Drawing.Brushes.Black, qx(1), qy(1))
                g.DrawString(Format(moment(k, 2), "#.####e+0"), myfont2, System.Drawing.Brushes.Black, wx(1), wy(1))
            End If
        Next

        g.DrawString("曲げモーメント図(B.M.D.)", myfont4, System.Drawing.Brushes.Black, 0.02 * PictureBox1.Width, 0.025 * PictureBox1.Height)

        x = 0.2 * PictureBox1.Width
        y = 0.96 * PictureBox1.Height
        ' Footer with the model name and the current date and time near the bottom of the picture.
        g.DrawString(name0 & " ( " & Now & " )", myfont4, System.Drawing.Brushes.Black, x, y)


    End Sub
#End Region

#Region "せん断力図描画"
    ''' <summary>
    ''' Same layout as momentdraw, but each member has a single shear value that is drawn at both
    ''' ends.
    ''' </summary>
    Public Sub shearforcedraw()
        Dim x, y, ax, ay, bx, by As Single

        Dim mapsize As Single = 0.14 * PictureBox1.Width

        Dim i As Integer

        If maxshearforce = 0 Then
            MessageBox.Show("すべての要素のせん断力がゼロです。")
            deformed()
            Exit Sub
        End If

        bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = bmp
        g = Graphics.FromImage(PictureBox1.Image)

        Dim p1x, p1y As Single
        Dim p2x, p2y As Single, r As Single
        Dim cx, cy As Single, dx, dy, px, py As Single

        Dim myPen As New System.Drawing.Pen(System.Drawing.Color.Red)
        myPen.Width = 2

        For i = 1 To ne
            ax = xx(ii(i))
            ay = yy(ii(i))
            bx = xx(jj(i))
            by = yy(jj(i))
            p1x = sx * ax + xoff
            p1y = sy * ay + yoff
            p2x = sx * bx + xoff
            p2y = sy * by + yoff
            g.DrawLine(System.Drawing.Pens.Green, p1x, p1y, p2x, p2y)
        Next

        r = 0.01 * PictureBox1.Width

        For i = 1 To np
            ax = xx(i)
            ay = yy(i)
            p1x = sx * ax + xoff
            p1y = sy * ay + yoff
            g.FillEllipse(System.Drawing.Brushes.Black, p1x - r / 2, p1y - r / 2, r, r)
        Next

        mapsize = 0.1 * dxy

        Dim qx(11), qy(11), wx(11), wy(11) As Single
        Dim vx(6), vy(6) As Single

        For k = 1 To ne
            ax = xx(ii(k))
            ay = yy(ii(k))
            bx = xx(jj(k))
            by = yy(jj(k))
            Dim theta As Single

            If bx = ax Then
                If by > ay Then
                    theta = 1.5707965
                End If
                If by < ay Then
                    theta = -1.5707965
                End If
            Else
                theta = Atan2(by - ay, bx - ax)
            End If

            ' Shear is one value per member, so both ends get the same offset and the diagram is a
            ' band parallel to the member.
            cx = mapsize * shearforce(k) / Abs(maxshearforce)
            cy = mapsize * shearforce(k) / Abs(maxshearforce)

            dx = ax - cx * Sin(theta)
            dy = ay + cx * Cos(theta)
            px = bx - cy * Sin(theta)
            py = by + cy * Cos(theta)

            p1x = sx * ax + xoff
            p1y = sy * ay + yoff
            p2x = sx * bx + xoff
            p2y = sy * by + yoff
            qx(1) = sx * dx + xoff
            qy(1) = sy * dy + yoff
            wx(1) = sx * px + xoff
            wy(1) = sy * py + yoff

            For j As Single = 0 To 1 Step 0.2
                vx(0) = p1x + j * (p2x - p1x)
                vy(0) = p1y + j * (p2y - p1y)
                vx(1) = qx(1) + j * (wx(1) - qx(1))
                vy(1) = qy(1) + j * (wy(1) - qy(1))
                g.DrawLine(myPen, vx(0), vy(0), vx(1), vy(1))
            Next

            g.DrawLine(myPen, p1x, p1y, qx(1), qy(1))
            g.DrawLine(myPen, qx(1), qy(1), wx(1), wy(1))
            g.DrawLine(myPen, wx(1), wy(1), p2x, p2y)

            ' Both end labels turn red on every member whose shear magnitude equals the maximum.
            If Abs(shearforce(k)) = Abs(maxshearforce) Then
                g.DrawString(Format(shearforce(k), "#.####e+0"), myfont2, System.Drawing.Brushes.Red, qx(1), qy(1))
                g.DrawString(Format(shearforce(k), "#.####e+0"), myfont2, System.Drawing.Brushes.Red, wx(1), wy(1))
            Else
                g.DrawString(Format(shearforce(k), "#.####e+0"), myfont2, System.Drawing.Brushes.Black, qx(1), qy(1))
                g.DrawString(Format(shearforce(k), "#.####e+0"), myfont2, System.Drawing.Brushes.Black, wx(1), wy(1))
            End If
        Next

        g.DrawString("せん断力図(S.F.D.)", myfont4, System.Drawing.Brushes.Black, 0.02 * PictureBox1.Width, 0.025 * PictureBox1.Height)

        x = 0.2 * PictureBox1.Width
        y = 0.96 * PictureBox1.Height
        g.DrawString(name0 & " ( " & Now & " )", myfont1, System.Drawing.Brushes.Black, x, y)


    End Sub
#End Region

#Region "スケールの設定"
    ''' <summary>
    ''' Sets up an equal-scale mapping that fits the model's bounding box into the middle 76% of the
    ''' picture, with model y increasing upwards.
    ''' </summary>
    Public Sub scaleset(ByVal xmin, ByVal ymin, ByVal xmax, ByVal ymax)
        Dim xs1, ys1, xs2, ys2 As Single

        xs1 = 0.12 * PictureBox1.Width
        ys1 = 0.12 * PictureBox1.Height
        xs2 = 0.88 * PictureBox1.Width
        ys2 = 0.88 * PictureBox1.Height

        ' A zero height is padded so the y division below has a nonzero denominator; the x range
        ' is padded only when y is not degenerate.
        If (ymax - ymin) = 0 Then
            ymax = ymin + 0.000000001
        Else
            If (xmax - xmin) = 0 Then
                xmax = xmin + 0.000000001
            End If
        End If

        ' dxy is the larger of the two ranges and sets the diagram ordinate size in momentdraw and
        ' shearforcedraw.
        dxy = Abs(xmax - xmin)
        If Abs(ymax - ymin) > dxy Then
            dxy = Abs(ymax - ymin)
        End If
        ' These map xmin to xs1 and xmax to xs2, and ymin to ys2 (bottom), ymax to ys1 (top), so
        ' sy is negative.
        sx = (xs2 - xs1) / (xmax - xmin)
        xoff = (xs1 * xmax - xs2 * xmin) / (xmax - xmin)
        sy = (ys1 - ys2) / (ymax - ymin)
        yoff = (ys2 * ymax - ys1 * ymin) / (ymax - ymin)
        ' Example: 1000x500 picture, x 0..10, y 0..2 gives sx=76, sy=-190; sy becomes -76 and
        ' yoff=250+76*1=326, putting y=0 at 326 and y=2 at 174, centred on 250.
        If Abs(sx) < Abs(sy) Then '等倍にする
            If sy < 0 Then
                sy = -Abs(sx)
            End If
            If sy > 0 Then
                sy = Abs(sx)
            End If
            yoff = (ys1 + ys2) / 2 - sy * (ymax + ymin) / 2
        End If

        ' After the previous block the magnitudes are equal, so at most one of the two adjustments
        ' takes effect.
        If Abs(sy) < Abs(sx) Then
            If sx < 0 Then
                sx = -Abs(sy)
            End If
            If sx > 0 Then
                sx = Abs(sy)
            End If
            xoff = (xs1 + xs2) / 2 - sx * (xmax + xmin) / 2
        End If

    End Sub
#End Region

#Region "軸力図"
    ''' <summary>
    ''' Colours each member by its axial force band, marks bands 1 and cntno with Min and Max,
    ''' numbers the nodes and adds the legend.
    ''' </summary>
    Public Sub axforce()

        bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = bmp
        g = Graphics.FromImage(PictureBox1.Image)

        Dim i, n1, n2, color As Integer
        Dim delcolor As Single
        Dim x1, y1 As Single
        Dim p1x, p1y, p2x, p2y As Single

        ' A zero band width means every force is equal, in which case the bands cannot be computed
        ' and the deformed shape is shown.
        delcolor = (axfmax - axfmin) / cntno

        If delcolor = 0 Then

            MessageBox.Show("すべての要素の軸力値がゼロもしくは一定です。")

            deformed()
            Exit Sub
        Else

            For i = 1 To ne

                ' Example: axfmin=-10, axfmax=10, cntno=20 gives bands of 1; a force of 3.5 falls
                ' in band Int(13.5)+1=14.
                color = Int((axialforce(i) - axfmin) / delcolor) + 1

                ' Only axfmax itself lands one past the top band, so it is folded into band cntno.
                If color = cntno + 1 Then

                    color = cntno

                End If

                axfcolor(i) = color

            Next

            For i = 1 To ne

                n1 = ii(i)
                n2 = jj(i)
                p1x = sx * xx(n1) + xoff
                p1y = sy * yy(n1) + yoff
                p2x = sx * xx(n2) + xoff
                p2y = sy * yy(n2) + yoff

                g.DrawLine(colorpen(axfcolor(i)), p1x, p1y, p2x, p2y)

                ' Every member in the lowest or highest band gets the label, not only the single
                ' extreme one.
                If axfcolor(i) = 1 Then
                    x1 = (p1x + p2x) / 2
                    y1 = (p1y + p2y) / 2
                    g.DrawString("Min", myfont2, System.Drawing.Brushes.Black, x1, y1)
                End If

                If axfcolor(i) = cntno Then
                    x1 = (p1x + p2x) / 2
                    y1 = (p1y + p2y) / 2
                    g.DrawString("Max", myfont2, System.Drawing.Brushes.Black, x1, y1)
                End If

            Next


            Dim mark As Single = 0.01 * PictureBox1.Width

            For i = 1 To np

                p1x = sx * xx(i) + xoff
                p1y = sy * yy(i) + yoff

                g.DrawString(Str(i), myfont2, System.Drawing.Brushes.Black, p1x, p1y)
                g.FillEllipse(System.Drawing.Brushes.Black, p1x - mark / 2, p1y - mark / 2, mark, mark)

            Next

            ' The legend draws on g, so it must come after g is set to the new bitmap above.
            Call hanrei()

            g.DrawString("軸力図（Axial Force Diagram)", myfont4, System.Drawing.Brushes.Black, 0.02 * PictureBox1.Width, 0.025 * PictureBox1.Height)

            Dim x, y As Single
            x = 0.2 * PictureBox1.Width
            y = 0.96 * PictureBox1.Height
            g.DrawString(name0 & " ( " & Now & " )", myfont1, System.Drawing.Brushes.Black, x, y)

        End If

    End Sub
#End Region

#Region "凡例"
    ''' <summary>
    ''' Draws a vertical colour bar at 89% of the width from 25% to 75% of the height, highest band
    ''' at the top, labelled with band boundary values.
    ''' </summary>
    Public Sub hanrei()

        Dim v1, value As Single
        Dim cw, branch As Single
        Dim c, x(4), y(4), leng1 As Single
        Dim cnt As Integer

        ' Same band width as axforce, so each bar matches one colour band there.
        v1 = (axfmax - axfmin) / cntno

        cw = PictureBox1.Width / 60

        branch = PictureBox1.Height / 2 / cntno

        c = 0.89 * PictureBox1.Width
        leng1 = 0.25 * PictureBox1.Height

        ' value steps down by one band width per bar. After the loop it equals axfmin, which is
        ' printed at the bottom.
        value = axfmax

        For cnt = cntno To 1 Step -1

            x(1) = c + cw
            y(1) = leng1
            x(2) = c + cw
            y(2) = leng1 + branch
            x(3) = c
            y(3) = leng1 + branch
            x(4) = c
            y(4) = leng1

            ' The Single coordinates are converted to Integer Point values, and the corners go
            ' top-left, top-right, bottom-right, bottom-left.
            Dim points As Point() = New Point() _
                {New Point(x(4), y(4)), _
                New Point(x(1), y(1)), _
                New Point(x(2), y(2)), _
                New Point(x(3), y(3))}

            g.FillPolygon(colormap(cnt), points)

            ' Only even bands get a label, placed 0.6 bar heights above the bar's top edge; the
            ' printed value is that bar's upper bound, axfmax minus the bars already drawn times
            ' v1.
            If cnt Mod 2 = 0 Then g.DrawString(Format(value, " 0.000e+00"), myfont2, System.Drawing.Brushes.Black, x(1), leng1 - 0.6 * branch)

            leng1 = leng1 + branch

            value = value - v1

        Next

        g.DrawString(Format(value, " 0.000e+00"), myfont2, System.Drawing.Brushes.Black, x(1), leng1 - 0.6 * branch)

    End Sub
#End Region

#Region "フォームの初期化"
    ''' <summary>
    ''' Disables the menus that need a model, clears the element and node counts and builds the
    ''' 20-step colour ramp shared by axforce and hanrei.
    ''' </summary>
    Private Sub mainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        境界条件BToolStripMenuItem.Enabled = False
        解析AToolStripMenuItem1.Enabled = False
        表示PToolStripMenuItem1.Enabled = False
        編集EToolStripMenuItem.Enabled = False
        ファイル保存.Enabled = False
        ne = 0
        np = 0

        cntno = 20

        Dim loop1, color_part As Integer
        Dim multiple As Integer

        ' With cntno=20 the ramp has four segments of 5; 256/5 is converted to the Integer 51, so
        ' channel steps are 0, 51, 102, 153, 204.
        color_part = cntno / 4
        multiple = 256 / color_part

        ' Indices 1-5 run blue to near-cyan, 6-10 cyan to green, 11-15 green to near-yellow, 16-20
        ' yellow to orange-red, so band 1 (minimum) is blue and band 20 (maximum) is red-side.
        For loop1 = 1 To color_part

            colormap(loop1) = New SolidBrush(System.Drawing.Color.FromArgb(255, 0, (loop1 - 1) * multiple, 255))
            colorpen(loop1) = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, (loop1 - 1) * multiple, 255), 3)

            colormap(loop1 + color_part) = New SolidBrush(System.Drawing.Color.FromArgb(255, 0, 255, 255 - (loop1 - 1) * multiple))
            colorpen(loop1 + color_part) = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 255, 255 - (loop1 - 1) * multiple), 3)

            colormap(loop1 + (2 * color_part)) = New SolidBrush(System.Drawing.Color.FromArgb(255, (loop1 - 1) * multiple, 255, 0))
            colorpen(loop1 + (2 * color_part)) = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, (loop1 - 1) * multiple, 255, 0), 3)

            colormap(loop1 + (3 * color_part)) = New SolidBrush(System.Drawing.Color.FromArgb(255, 255, 255 - (loop1 - 1) * multiple, 0))
            colorpen(loop1 + (3 * color_part)) = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 255, 255 - (loop1 - 1) * multiple, 0), 3)

        Next

        constsetflag = False
        loadsetflag = False
        elmdrawflag = False
        elmmakeflag = False
        elmhilight = False

    End Sub
#End Region

#Region "ToolStripButton1_Click"
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click, 読み込みRToolStripMenuItem1.Click

        Call datainput()

        ' Resets the band count to the value the colour tables were built for.
        cntno = 20

    End Sub
#End Region

#Region "ToolStripButton2_Click"
    ''' <summary>
    ''' Runs the analysis sequence and enables the display menu once it completes; the same handler
    ''' also serves the file save item and several analysis buttons.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ファイル保存.Click, FEM解析FToolStripMenuItem.Click, ToolStripButton5.Click, ToolStripButton2.Click, FEMAToolStripMenuItem.Click
        Dim bandmat As Integer

        Call band()

        ' bandmat comes back as 1 from fmtk or bandmatrix to stop the sequence before later steps
        ' run on incomplete results.
        Call fmtk(bandmat)

        If bandmat = 1 Then
            Exit Sub
        End If

        Call bound()
        Call bandmatrix(bandmat)

        If bandmat = 1 Then
            Exit Sub
        End If

        ' Only reached when both checks pass, so the display menu is enabled only after output1.
        Call output1()

        表示PToolStripMenuItem1.Enabled = True

        constsetflag = False
        loadsetflag = False
        elmdrawflag = False
        elmmakeflag = False

    End Sub
#End Region

#Region "ToolStripButton3_Click"
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Copies whatever diagram is currently shown, as a bitmap.
        Clipboard.SetData(DataFormats.Bitmap, PictureBox1.Image)
    End Sub
#End Region

#Region "ToolStripMenuItem1_Click"
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Call shearforcedraw()
    End Sub
#End Region

#Region "Formを閉じる際の確認"
    ''' <summary>
    ''' Every close request asks for confirmation; OK lets the form close.
    ''' </summary>
    Private Sub mainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim result As DialogResult = MessageBox.Show("終了してよろしいですか？", "確認", MessageBoxButtons.OKCancel, _
                                               MessageBoxIcon.Question)


        If result = DialogResult.Cancel Then
            '「キャンセル」を選択した時、アプリケーションを閉じる事を中止する
            e.Cancel = True
        End If

    End Sub
#End Region


End Class

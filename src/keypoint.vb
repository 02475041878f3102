''' <summary>
''' Lets the user edit key point coordinates in a grid and plots them on the main form's picture
''' box. On load the grid is filled from the main form's 1-based kpx/kpy arrays. The first button
''' writes the rows back and finds their bounding box. kpscaleset must then run before kpdraw,
''' because it sets the shared scale factors sx and sy, the offsets xoff and yoff, and the span dxy
''' that kpdraw uses to turn data coordinates into pixels.
''' </summary>
Public Class keypoint
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim ki, km As Integer
        Dim xmin, ymin, xmax, ymax As Single

        ' Start the bounds at extreme values so the first key point replaces all four.
        xmin = 1.0E+20
        ymin = 1.0E+20
        xmax = -1.0E+20
        ymax = -1.0E+20

        ' The grid's last row is the blank row for adding entries, so it is not counted; an empty
        ' grid gives 0 and stops here.
        mainForm.totalkeypointno = DataGridView1.RowCount - 1

        If mainForm.totalkeypointno <= 0 Then
            MessageBox.Show("Key Pointエラーです． Key Point番号を入れて下さい．")
            Exit Sub
        End If

        ' Grid rows are 0-based but key points are stored 1-based, hence ki - 1; Val turns
        ' non-numeric text into 0.
        For ki = 1 To mainForm.totalkeypointno
            km = Val(DataGridView1(0, ki - 1).Value)
            mainForm.kpx(ki) = Val(DataGridView1(1, ki - 1).Value)
            mainForm.kpy(ki) = Val(DataGridView1(2, ki - 1).Value)

            If mainForm.kpx(ki) > xmax Then xmax = mainForm.kpx(ki)
            If mainForm.kpy(ki) > ymax Then ymax = mainForm.kpy(ki)
            If mainForm.kpx(ki) < xmin Then xmin = mainForm.kpx(ki)
            If mainForm.kpy(ki) < ymin Then ymin = mainForm.kpy(ki)
        Next ki

        kpscaleset(xmin, ymin, xmax, ymax)
        kpdraw()

    End Sub

    Sub kpscaleset(ByVal xmin, ByVal ymin, ByVal xmax, ByVal ymax)

        Dim xgl, ygl, xgr, ygr As Single

        'draw area
        xgl = 0.12 * mainForm.PictureBox1.Width
        ygl = 0.12 * mainForm.PictureBox1.Height
        xgr = 0.88 * mainForm.PictureBox1.Width
        ygr = 0.88 * mainForm.PictureBox1.Height

        ' The plot area spans 12% to 88% of the picture box each way. A zero y range, or failing
        ' that a zero x range, is widened slightly so the divisions below have a non-zero divisor.
        If ymax - ymin = 0 Then
            ymax = ymin + 0.000000001
        ElseIf xmax - xmin = 0 Then
            xmax = xmin + 0.000000001
        End If

        ' dxy, the larger data span, sizes the axis arrows in kpdraw.
        dxy = Math.Abs(xmax - xmin)

        If Math.Abs(ymax - ymin) > dxy Then dxy = Math.Abs(ymax - ymin)

        ' These maps send xmin to xgl, xmax to xgr, ymin to ygr and ymax to ygl; sy is negative
        ' because pixel y grows downward.
        sx = (xgr - xgl) / (xmax - xmin)
        xoff = (xgl * xmax - xgr * xmin) / (xmax - xmin)
        sy = (ygl - ygr) / (ymax - ymin)
        yoff = (ygr * ymax - ygl * ymin) / (ymax - ymin)

        'check if the scale of the figure gets distorted
        If Math.Abs(sx) < Math.Abs(sy) Then
            ' Both axes take the smaller scale magnitude so shapes are not stretched, and yoff
            ' recentres the data midpoint. Example: a 500x400 box with x 0..10 and y 0..5 gives
            ' sx=38 and sy=-60.8; sy becomes -38 and yoff=200+95=295, so y 0..5 lands on 295..105
            ' around the centre at 200.
            If sy < 0 Then sy = -Math.Abs(sx)
            If sy > 0 Then sy = Math.Abs(sx)

            yoff = (ygl + ygr) / 2 - sy * (ymax + ymin) / 2
        End If

        If Math.Abs(sy) < Math.Abs(sx) Then
            If sx < 0 Then sx = -Math.Abs(sy)
            If sx > 0 Then sx = Math.Abs(sy)

            xoff = (xgl + xgr) / 2 - sx * (xmax + xmin) / 2
        End If

    End Sub

    Sub kpdraw()
        'draw the key point

        Dim Font_XY As New Font("Century", 8)

        Dim km As Integer
        Dim xkp, ykp, xp, yp, xkpgr, ykpgr, ls As Single
        Dim xdl0, xdl_right, ydl_right As Single
        Dim xl, yl, xr, yr, xq, yq, xv, yv, xw, yw As Single
        Dim XkpgrL, YkpgrL As Integer

        ' Each redraw starts on a fresh bitmap the size of the picture box, so earlier drawings
        ' are discarded.
        bmp = New Bitmap(mainForm.PictureBox1.Width, mainForm.PictureBox1.Height)

        mainForm.PictureBox1.Image = bmp 'you have to do this first
        g = Graphics.FromImage(mainForm.PictureBox1.Image) 'you have to change graphics object to the same image as pic1

        g.Clear(Color.White)

        ' Squares are 1% of the box width, converted to a whole number of pixels.
        XkpgrL = 0.01 * mainForm.PictureBox1.Width
        ' Half the square's side, so the square is centred on its point. For a width of 500, the
        ' side is 5 and 2.5 rounds to 2.
        YkpgrL = XkpgrL / 2

        For km = 1 To mainForm.totalkeypointno
            xkp = mainForm.kpx(km)
            ykp = mainForm.kpy(km)
            ' The pixel positions are kept on the main form alongside the data coordinates.
            xkpgr = sx * xkp + xoff
            ykpgr = sy * ykp + yoff

            mainForm.kpxgr(km) = xkpgr
            mainForm.kpygr(km) = ykpgr

            g.FillRectangle(Brushes.Green, xkpgr - YkpgrL, ykpgr - YkpgrL, XkpgrL, XkpgrL)
        Next km

        xdl0 = 0.15 * dxy 'arrow length
        ls = 0.02 * dxy 'arrow head line length
        ' The axis arrows start at the data origin (0,0), wherever that maps, which may lie
        ' outside the plot area.
        xp = 0.0
        yp = 0.0

        'draw x and y axes
        For km = 1 To 2
            xkp = xp
            ykp = yp
            ' Head lines run back from the x tip at 20 degrees either side of the axis. They are
            ' computed in data units and then scaled; because kpscaleset makes |sx| equal |sy|,
            ' the angle survives the mapping.
            If km = 1 Then
                xdl_right = xkp + xdl0
                ydl_right = ykp
                xl = xdl_right - ls * Math.Cos(20 * 3.14159 / 180)
                yl = ydl_right + ls * Math.Sin(20 * 3.14159 / 180)
                xr = xdl_right - ls * Math.Cos(20 * 3.14159 / 180)
                yr = ydl_right - ls * Math.Sin(20 * 3.14159 / 180)
            End If
            If km = 2 Then
                xdl_right = xkp
                ydl_right = ykp + xdl0
                xl = xdl_right + ls * Math.Cos(70 * 3.14159 / 180)
                yl = ydl_right - ls * Math.Sin(70 * 3.14159 / 180)
                xr = xdl_right - ls * Math.Cos(70 * 3.14159 / 180)
                yr = ydl_right - ls * Math.Sin(70 * 3.14159 / 180)
            End If

            xkpgr = sx * xkp + xoff
            ykpgr = sy * ykp + yoff

            xq = sx * xdl_right + xoff
            yq = sy * ydl_right + yoff

            g.DrawLine(Pens.Red, xkpgr, ykpgr, xq, yq)

            xv = xl * sx + xoff
            yv = yl * sy + yoff
            xw = xr * sx + xoff
            yw = yr * sy + yoff
            g.DrawLine(Pens.Red, xq, yq, xv, yv)
            g.DrawLine(Pens.Red, xq, yq, xw, yw)

            If km = 1 Then g.DrawString("x", Font_XY, Brushes.Black, xq, yq)
            If km = 2 Then g.DrawString("y", Font_XY, Brushes.Black, xq, yq)
        Next km

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only the grid is cleared; pressing the first button on an empty grid exits before the
        ' main form's arrays change.
        Me.DataGridView1.Rows.Clear()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub keypoint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ip As Integer

        ' Adds one row per stored key point, numbering rows from 1 in the first column.
        For ip = 1 To mainForm.totalkeypointno 'key point no.
            DataGridView1.Rows.Add()
            DataGridView1(0, ip - 1).Value = ip
            DataGridView1(1, ip - 1).Value = mainForm.kpx(ip)
            DataGridView1(2, ip - 1).Value = mainForm.kpy(ip)
        Next ip

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

End Class

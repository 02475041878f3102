' Reads a plane frame model from a data file, draws it, and solves for node displacements with a
' banded stiffness matrix. datainput fills the shared node, element, material, constraint and load
' arrays, sets dxy, computes screen coordinates and calls elmdraw. Each node owns three degrees of
' freedom at indices 3n-2, 3n-1 and 3n (x, y, rotation), and all arrays start at index 1. A solve
' needs band first, to set ibh, and then fmtk to assemble tk and tf, bound to impose constraints,
' and bandmatrix to eliminate and back-substitute into tu. fmtk, bound and bandmatrix all read
' ibh, and fmtk clears tk only across ibh columns.
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Dim mxne As Integer = 1000      '要素数の最大値
    Dim mxnp As Integer = 1000         '節点数の最大値
    ''' <summary>
    ''' One slot per degree of freedom: 3 × 1000 = 3000 for the largest model.
    ''' </summary>
    Dim mxnp3 As Integer = 3 * mxnp   '自由度の最大数
    ''' <summary>
    ''' xx/yy hold model coordinates, xx0/yy0 a copy of the coordinates as read, and xxgr/yygr the
    ''' picture coordinates sx*x+xoff and sy*y+yoff.
    ''' </summary>
    Public xx(mxnp), yy(mxnp), xx0(mxnp), yy0(mxnp), xxgr(mxnp), yygr(mxnp), xxgr0(mxnp), yygr0(mxnp), xx1(mxnp), yy1(mxnp) As Single
    Public kpx(100), kpy(100), kpxgr(100), kpygr(100) As Single
    Public nokp As Integer = 0
    ''' <summary>
    ''' Banded upper triangle: row i keeps global column i+j-1 at index j, so tk(i,1) is the
    ''' diagonal and ibh must not exceed the second bound, which band checks.
    ''' </summary>
    Dim tk(mxnp3, mxnp) As Single  'タンジェント マトリックス
    ''' <summary>
    ''' tf0 keeps the loads as read; fmtk copies them into tf before adding self-weight, so repeated
    ''' solves start from the input loads.
    ''' </summary>
    Public tu(mxnp3), tf(mxnp3), tf0(mxnp3) As Single        '節点変位と節点に作用する荷重 
    ''' <summary>
    ''' A value of 1 marks a prescribed degree of freedom; bound reads its value from tu0.
    ''' </summary>
    Public ifix(mxnp3) As Integer   '拘束条件スイッチ 
    ''' <summary>
    ''' fixno(i) and loadno(i) give the node of the i-th constraint and load record; ii/jj give the
    ''' two end nodes of each element.
    ''' </summary>
    Public fixno(mxnp), ii(mxnp), jj(mxnp), loadno(mxnp) As Integer
    ''' <summary>
    ''' Prescribed values, kept apart from tu because fmtk zeroes tu.
    ''' </summary>
    Public tu0(mxnp3) As Single
    ''' <summary>
    ''' ee, aa and ai are indexed by material number, and mm maps an element to its material.
    ''' </summary>
    Public ee(mxne) As Single
    Public aa(mxne) As Single
    Public ai(mxne) As Single
    Public mm(mxne) As Integer
    Dim moment(mxne, 2) As Single       '要素ごとに端点でのモーメント値
    Dim shearforce(mxne) As Single       '同上せん断力
    Dim axfno(21) As Integer
    Dim axialforce(mxne) As Single
    Dim axfcolor(mxne) As Integer
    Public elmmakeflag As Boolean = False
    Public loadsetflag As Boolean = False
    Public constsetflag As Boolean = False
    Public loadresetflag As Boolean = False
    Public constresetflag As Boolean = False
    Public datasaveflag As Boolean = True
    Public magnifyflag As Boolean = False
    Public moveflag As Boolean = False
    Dim myfont1 As New Font("Century", 10)
    Dim myfont2 As New Font("Century", 8)
    Dim myfont4 As New Font("Century", 10)
    Public elmdrawflag As Boolean = False
    Public nodedrawflag As Boolean = False
    Public loadcase(4) As Integer
    Public loadcasevalue(4) As Single

    ''' <summary>
    ''' Reads the counts np, ne, nm, nb and nf, then node, element, material, constraint and load
    ''' records and a closing title, in that order. Cancelling the dialog re-enables two menus and
    ''' leaves the model as it was.
    ''' </summary>
    Public Sub datainput()
        datasaveflag = False '追加 @2011/05/04
        OpenFileDialog1.Filter = "データファイル(*.da)|*.da*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            fname = OpenFileDialog1.FileName
        Else
            作成CToolStripMenuItem.Enabled = True
            境界条件ToolStripMenuItem.Enabled = True
            Exit Sub
        End If

        FileOpen(1, fname, OpenMode.Input)
        Input(1, np)
        Input(1, ne)
        Input(1, nm)
        Input(1, nb)
        Input(1, nf)
        n3 = 3 * np
        Dim i As Integer
        Dim x0, y0, tuuz, tmma As Single
        Dim nn, idx, idy, idt As Integer
        Dim ro As Single
        Dim ma As Integer

        'Initialization
        For i = 1 To n3
            ifix(i) = 0
            tu(i) = 0.0
            tu0(i) = 0.0
            tf(i) = 0.0
            ' xx and yy are indexed by node, so only the first np entries are cleared.
            If i <= np Then
                xx(i) = 0.0
                yy(i) = 0.0
            End If
            tf0(i) = 0.0
        Next

        ' The sentinels are set so the first node read replaces both the minimum and the maximum.
        xmax = -1.0E+20
        xmin = 1.0E+20
        ymax = -1.0E+20
        ymin = 1.0E+20
        '
        'Node data
        For i = 1 To np
            Input(1, nn)
            Input(1, x0)
            Input(1, y0)
            xx(i) = x0
            yy(i) = y0
            xx0(i) = xx(i)
            yy0(i) = yy(i)

            If xx(i) > xmax Then
                xmax = xx(i)
            End If

            If yy(i) > ymax Then
                ymax = yy(i)
            End If
            If xx(i) < xmin Then
                xmin = xx(i)
            End If
            If yy(i) < ymin Then
                ymin = yy(i)
            End If

            ' The check runs after the node is stored, so a bad record leaves earlier nodes
            ' loaded, closes the file and skips the drawing and menu updates.
            If nn <> i Then
                MessageBox.Show("節点データエラー  節点No= " & nn)
                FileClose(1)
                Exit Sub
            End If
        Next
        Call scaleset(xmin, ymin, xmax, ymax)

        ' dxy is raised to at least the model's height; elmdraw sizes axes, load arrows and
        ' supports from it.
        If Math.Abs(ymax - ymin) > dxy Then dxy = Math.Abs(ymax - ymin)

        If nm = 0 Then
            MessageBox.Show("データエラー(材料数) 要素No.= " & nm)
            FileClose(1)
            Exit Sub
        End If

        'Element Data
        For i = 1 To ne
            Input(1, nn)
            Input(1, ii(i))
            Input(1, jj(i))
            ' The material number is stored under the record's own number before that number is
            ' checked against i.
            Input(1, mm(nn))
            If nn <> i Then
                MessageBox.Show("要素データエラー  要素No= " & nn)
                FileClose(1)
                Exit Sub
            End If
        Next

        ' Material records are keyed by ma and may come in any order. A material never listed
        ' keeps its previous values (zero in a fresh form), which fmtk rejects.
        For i = 1 To nm
            Input(1, ma)
            Input(1, ee(ma))
            Input(1, aa(ma))
            Input(1, ai(ma))
        Next
        'Constraint data
        For i = 1 To nb
            Input(1, nn)
            Input(1, idx)
            Input(1, tuux)
            Input(1, idy)
            Input(1, tuuy)
            Input(1, idt)
            Input(1, tuth)

            ' Example: a record for node 4 writes degrees of freedom 10, 11 and 12 in ifix, tu and
            ' tu0.
            ifix(3 * nn - 2) = idx
            tu(3 * nn - 2) = tuux
            ifix(3 * nn - 1) = idy
            tu(3 * nn - 1) = tuuy
            ifix(3 * nn) = idt
            tu(3 * nn) = tuth
            tu0(3 * nn - 2) = tu(3 * nn - 2)
            tu0(3 * nn - 1) = tu(3 * nn - 1)
            tu0(3 * nn) = tu(3 * nn)
            fixno(i) = nn
        Next

        'load data
        If nf <> 0 Then
            For i = 1 To nf
                Input(1, nn)
                Input(1, ro)
                Input(1, tuuz)
                Input(1, tmma)
                tf(3 * nn - 2) = ro
                tf0(3 * nn - 2) = ro
                tf(3 * nn - 1) = tuuz
                tf0(3 * nn - 1) = tuuz
                tf(3 * nn) = tmma
                tf0(3 * nn) = tmma
                loadno(i) = nn
            Next i
        End If
        ' The title is the last field in the file; elmdraw prints it with the current time.
        Input(1, name0)
        FileClose(1)

        For i = 1 To np
            xxgr(i) = sx * xx(i) + xoff
            yygr(i) = sy * yy(i) + yoff
        Next

        ' Both flags are raised only for this call to elmdraw and lowered afterwards.
        elmdrawflag = True
        nodedrawflag = True
        Call elmdraw()
        elmdrawflag = False
        nodedrawflag = False
        境界条件BToolStripMenuItem.Enabled = True
        解析AToolStripMenuItem1.Enabled = True
        表示PToolStripMenuItem1.Enabled = False
        編集EToolStripMenuItem.Enabled = True
        モデル作成CToolStripMenuItem.Enabled = False
    End Sub
    ''' <summary>
    ''' Redraws the whole model on a new bitmap. Elements are black lines and the axes are red
    ''' arrows from the origin. Loads are green arrows scaled to the largest force, and supports are
    ''' blue triangles, hatched squares or rings; node and element numbers and the title come last.
    ''' </summary>
    Public Sub elmdraw()   'Draw a figure
        ' pai/9 gives 20°, 7*pai/18 gives 70° and pai/12 gives 15°.
        Const pai As Double = 3.14159
        Dim x1, y1, x2, y2, x11, x21, y11, y21 As Single
        Dim i, ip As Integer
        Dim px1, py1, x4, y4, x5, y5, xx4, yy4, xx5, yy5 As Single
        Dim ips, k As Integer
        Dim theta1 As Single
        Dim dise, tfmax, tfx, tfy, dispy1 As Single
        Dim ipb, ifx, ify, ifr As Integer


        ' A fresh bitmap each call discards whatever was drawn before.
        bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = bmp
        '      create graphics object
        g = Graphics.FromImage(PictureBox1.Image)

        Dim mypenblack2 As New Pen(Color.Black, 2)

        ' Background color
        g.Clear(Color.White)
        'Element Draw
        For ip = 1 To ne
            x1 = xx(ii(ip))
            y1 = yy(ii(ip))
            x2 = xx(jj(ip))
            y2 = yy(jj(ip))
            x11 = sx * x1 + xoff
            y11 = sy * y1 + yoff
            x21 = sx * x2 + xoff
            y21 = sy * y2 + yoff
            g.DrawLine(mypenblack2, x11, y11, x21, y21)
        Next

        'Coordinate axes
        dise = 0.15 * dxy   'direction
        dispy1 = 0.02 * dxy
        px1 = 0.0
        py1 = 0.0

        For ipb = 1 To 2
            x1 = px1
            y1 = py1
            If ipb = 1 Then
                x2 = x1 + dise
                y2 = y1
                x4 = x2 - dispy1 * Math.Cos(pai / 9)
                y4 = y2 + dispy1 * Math.Sin(pai / 9)
                x5 = x2 - dispy1 * Math.Cos(pai / 9)
                y5 = y2 - dispy1 * Math.Sin(pai / 9)
            End If
            If ipb = 2 Then
                x2 = x1
                y2 = y1 + dise
                x4 = x2 + dispy1 * Math.Cos(7 * pai / 18)
                y4 = y2 - dispy1 * Math.Sin(7 * pai / 18)
                x5 = x2 - dispy1 * Math.Cos(7 * pai / 18)
                y5 = y2 - dispy1 * Math.Sin(7 * pai / 18)
            End If
            x11 = sx * x1 + xoff
            y11 = sy * y1 + yoff
            x21 = sx * x2 + xoff
            y21 = sy * y2 + yoff
            g.DrawLine(Pens.Red, x11, y11, x21, y21)
            xx4 = sx * x4 + xoff
            yy4 = sy * y4 + yoff
            xx5 = sx * x5 + xoff
            yy5 = sy * y5 + yoff
            g.DrawLine(Pens.Red, x21, y21, xx4, yy4)
            g.DrawLine(Pens.Red, x21, y21, xx5, yy5)
            If ipb = 1 Then g.DrawString("x", myfont2, Brushes.Black, x21, y21)
            If ipb = 2 Then g.DrawString("y", myfont2, Brushes.Black, x21, y21)
        Next ipb

        'Loads
        dispy1 = 0.08 * dxy
        tfmax = 0.0
        ' tfmax is the largest absolute x or y component over all load records; moments are not
        ' drawn.
        For i = 1 To nf
            ips = loadno(i)
            tfx = tf0(3 * ips - 2)
            tfy = tf0(3 * ips - 1)
            If Math.Abs(tfx) >= tfmax Then tfmax = Math.Abs(tfx)
            If Math.Abs(tfy) >= tfmax Then tfmax = Math.Abs(tfy)
        Next
        ' Moments alone leave tfmax at zero; 1 avoids dividing zero by zero below.
        If tfmax = 0.0 Then tfmax = 1.0
        Dim mypengreen As New Pen(Color.Green)
        mypengreen.Width = 3
        For i = 1 To nf
            ips = loadno(i)
            tfx = tf0(3 * ips - 2)
            tfy = tf0(3 * ips - 1)
            x1 = xx(ips)
            y1 = yy(ips)
            ' Example: components 5 and 10 with tfmax = 10 give an arrow 0.04*dxy in x and 0.08*dxy
            ' in y.
            x2 = x1 + dispy1 * tfx / tfmax
            y2 = y1 + dispy1 * tfy / tfmax
            ' Each barb is 0.35*dispy1 long and points back from the tip at 15° either side of the
            ' force direction.
            theta1 = Math.Atan2(tfy, tfx)
            x4 = x2 - (0.35 * dispy1) * System.Math.Cos(theta1 + (pai / 12))
            y4 = y2 - (0.35 * dispy1) * System.Math.Sin(theta1 + (pai / 12))
            x5 = x2 - (0.35 * dispy1) * System.Math.Cos(theta1 - (pai / 12))
            y5 = y2 - (0.35 * dispy1) * System.Math.Sin(theta1 - (pai / 12))
            x11 = x1 * sx + xoff
            y11 = y1 * sy + yoff
            x21 = x2 * sx + xoff
            y21 = y2 * sy + yoff
            xx4 = x4 * sx + xoff
            yy4 = y4 * sy + yoff
            xx5 = x5 * sx + xoff
            yy5 = y5 * sy + yoff
            g.DrawLine(mypengreen, x11, y11, x21, y21)
            g.DrawLine(mypengreen, x21, y21, xx4, yy4)
            g.DrawLine(mypengreen, x21, y21, xx5, yy5)
        Next

        'Constraint condtions
        dispy1 = 0.02 * dxy
        For i = 1 To nb
            ip = fixno(i)                               'Constraint node
            ifx = ifix(3 * ip - 2)                      'x direction
            ify = ifix(3 * ip - 1)                      'y direction
            ifr = ifix(3 * ip)                          'theta direction
            If ifx = 1 Then                             'Constraint condition x direction
                x1 = xx(ip)                             'xx(ip)= Coordination (x) of target Node 
                y1 = yy(ip)
                x2 = x1 - dispy1 * Math.Cos(pai / 9)
                y2 = y1 + dispy1 * Math.Sin(pai / 9)
                x4 = x1 - dispy1 * Math.Cos(pai / 9)
                y4 = y1 - dispy1 * Math.Sin(pai / 9)
                x11 = x1 * sx + xoff                    'Keep coordination in PictureBox
                y11 = y1 * sy + yoff
                x21 = x2 * sx + xoff
                y21 = y2 * sy + yoff
                xx4 = x4 * sx + xoff
                yy4 = y4 * sy + yoff
                g.DrawLine(Pens.Blue, x11, y11, x21, y21)
                g.DrawLine(Pens.Blue, x21, y21, xx4, yy4)
                g.DrawLine(Pens.Blue, xx4, yy4, x11, y11)
            End If
            If ify = 1 Then                             'Constraint condition y direction
                x1 = xx(ip)
                y1 = yy(ip)
                x2 = x1 + dispy1 * Math.Sin(pai / 9)
                y2 = y1 - dispy1 * Math.Cos(pai / 9)
                x4 = x1 - dispy1 * Math.Sin(pai / 9)
                y4 = y1 - dispy1 * Math.Cos(pai / 9)
                x11 = x1 * sx + xoff
                y11 = y1 * sy + yoff
                x21 = x2 * sx + xoff
                y21 = y2 * sy + yoff
                xx4 = x4 * sx + xoff
                yy4 = y4 * sy + yoff
                g.DrawLine(Pens.Blue, x11, y11, x21, y21)
                g.DrawLine(Pens.Blue, x21, y21, xx4, yy4)
                g.DrawLine(Pens.Blue, xx4, yy4, x11, y11)
            End If
            ' A node fixed in all three directions gets three concentric circles (radii xr/3,
            ' 2xr/3 and xr, since yr equals xr) when its rotation value is neither 0 nor 1.
            ' Otherwise it gets a hatched square of half-width 1.25% of the picture width.
            If ifx = 1 And ify = 1 And ifr = 1 Then
                Dim myhatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.Red, Color.SkyBlue)
                x1 = xx(ip)
                y1 = yy(ip)
                x11 = x1 * sx + xoff
                y11 = y1 * sy + yoff
                Dim xr As Single = 0.0125 * PictureBox1.Width
                Dim yr As Single = xr
                If tu0(3 * ip) <> 0.0 And tu0(3 * ip) <> 1.0 Then
                    Dim sk, sm As Single
                    For k = 1 To 3
                        sk = xr * k / 3
                        sm = (k / 3 * yr)
                        g.DrawEllipse(Pens.Black, x11 - sk, y11 - sk, 2 * sk, 2 * sm)
                    Next
                Else
                    g.FillRectangle(myhatch, x11 - xr, y11 - yr, 2 * xr, 2 * yr)
                End If
            End If
        Next

        Call nodedraw()

        Call elmnodraw()
        ' The title is placed at 20% of the picture width and 96% of its height.
        x1 = 0.2 * PictureBox1.Width
        y1 = 0.96 * PictureBox1.Height

        g.DrawString(name0 & " ( " & Now & " )", myfont1, Brushes.Black, x1, y1)
    End Sub

    ''' <summary>
    ''' Sets ibh from the largest node-number gap over all elements. Example: an element joining
    ''' nodes 2 and 5 has gap 3, so ibh = 12, which spans degrees of freedom 4 to 15.
    ''' </summary>
    Private Sub band()
        'Introduce a band width
        Dim ima, imb, imc, imd As Integer
        Dim ib1, ib2, igdm As Integer
        imd = 0
        For ima = 1 To ne

            imb = ii(ima)
            imc = jj(ima)
            ib1 = imb
            If imc < ib1 Then ib1 = imc
            ib2 = imb
            If imc > ib2 Then ib2 = imc
            igdm = ib2 - ib1
            If igdm >= imd Then
                imd = igdm
            End If
        Next
        ibh = 3 * (imd + 1)             'band width

        ' ibh must fit the second dimension of tk and of rij in bandmatrix; Stop halts the program
        ' otherwise.
        If ibh > mxnp Then
            MsgBox(" バンド 幅 (< 1000) ERROR!!  ibh = " & ibh)
            Stop
        End If
    End Sub

    ''' <summary>
    ''' Builds each element's 6×6 global stiffness from E, A, I, length and direction and adds it
    ''' into the banded tk. It sets okflag to 1 and returns as soon as an element's material has a
    ''' zero property; it never resets okflag.
    ''' </summary>
    Public Sub fmtk(ByRef okflag As Integer)
        Dim i, j, ie1, je1, k1, k2, kk, iel, mat As Integer
        Dim xil, yil, xjl, yjl, el, al, ail, dxl, dyl, sil, csl As Single
        Dim sal, ep, bp, gp, c1, c2, ro As Single
        Dim tkl(6, 6) As Single
        Dim il(6) As Integer

        'clear stiffness matrix
        For i = 1 To n3
            For j = 1 To ibh
                tk(i, j) = 0.0
            Next
            tu(i) = 0.0
            tf(i) = tf0(i)
        Next
        'compute stiffness matrix and assemble
        For iel = 1 To ne
            ie1 = ii(iel)                                '要素の接続
            je1 = jj(iel)                                'Node1=ie1,Node2=je1
            xil = xx(ie1)
            yil = yy(ie1)
            xjl = xx(je1)
            yjl = yy(je1)
            mat = mm(iel)
            el = ee(mat)
            al = aa(mat)
            ail = ai(mat)

            If el = 0.0 Or al = 0.0 Or ail = 0.0 Then
                MessageBox.Show("材料特性が定義されていません。入力して下さい。")
                okflag = 1
                Exit Sub
            End If

            dxl = xjl - xil
            dyl = yjl - yil
            sil = Math.Sqrt(dxl ^ 2 + dyl ^ 2)
            csl = (xjl - xil) / sil
            sal = (yjl - yil) / sil
            ' ep = EA/L, gp = 2EI/L, bp = 4EI/L, c1 = 6EI/L², c2 = 12EI/L³. Example: EI = 1 and L
            ' = 2 give gp = 1, bp = 2, c1 = 1.5, c2 = 1.5.
            ep = el * al / sil  'tension and compression
            gp = 2 * el * ail / sil   'rotation
            bp = 2 * gp               'bending
            c1 = 3 * gp / sil         'translation
            c2 = 2 * c1 / sil         'translation

            tkl(1, 1) = ep * csl * csl + c2 * sal * sal
            tkl(2, 1) = (ep - c2) * csl * sal
            tkl(2, 2) = ep * sal * sal + c2 * csl * csl
            tkl(3, 1) = -c1 * sal
            tkl(3, 2) = c1 * csl
            tkl(3, 3) = bp
            tkl(4, 1) = -ep * csl * csl - c2 * sal * sal
            tkl(4, 2) = (-ep + c2) * csl * sal
            tkl(4, 3) = c1 * sal
            tkl(4, 4) = ep * csl * csl + c2 * sal * sal
            tkl(5, 1) = (-ep + c2) * csl * sal
            tkl(5, 2) = -ep * sal * sal - c2 * csl * csl
            tkl(5, 3) = -c1 * csl
            tkl(5, 4) = (ep - c2) * csl * sal
            tkl(5, 5) = ep * sal * sal + c2 * csl * csl
            tkl(6, 1) = -c1 * sal
            tkl(6, 2) = c1 * csl
            tkl(6, 3) = gp
            tkl(6, 4) = c1 * sal
            tkl(6, 5) = -c1 * csl
            tkl(6, 6) = bp
            ' Copies each lower entry to its mirror, so tkl(j,i) below is filled for every j and
            ' i.
            i = 1
            Do
                For j = i To 6
                    tkl(i, j) = tkl(j, i)
                Next
                i = i + 1
            Loop Until i > 6

            'degrees of freedom of the element ends
            il(1) = 3 * ie1 - 2
            il(2) = 3 * ie1 - 1
            il(3) = 3 * ie1
            il(4) = 3 * je1 - 2
            il(5) = 3 * je1 - 1
            il(6) = 3 * je1

            'assembly into the band matrix
            j = 1
            Do
                k1 = il(j)
                i = 1
                Do
                    k2 = il(i)
                    kk = k2 - (k1 - 1)

                    If kk < 1 Then GoTo skipL3
                    tk(k1, kk) = tk(k1, kk) + tkl(j, i)
skipL3:
                    i = i + 1
                Loop Until i > 6
                j = j + 1
            Loop Until j > 6


            ' Self-weight per element is rho·A·L·9.8, with rho from TextBox1 (Val gives 0 for
            ' non-numeric text). Half goes downward at each end, plus end moments
            ' ∓weight·(horizontal length)/12, which is wL²/12 for a horizontal member.
            If CheckBox1.Checked = True Then
                rho = Val(TextBox1.Text)
                ro = rho * al * sil * 9.8
                tf(3 * ie1 - 1) = tf(3 * ie1 - 1) - ro / 2.0
                tf(3 * je1 - 1) = tf(3 * je1 - 1) - ro / 2.0
                tf(3 * ie1) = tf(3 * ie1) - ro * csl * sil / 12.0
                tf(3 * je1) = tf(3 * je1) + ro * csl * sil / 12.0
            End If

        Next
    End Sub
    ''' <summary>
    ''' Imposes prescribed degrees of freedom on tk and tf. Each fixed x or y value is moved to the
    ''' right-hand side and its row and column are replaced by a unit diagonal. Each fixed rotation
    ''' is left alone when its value is 0, made rigid when it is 1, and otherwise given a rotational
    ''' spring on the diagonal.
    ''' </summary>
    Public Sub bound()
        Dim in1, i, j1, j, ib, r, ic As Integer
        Dim l As Integer
        Dim x1, y1, x2, y2, dd1, dd2, dd3 As Single
        Dim l1, m1, mbd As Integer
        Dim tuuxy, sigb As Single

        ' Band offsets 1 to ibh-1 reach every stored entry coupled to row or column i.
        in1 = ibh - 1
        For i = 1 To n3
            j1 = ifix(i)
            If j1 = 1 And (i Mod 3) <> 0 Then

                tuuxy = tu0(i)
                For j = 1 To in1
                    'ib : change from i to i-j
                    'r change from i to i+j
                    ib = i - j
                    If ib < 1 Then GoTo SkipL4
                    ' For a row above i, the coupling with i sits at offset j+1 in that row, since
                    ' i-ib = j.
                    tf(ib) = tf(ib) - tk(ib, j + 1) * tuuxy
                    tk(ib, j + 1) = 0.0
SkipL4:             r = i + j
                    If r > n3 Then GoTo SkipL5

                    ' For a row below i, the coupling is stored in row i itself, at offset j+1.
                    tf(r) = tf(r) - tk(i, j + 1) * tuuxy
                    tk(i, j + 1) = 0.0
SkipL5:
                Next
                ' A unit diagonal with the known value as its load makes this equation yield that
                ' value.
                tk(i, 1) = 1.0
                tf(i) = tuuxy
            End If

            If (j1 = 1 And (i Mod 3) = 0) Then
                tuuxy = tu0(i)
                If tuuxy = 0 Then
                    GoTo SkipL6
                End If

                ' i is a multiple of 3 here, so ic is exactly the node number.
                ic = i / 3
                For l = 1 To ne
                    l1 = ii(l)
                    m1 = jj(l)
                    If l1 = ic Or m1 = ic Then mbd = l
                Next l
                l1 = ii(mbd)
                m1 = jj(mbd)
                x1 = xx(l1)
                y1 = yy(l1)
                x2 = xx(m1)
                y2 = yy(m1)
                dd1 = x2 - x1
                dd2 = y2 - y1
                dd3 = Math.Sqrt(dd1 ^ 2 + dd2 ^ 2)

                If tuuxy <> 1 Then
                    ' Spring stiffness is t/(1−t)·6EI/L. Example: t = 0.5 gives 6EI/L, and values
                    ' near 1 grow without bound.
                    sigb = tuuxy / (1.0 - tuuxy) * 6.0 * ee(mm(mbd)) * ai(mm(mbd)) / dd3
                    tk(i, 1) = tk(i, 1) + sigb
                Else
                    ' A 1e20 diagonal with zero load forces this rotation to zero, and any moment
                    ' applied there is discarded.
                    tk(i, 1) = 1.0E+20
                End If
                tf(i) = 0.0
            End If
SkipL6:     Next
    End Sub

    ''' <summary>
    ''' Solves tk·tu = tf by Gaussian elimination without pivoting on the banded upper triangle,
    ''' then back-substitutes. Rows 1 to n3-1 are scaled to a unit diagonal. Only the last diagonal
    ''' is tested, and okflag is set to 1 when it is near zero.
    ''' </summary>
    Public Sub bandmatrix(ByRef okflag)
        Dim i, j1, ia, j, L, m As Integer
        Dim pivot As Single
        Dim rij(mxnp) As Single
        For i = 1 To n3 - 1
            tf(i) = tf(i) / tk(i, 1)
            For j = 2 To ibh
                ' rij keeps row i before scaling; by symmetry rij(ia) equals the lower entry
                ' (j1,i) used as the multiplier.
                rij(j) = tk(i, j)
                tk(i, j) = tk(i, j) / tk(i, 1)
            Next j
            For j1 = i + 1 To i + ibh - 1
                ' ia is the band offset of row j1 within row i. Entry j of row j1 lines up with
                ' entry L = ia+j-1 of row i, and j stops where L reaches ibh.
                ia = j1 - i + 1
                If j1 > n3 Then GoTo SkipR15
                For j = 1 To ibh + i - j1
                    L = ia + j - 1
                    tk(j1, j) = tk(j1, j) - rij(ia) * tk(i, L)
                Next
                tf(j1) = tf(j1) - rij(ia) * tf(i)
SkipR15:
            Next

        Next i
        If Math.Abs(tk(n3, 1)) <= 1.0E-20 Then
            MessageBox.Show("解析失敗です．データを見直して下さい．")
            okflag = 1
            Exit Sub
        End If

        ' The last row was not scaled, so its unknown is tf divided by its diagonal. Every earlier
        ' row has a unit diagonal and needs only tf minus the known terms to its right.
        tu(n3) = tf(n3) / tk(n3, 1)

        For j1 = n3 - 1 To 1 Step -1
            pivot = 0.0
            For j = 2 To ibh
                m = j1 + j - 1
                If m > n3 Then GoTo SkipR16
                pivot = pivot + tk(j1, j) * tu(m)
SkipR16:
            Next
            tu(j1) = tf(j1) - pivot

        Next

    End Sub

End Class

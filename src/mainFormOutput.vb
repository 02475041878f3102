' Reports and draws the results of a plane-frame finite-element analysis that has already filled
' the form's shared arrays, with nodal displacements in tu at three degrees of freedom per node
' (x, y, rotation). output1 writes the input data and displacements to the text file "kekka",
' turns each element's displacements into local end forces, records the largest moment, shear,
' axial force and displacement in form fields, opens the file in a text editor and shows the
' maxima in the status bar. datasave writes the model as comma-separated input in its own order.
' deformed redraws PictureBox1 with the original and magnified deformed frame on the shared
' Graphics g, then calls nodedraw and, when elmdrawflag is set, elmnodraw, which draw on that same
' g.
Partial Public Class mainForm
    Inherits Form



    '  軸力の最大値散布図用データ作成


    '  変位の最大散布図用データ作成



    ' ============================================
    '    結果をファイル("kekka")に出力するサブルーチン
    ' =============================================
    Public Sub output1()

        ' Scratch matrices for one element: ak is the 6x6 local stiffness, bb the global-to-local
        ' rotation, ae the global end displacements, un the local ones, fl the local end forces
        ' and ir the global DOF numbers of the element's two nodes.
        Dim bb(6, 6) As Single
        Dim ak(6, 6) As Single
        Dim ae(6) As Single
        Dim un(6) As Single
        Dim fl(6) As Single
        Dim ir(6) As Integer
        Dim i, j, k, l, m, n, in0 As Integer
        Dim x1, y1, x2, y2, dx, dy, el, sn, cs, pa, aks As Single
        Dim ta, tb, ti As Single
        Dim s, ee0, aa0, ai0 As Single


        Dim sfname As String
        Dim ip5 As Integer

        '  (1) データ書き出し
        sfname = "kekka"

        ' File number 1 is also used by datasave; each routine closes it before returning, so the
        ' two must not run at the same time.
        FileOpen(1, sfname, OpenMode.Output)

        Print(1, "************************************************", vbCrLf)
        Print(1, "*                                              *", vbCrLf)
        Print(1, "*      === 平面ラーメンの有限要素解析 ===      *", vbCrLf)
        Print(1, "*                   Ver.1.05 (2010/04)         *", vbCrLf)
        Print(1, "*    ==  DATE & TIME " & Now & " == " & Space(3) & "*", vbCrLf)
        Print(1, "*    == Copyright(C) 2010-  A. SAMPLE ==       *", vbCrLf)
        Print(1, "*              a.sample@mail.example           *", vbCrLf)
        Print(1, "*                                              *", vbCrLf)
        Print(1, "************************************************", vbCrLf)

        Print(1, vbCrLf)
        Print(1, "File name ==> " & fname & Space(4), vbCrLf)
        Print(1, vbCrLf)

        ' Counts are printed as concatenated text; the numeric tables below use Format
        ' "0.0000e+0", so 1234.5 prints as 1.2345e+3.
        Print(1, "総 節 点 数    = " & np, vbCrLf)
        Print(1, "総 材 料 数    = " & nm, vbCrLf)
        Print(1, "総 要 素 数    = " & ne, vbCrLf)
        Print(1, "拘 束 節 点 数 = " & nb, vbCrLf)
        Print(1, "荷 重 節 点 数 = " & nf, vbCrLf)
        Print(1, vbCrLf)


        Print(1, " 節点         x座標         y座標", vbCrLf)

        For i = 1 To np
            Print(1, Space(3) & Format(i, "###"), Format(xx(i), "0.0000e+0"), Format(yy(i), "0.0000e+0"), vbCrLf)
        Next i
        Print(1, vbCrLf)

        Print(1, " 材料番号    ヤング率      断面積     断面二次モーメント", vbCrLf)
        For i = 1 To nm
            Print(1, SPC(2), Format(i, "####"), Format(ee(i), "0.0000e+0"), Format(aa(i), "0.0000e+0"), Format(ai(i), "0.0000e+0"), vbCrLf)
        Next i

        Print(1, vbCrLf)

        Print(1, " 要素番号  Node1         Node2      材料番号", vbCrLf)
        For i = 1 To ne
            Print(1, SPC(2), Format(i, "####"), Format(ii(i), "####"), Format(jj(i), "####"), Format(mm(i), "####"), vbCrLf)
        Next i
        Print(1, vbCrLf)
        Print(1, vbCrLf)

        Print(1, " ======= 拘  束  条  件 =======", vbCrLf)
        Print(1, "節点番号   x拘束   x拘束量   y拘束   y拘束量   角度拘束   接合強さ(1.0:剛接,0.0:滑節)", vbCrLf)
        ' Node i owns global DOFs 3i-2 (x), 3i-1 (y) and 3i (rotation); node 4, for example, uses
        ' 10, 11 and 12. A node is listed only if at least one of its ifix flags is nonzero.
        For i = 1 To np
            If (ifix(3 * i - 2) <> 0 Or ifix(3 * i - 1) <> 0 Or ifix(3 * i) <> 0) Then
                Print(1, SPC(4), i, Format(ifix(3 * i - 2), "0"), SPC(7), Format(tu0(3 * i - 2), "0.0######"), SPC(7), Format(ifix(3 * i - 1), "0"), SPC(7), Format(tu0(3 * i - 1), "0.0######"), SPC(9), Format(ifix(3 * i), "0"), SPC(9), Format(tu0(3 * i), "0.0######"), vbCrLf)
            End If
        Next i
        Print(1, vbCrLf)
        Print(1, vbCrLf)

        Print(1, " ======= 荷  重  条  件 =======", vbCrLf)
        Print(1, "節点番号   x荷重        y荷重          モーメント", vbCrLf)
        For i = 1 To np
            ' Only nodes carrying a nonzero load component in tf0 are listed.
            If (tf0(3 * i - 2) <> 0 Or tf0(3 * i - 1) <> 0 Or tf0(3 * i) <> 0) Then
                Print(1, SPC(2), i, SPC(5), Format(tf0(3 * i - 2), "0.0000e+0"), SPC(4), Format(tf0(3 * i - 1), "0.0000e+0"), Format(tf0(3 * i), "0.0000e+0"), vbCrLf)
            End If
        Next i

        ' Self-weight is only noted here with its density; the end forces below are computed from
        ' displacements alone.
        If (CheckBox1.Checked = True) Then
            Print(1, vbCrLf)
            Print(1, " ==== 自重を考慮 ====,  密度 = " & Format(rho, "#.####e+0"), vbCrLf)
        End If

        Print(1, vbCrLf)
        Print(1, SPC(7), "   =========  変       位  ==========", vbCrLf)
        Print(1, " 節点         x-変位        y-変位        角変位", vbCrLf)


        ' Only x and y translations compete for the maximum; rotations are skipped. The signed
        ' value is kept, and >= lets a later node win a tie in magnitude.
        dispmax = 0.0

        For i = 1 To np
            Print(1, SPC(2), i, Format(tu(3 * i - 2), "0.0000e+0"), Format(tu(3 * i - 1), "0.0000e+0"), Format(tu(3 * i), "0.0000e+0"), vbCrLf)

            If Math.Abs(tu(3 * i - 2)) >= Math.Abs(dispmax) Then
                dispmax = tu(3 * i - 2)
                maxdispno = i
            End If
            If Math.Abs(tu(3 * i - 1)) >= Math.Abs(dispmax) Then
                dispmax = tu(3 * i - 1)
                maxdispno = i
            End If

        Next i


        Print(1, vbCrLf)
        Print(1, vbCrLf)
        Print(1, "     ========   各 要 素 の 力，曲げモーメント =========", vbCrLf, vbCrLf)
        Print(1, "要素番号    Node.1, 2       軸力       せん断力     曲げモーメント", vbCrLf)

        ' Both maxima start at zero and keep their sign, so a frame with all-zero forces reports
        ' zero and keeps whatever element or node number the form already held.
        maxmoment = 0.0    '最大モーメントの絶対値を求める．!
        maxshearforce = 0.0   '最大せん断力の絶対値を求める．!

        For k = 1 To ne
            i = ii(k)
            j = jj(k)
            x1 = xx(i)
            y1 = yy(i)
            x2 = xx(j)
            y2 = yy(j)
            dx = x2 - x1
            dy = y2 - y1
            ' Element length from the end node coordinates; a zero-length element (both ends at
            ' the same point) makes cs and sn divide by zero.
            el = Math.Sqrt(dx ^ 2 + dy ^ 2)
            cs = dx / el
            sn = dy / el
            n = mm(k)
            ee0 = ee(n)
            aa0 = aa(n)
            ai0 = ai(n)
            ' aks = EA/L; ta = 2EI/L, tb = 4EI/L, ti = 6EI/L², pa = 12EI/L³, the terms of the
            ' standard 2-D beam-column stiffness.
            aks = ee0 * aa0 / el
            ta = 2 * ee0 * ai0 / el
            tb = 2 * ta
            ti = 3 * ta / el
            pa = 2 * ti / el

            ' Only the entries set below are ever written, and they are overwritten with the same
            ' pattern for every element, so the remaining zero entries from the declaration stay
            ' valid across iterations.
            ak(1, 1) = aks
            ak(2, 2) = pa
            ak(3, 3) = tb

            ak(4, 4) = aks
            ak(5, 5) = pa
            ak(6, 6) = tb

            ak(1, 4) = -aks
            ak(4, 1) = -aks

            ak(2, 3) = ti
            ak(3, 2) = ti

            ak(2, 5) = -pa
            ak(5, 2) = ak(2, 5)

            ak(2, 6) = ti
            ak(6, 2) = ak(2, 6)

            ak(3, 5) = -ti
            ak(5, 3) = ak(3, 5)

            ak(3, 6) = ta
            ak(6, 3) = ak(3, 6)

            ak(5, 6) = -ti
            ak(6, 5) = ak(5, 6)

            ' Rotation to the element axis: for an element from (0,0) to (3,4), el = 5, cs = 0.6
            ' and sn = 0.8, so local axial u' = 0.6u + 0.8v and transverse v' = -0.8u + 0.6v;
            ' rotations pass through unchanged.
            bb(1, 1) = cs
            bb(1, 2) = sn
            bb(2, 1) = -sn
            bb(2, 2) = cs
            bb(3, 3) = 1
            bb(4, 4) = cs
            bb(4, 5) = sn
            bb(5, 4) = -sn
            bb(5, 5) = cs
            bb(6, 6) = 1

            ' Maps the six element DOFs to global positions in tu: ends i and j each take three
            ' consecutive entries.
            ir(1) = 3 * i - 2
            ir(2) = 3 * i - 1
            ir(3) = 3 * i
            ir(4) = 3 * j - 2
            ir(5) = 3 * j - 1
            ir(6) = 3 * j

            For l = 1 To 6
                in0 = ir(l)
                ae(l) = tu(in0)
            Next l

            ' un = bb × ae gives the end displacements in local axes.
            For l = 1 To 6
                s = 0.0
                For m = 1 To 6
                    s += bb(l, m) * ae(m)
                Next m
                un(l) = s
            Next l

            ' fl = ak × un gives local end forces: fl(1..3) axial, shear and moment at node ii(k),
            ' fl(4..6) the same at node jj(k).
            For l = 1 To 6
                s = 0.0
                For m = 1 To 6
                    s += ak(l, m) * un(m)
                Next m
                fl(l) = s

            Next

            ' **** 要素のモーメント，軸力，軸力を計算
            Print(1, SPC(2), k, ii(k), Format(fl(1), "0.0000e+0"), Format(fl(2), "0.0000e+0"), Format(fl(3), "0.0000e+0"), vbCrLf)
            Print(1, SPC(12), jj(k), Format(fl(4), "0.0000e+0"), Format(fl(5), "0.0000e+0"), Format(fl(6), "0.0000e+0"), vbCrLf, vbCrLf)

            ' The largest end moment by magnitude keeps its sign. maxmomentno records the node at
            ' that end, ii(k) or jj(k), and the status bar labels it a node.
            If Math.Abs(fl(3)) >= Math.Abs(maxmoment) Then
                maxmoment = fl(3)
                maxmomentno = i
            End If

            If Math.Abs(fl(6)) >= Math.Abs(maxmoment) Then
                maxmoment = fl(6)
                maxmomentno = j
            End If

            '  軸力の最大値散布図用要素取り出し
            moment(k, 1) = fl(3)
            ' axialforce takes fl(4), the j-end axial force, which equals aks × (local u at j −
            ' local u at i) and so is positive when the element lengthens.
            moment(k, 2) = fl(6)
            axialforce(k) = fl(4)
            shearforce(k) = fl(2)

            ' With this stiffness fl(5) is exactly −fl(2), so both ends have equal magnitude;
            ' because of >= the j-end value and its sign replace the i-end one.
            If Math.Abs(fl(2)) >= Math.Abs(maxshearforce) Then
                maxshearforce = fl(2)
                maxsfelno = k
            End If

            If Math.Abs(fl(5)) >= Math.Abs(maxshearforce) Then
                maxshearforce = fl(5)
                maxsfelno = k
            End If

        Next k

        '  軸力の最大値散布図用データ作成 (再設定) start!!!
        axfmax = axialforce(1)
        ' The scan starts from element 1, so at least one element is required.
        axfmin = axialforce(1)
        axfmaxelmno = 1
        axfminelmno = 1

        For i = 2 To ne
            If axialforce(i) > axfmax Then
                axfmax = axialforce(i)
                axfmaxelmno = i
            End If
            If axialforce(i) < axfmin Then
                axfmin = axialforce(i)
                axfminelmno = i
            End If
        Next i
        axfmaximum = axfmax
        ' The signed force of larger magnitude is reported; for max 5 and min −8 the result is −8
        ' and the element of the minimum. Equal magnitudes keep the positive maximum.
        If Math.Abs(axfmin) > Math.Abs(axfmax) Then
            axfmaximum = axfmin
            axfmaxelmno = axfminelmno
        End If


        ' finish!!!
        Print(1, vbCrLf)
        Print(1, "*************************************************", vbCrLf)
        Print(1, SPC(2), name0, SPC(3), Now, vbCrLf)
        Print(1, "*************************************************", vbCrLf)

        ' The file is closed before the editor is launched so its contents are complete when the
        ' editor opens it.
        FileClose(1)

        ' Uses a text editor at a fixed installation path if that file exists, otherwise the
        ' system WordPad.
        Dim fe1 As Boolean

        ' ************************
        '      *** Shell命令 ***
        ' ************************

        ' ファイルの存在をチェック
        fe1 = My.Computer.FileSystem.FileExists("c:\Program files\hidemaru\hidemaru.exe")

        Dim i1, ik1, ik2, shpp, shpp2 As String

        ' Keeps the text before the first backslash of windir as the drive; "C:\Windows" gives
        ' "C:".
        ik1 = Environ("windir")
        i1 = InStr(ik1, "\")
        ik2 = Mid(ik1, 1, i1 - 1)
        shpp = "c:\Program files\hidemaru\hidemaru "


        ' The accessories folder differs between NT-family and older Windows, chosen from the OS
        ' environment variable.
        If Environ("OS") = "Windows_NT" Then
            shpp2 = ik2 & "\Program files\Windows NT\accessories\wordpad "
        Else
            shpp2 = ik2 & "\program files\accessories\wordpad "
        End If

        ' Shell starts the editor with the relative name "kekka", so it resolves against the
        ' editor's working directory; the returned process id is not used afterwards.
        If (fe1) Then
            ip5 = Shell(shpp & sfname, AppWinStyle.NormalFocus)
        Else
            ip5 = Shell(shpp2 & sfname, AppWinStyle.NormalFocus)
        End If

        ' Summarises the four maxima found above; moment and displacement are labelled with node
        ' numbers, shear and axial force with element numbers.
        ToolStripStatusLabel2.Text = "最大モーメント= " & Format(maxmoment, "#.####e+0") & " (節点 " & maxmomentno & " ) ,最大せん断力= " & Format(maxshearforce, "#.####e+0") & "(要素 " & maxsfelno & "), 最大軸力 = " & Format(axfmaximum, "#.####e+0") & " (要素 " & axfmaxelmno & ") ,最大変位 = " & Format(dispmax, "#.####e+0") & " (節点 " & maxdispno & " ) "


    End Sub


    ' =============================================
    '    節点データ、要素データファイルの保存
    ' =============================================

    Public Sub datasave()

        Dim fname2 As String
        Dim i As Integer

        ' The filter shows files whose extension starts with "da".
        SaveFileDialog1.Filter = "データファイル(*.da?)|*.da*"

        ' Cancelling the dialog leaves without writing anything.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            fname2 = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If

        FileOpen(1, fname2, OpenMode.Output)
        ' Header line gives the counts in the order np, ne, nm, nb, nf; the sections that follow
        ' are nodes, elements, materials, supports and loads, each one record per line.
        Print(1, np & ", " & ne & ", " & nm & ", " & nb & ", " & nf, vbCrLf)

        For i = 1 To np
            Print(1, Format(i, "###") & ", " & Format(xx(i), "0.0000e+0") & ", " & Format(yy(i), "0.0000e+0"), vbCrLf)
        Next

        For i = 1 To ne
            Print(1, Format(i, "####") & ", " & Format(ii(i), "####") & ", " & Format(jj(i), "####") & ", " & Format(mm(i), "####") & vbCrLf)
        Next

        For i = 1 To nm
            Print(1, Format(i, "####") & ", " & Format(ee(i), "0.0000e+0") & ", " & Format(aa(i), "0.0000e+0") & ", " & Format(ai(i), "0.0000e+0") & vbCrLf)
        Next i


        For i = 1 To np
            If (ifix(3 * i - 2) <> 0 Or ifix(3 * i - 1) <> 0 Or ifix(3 * i) <> 0) Then
                ' Support lines are written only for nodes with a nonzero ifix entry, so their
                ' count should equal nb. Prescribed values keep up to seven decimals: 0.04 is
                ' written as 0.04 and 1 as 1.0.
                Print(1, i & ", " & Format(ifix(3 * i - 2), "0") & ", " & Format(tu0(3 * i - 2), "0.0######") & ", " & Format(ifix(3 * i - 1), "0") & ", " & Format(tu0(3 * i - 1), "0.0######") & ", " & Format(ifix(3 * i), "0") & ", " & Format(tu0(3 * i), "0.0######") & vbCrLf)
            End If
        Next

        ' Load lines appear only for nodes with a nonzero component, so their number should match
        ' nf.
        For i = 1 To np
            If (tf0(3 * i - 2) <> 0 Or tf0(3 * i - 1) <> 0 Or tf0(3 * i) <> 0) Then
                Print(1, i & ", " & Format(tf0(3 * i - 2), "0.0000e+0") & ", " & Format(tf0(3 * i - 1), "0.0000e+0") & ", " & Format(tf0(3 * i), "0.0000e+0") & vbCrLf)
            End If
        Next

        ' Trailing text line with the current date and time closes the file.
        Print(1, "2-D Frame Analysis by F.E.M. " & Today & " " & TimeOfDay() & vbCrLf)
        FileClose(1)


    End Sub


    ' ============================================
    '   変形前と変形後の座標を表示
    ' ============================================

    Public Sub deformed()
        ' Deformed node coordinates are indexed 1..np, so np must not exceed mxnp.
        Dim x2(0 To mxnp), y2(0 To mxnp) As Single

        ' A new bitmap replaces the picture on every call, and g, shared with nodedraw and
        ' elmnodraw, is rebound to it; those routines must run after this.
        bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = bmp
        g = Graphics.FromImage(PictureBox1.Image)

        Dim ve, vnow, va As Single
        Dim i, j, k, m, n As Integer

        Dim v21x, v21y, v43x, v43y As Single

        Dim ll As Single
        Dim ix1, iy1, ix2, iy2 As Single

        Dim x21, y21, x43, y43, r1, r2, r3, r4, r5, r6 As Single
        Dim v21x0, v43x0 As Single
        Dim dx1, dy1, dx2, dy2 As Single
        Dim x3, y3, x4, y4 As Single

        Dim llx1, lly1, llx2, lly2 As Single
        Dim llx4, lly4 As Single
        Dim ui, vi, uj, vj As Single

        Dim pen1 As Pen = New Pen(Color.Black, 2.0F)

        g.Clear(Color.White)
        Dim diam As Single = 0.01 * PictureBox1.Width


        ' ****** 要素を描く
        ' *****  座標変換を行い元の節点間に線を描く
        ' ****************************************
        For i = 1 To ne
            ' Undeformed frame: each element is drawn in black between its end nodes mapped to
            ' pixels by sx, sy, xoff and yoff, with a dot of 1% of the picture width at its first
            ' node.
            x21 = xx(ii(i))
            y21 = yy(ii(i))
            x43 = xx(jj(i))
            y43 = yy(jj(i))
            ix1 = sx * x21 + xoff
            iy1 = sy * y21 + yoff
            ix2 = sx * x43 + xoff
            iy2 = sy * y43 + yoff
            g.DrawLine(pen1, ix1, iy1, ix2, iy2)
            g.FillEllipse(Brushes.Black, ix1 - diam / 2, iy1 - diam / 2, diam, diam)
        Next

        Dim dispx, dispy As Single

        dispx = 0.2 * PictureBox1.Width
        dispy = 0.96 * PictureBox1.Height

        g.DrawString(name0 & " ( " & Now & " )", myfont1, Brushes.Black, dispx, dispy)


        ' ve becomes the largest absolute x or y translation of any node; rotations are ignored.
        ve = 0.0
        For k = 1 To np
            vnow = Math.Abs(tu(3 * k - 2))
            If vnow > ve Then
                ve = Math.Abs(vnow)
            End If
            vnow = Math.Abs(tu(3 * k - 1))
            If vnow > ve Then
                ve = Math.Abs(vnow)
            End If
        Next

        ' A zero displacement field uses scale 1 to avoid dividing by zero.
        If ve = 0.0 Then
            va = 1.0
        Else

            ' Magnification so that the largest translation is drawn as 8% of dxy; with ve = 0.02
            ' and dxy = 10, va = 40.
            va = 0.08 * dxy / ve  '変形倍率
        End If

        ' *** 変形後の節点座標
        For n = 1 To np
            x2(n) = 0.0
            y2(n) = 0.0
        Next

        ' Deformed node positions are the original coordinates plus va times the translations.
        For j = 1 To np
            x2(j) = xx(j) + va * tu(3 * j - 2)
            y2(j) = yy(j) + va * tu(3 * j - 1)
        Next

        '  *****変形後の形を描く
        Dim pena As Pen = New Pen(Color.Red, 2.0F)
        pena.DashStyle = Drawing2D.DashStyle.Dot

        ' <<<  カーブを表示   !!>>>>
        ' *** ｘ－ｙ座標変換を追加，　　　　1999-05-09-
        For n = 1 To ne
            dx1 = x2(ii(n))
            dy1 = y2(ii(n))
            dx2 = x2(jj(n))
            dy2 = y2(jj(n))
            ' Local axes for the curve come from the chord between the deformed end nodes, not
            ' from the original element.
            ll = Math.Sqrt((dx2 - dx1) ^ 2 + (dy2 - dy1) ^ 2)
            llx1 = (dx2 - dx1) / ll
            lly1 = (dy2 - dy1) / ll
            ui = tu(3 * ii(n) - 2)
            vi = tu(3 * ii(n) - 1)
            uj = tu(3 * jj(n) - 2)
            vj = tu(3 * jj(n) - 1)
            r1 = tu(3 * ii(n) + 0)
            r2 = tu(3 * jj(n) + 0)

            ' End translations of nodes ii(n) and jj(n) rotated into those local axes: llx2, llx4
            ' along the chord, lly2, lly4 across it.
            llx2 = llx1 * ui + lly1 * vi
            lly2 = -lly1 * ui + llx1 * vi
            llx4 = llx1 * uj + lly1 * vj
            lly4 = -lly1 * uj + llx1 * vj

            ' Each element is drawn as ten straight segments, with ξ running from 0 to 1 in steps
            ' of 0.1.
            For m = 0 To 9

                v21x0 = m / 10.0
                v43x0 = v21x0 + 0.1
                ' Segment ends lie along the deformed chord at ξ and ξ + 0.1. The transverse
                ' offsets r3 and r5 use cubic Hermite shape functions of end translations and
                ' rotations (1−3ξ²+2ξ³, Lξ(1−ξ)², 3ξ²−2ξ³, Lξ²(ξ−1)); the axial offsets r4 and r6
                ' interpolate linearly.
                x3 = dx1 + ll * v21x0 * llx1
                y3 = dy1 + ll * v21x0 * lly1
                x4 = dx1 + ll * v43x0 * llx1
                y4 = dy1 + ll * v43x0 * lly1

                ' *** 局所座標系での変位の計算(手動) 1994-03-28
                ' ** delta 1
                r3 = (1 - 3 * v21x0 * v21x0 + 2 * v21x0 ^ 3) * lly2 + v21x0 * ll * (1 - v21x0) ^ 2 * r1 _
                    + (3 * v21x0 * v21x0 - 2 * v21x0 ^ 3) * lly4 + v21x0 * ll * (-v21x0 + v21x0 * v21x0) * r2
                r4 = (1 - v21x0) * llx2 + v21x0 * llx4

                ' ** delta 2
                r5 = (1 - 3 * v43x0 * v43x0 + 2 * v43x0 ^ 3) * lly2 + v43x0 * ll * (1 - v43x0) ^ 2 * r1 _
                    + (3 * v43x0 * v43x0 - 2 * v43x0 ^ 3) * lly4 + v43x0 * ll * (-v43x0 + v43x0 * v43x0) * r2
                r6 = (1 - v43x0) * llx2 + v43x0 * llx4

                ' *** 座標次元ﾍ1999-05-04
                v21x = llx1 * r4 - lly1 * r3
                ' Local offsets are rotated back to x-y and added at 0.8 × va on top of the chord
                ' points before mapping to pixels.
                v21y = lly1 * r4 + llx1 * r3
                v43x = llx1 * r6 - lly1 * r5
                v43y = lly1 * r6 + llx1 * r5
                x21 = x3 + 0.8 * va * v21x
                y21 = y3 + 0.8 * va * v21y
                x43 = x4 + 0.8 * va * v43x
                y43 = y4 + 0.8 * va * v43y

                ix1 = sx * x21 + xoff
                iy1 = sy * y21 + yoff
                ix2 = sx * x43 + xoff
                iy2 = sy * y43 + yoff

                g.DrawLine(pena, ix1, iy1, ix2, iy2)
            Next
        Next

        ' The flag is set here, so node numbers are always drawn after a deformed plot.
        nodedrawflag = True

        If nodedrawflag = True Then
            nodedraw()
        End If

        If elmdrawflag = True Then
            elmnodraw()
        End If

        ' Title is placed at 1% of the picture width and height in the top-left corner.
        g.DrawString("変形図(Deformed Shape)", myfont4, Brushes.Black, 0.01 * PictureBox1.Width, 0.01 * PictureBox1.Height)

    End Sub

    ' ****************************************************
    '           *** 節点の座標表示 nodedraw=1 ***
    ' ****************************************************
    Public Sub nodedraw()

        Dim xx1, yy1, xx2, yy2 As Single
        ' Same dot size as deformed uses, so the dots coincide.
        Dim diam As Single = 0.01 * PictureBox1.Width

        If nodedrawflag = True Then
            Dim i As Integer

            For i = 1 To np
                xx1 = xx(i)
                yy1 = yy(i)
                xx2 = sx * xx1 + xoff
                yy2 = sy * yy1 + yoff

                ' Node number is written with its top-left corner at the node's pixel position,
                ' then a dot is centred on the node.
                g.DrawString(Str(i), myfont2, Brushes.Black, xx2, yy2)
                g.FillEllipse(Brushes.Black, xx2 - diam / 2, yy2 - diam / 2, diam, diam)

            Next i
        End If

    End Sub


End Class

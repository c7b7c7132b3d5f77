' Builds three randomly generated geometry proof exercises, one per method, each drawing a figure
' and filling shared arrays with the question and its answers. Each method calls syoki, sets
' monnum and clears the page surface g and the figure surface pg. It then repeats random choices
' in a Do loop until the figure meets that method's condition. The figure goes onto g at the
' right, the prompt lines go through Gyou2, and st/monst, stkota and mkota receive the blanked
' proof, the filled proof and the answer for each numbered blank. itist and miti get per-line
' values, and miti(17) to miti(19) repeat the figure size and position passed to DrawImage.
Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Similar-triangles exercise: two equilateral triangles ABC and DCE share C on line BCE, and
    ''' FE cuts AC at G and DC at H. Besides the fill-in proof, it asks for HD and FG:GH:HE from the
    ''' randomly stated BC, CD and AF:FB.
    ''' </summary>
    Sub mon6() '相似6
        syoki()
        Button19.Show()
        Dim st(20) As String
        monnum = 6
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x(10), y(10), c(2), ow1, ow2, ow3, ow4, kari, A, b, A2, b2, kp, kq As Integer
        Dim kpt(2) As Integer
        Dim xw2, yw1, xd2, yd1, zd1, gcd As Integer
        ' The whole figure is redrawn on each pass, so pg is cleared at the top. The loop ends
        ' only when the stated lengths BC and CD differ.
        Do
            pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
            Select Case rnd.Next(0, 6) : Case 0 : ow1 = 15 : Case 1 : ow1 = 20 : Case 2 : ow1 = 25 : Case 3 : ow1 = 30 : Case 4 : ow1 = 40 : Case Else : ow1 = 50 : End Select
            ' B and C are fixed 250 px apart and E lies 150 to 249 px right of C. A is the apex of
            ' the equilateral triangle on BC (height 125√3), and the next line puts D at the apex
            ' of the one on CE.
            x(1) = 50 : y(1) = 500 : x(2) = 300 : y(2) = 500 : x(3) = x(2) + rnd.Next(150, 250) : y(3) = 500 : x(4) = 175 : y(4) = CInt(500 - 125 * Math.Sqrt(3))
            x(5) = CInt(x(2) + (x(3) - x(2)) / 2) : y(5) = CInt(500 - (x(3) - x(2)) / 2 * Math.Sqrt(3))
            ' A/A2 become the minimum and maximum x and b/b2 the minimum and maximum y over points
            ' 1 to 5, giving the bounding box of the figure.
            A = x(1) : A2 = x(1) : b = y(1) : b2 = y(1)
            For n = 2 To 5
                If x(n) > A2 Then A2 = x(n)
                If x(n) < A Then A = x(n)
                If y(n) > b2 Then b2 = y(n)
                If y(n) < b Then b = y(n)
            Next
            kari = CInt((A2 + A) / 2) : yw1 = CInt((b2 + b) / 2)
            ' Shifts every point so the bounding-box centre lands at (300, 380). For example, with
            ' E at x 500 the x centre is 275, so all x values move right by 25.
            For n = 1 To 5 : x(n) = x(n) - (kari - 300) : y(n) = y(n) - (yw1 - 380) : Next
            pg.DrawLine(pen2b, x(1), y(1), x(3), y(3)) : pg.DrawLine(pen2b, x(1), y(1), x(4), y(4)) : pg.DrawLine(pen2b, x(2), y(2), x(4), y(4))
            pg.DrawLine(pen2b, x(5), y(5), x(2), y(2)) : pg.DrawLine(pen2b, x(5), y(5), x(3), y(3))
            pg.DrawString("A", fntc, Brushes.Black, CInt(x(4) - 20), CInt(y(4) - 40)) : pg.DrawString("B", fntc, Brushes.Black, CInt(x(1) - 20), y(1))
            pg.DrawString("C", fntc, Brushes.Black, CInt(x(2) - 20), y(2)) : pg.DrawString("D", fntc, Brushes.Black, CInt(x(5) - 20), CInt(y(5) - 40)) : pg.DrawString("E", fntc, Brushes.Black, CInt(x(3) - 20), y(3))
            ' Each case has BC (xw2) equal to (kq+kp) times a random 1 to 4, so AF and FB come out
            ' in whole cm. CD (ow2) is then scaled from pixels: with CE 200 px and xw2 8, ow2 =
            ' CInt(200/250*8) = 6.
            Select Case rnd.Next(0, 7)
                Case 0 : kq = 1 : kp = 3 : xw2 = 4 * rnd.Next(1, 5) : Case 1 : kq = 1 : kp = 4 : xw2 = 5 * rnd.Next(1, 5) : Case 2 : kq = 2 : kp = 3 : xw2 = 5 * rnd.Next(1, 5)
                Case 3 : kq = 2 : kp = 5 : xw2 = 7 * rnd.Next(1, 5) : Case 4 : kq = 3 : kp = 4 : xw2 = 7 * rnd.Next(1, 5) : Case 5 : kq = 3 : kp = 5 : xw2 = 8 * rnd.Next(1, 5)
                Case Else : kq = 3 : kp = 7 : xw2 = 10 * rnd.Next(1, 5)
            End Select : ow2 = CInt((x(3) - x(2)) / 250 * xw2)
        Loop Until xw2 <> ow2
        ' F divides AB so that AF:FB = kq:kp, measured from A toward B.
        x(6) = CInt(x(4) - (x(4) - x(1)) * kq / (kq + kp)) : y(6) = CInt(y(4) + (y(1) - y(4)) * kq / (kq + kp))
        ' The two Kouten results, read at indexes 1 and 2, are the points labelled G (on segment
        ' FE against AC) and H (against DC).
        c = Kouten(x(6), y(6), x(3), y(3), x(4), y(4), x(2), y(2)) : x(7) = c(1) : y(7) = c(2)
        c = Kouten(x(6), y(6), x(3), y(3), x(5), y(5), x(2), y(2)) : x(8) = c(1) : y(8) = c(2)
        pg.DrawString("F", fntc, Brushes.Black, CInt(x(6) - 25), CInt(y(6) - 30))
        pg.DrawString("G", fntc, Brushes.Black, CInt(x(7) - 5), CInt(y(7) - 30))
        pg.DrawString("H", fntc, Brushes.Black, CInt(x(8) - 25), CInt(y(8) - 40))
        pg.DrawLine(pen2b, x(6), y(6), x(3), y(3))
        st(1) = "　下の文は，頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△GHCと△EHDが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        st(20) = "　頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△GHCと△EHDが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△GHCと△EHDが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        st(2) = "△GHCと( 1 )で，" : st(3) = "  ( 2 )は等しいから" : st(4) = "　  ∠GHC=( 3 )・・・・①" : st(5) = "  ∠ACB=( 4 )より( 5 )が等しいから，( 6 )"
        st(6) = "　平行ならば，( 7 )が等しいから" : st(7) = "　  ∠GCH=( 8 )・・・・②" : st(8) = "①,②より，( 9 )等しいから" : st(9) = "　( 10 )"
        stkota(2) = "△GHCと△EHDで，" : stkota(3) = "  対頂角は等しいから" : stkota(4) = "　  ∠GHC=∠EHD・・・・①" : stkota(5) = "  ∠ACB=∠DECより同位角が等しいから，AC//DE"
        stkota(6) = "　平行ならば，錯角が等しいから" : stkota(7) = "　  ∠GCH=∠EDH・・・・②" : stkota(8) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(9) = "　△GHC∽△EHD"
        mkota(1) = "△EHD" : mkota(2) = "対頂角" : mkota(3) = "∠EHD" : mkota(4) = "∠DEC" : mkota(5) = "同位角" : mkota(6) = "AC//DE" : mkota(7) = "錯角" : mkota(8) = "∠EDH" : mkota(9) = "２組の角がそれぞれ" : mkota(10) = "△GHC∽△EHD"
        ' With BC=a, CD=b and AF:FB=q:p, HD = (b(a+b)(q+p) − bap) / ((a+b)(q+p)). For a=8, b=6,
        ' q=1, p=3 this gives 192/56.
        ow3 = ow2 * (xw2 + ow2) * (kq + kp) - ow2 * xw2 * kp '距離HD
        ow4 = (xw2 + ow2) * (kq + kp)
        ' Each scan keeps the largest n up to 100 that divides both values, and both are divided
        ' by it. A second scan catches a common factor still left. For 192/56, n=8 gives 24/7, and
        ' the second pass finds only 1.
        gcd = 1 : For n = 1 To 100 : If ow3 Mod n = 0 And ow4 Mod n = 0 Then gcd = n
        Next : ow3 = CInt(ow3 / gcd) : ow4 = CInt(ow4 / gcd) : gcd = 1 : For n = 1 To 100 : If ow3 Mod n = 0 And ow4 Mod n = 0 Then gcd = n
        Next : ow3 = CInt(ow3 / gcd) : ow4 = CInt(ow4 / gcd)
        ' A denominator of 1 shows a plain integer; otherwise the fraction is wrapped in # marks,
        ' as in "#24/7#".
        If ow4 = 1 Then mkota(11) = ow3.ToString Else mkota(11) = "#" & ow3.ToString & "/" & ow4.ToString & "#"
        mkota(11) = "問 HD=" & mkota(11) & "@cm@"
        ' FG:GH:HE = aq(a+b) : bap : b(qa+qb+pb). The example values give 112:144:192, which the
        ' two scans below reduce by 16 to 7:9:12.
        xd2 = xw2 * kq * (xw2 + ow2) '距離FG:GH:HE
        yd1 = ow2 * xw2 * kp
        zd1 = ow2 * (kq * xw2 + kq * ow2 + kp * ow2)
        gcd = 1 : For n = 1 To 100 : If xd2 Mod n = 0 And yd1 Mod n = 0 And zd1 Mod n = 0 Then gcd = n
        Next : xd2 = CInt(xd2 / gcd) : yd1 = CInt(yd1 / gcd) : zd1 = CInt(zd1 / gcd) : gcd = 1 : For n = 1 To 100 : If xd2 Mod n = 0 And yd1 Mod n = 0 And zd1 Mod n = 0 Then gcd = n
        Next : xd2 = CInt(xd2 / gcd) : yd1 = CInt(yd1 / gcd) : zd1 = CInt(zd1 / gcd)
        mkota(12) = "問 FG:GH:HE=" & xd2.ToString & ":" & yd1.ToString & ":" & zd1.ToString
        st(10) = "問 BC=" & xw2.ToString & "@cm@,CD=" & ow2.ToString & "@cm@,AF:FB=" & kq.ToString & ":" & kp.ToString & "のとき，HDの長さとFG:GH:HEの比を求めなさい。"
        stkota(10) = "問 BC=" & xw2.ToString & "@cm@,CD=" & ow2.ToString & "@cm@,AF:FB=" & kq.ToString & ":" & kp.ToString & "のとき，HDの長さとFG:GH:HEの比を求めなさい。"
        ' Mid from position 3 drops the leading "問 " so the answer line starts at "HD=".
        stkota(11) = "            " & Mid(mkota(11), 3) & ",  FG:GH:HE=" & xd2.ToString & ":" & yd1.ToString & ":" & zd1.ToString
        ' The figure is placed at x 850, y 0 at 450×450, which miti(18), miti(19) and miti(17)
        ' repeat below.
        g.DrawImage(pic, 850, 0, 450, 450) : Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, st(1), 46) : Gyou2(60, 140, st(2), 44) : Gyou2(60, 180, st(3), 44) : Gyou2(60, 220, st(4), 44) : Gyou2(60, 260, st(5), 44)
        Gyou2(60, 300, st(6), 44) : Gyou2(60, 340, st(7), 44) : Gyou2(60, 380, st(8), 44) : Gyou2(60, 420, st(9), 44) : Gyou2(60, 460, st(10), 44)
        ' One rising value per prompt index 1 to 12, covering the two extra numeric answers in
        ' mkota(11) and mkota(12).
        itist(1) = 0 : itist(2) = 150 : itist(3) = 300 : itist(4) = 450 : itist(5) = 600 : itist(6) = 750 : itist(7) = 900 : itist(8) = 1000 : itist(9) = 1250 : itist(10) = 1600 : itist(11) = 1870 : itist(12) = 2000
        For n = 1 To 20 : monst(n) = st(n) : Next
        ' miti(2) to miti(10) repeat the second argument given to Gyou2 for st(2) to st(10).
        ' miti(20) repeats its last argument.
        miti(1) = 0 : miti(2) = 140 : miti(3) = 180 : miti(4) = 220 : miti(5) = 260 : miti(6) = 300 : miti(7) = 340 : miti(8) = 380 : miti(9) = 420 : miti(10) = 460 : miti(11) = 500
        miti(16) = 3 : miti(17) = 450 : miti(18) = 850 : miti(19) = 0 : miti(20) = 44
        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Circle exercise: chords through A,D and B,C meet at E outside the circle, and AC and BD meet
    ''' at F. The proof shows AE×ED=BE×EC through △AEC∽△BED.
    ''' </summary>
    Sub mon7() '円7
        syoki()
        Button17.Show()
        Dim st(20) As String
        monnum = 7
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x(6), y(6), c(5), kt(2), ow1, ow2, ow3 As Integer, ow4, ow5 As Single, masa As Boolean = False
        ' The circle has centre (220, 300) and radius 180. B's angle (150–179°) and A's angle
        ' (280–309°) are chosen once. Because screen y grows downward, 280–309° puts A in the
        ' upper part.
        ow2 = 220 : ow3 = 300 : ow1 = 180 : c(1) = rnd.Next(150, 180) : c(2) = rnd.Next(280, 310) '中心座標
        ' Only C (40–59°) and D (330–379°, wrapping past 360) are redrawn each pass.
        Do : c(3) = rnd.Next(40, 60) : c(4) = rnd.Next(330, 380)
            ' Points 1 to 4 are B, A, C and D on the circle, at centre plus radius times cos and
            ' sin of their angles.
            For n = 1 To 4 : x(n) = CInt(ow2 + ow1 * Math.Cos(c(n) / 180 * Math.PI)) : y(n) = CInt(ow3 + ow1 * Math.Sin(c(n) / 180 * Math.PI)) : Next
            ' E is taken where line BC meets line AD, and F, on the next line, where BD meets AC.
            ' Each gets a Kakudeg value at its vertex between B and A.
            kt = Kouten(x(1), y(1), x(3), y(3), x(2), y(2), x(4), y(4)) : x(5) = kt(1) : y(5) = kt(2) : ow4 = Kakudeg(x(1), y(1), x(5), y(5), x(2), y(2), 1, "x", False) '自動で角度計算
            kt = Kouten(x(1), y(1), x(4), y(4), x(2), y(2), x(3), y(3)) : x(6) = kt(1) : y(6) = kt(2) : ow5 = Kakudeg(x(1), y(1), x(6), y(6), x(2), y(2), 1, "x", False)
            ' masa is set only when both Kakudeg results leave the same remainder on division by
            ' 2, exactly 0 or exactly 1. A fractional result matches neither case. E must also
            ' stay below 580 in both x and y.
            If ow4 Mod 2 = 0 And ow5 Mod 2 = 0 Then masa = True Else If ow4 Mod 2 = 1 And ow5 Mod 2 = 1 Then masa = True Else masa = False
        Loop Until x(5) < 580 And y(5) < 580 And masa = True
        ' Marks D and the centre O with 8 px dots and draws the full circle as a 0 to 360° arc.
        pg.FillEllipse(Brushes.Black, x(4) - 4, y(4) - 4, 8, 8) : pg.DrawArc(pen2b, ow2 - ow1, ow3 - ow1, 2 * ow1, 2 * ow1, 0, 360)
        pg.FillEllipse(Brushes.Black, ow2 - 4, ow3 - 4, 8, 8) : pg.DrawString("O", fntc, Brushes.Black, CInt(ow2 - 20), CInt(ow3 - 45))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5)) : pg.DrawLine(pen2b, x(5), y(5), x(2), y(2)) : pg.DrawLine(pen2b, x(4), y(4), x(1), y(1)) : pg.DrawLine(pen2b, x(2), y(2), x(3), y(3)) '図
        pg.DrawLine(pen2b, x(1), y(1), x(6), y(6)) : pg.DrawLine(pen2b, x(6), y(6), x(2), y(2)) : pg.DrawLine(pen2b, x(3), y(3), x(2), y(2)) : pg.DrawLine(pen2b, x(4), y(4), x(2), y(2)) : pg.DrawLine(pen2b, x(1), y(1), x(6), y(6))
        pg.DrawString("B", fntc, Brushes.Black, CInt(x(1) - 45), CInt(y(1) - 22)) : pg.DrawString("A", fntc, Brushes.Black, CInt(x(2) - 22), CInt(y(2) - 45)) : pg.DrawString("C", fntc, Brushes.Black, CInt(x(3) - 10), CInt(y(3) + 5))
        pg.DrawString("D", fntc, Brushes.Black, CInt(x(4) + 5), CInt(y(4) - 35)) : pg.DrawString("E", fntc, Brushes.Black, CInt(x(5) - 22), CInt(y(5) + 1))
        pg.DrawString("F", fntc, Brushes.Black, CInt(x(6) - 35), CInt(y(6) - 32))
        st(1) = "　下の文は，円Oの円周上にある点A,Dを結んだ直線と点B,Cを結んだ直線との交点をEとし，線分ACとBDの交点をFとしたとき，AE×ED=BE×ECであることを証明したものである。(　　)に適語を入れなさい。"
        st(20) = "　円Oの円周上にある点A,Dを結んだ直線と点B,Cを結んだ直線との交点をEとし，線分ACとBDの交点をFとしたとき，AE×ED=BE×ECであることを証明しなさい。"
        stkota(1) = "　下の文は，円Oの円周上にある点A,Dを結んだ直線と点B,Cを結んだ直線との交点をEとし，線分ACとBDの交点をFとしたとき，AE×ED=BE×ECであることを証明したものである。(　　)に適語を入れなさい。"
        ' Blanks ( 1 ) to ( 10 ) in st match mkota(1) to mkota(10) and the filled wording in
        ' stkota.
        st(2) = "△AECと( 1 )で" : st(3) = "　共通な角より，( 2 )・・・・①" : st(4) = "　( 3 )に対する( 4 )はすべて等しいから"
        st(5) = "　　( 5 )・・・・②" : st(6) = "①,②より，( 6 )がそれぞれ等しいから" : st(7) = "　( 7 )"
        st(8) = "相似なら対応する辺の( 8 )はすべて等しいから" : st(9) = "　( 9 )" : st(10) = "よって，( 10 )"
        stkota(2) = "△AECと△BEDで" : stkota(3) = "　共通な角より，∠E=∠E・・・・①" : stkota(4) = "　１つの弧に対する円周角はすべて等しいから"
        stkota(5) = "　　∠A=∠B・・・・②" : stkota(6) = "①,②より，２組の角がそれぞれ等しいから" : stkota(7) = "　△AEC∽△BED"
        stkota(8) = "相似なら対応する辺の長さの比はすべて等しいから" : stkota(9) = "　AE:BE=EC:ED" : stkota(10) = "よって，AE×ED=BE×EC"
        mkota(1) = "△BED" : mkota(2) = "∠E=∠E" : mkota(3) = "１つの弧" : mkota(4) = "円周角" : mkota(5) = "∠A=∠B" : mkota(6) = "２組の角"
        mkota(7) = "△AEC∽△BED" : mkota(8) = "長さの比" : mkota(9) = "AE:BE=EC:ED" : mkota(10) = "AE×ED=BE×EC"
        g.DrawImage(pic, 850, 100, 400, 400) : Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, st(1), 46) : Gyou2(60, 140, st(2), 44) : Gyou2(60, 180, st(3), 44) : Gyou2(60, 220, st(4), 44) : Gyou2(60, 260, st(5), 44)
        Gyou2(60, 300, st(6), 44) : Gyou2(60, 340, st(7), 44) : Gyou2(60, 380, st(8), 44) : Gyou2(60, 420, st(9), 44) : Gyou2(60, 460, st(10), 44)
        ' Ten rising values, one per prompt index, since this exercise has no numeric question.
        itist(1) = 0 : itist(2) = 200 : itist(3) = 400 : itist(4) = 600 : itist(5) = 800 : itist(6) = 1000 : itist(7) = 1200
        itist(8) = 1600 : itist(9) = 2000 : itist(10) = 2300
        For n = 1 To 20 : monst(n) = st(n) : Next
        miti(1) = 0 : miti(2) = 140 : miti(3) = 180 : miti(4) = 220 : miti(5) = 260 : miti(6) = 300 : miti(7) = 340 : miti(8) = 380 : miti(9) = 420 : miti(10) = 460 : miti(11) = 500
        ' Here the figure sits at x 850, y 100 at 400×400, as passed to DrawImage above.
        miti(16) = 3 : miti(17) = 400 : miti(18) = 850 : miti(19) = 100 : miti(20) = 44
        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Builds the same random circle figure as mon7, with the same loop, condition and labels. The
    ''' proof is instead AF×FC=BF×FD through △AFD∽△BFC.
    ''' </summary>
    Sub mon8() '円8
        syoki()
        Button17.Show()
        Dim st(20) As String
        monnum = 8
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x(6), y(6), c(5), kt(2), ow1, ow2, ow3 As Integer, ow4, ow5 As Single, masa As Boolean = False
        ow2 = 220 : ow3 = 300 : ow1 = 180 : c(1) = rnd.Next(150, 180) : c(2) = rnd.Next(280, 310) '中心座標
        Do : c(3) = rnd.Next(40, 60) : c(4) = rnd.Next(330, 380)
            For n = 1 To 4 : x(n) = CInt(ow2 + ow1 * Math.Cos(c(n) / 180 * Math.PI)) : y(n) = CInt(ow3 + ow1 * Math.Sin(c(n) / 180 * Math.PI)) : Next
            kt = Kouten(x(1), y(1), x(3), y(3), x(2), y(2), x(4), y(4)) : x(5) = kt(1) : y(5) = kt(2) : ow4 = Kakudeg(x(1), y(1), x(5), y(5), x(2), y(2), 1, "x", False) '自動で角度計算
            kt = Kouten(x(1), y(1), x(4), y(4), x(2), y(2), x(3), y(3)) : x(6) = kt(1) : y(6) = kt(2) : ow5 = Kakudeg(x(1), y(1), x(6), y(6), x(2), y(2), 1, "x", False)
            If ow4 Mod 2 = 0 And ow5 Mod 2 = 0 Then masa = True Else If ow4 Mod 2 = 1 And ow5 Mod 2 = 1 Then masa = True Else masa = False
        Loop Until x(5) < 580 And y(5) < 580 And masa = True
        pg.FillEllipse(Brushes.Black, x(4) - 4, y(4) - 4, 8, 8) : pg.DrawArc(pen2b, ow2 - ow1, ow3 - ow1, 2 * ow1, 2 * ow1, 0, 360)
        pg.FillEllipse(Brushes.Black, ow2 - 4, ow3 - 4, 8, 8) : pg.DrawString("O", fntc, Brushes.Black, CInt(ow2 - 20), CInt(ow3 - 45))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5)) : pg.DrawLine(pen2b, x(5), y(5), x(2), y(2)) : pg.DrawLine(pen2b, x(4), y(4), x(1), y(1)) : pg.DrawLine(pen2b, x(2), y(2), x(3), y(3)) '図
        pg.DrawLine(pen2b, x(1), y(1), x(6), y(6)) : pg.DrawLine(pen2b, x(6), y(6), x(2), y(2)) : pg.DrawLine(pen2b, x(3), y(3), x(2), y(2)) : pg.DrawLine(pen2b, x(4), y(4), x(2), y(2)) : pg.DrawLine(pen2b, x(1), y(1), x(6), y(6))
        pg.DrawString("B", fntc, Brushes.Black, CInt(x(1) - 45), CInt(y(1) - 22)) : pg.DrawString("A", fntc, Brushes.Black, CInt(x(2) - 22), CInt(y(2) - 45)) : pg.DrawString("C", fntc, Brushes.Black, CInt(x(3) - 10), CInt(y(3) + 5))
        pg.DrawString("D", fntc, Brushes.Black, CInt(x(4) + 5), CInt(y(4) - 35)) : pg.DrawString("E", fntc, Brushes.Black, CInt(x(5) - 22), CInt(y(5) + 1))
        pg.DrawString("F", fntc, Brushes.Black, CInt(x(6) - 35), CInt(y(6) - 32))
        st(1) = "　下の文は，円Oの円周上にある点A,Dを結んだ直線と点B,Cを結んだ直線との交点をEとし，線分ACとBDの交点をFとしたとき，AF×FC=BF×FDであることを証明したものである。(　　)に適語を入れなさい。"
        st(20) = "　円Oの円周上にある点A,Dを結んだ直線と点B,Cを結んだ直線との交点をEとし，線分ACとBDの交点をFとしたとき，AF×FC=BF×FDであることを証明しなさい。"
        stkota(1) = "　下の文は，円Oの円周上にある点A,Dを結んだ直線と点B,Cを結んだ直線との交点をEとし，線分ACとBDの交点をFとしたとき，AF×FC=BF×FDであることを証明したものである。(　　)に適語を入れなさい。"
        ' Step ( 2 ) uses vertical angles at F, where mon7 uses the angle at E shared by both
        ' triangles.
        st(2) = "△AFDと( 1 )で" : st(3) = "　( 2 )は等しいから，∠AFD=∠BFC・・・①" : st(4) = "　( 3 )に対する( 4 )はすべて等しいから"
        st(5) = "　　( 5 )・・・・②" : st(6) = "①,②より，( 6 )がそれぞれ等しいから" : st(7) = "　( 7 )"
        st(8) = "相似なら対応する辺の( 8 )はすべて等しいから" : st(9) = "　( 9 )" : st(10) = "よって，( 10 )"
        stkota(2) = "△AFDと△BFCで" : stkota(3) = "　対頂角は等しいから，∠AFD=∠BFC・・・①" : stkota(4) = "　１つの弧に対する円周角はすべて等しいから"
        stkota(5) = "　　∠A=∠B・・・・②" : stkota(6) = "①,②より，２組の角がそれぞれ等しいから" : stkota(7) = "　△AFD∽△BFC"
        stkota(8) = "相似なら対応する辺の長さの比はすべて等しいから" : stkota(9) = "　AF:BF=FD:FC" : stkota(10) = "よって，AF×FC=BF×FD"
        mkota(1) = "△BFC" : mkota(2) = "対頂角" : mkota(3) = "１つの弧" : mkota(4) = "円周角" : mkota(5) = "∠A=∠B" : mkota(6) = "２組の角"
        mkota(7) = "△AFD∽△BFC" : mkota(8) = "長さの比" : mkota(9) = "AF:BF=FD:FC" : mkota(10) = "AF×FC=BF×FD"
        g.DrawImage(pic, 850, 100, 400, 400) : Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, st(1), 46) : Gyou2(60, 140, st(2), 44) : Gyou2(60, 180, st(3), 44) : Gyou2(60, 220, st(4), 44) : Gyou2(60, 260, st(5), 44)
        Gyou2(60, 300, st(6), 44) : Gyou2(60, 340, st(7), 44) : Gyou2(60, 380, st(8), 44) : Gyou2(60, 420, st(9), 44) : Gyou2(60, 460, st(10), 44)
        itist(1) = 0 : itist(2) = 200 : itist(3) = 400 : itist(4) = 600 : itist(5) = 800 : itist(6) = 1000 : itist(7) = 1200
        itist(8) = 1600 : itist(9) = 2000 : itist(10) = 2300
        For n = 1 To 20 : monst(n) = st(n) : Next
        miti(1) = 0 : miti(2) = 140 : miti(3) = 180 : miti(4) = 220 : miti(5) = 260 : miti(6) = 300 : miti(7) = 340 : miti(8) = 380 : miti(9) = 420 : miti(10) = 460 : miti(11) = 500
        miti(16) = 3 : miti(17) = 400 : miti(18) = 850 : miti(19) = 100 : miti(20) = 44
        PictureBox1.Image = img
    End Sub
End Class

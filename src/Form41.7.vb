' Builds one randomly sized exercise about two equilateral triangles ABC and DCE standing on one
' line through B, C and E. Each method draws the figure with pg, picks the ratio AF:FB and the
' lengths BC and CD, and fills the shared text arrays: mon (copied to monst) holds the proof with
' blanks, stkota the fully worded solution, and mkota the answers to blanks 1 to 10 followed by
' the numeric answers in mkota(11) and mkota(12). Both methods run the same sequence: syoki first,
' then drawing, proof text, reduced fractions, Gyou2 layout, the position tables itist and miti,
' and finally PictureBox1.Image is set to img. mon4 proves △AFG∽△DHE and asks for GC; mon5 proves
' △AFG∽△CHG and asks for CH.
Partial Public Class Form41
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets monnum to 4 for this exercise; mon(11) to mon(19) are never assigned here, so they
    ''' reach monst as Nothing.
    ''' </summary>
    Public Sub mon4()
        syoki()
        Button19.Show()

        Dim mon(20) As String

        monnum = 4

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        ' Points use indexes 1 to 8 as labelled below: 1=B, 2=C, 3=E, 4=A, 5=D, 6=F, 7=G, 8=H.
        Dim x(10), y(10), t(2), h(2) As Integer
        Dim l As Integer
        Dim mx, my, MIN_x, MAX_x, MIN_y, MAX_y As Integer
        Dim k1, k2, p, q, aa, bb, i, j, jj, taisyou, cc, dd, tai As Integer

        ' Repeats the whole figure until CD differs from BC; pg is cleared at the top of each
        ' pass, so a rejected figure leaves no trace.
        Do

            pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

            'l:1辺の長さ

            Select Case rnd.Next(0, 6)
                Case 0
                    l = 15
                Case 1
                    l = 20
                Case 2
                    l = 25
                Case 3
                    l = 30
                Case 4
                    l = 40
                Case 5
                    l = 50
            End Select


            ' B and C sit 250 pixels apart, so ABC is drawn with side 250 and A is its apex:
            ' 250/2*√3 ≈ 216.5 above the base, rounded on assignment so y(4) = 283.
            x(1) = 50
            y(1) = 500

            x(2) = 300
            y(2) = 500

            ' E lies 150 to 249 pixels right of C (Next excludes its upper bound), giving the side
            ' d of triangle DCE; D is the apex over CE.
            x(3) = x(2) + rnd.Next(150, 250)
            y(3) = 500

            x(4) = 175
            y(4) = 500 - 250 / 2 * Math.Sqrt(3)

            x(5) = x(2) + (x(3) - x(2)) / 2
            y(5) = 500 - (x(3) - x(2)) / 2 * Math.Sqrt(3)

            '図形の中心が(300,380)になるように点を移動させる
            MIN_x = x(1)
            ' With d = 200, x spans 50..500, so mx = 275 and every x shifts by +25; y spans
            ' 283..500, so my = 391.5, which rounds to 392, and every y shifts by -12. All points
            ' move together, so x(3)-x(2) stays d.
            MAX_x = x(1)
            MIN_y = y(1)
            MAX_y = y(1)
            For i = 2 To 5
                If (x(i) > MAX_x) Then
                    MAX_x = x(i)
                End If
                If (x(i) < MIN_x) Then
                    MIN_x = x(i)
                End If
                If (y(i) > MAX_y) Then
                    MAX_y = y(i)
                End If
                If (y(i) < MIN_y) Then
                    MIN_y = y(i)
                End If
            Next i

            mx = (MAX_x + MIN_x) / 2
            my = (MAX_y + MIN_y) / 2


            For i = 1 To 5
                x(i) = x(i) - (mx - 300)
                y(i) = y(i) - (my - 380)

            Next i

            ' Draws BE as a single segment through C, then AB, AC, DC and DE.
            pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
            pg.DrawLine(pen2b, x(1), y(1), x(4), y(4))
            pg.DrawLine(pen2b, x(2), y(2), x(4), y(4))
            pg.DrawLine(pen2b, x(5), y(5), x(2), y(2))
            pg.DrawLine(pen2b, x(5), y(5), x(3), y(3))

            pg.DrawString("A", fntc, Brushes.Black, x(4) - 20, y(4) - 40)
            pg.DrawString("B", fntc, Brushes.Black, x(1) - 20, y(1))
            pg.DrawString("C", fntc, Brushes.Black, x(2) - 20, y(2))
            pg.DrawString("D", fntc, Brushes.Black, x(5) - 20, y(5) - 40)
            pg.DrawString("E", fntc, Brushes.Black, x(3) - 20, y(3))

            'k1,k2:AF:FBの比(整数比)
            'p:使われる1辺の長さ　q:CDの長さ
            Select Case rnd.Next(0, 7)
                ' Each case makes p a multiple of k1+k2 (4 for 1:3, 5 for 1:4 and 2:3, 7 for 2:5
                ' and 3:4, 8 for 3:5, 10 for 3:7), times 1 to 4, so AF = p*k1/(k1+k2) and FB come
                ' out as whole numbers.
                Case 0
                    k1 = 1
                    k2 = 3
                    p = 4 * rnd.Next(1, 5)
                Case 1
                    k1 = 1
                    k2 = 4
                    p = 5 * rnd.Next(1, 5)
                Case 2
                    k1 = 2
                    k2 = 3
                    p = 5 * rnd.Next(1, 5)
                Case 3
                    k1 = 2
                    k2 = 5
                    p = 7 * rnd.Next(1, 5)
                Case 4
                    k1 = 3
                    k2 = 4
                    p = 7 * rnd.Next(1, 5)
                Case 5
                    k1 = 3
                    k2 = 5
                    p = 8 * rnd.Next(1, 5)
                Case 6
                    k1 = 3
                    k2 = 7
                    p = 10 * rnd.Next(1, 5)
            End Select
            ' CD is scaled from the drawing by treating the 250-pixel BC as p: with d = 200 and p
            ' = 20, 200/250*20 = 16. Rounding can make q equal p, e.g. d = 249 and p = 4 gives
            ' 3.984 → 4, which the Until test rejects.
            q = (x(3) - x(2)) / 250 * p
        Loop Until (p <> q)

        ' F divides AB from A by k1/(k1+k2), matching AF:FB = k1:k2; with 1:3, F is a quarter of
        ' the way from A to B. It is computed after the loop, so it uses the centred points of the
        ' accepted pass.
        x(6) = x(4) - (x(4) - x(1)) * k1 / (k1 + k2)
        y(6) = y(4) + (y(1) - y(4)) * k1 / (k1 + k2)

        ' Kouten gets segment F–E first, then A–C; h(1) and h(2) become G. The second call pairs
        ' F–E with D–C and its result becomes H.
        h = Kouten(x(6), y(6), x(3), y(3), x(4), y(4), x(2), y(2))
        x(7) = h(1)
        y(7) = h(2)

        h = Kouten(x(6), y(6), x(3), y(3), x(5), y(5), x(2), y(2))
        x(8) = h(1)
        y(8) = h(2)

        pg.DrawString("F", fntc, Brushes.Black, x(6) - 25, y(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 5, y(7) - 30)
        pg.DrawString("H", fntc, Brushes.Black, x(8) - 25, y(8) - 40)

        pg.DrawLine(pen2b, x(6), y(6), x(3), y(3))

        ' mon(1) is the fill-in instruction, mon(20) the variant that asks for the whole proof,
        ' and stkota(1) repeats mon(1) as the heading of the solution.
        mon(1) = "　下の文は，頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△AFGと△DHEが相似であることを証明したものである。(　　)に適語を入れ，問に答えなさい。"
        mon(20) = "　頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△AFGと△DHEが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△AFGと△DHEが相似であることを証明したものである。(　　)に適語を入れ，問に答えなさい。"

        ' Each "( n )" blank in mon(2) to mon(9) is answered by mkota(n); stkota(2) to stkota(9)
        ' are the same lines with the answers written in.
        mon(2) = "△AFGと( 1 )で，"
        mon(3) = "　正三角形の3つの角は等しいから１つの内角は( 2 )°"
        mon(4) = "　　よって，∠FAG=( 3 )・・・・①"
        mon(5) = "　∠ABC=( 4 )より( 5 )が等しいから，( 6 )"
        mon(6) = "　平行ならば，( 7 )が等しいから"
        mon(7) = "　　( 8 )・・・・②"
        mon(8) = "①.②より，( 9 )等しいから"
        mon(9) = "　( 10 )"

        stkota(2) = "△AFGと△DHEで，"
        stkota(3) = "　正三角形の3つの角は等しいから１つの内角は60°"
        stkota(4) = "　　よって，∠FAG=∠HDE・・・・①"
        stkota(5) = "　∠ABC=∠DCEより同位角が等しいから，AB//DC"
        stkota(6) = "　平行ならば，同位角が等しいから"
        stkota(7) = "　　∠AFG=∠DHE・・・・②"
        stkota(8) = "①.②より，２組の角がそれぞれ等しいから"
        stkota(9) = "　△AFG∽△DHE"

        mkota(1) = "△DHE"
        mkota(2) = "60"
        mkota(3) = "∠HDE"
        mkota(4) = "∠DCE"
        mkota(5) = "同位角"
        mkota(6) = "AB//DC"
        mkota(7) = "同位角"
        mkota(8) = "∠AFG=∠DHE"
        mkota(9) = "２組の角がそれぞれ"
        mkota(10) = "△AFG∽△DHE"


        '約分
        aa = p * q * k2
        ' aa/bb is GC as p*q*k2 / (k1*(p+q) + q*k2); with p = 20, q = 16, k1 = 1, k2 = 3 this is
        ' 960/84.
        bb = k1 * (p + q) + q * k2
        ' Keeps the largest j up to 100 that divides both; 960 and 84 give 12, leaving 80/7. The
        ' second pass removes a common factor still left over, which happens when the full common
        ' factor exceeds 100 and the first pass found only part of it.
        taisyou = 1
        For j = 1 To 100
            If aa Mod j = 0 And bb Mod j = 0 Then
                taisyou = j
            End If
        Next j
        aa = aa / taisyou
        bb = bb / taisyou
        taisyou = 1
        For jj = 1 To 100
            If aa Mod jj = 0 And bb Mod jj = 0 Then
                taisyou = jj
            End If
        Next jj
        aa = aa / taisyou
        bb = bb / taisyou

        ' A denominator of 1 is written as a plain integer; otherwise the fraction is wrapped in #
        ' marks and the unit in @ marks, so the example gives "問 GC=#80/7#@cm@".
        If bb = 1 Then
            mkota(11) = aa.ToString
        Else
            mkota(11) = "#" & aa.ToString & "/" & bb.ToString & "#"
        End If
        mkota(11) = "問 GC=" & mkota(11) & "@cm@"

        '約分
        cc = p * k1 * (p + q)
        ' The three terms are FG, GH and HE scaled by one common factor and reduced together. With
        ' p = 20, q = 16, k1 = 1, k2 = 3 they are 720, 960 and 1344, which share 48, giving
        ' 15:20:28.
        dd = p * q * k2
        tai = q * (k1 * p + k1 * q + k2 * q)
        taisyou = 1
        For j = 1 To 100
            If cc Mod j = 0 And dd Mod j = 0 And tai Mod j = 0 Then
                taisyou = j
            End If
        Next j
        cc = cc / taisyou
        dd = dd / taisyou
        tai = tai / taisyou
        taisyou = 1
        For jj = 1 To 100
            If cc Mod jj = 0 And dd Mod jj = 0 And tai Mod jj = 0 Then
                taisyou = jj
            End If
        Next jj
        cc = cc / taisyou
        dd = dd / taisyou
        tai = tai / taisyou

        mkota(12) = "問 FG:GH:HE=" & cc.ToString & ":" & dd.ToString & ":" & tai.ToString

        ' mon(10) and stkota(10) state the same givens, taken from the accepted loop pass, so the
        ' text matches the drawn figure.
        mon(10) = "問 BC=" & p.ToString & "@cm@,CD=" & q.ToString & "@cm@,AF:FB=" & k1.ToString & ":" & k2.ToString & "のとき，GCの長さとFG:GH:HEの比を求めなさい。"
        stkota(10) = "問 BC=" & p.ToString & "@cm@,CD=" & q.ToString & "@cm@,AF:FB=" & k1.ToString & ":" & k2.ToString & "のとき，GCの長さとFG:GH:HEの比を求めなさい。"
        ' Mid from position 3 drops the leading "問 " of mkota(11), so the example line reads
        ' "GC=#80/7#@cm@,  FG:GH:HE=15:20:28".
        stkota(11) = "            " & Mid(mkota(11), 3) & ",  FG:GH:HE=" & cc.ToString & ":" & dd.ToString & ":" & tai.ToString

        ' Draws pic into g at x = 850, stretched to 450 by 450; miti(17) and miti(18) below repeat
        ' 450 and 850.
        g.DrawImage(pic, 850, 0, 450, 450)

        ' The second argument of the row calls steps by 40 from 140 to 460; miti(2) to miti(10)
        ' store the same values, miti(11) the next step of 500, and miti(20) the last argument 44.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 46)
        Gyou2(60, 140, mon(2), 44)
        Gyou2(60, 180, mon(3), 44)
        Gyou2(60, 220, mon(4), 44)
        Gyou2(60, 260, mon(5), 44)
        Gyou2(60, 300, mon(6), 44)
        Gyou2(60, 340, mon(7), 44)
        Gyou2(60, 380, mon(8), 44)
        Gyou2(60, 420, mon(9), 44)
        Gyou2(60, 460, mon(10), 44)

        itist(1) = 0
        itist(2) = 150
        itist(3) = 300
        itist(4) = 450
        itist(5) = 600
        itist(6) = 750
        itist(7) = 900
        itist(8) = 1000
        itist(9) = 1250
        itist(10) = 1600
        itist(11) = 1870
        itist(12) = 2000

        ' All twenty slots are copied, so any earlier text in monst(11) to monst(19) is replaced
        ' by Nothing.
        For i = 1 To 20
            monst(i) = mon(i)
        Next i

        miti(1) = 0
        miti(2) = 140
        miti(3) = 180
        miti(4) = 220
        miti(5) = 260
        miti(6) = 300
        miti(7) = 340
        miti(8) = 380
        miti(9) = 420
        miti(10) = 460
        miti(11) = 500
        miti(16) = 3
        miti(17) = 450
        miti(18) = 850
        miti(19) = 0
        miti(20) = 44

        PictureBox1.Image = img

    End Sub


    ''' <summary>
    ''' Sets monnum to 5 and repeats mon4's generation; only the proof text, its answers and the
    ''' first numeric answer differ.
    ''' </summary>
    Public Sub mon5()
        syoki()
        Button19.Show()

        Dim mon(20) As String

        monnum = 5

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        Dim x(10), y(10), t(2), h(2) As Integer
        Dim l As Integer
        Dim mx, my, MIN_x, MAX_x, MIN_y, MAX_y As Integer
        Dim k1, k2, p, q, aa, bb, i, j, jj, taisyou, cc, dd, tai As Integer

        ' Same rejection loop as mon4: redraws until CD, scaled from the 150–249 pixel width of
        ' DCE, rounds to a value other than BC.
        Do

            pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

            'l:1辺の長さ

            Select Case rnd.Next(0, 6)
                Case 0
                    l = 15
                Case 1
                    l = 20
                Case 2
                    l = 25
                Case 3
                    l = 30
                Case 4
                    l = 40
                Case 5
                    l = 50
            End Select


            x(1) = 50
            y(1) = 500

            x(2) = 300
            y(2) = 500

            x(3) = x(2) + rnd.Next(150, 250)
            y(3) = 500

            x(4) = 175
            y(4) = 500 - 250 / 2 * Math.Sqrt(3)

            x(5) = x(2) + (x(3) - x(2)) / 2
            y(5) = 500 - (x(3) - x(2)) / 2 * Math.Sqrt(3)

            '図形の中心が(300,380)になるように点を移動させる
            MIN_x = x(1)
            MAX_x = x(1)
            MIN_y = y(1)
            MAX_y = y(1)
            For i = 2 To 5
                If (x(i) > MAX_x) Then
                    MAX_x = x(i)
                End If
                If (x(i) < MIN_x) Then
                    MIN_x = x(i)
                End If
                If (y(i) > MAX_y) Then
                    MAX_y = y(i)
                End If
                If (y(i) < MIN_y) Then
                    MIN_y = y(i)
                End If
            Next i

            mx = (MAX_x + MIN_x) / 2
            my = (MAX_y + MIN_y) / 2


            For i = 1 To 5
                x(i) = x(i) - (mx - 300)
                y(i) = y(i) - (my - 380)

            Next i

            pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
            pg.DrawLine(pen2b, x(1), y(1), x(4), y(4))
            pg.DrawLine(pen2b, x(2), y(2), x(4), y(4))
            pg.DrawLine(pen2b, x(5), y(5), x(2), y(2))
            pg.DrawLine(pen2b, x(5), y(5), x(3), y(3))

            pg.DrawString("A", fntc, Brushes.Black, x(4) - 20, y(4) - 40)
            pg.DrawString("B", fntc, Brushes.Black, x(1) - 20, y(1))
            pg.DrawString("C", fntc, Brushes.Black, x(2) - 20, y(2))
            pg.DrawString("D", fntc, Brushes.Black, x(5) - 20, y(5) - 40)
            pg.DrawString("E", fntc, Brushes.Black, x(3) - 20, y(3))

            'k1,k2:AF:FBの比(整数比)
            'p:使われる1辺の長さ　q:CDの長さ
            Select Case rnd.Next(0, 7)
                ' Same table as mon4: p is a multiple of k1+k2, so AF and FB come out whole.
                Case 0
                    k1 = 1
                    k2 = 3
                    p = 4 * rnd.Next(1, 5)
                Case 1
                    k1 = 1
                    k2 = 4
                    p = 5 * rnd.Next(1, 5)
                Case 2
                    k1 = 2
                    k2 = 3
                    p = 5 * rnd.Next(1, 5)
                Case 3
                    k1 = 2
                    k2 = 5
                    p = 7 * rnd.Next(1, 5)
                Case 4
                    k1 = 3
                    k2 = 4
                    p = 7 * rnd.Next(1, 5)
                Case 5
                    k1 = 3
                    k2 = 5
                    p = 8 * rnd.Next(1, 5)
                Case 6
                    k1 = 3
                    k2 = 7
                    p = 10 * rnd.Next(1, 5)
            End Select
            q = (x(3) - x(2)) / 250 * p
        Loop Until (p <> q)

        ' F, G and H use the same formulas and Kouten calls as in mon4, so the figure and labels
        ' match it point for point.
        x(6) = x(4) - (x(4) - x(1)) * k1 / (k1 + k2)
        y(6) = y(4) + (y(1) - y(4)) * k1 / (k1 + k2)

        h = Kouten(x(6), y(6), x(3), y(3), x(4), y(4), x(2), y(2))
        x(7) = h(1)
        y(7) = h(2)

        h = Kouten(x(6), y(6), x(3), y(3), x(5), y(5), x(2), y(2))
        x(8) = h(1)
        y(8) = h(2)

        pg.DrawString("F", fntc, Brushes.Black, x(6) - 25, y(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 5, y(7) - 30)
        pg.DrawString("H", fntc, Brushes.Black, x(8) - 25, y(8) - 40)

        pg.DrawLine(pen2b, x(6), y(6), x(3), y(3))


        mon(1) = "　下の文は，頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△AFGと△CHGが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        mon(20) = "　下の文は，頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△AFGと△CHGが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，頂点Cを共有する正三角形ABC，DCEの頂点B,C,Eが一直線上にあり，辺AB上の点Fと頂点Eを結んだ線分と辺AC,DCとの交点をG,Hとしたとき，△AFGと△CHGが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"

        ' Blanks are answered by mkota(1) to mkota(10) in order; mkota(8) holds only the angle
        ' because mon(7) already writes "∠GAF=".
        mon(2) = "△AFGと( 1 )で，"
        mon(3) = "　( 2 )は等しいから"
        mon(4) = "　　∠AGF=( 3 )・・・・①"
        mon(5) = "　∠ABC=( 4 )より( 5 )が等しいから，( 6 )"
        mon(6) = "　平行ならば，( 7 )が等しいから"
        mon(7) = "　　∠GAF=( 8 )・・・・②"
        mon(8) = "①,②より，( 9 )等しいから"
        mon(9) = "　( 10 )"

        stkota(2) = "△AFGと△CHGで，"
        stkota(3) = "　対頂角は等しいから"
        stkota(4) = "　　∠AGF=∠CGH・・・・①"
        stkota(5) = "　∠ABC=∠DCEより同位角が等しいから，AB//DC"
        stkota(6) = "　平行ならば，錯角が等しいから"
        stkota(7) = "　　∠GAF=∠GCH・・・・②"
        stkota(8) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(9) = "　△AFG∽△CHG"

        mkota(1) = "△CHG"
        mkota(2) = "対頂角"
        mkota(3) = "∠CGH"
        mkota(4) = "∠DCE"
        mkota(5) = "同位角"
        mkota(6) = "AB//DC"
        mkota(7) = "錯角"
        mkota(8) = "∠GCH"
        mkota(9) = "２組の角がそれぞれ"
        mkota(10) = "△AFG∽△CHG"

        '約分
        aa = q * p * k2
        ' CH is p*q*k2 / ((p+q)*(k1+k2)); with p = 20, q = 16, k1 = 1, k2 = 3 this is 960/144,
        ' which shares 48, so mkota(11) becomes "問 CH=#20/3#@cm@".
        bb = (p + q) * (k1 + k2)
        taisyou = 1
        For j = 1 To 100
            If aa Mod j = 0 And bb Mod j = 0 Then
                taisyou = j
            End If
        Next j
        aa = aa / taisyou
        bb = bb / taisyou
        taisyou = 1
        For jj = 1 To 100
            If aa Mod jj = 0 And bb Mod jj = 0 Then
                taisyou = jj
            End If
        Next jj
        aa = aa / taisyou
        bb = bb / taisyou

        If bb = 1 Then
            mkota(11) = aa.ToString
        Else
            mkota(11) = "#" & aa.ToString & "/" & bb.ToString & "#"
        End If
        mkota(11) = "問 CH=" & mkota(11) & "@cm@"

        '約分
        cc = p * k1 * (p + q)
        ' FG:GH:HE uses the same three formulas as mon4, so the same givens give the same ratio,
        ' e.g. 15:20:28.
        dd = p * q * k2
        tai = q * (k1 * p + k1 * q + k2 * q)
        taisyou = 1
        For j = 1 To 100
            If cc Mod j = 0 And dd Mod j = 0 And tai Mod j = 0 Then
                taisyou = j
            End If
        Next j
        cc = cc / taisyou
        dd = dd / taisyou
        tai = tai / taisyou
        taisyou = 1
        For jj = 1 To 100
            If cc Mod jj = 0 And dd Mod jj = 0 And tai Mod jj = 0 Then
                taisyou = jj
            End If
        Next jj
        cc = cc / taisyou
        dd = dd / taisyou
        tai = tai / taisyou

        mkota(12) = "問 FG:GH:HE=" & cc.ToString & ":" & dd.ToString & ":" & tai.ToString

        mon(10) = "問 BC=" & p.ToString & "@cm@,CD=" & q.ToString & "@cm@,AF:FB=" & k1.ToString & ":" & k2.ToString & "のとき，CHの長さとFG:GH:HEの比を求めなさい。"
        stkota(10) = "問 BC=" & p.ToString & "@cm@,CD=" & q.ToString & "@cm@,AF:FB=" & k1.ToString & ":" & k2.ToString & "のとき，CHの長さとFG:GH:HEの比を求めなさい。"
        ' Mid from position 3 again strips "問 ", so stkota(11) starts with "CH=".
        stkota(11) = "            " & Mid(mkota(11), 3) & ",  FG:GH:HE=" & cc.ToString & ":" & dd.ToString & ":" & tai.ToString

        g.DrawImage(pic, 850, 0, 450, 450)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 46)
        Gyou2(60, 140, mon(2), 44)
        Gyou2(60, 180, mon(3), 44)
        Gyou2(60, 220, mon(4), 44)
        Gyou2(60, 260, mon(5), 44)
        Gyou2(60, 300, mon(6), 44)
        Gyou2(60, 340, mon(7), 44)
        Gyou2(60, 380, mon(8), 44)
        Gyou2(60, 420, mon(9), 44)
        Gyou2(60, 460, mon(10), 44)

        ' The layout tables receive the same values as in mon4, matching the identical row
        ' positions of the Gyou2 calls.
        itist(1) = 0
        itist(2) = 150
        itist(3) = 300
        itist(4) = 450
        itist(5) = 600
        itist(6) = 750
        itist(7) = 900
        itist(8) = 1000
        itist(9) = 1250
        itist(10) = 1600
        itist(11) = 1870
        itist(12) = 2000

        For i = 1 To 20
            monst(i) = mon(i)
        Next i

        miti(1) = 0
        miti(2) = 140
        miti(3) = 180
        miti(4) = 220
        miti(5) = 260
        miti(6) = 300
        miti(7) = 340
        miti(8) = 380
        miti(9) = 420
        miti(10) = 460
        miti(11) = 500
        miti(16) = 3
        miti(17) = 450
        miti(18) = 850
        miti(19) = 0
        miti(20) = 44

        PictureBox1.Image = img

    End Sub

End Class

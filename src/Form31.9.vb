' Builds three randomized similar-triangle proof problems, one per method. Each method calls
' syoki, sets monnum, clears the g and pg surfaces and draws a labelled figure on pg from computed
' vertex arrays x and y. Each method fills shared text arrays: mon holds the fill-in-the-blank
' question, which is later copied to monst; stkota holds the fully answered text; and mkota(n)
' holds the answer for blank (n). The picture is placed on g at (850, 50), question lines go
' through Gyou2 at fixed y offsets, miti records those offsets and the picture placement, and
' PictureBox1 finally shows img. mon8 and mon9 share one figure and also compute a
' reduced-fraction length from two side lengths.
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Folded-rectangle problem: rectangle ABCD, with width-to-height ratio HB/10, is folded along
    ''' EC so that B lands at F on AD, and the answers prove △AEF∽△DFC.
    ''' </summary>
    Sub mon7()
        syoki()
        Button9.Show()
        ' mon is local, so only the copy made into monst at the end outlives the call.
        Dim mon(20) As String
        monnum = 7
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim pos(2) As Integer
        hpen.DashPattern = {5, 5, 5, 5}
        Dim HB, HD As Integer
        ' HB ranges from 11 to 19, so the width always exceeds the height; the square roots below
        ' need HB > 10 to stay real.
        HB = rnd.Next(11, 20)
        x(1) = 0
        y(1) = 0
        x(4) = 0
        ' A is the origin and y grows downward, so AD is the top edge; B sits on the left edge at
        ' a height from 200 to 250 in steps of 10.
        y(4) = rnd.Next(20, 26) * 10
        Dim HC As Integer
        Select Case y(4)
            Case 200
                Select Case rnd.Next(0, 3)
                    Case 0
                        HC = 5
                    Case 1
                        HC = 10
                    Case 2
                        HC = 20
                End Select
            Case 210
                Select Case rnd.Next(0, 3)
                    Case 0
                        HC = 3
                    Case 1
                        HC = 7
                    Case 2
                        HC = 21
                End Select
            Case 220
                Select Case rnd.Next(0, 2)
                    Case 0
                        HC = 11
                    Case 1
                        HC = 22
                End Select
            Case 230
                HC = 23
            Case 240
                Select Case rnd.Next(0, 5)
                    Case 0
                        HC = 4
                    Case 1
                        HC = 6
                    Case 2
                        HC = 8
                    Case 3
                        HC = 12
                    Case 4
                        HC = 24
                End Select
            Case 250
                Select Case rnd.Next(0, 3)
                    Case 0
                        HC = 5
                    Case 1
                        HC = 25
                    Case 2
                        HC = 50
                End Select
        End Select
        ' D is at width h·HB/10; for example, HB = 13 and h = 200 put D at x = 260.
        x(2) = y(4) * HB / 10
        y(2) = 0
        x(3) = x(2)
        y(3) = y(4)
        ' HE is the folded length EB = EF. Folding B onto F keeps CF = CB, which gives AF = h(HB −
        ' √(HB²−100))/10, and EB² = AE² + AF² gives EB = (h² + AF²)/(2h), which simplifies to this
        ' expression. Example: HB = 13 and h = 200 give AF ≈ 93.9, rounded to 94, and HE ≈ 122, so
        ' E sits at y = 78.
        Dim HE As Integer = (HB ^ 2 - HB * Math.Sqrt(HB ^ 2 - 10 ^ 2)) / 10 / 10 * y(4)
        Dim j, k As Integer
        HD = y(4) - HE
        x(5) = 0
        y(5) = HD
        ' F lies on the top edge, so y(6) keeps its default value of 0.
        x(6) = (HB - Math.Sqrt(HB ^ 2 - 10 ^ 2)) / 10 * y(4)
        j = x(1)
        k = x(1)
        Dim HM As Integer
        ' This loop and the next find the bounding box of the six points: j and k end as the
        ' largest and smallest x, and l and m as the largest and smallest y.
        For HM = 2 To 6
            If j < x(HM) Then
                j = x(HM)
            End If
            If k > x(HM) Then
                k = x(HM)
            End If
        Next
        Dim l, m As Integer
        l = y(1)
        m = y(1)
        For HM = 2 To 6
            If l < y(HM) Then
                l = y(HM)
            End If
            If m > y(HM) Then
                m = y(HM)
            End If
        Next
        Dim hani As Integer
        ' hani and hanix shift the box centre to (280, 350) on pg; for example, x from 0 to 260
        ' gives a centre of 130 and a shift of 150.
        hani = (j + k) / 2
        hani = 280 - hani
        Dim hanix As Integer
        hanix = (l + m) / 2
        hanix = 350 - hanix
        Dim M2 As Integer
        For M2 = 1 To 6
            x(M2) = x(M2) + hani
        Next
        For M2 = 1 To 6
            y(M2) = y(M2) + hanix
        Next
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        ' Solid lines mark the sides that stay in place, while the dashed hpen lines CB and EB
        ' show where the flap was before folding.
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(3), y(3), x(2), y(2))
        pg.DrawLine(hpen, x(3), y(3), x(4), y(4))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5))
        pg.DrawLine(hpen, x(5), y(5), x(4), y(4))
        pg.DrawString("A", fntc, Brushes.Black, x(1) - 40, y(1) - 45)
        pg.DrawString("B", fntc, Brushes.Black, x(4) - 40, y(4))
        pg.DrawString("D", fntc, Brushes.Black, x(2), y(2) - 45)
        pg.DrawString("C", fntc, Brushes.Black, x(3), y(3))
        pg.DrawString("E", fntc, Brushes.Black, x(5) - 40, y(5) - 22)
        pg.DrawString("F", fntc, Brushes.Black, x(6) - 22, y(6) - 45)
        ' These lines draw the folded flap: EF and CF are the images of EB and CB, and CE is the
        ' fold line.
        pg.DrawLine(pen2b, x(5), y(5), x(6), y(6))
        pg.DrawLine(pen2b, x(3), y(3), x(6), y(6))
        pg.DrawLine(pen2b, x(3), y(3), x(5), y(5))
        ' mon(1) asks for blanks (1) to (8), which appear in mon(2) to mon(8). mon(20) holds the
        ' full-proof wording of the same problem.
        mon(1) = "　下の文は，長方形ABCDで頂点Bが辺AD上になるように線分ECで折り曲げ，辺AD上の点をFとしたとき，△AEFと△DFCが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　長方形ABCDで頂点Bが辺AD上になるように線分ECで折り曲げ，辺AD上の点をFとしたとき，△AEFと△DFCが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，長方形ABCDで頂点Bが辺AD上になるように線分ECで折り曲げ，辺AD上の点をFとしたとき，△AEFと△DFCが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△AEFと( 1 )で，"
        mon(3) = "  長方形より，∠A=( 2 )・・・・①"
        mon(4) = "　∠AFE=180°-( 3 )-∠DFC=90°-∠DFC・・・②"
        mon(5) = "　( 4 )=180°-( 5 )-∠DFC=90°-∠DFC・・・③"
        mon(6) = "　②,③より，∠AFE=( 6 )・・・④"
        mon(7) = "①,④より，( 7 )等しいから"
        mon(8) = "　( 8 )"
        stkota(2) = "△AEFと△DFCで，"
        stkota(3) = "  長方形より，∠A=∠D・・・・①"
        stkota(4) = "　∠AFE=180°-∠EFC-∠DFC=90°-∠DFC・・・②"
        stkota(5) = "　∠DCF=180°-∠D-∠DFC=90°-∠DFC・・・③"
        stkota(6) = "　②,③より，∠AFE=∠DCF・・・④"
        stkota(7) = "①,④より，２組の角がそれぞれ等しいから"
        stkota(8) = "　△AEF∽△DFC"
        mkota(1) = "△DFC"
        mkota(2) = "∠D"
        mkota(3) = "∠EFC"
        mkota(4) = "∠DCF"
        mkota(5) = "∠D"
        mkota(6) = "∠DCF"
        mkota(7) = "２組の角がそれぞれ"
        mkota(8) = "△AEF∽△DFC"
        ' pic is drawn at (850, 50), scaled to 450 by 450, after all drawing on pg is finished.
        g.DrawImage(pic, 850, 50, 450, 450)
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
        ' Question lines sit at x 60 and y 140 to 380 in steps of 40; miti(2) to miti(8) below
        ' repeat these same y values.
        Gyou2(60, 140, mon(2), 44)
        Gyou2(60, 180, mon(3), 44)
        Gyou2(60, 220, mon(4), 44)
        Gyou2(60, 260, mon(5), 44)
        Gyou2(60, 300, mon(6), 44)
        Gyou2(60, 340, mon(7), 44)
        Gyou2(60, 380, mon(8), 44)
        ' mon7 sets ten itist entries, while mon8 and mon9 set eight and seven entries with their
        ' own values.
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 1500
        itist(8) = 2000
        itist(9) = 2250
        itist(10) = 2500
        ' All twenty mon entries are copied, including mon(20); entries never assigned here,
        ' mon(9) to mon(19), are copied as Nothing.
        For i7 = 1 To 20
            monst(i7) = mon(i7)
        Next
        miti(1) = 0
        miti(2) = 140
        miti(3) = 180
        miti(4) = 220
        miti(5) = 260
        miti(6) = 300
        miti(7) = 340
        miti(8) = 380
        ' miti(17) to miti(19) repeat the picture size and position used in DrawImage, and
        ' miti(20) repeats the 44 passed to Gyou2 for each answer line.
        miti(16) = 3
        miti(17) = 450
        miti(18) = 850
        miti(19) = 50
        miti(20) = 44
        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Two squares share vertex A: AEFG is a 250-pixel square turned about (300, 300), ABCD is
    ''' built from A and E, and H is where CD meets EF. The answers prove △ABE∽△ECH and find CH.
    ''' </summary>
    Sub mon8()
        syoki()
        Button9.Show()
        Dim mon(20) As String
        monnum = 8
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim pos(2) As Integer
        x(1) = 175
        y(1) = 425
        x(2) = 425
        y(2) = 425
        x(3) = 175
        y(3) = 175
        x(4) = 425
        y(4) = 175
        ' kakudo ranges from 15 to 34 degrees. Each of E, F, A and G (indices 1 to 4) is turned by
        ' −kakudo through Turn, which returns the new point in pos(1) and pos(2).
        Dim kakudo As Integer = rnd.Next(15, 35)
        Dim i, l, m As Integer
        For i = 1 To 4
            pos = Turn(300, 300, 0, x(i), y(i), 0, 0, 0, -1 * kakudo)
            x(i) = pos(1)
            y(i) = pos(2)
        Next
        ' B lies straight below A at E's height, so E is on BC, and side AB = y(1) − y(3) gives C
        ' and D. Turning by θ makes AG's horizontal span equal AE's vertical span, so G falls on
        ' the line through C and D.
        x(5) = x(3)
        y(5) = y(1)
        x(6) = x(5) + y(1) - y(3)
        y(6) = y(1)
        x(7) = x(6)
        y(7) = y(3)
        ' Kouten receives line CD and line GF, and its result becomes point 8, which is joined to
        ' D with pen1b as the extension of CD. The second call, with CD and EF, gives H.
        pos = Kouten(x(6), y(6), x(7), y(7), x(4), y(4), x(2), y(2))
        x(8) = pos(1)
        y(8) = pos(2)
        pos = Kouten(x(6), y(6), x(7), y(7), x(1), y(1), x(2), y(2))
        x(9) = pos(1)
        y(9) = pos(2)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(3), y(3), x(4), y(4))
        pg.DrawLine(pen2b, x(2), y(2), x(4), y(4))
        pg.DrawLine(pen2b, x(5), y(5), x(3), y(3))
        pg.DrawLine(pen2b, x(5), y(5), x(6), y(6))
        pg.DrawLine(pen2b, x(6), y(6), x(7), y(7))
        pg.DrawLine(pen2b, x(3), y(3), x(7), y(7))
        pg.DrawLine(pen1b, x(8), y(8), x(7), y(7))
        pg.DrawString("G", fntc, Brushes.Black, x(4) - 22, y(4) - 45)
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 22, y(3) - 45)
        pg.DrawString("E", fntc, Brushes.Black, x(1) - 22, y(1) + 5)
        pg.DrawString("F", fntc, Brushes.Black, x(2) + 5, y(2) - 22)
        pg.DrawString("B", fntc, Brushes.Black, x(5) - 22, y(5) + 5)
        pg.DrawString("C", fntc, Brushes.Black, x(6) + 5, y(6) + 5)
        pg.DrawString("D", fntc, Brushes.Black, x(7) - 45, y(7) + 5)
        pg.DrawString("H", fntc, Brushes.Black, x(9) + 5, y(9) + 5)
        Dim bc, ce As Integer
        ' BE and EC from SenNum are divided by 10 into Integers, and these are the lengths printed
        ' in the question.
        bc = SenNum(x(5), y(5), x(1), y(1), 0, 500, "auto", "12cm", "real1", 18, 10, False) / 10
        ce = SenNum(x(6), y(6), x(1), y(1), 0, 500, "auto", "12cm", "real1", 18, 10, False) / 10
        ' From △ABE∽△ECH, CH/BE = EC/AB with AB = BE + EC, so CH = BE·EC/(BE + EC). The loop keeps
        ' the largest common divisor up to 100 and then reduces the fraction. Example: BE = 4 and
        ' EC = 2 give 8/6, p = 2, and so 4/3.
        l = bc * ce
        m = bc + ce
        Dim p As Integer = 1
        For i = 1 To 100
            If l Mod i = 0 And m Mod i = 0 Then p = i
        Next
        l = l / p
        m = m / p
        ' A denominator of 1 is written as a whole number; otherwise the fraction goes between #
        ' marks, with the unit in @ marks as in the question text.
        If m = 1 Then
            mkota(8) = "CH=" + l.ToString + "@cm@"
        Else
            mkota(8) = "CH=#" + l.ToString + "/" + m.ToString + "#@cm@"
        End If
        mon(1) = "　下の文は，頂点Aを共有する正方形ABCD，AEFGがあり辺BC上に頂点Eがあり，辺CDを延長すると頂点Gと重なる。辺CDとEFの交点をHとしたとき，△ABEと△ECHが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        mon(20) = "　頂点Aを共有する正方形ABCD，AEFGがあり辺BC上に頂点Eがあり，辺CDを延長すると頂点Gと重なる。辺CDとEFの交点をHとしたとき，△ABEと△ECHが相似であることを証明しなさい。また，BE=" + bc.ToString + "@cm@，EC=" + ce.ToString + "@cm@のとき，CHの長さを求めなさい。"
        stkota(1) = "　下の文は，頂点Aを共有する正方形ABCD，AEFGがあり辺BC上に頂点Eがあり，辺CDを延長すると頂点Gと重なる。辺CDとEFの交点をHとしたとき，△ABEと△ECHが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        mon(2) = "△ABEと( 1 )で，"
        mon(3) = "　正方形より，∠ABE=( 2 )=90°・・・・①"
        mon(4) = "　∠BAE=180°-∠ABE-∠AEB=( 3 )-∠AEB・・②"
        mon(5) = "　∠CEH=180°-∠AEF-∠AEB=( 4 )-∠AEB・・③"
        mon(6) = "　②,③より，( 5 )・・・④"
        mon(7) = "①,④より，( 6 )等しいから"
        mon(8) = "　　( 7 )"
        mon(9) = "  "
        mon(10) = "問　BE=" + bc.ToString + "@cm@，EC=" + ce.ToString + "@cm@のとき，CHの長さを求めなさい。"
        stkota(2) = "△ABEと△ECHで，"
        stkota(3) = "　正方形より，∠ABE=∠ECH=90°・・・・①"
        stkota(4) = "　∠BAE=180°-∠ABE-∠AEB=90°-∠AEB・・②"
        stkota(5) = "　∠CEH=180°-∠AEF-∠AEB=90°-∠AEB・・③"
        stkota(6) = "　②,③より，∠BAE=∠CEH・・・④"
        stkota(7) = "①,④より，２組の角がそれぞれ等しいから"
        stkota(8) = "　△ABE∽△ECH"
        stkota(9) = "  "
        stkota(10) = "問  BE=" + bc.ToString + "@cm@，EC=" + ce.ToString + "@cm@のとき，CHの長さを求めなさい。"
        ' stkota(11) must read mkota(8) before the prefix is added below; otherwise the answer
        ' line would repeat the prefix.
        stkota(11) = "　　　　　　答え　" + mkota(8)
        mkota(1) = "△ECH"
        mkota(2) = "∠ECH"
        mkota(3) = "90°"
        mkota(4) = "90°"
        mkota(5) = "∠BAE=∠CEH"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABE∽△ECH"
        ' mkota(8) becomes the answer to the length question rather than to a proof blank, because
        ' blanks (1) to (7) already fill mon(2) to mon(8).
        mkota(8) = "問  答え" + mkota(8)
        g.DrawImage(pic, 850, 50, 450, 450)
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
        Gyou2(60, 140, mon(2), 44)
        Gyou2(60, 180, mon(3), 44)
        Gyou2(60, 220, mon(4), 44)
        Gyou2(60, 260, mon(5), 44)
        Gyou2(60, 300, mon(6), 44)
        Gyou2(60, 340, mon(7), 44)
        Gyou2(60, 380, mon(8), 44)
        ' Two extra lines, a spacer and the length question, extend this problem down to y 460,
        ' and miti(11) is set to 520 below.
        Gyou2(60, 420, mon(9), 44)
        Gyou2(60, 460, mon(10), 44)
        itist(1) = 0
        itist(2) = 200
        itist(3) = 400
        itist(4) = 600
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1350
        itist(8) = 1600
        For i7 = 1 To 20
            monst(i7) = mon(i7)
        Next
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
        miti(11) = 520
        miti(16) = 3
        miti(17) = 450
        miti(18) = 850
        miti(19) = 50
        miti(20) = 44
        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Rebuilds the mon8 figure with the same steps; the answers prove △ADG∽△GFH using alternate
    ''' angles along AG ∥ EF and find GH.
    ''' </summary>
    Sub mon9()
        syoki()
        Button9.Show()
        Dim mon(20) As String
        monnum = 9
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim pos(2) As Integer
        x(1) = 175
        y(1) = 425
        x(2) = 425
        y(2) = 425
        x(3) = 175
        y(3) = 175
        x(4) = 425
        y(4) = 175
        Dim kakudo As Integer = rnd.Next(15, 35)
        Dim i, l, m As Integer
        For i = 1 To 4
            pos = Turn(300, 300, 0, x(i), y(i), 0, 0, 0, -1 * kakudo)
            x(i) = pos(1)
            y(i) = pos(2)
        Next
        x(5) = x(3)
        y(5) = y(1)
        x(6) = x(5) + y(1) - y(3)
        y(6) = y(1)
        x(7) = x(6)
        y(7) = y(3)
        pos = Kouten(x(6), y(6), x(7), y(7), x(4), y(4), x(2), y(2))
        x(8) = pos(1)
        y(8) = pos(2)
        pos = Kouten(x(6), y(6), x(7), y(7), x(1), y(1), x(2), y(2))
        x(9) = pos(1)
        y(9) = pos(2)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(3), y(3), x(4), y(4))
        pg.DrawLine(pen2b, x(2), y(2), x(4), y(4))
        pg.DrawLine(pen2b, x(5), y(5), x(3), y(3))
        pg.DrawLine(pen2b, x(5), y(5), x(6), y(6))
        pg.DrawLine(pen2b, x(6), y(6), x(7), y(7))
        pg.DrawLine(pen2b, x(3), y(3), x(7), y(7))
        pg.DrawLine(pen1b, x(8), y(8), x(7), y(7))
        pg.DrawString("G", fntc, Brushes.Black, x(4) - 22, y(4) - 45)
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 22, y(3) - 45)
        pg.DrawString("E", fntc, Brushes.Black, x(1) - 22, y(1) + 5)
        pg.DrawString("F", fntc, Brushes.Black, x(2) + 5, y(2) - 22)
        pg.DrawString("B", fntc, Brushes.Black, x(5) - 22, y(5) + 5)
        pg.DrawString("C", fntc, Brushes.Black, x(6) + 5, y(6) + 5)
        pg.DrawString("D", fntc, Brushes.Black, x(7) - 45, y(7) + 5)
        pg.DrawString("H", fntc, Brushes.Black, x(9) + 5, y(9) + 5)
        Dim bc, ce As Integer
        ' This problem uses SenNum2 with "real2" in place of SenNum.
        bc = SenNum2(x(5), y(5), x(1), y(1), 0, 500, "auto", "12cm", "real2", 18, 10, False) / 10
        ce = SenNum2(x(6), y(6), x(1), y(1), 0, 500, "auto", "12cm", "real2", 18, 10, False) / 10
        ' AG² = AE² = BE² + AB², and from △ADG∽△GFH with GF = AG, GH = AG²/AD, where AD = BE + EC.
        ' Example: BE = 1 and EC = 2 give 10/3, which is already reduced. The divisor search here
        ' runs up to 500.
        l = bc * bc + (bc + ce) * (bc + ce)
        m = bc + ce
        Dim p As Integer = 1
        For i = 1 To 500
            If l Mod i = 0 And m Mod i = 0 Then p = i
        Next
        l = l / p
        m = m / p
        If m = 1 Then
            mkota(7) = "GH=" + l.ToString + "@cm@"
        Else
            mkota(7) = "GH=#" + l.ToString + "/" + m.ToString + "#@cm@"
        End If
        mon(1) = "　下の文は，頂点Aを共有する正方形ABCD，AEFGがあり辺BC上に頂点Eがあり，辺CDを延長すると頂点Gと重なる。辺CDとEFの交点をHとしたとき，△ADGと△GFHが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        mon(20) = "　下の文は，頂点Aを共有する正方形ABCD，AEFGがあり辺BC上に頂点Eがあり，辺CDを延長すると頂点Gと重なる。辺CDとEFの交点をHとしたとき，△ADGと△GFHが相似であることを証明しなさい。また，BE=" + bc.ToString + "@cm@，EC=" + ce.ToString + "@cm@のとき，GHの長さを求めなさい。"
        stkota(1) = "　下の文は，頂点Aを共有する正方形ABCD，AEFGがあり辺BC上に頂点Eがあり，辺CDを延長すると頂点Gと重なる。辺CDとEFの交点をHとしたとき，△ADGと△GFHが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        mon(2) = "△ADGと( 1 )で，"
        mon(3) = "　正方形より，∠ADG=( 2 )=90°・・・・①"
        mon(4) = "　AG//EFより，( 3 )が等しいから"
        mon(5) = "　∠AGD=( 4 )・・・・②"
        mon(6) = "①,②より，( 5 )等しいから"
        mon(7) = "　 ( 6 )"
        ' The blank lines mon(8) and mon(9) keep the length question at y 460, as in mon8.
        mon(8) = "　"
        mon(9) = "  "
        mon(10) = "問 BE=" + bc.ToString + "@cm@，EC=" + ce.ToString + "@cm@のとき，GHの長さを求めなさい。"
        stkota(2) = "△ADGと△GFHで，"
        stkota(3) = "　正方形より，∠ADG=∠GFH=90°・・・・①"
        stkota(4) = "　AG//EFより，錯角が等しいから"
        stkota(5) = "　∠AGD=∠GHF・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　 △ADG∽△GFH"
        stkota(8) = "　"
        stkota(9) = "  "
        stkota(10) = "問 BE=" + bc.ToString + "@cm@，EC=" + ce.ToString + "@cm@のとき，GHの長さを求めなさい。"
        ' As in mon8, stkota(11) takes mkota(7) before the prefix is added on the line below.
        stkota(11) = "         答え　" + mkota(7)
        mkota(1) = "△GFH"
        mkota(2) = "∠GFH"
        mkota(3) = "錯角"
        mkota(4) = "∠GHF"
        mkota(5) = "２組の角がそれぞれ"
        mkota(6) = "△ADG∽△GFH"
        mkota(7) = "問   答え" + mkota(7)
        g.DrawImage(pic, 850, 50, 450, 450)
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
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
        itist(2) = 190
        itist(3) = 380
        itist(4) = 570
        itist(5) = 760
        itist(6) = 1000
        itist(7) = 1380
        For i7 = 1 To 20
            monst(i7) = mon(i7)
        Next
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
        miti(11) = 520
        miti(16) = 3
        miti(17) = 450
        miti(18) = 850
        miti(19) = 50
        miti(20) = 44
        PictureBox1.Image = img
    End Sub
End Class

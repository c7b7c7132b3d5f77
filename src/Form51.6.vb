' Builds four circle-geometry proof exercises, one per method, and each method runs the same
' sequence. It calls syoki, shows a button, records the exercise number in monnum, whitens g and
' pg, places points on a circle of radius 250 centred at (300, 300) from random angles, then draws
' the figure and letter labels on pg. It then fills the shared arrays: kt holds question lines
' with numbered blanks, stkota the same lines filled in, and mkota(n) the answer to blank n; kt is
' local, so it outlives the method only through its copy into monst. mon8, mon9 and mon10 build an
' identical figure and differ only in which triangle pair the text proves similar.
Option Explicit On
Imports System.Math

Partial Public Class Form51
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exercise 7: A and C are the ends of a diameter, D is A mirrored about the 270-degree
    ''' direction, B is fixed at 180 degrees, and E comes from Kouten; the text proves △BEO∽△CEB
    ''' through eleven blanks.
    ''' </summary>
    Public Sub mon7()

        syoki()
        Button9.Show()

        ' kt is used from index 1; index 20 holds the variant without blanks, and indices 13 to 19
        ' stay Nothing here but are still copied into monst.
        Dim kt(20) As String
        ' monnum records which exercise is set up; mon8, mon9 and mon10 set 8, 9 and 10 the same
        ' way.
        monnum = 7

        ' Both rectangles are painted white first, so earlier drawing inside them is covered
        ' before the new figure and text go on.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)


        ' Point coordinates are Integer, so each Cos/Sin result is rounded to a whole pixel on
        ' assignment, with halves going to the even neighbour.
        Dim ten(10), tenx(10), kden(2), kak(5) As Integer
        Dim r, kkss, tkk As Integer
        ' Centre (kkss, tkk) = (300, 300) with r = 250 keeps every circle point between 50 and 550
        ' on both axes, inside the 600x600 area cleared on pg.
        kkss = 300
        tkk = 300
        r = 250
        ' Angles are in degrees: 0 points along +x and 90 along +y. kak(1) = 180 puts B at (50,
        ' 300).
        kak(1) = 180
        kak(2) = 180 + rnd.Next(40, 70)
        ' kak(3) = 540 − kak(2) mirrors kak(2) about 270 degrees. Example: kak(2) = 230 gives
        ' kak(3) = 310.
        kak(3) = 270 + (270 - kak(2))
        ' kak(4) lies 180 degrees from kak(2), so A and C are diametrically opposite, as the
        ' text's "AC passes through O" needs. Example: 230 gives 50.
        kak(4) = kak(2) - 180
        For i = 1 To 4
            ' / is floating division in VB, so kak(i)/180*PI is the full radian value even though
            ' kak is Integer. Example with kak(2) = 230: 300 + 250·cos 230° ≈ 139.30 → 139, and
            ' 300 + 250·sin 230° ≈ 108.49 → 108.
            ten(i) = kkss + r * Cos(kak(i) / 180 * PI)
            tenx(i) = tkk + r * Sin(kak(i) / 180 * PI)
        Next
        ten(5) = kkss - (ten(4) - kkss)
        tenx(5) = tkk + (tkk - tenx(4))

        ' Kouten receives the endpoints of B–D and then A–C, the two segments the text says meet
        ' at E; elements 1 and 2 of its result become ten(6) and tenx(6), labelled E below, and
        ' element 0 is never read.
        kden = Kouten(ten(1), tenx(1), ten(3), tenx(3), ten(2), tenx(2), ten(4), tenx(4))
        ten(6) = kden(1)
        tenx(6) = kden(2)


        ' An arc from 0 sweeping 360 degrees over the 2r square around the centre draws the whole
        ' circle.
        pg.DrawArc(pen2b, kkss - r, tkk - r, 2 * r, 2 * r, 0, 360)
        ' Segments drawn, in order: B–D, A–D, B–O, C–B, C–A and O–D; E is only labelled, not drawn
        ' separately.
        pg.DrawLine(pen2b, ten(1), tenx(1), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(2), tenx(2), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(1), tenx(1), kkss, tkk)
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(1), tenx(1))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(2), tenx(2))

        pg.DrawLine(pen2b, kkss, tkk, ten(3), tenx(3))
        ' An 8x8 ellipse offset by 4 each way puts the dot exactly on O.
        pg.FillEllipse(Brushes.Black, kkss - 4, tkk - 4, 8, 8)

        ' Letters sit at fixed pixel offsets from their points (ten(2) = A, ten(1) = B, ten(4) =
        ' C, ten(3) = D, ten(6) = E), so changing an angle range may require new offsets to keep
        ' labels outside the circle.
        pg.DrawString("A", fntc, Brushes.Black, CInt(ten(2) - 32), CInt(tenx(2) - 45))
        pg.DrawString("B", fntc, Brushes.Black, CInt(ten(1) - 45), CInt(tenx(1) - 22))
        pg.DrawString("C", fntc, Brushes.Black, CInt(ten(4)), CInt(tenx(4) + 6))
        pg.DrawString("D", fntc, Brushes.Black, CInt(ten(3) + 5), CInt(tenx(3) - 45))
        pg.DrawString("E", fntc, Brushes.Black, CInt(ten(6) - 22), CInt(tenx(6) + 5))
        pg.DrawString("O", fntc, Brushes.Black, CInt(kkss + 8), CInt(tkk - 22))

        ' kt(1) is the fill-in prompt, and stkota(1) below is the identical string; the #1/2#
        ' tokens appear verbatim in kt, stkota and mkota alike.
        kt(1) = "　下の文は，円Oの円周上に点A～Dがあり，線分ACは中心Oを通り，∠BDO=" _
        & "#1/2#∠AOBである。線分ACとBDの交点をEとしたとき，△BEOと△CEBが相似であることを証明したものである。(　　)に適語を入れなさい。"

        ' kt(20) is not passed to Gyou2 here; it leaves the method only as monst(20).
        kt(20) = "　円Oの円周上に点A～Dがあり，線分ACは中心Oを通り，∠BDO=" _
        & "#1/2#∠AOBである。線分ACとBDの交点をEとしたとき，△BEOと△CEBが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，円Oの円周上に点A～Dがあり，線分ACは中心Oを通り，∠BDO=" _
        & "#1/2#∠AOBである。線分ACとBDの交点をEとしたとき，△BEOと△CEBが相似であることを証明したものである。(　　)に適語を入れなさい。"

        ' Each blank is written as "( n )", with mkota(n) as its answer, and stkota(k) is kt(k)
        ' with those answers substituted. Example: kt(3) holds blank 2, and mkota(2) = ∠CEB gives
        ' stkota(3) = "∠BEO=∠CEB・・・・①".
        kt(2) = "△BEOと(" & " 1 " & ")で"
        kt(3) = "　共通な角より，∠BEO=" & "(" & " 2 " & ")・・・・①"
        kt(4) = "　△OBDは" & "(" & " 3 " & ")だから，"
        kt(5) = "　　(" & " 4 " & ")=∠BDO・・・・②"
        kt(6) = "　仮定より，"
        kt(7) = "　　(" & " 5 " & ")=#1/2#∠AOB・・・・③"
        ' This line holds two blanks, 6 and 7, so blank numbers run ahead of kt indices from here
        ' on.
        kt(8) = "　１つの弧に対する" & "(" & " 6 " & ")は，その弧に対する(" & " 7 " & ")の#1/2#だから，"
        kt(9) = "　　(" & " 8 " & ")=#1/2#∠AOB・・・・④"
        kt(10) = "　②,③,④より，" & "(" & " 9 " & ")・・・・⑤"
        kt(11) = "①,⑤より，" & "(" & " 10 " & ")等しいから"
        kt(12) = "　(" & " 11 " & ")"

        stkota(2) = "△BEOと△CEBで"
        stkota(3) = "　共通な角より，∠BEO=∠CEB・・・・①"
        stkota(4) = "　△OBDは二等辺三角形だから，"
        stkota(5) = "　　∠EBO=∠BDO・・・・②"
        stkota(6) = "　仮定より，"
        stkota(7) = "　　∠BDO=#1/2#∠AOB・・・・③"
        stkota(8) = "　１つの弧に対する円周角は，その弧に対する中心角の#1/2#だから，"
        stkota(9) = "　　∠ECB=#1/2#∠AOB・・・・④"
        stkota(10) = "　②,③,④より，∠EBO=∠ECB・・・・⑤"
        stkota(11) = "①,⑤より，２組の角がそれぞれ等しいから"
        stkota(12) = "　△BEO∽△CEB"


        ' One entry per blank, 1 to 11, in blank order.
        mkota(1) = "△CEB"
        mkota(2) = "∠CEB"
        mkota(3) = "二等辺三角形"
        mkota(4) = "∠EBO"
        mkota(5) = "∠BDO"
        mkota(6) = "円周角"
        mkota(7) = "中心角"
        mkota(8) = "∠ECB"
        mkota(9) = "∠EBO=∠ECB"
        mkota(10) = "２組の角がそれぞれ"
        mkota(11) = "△BEO∽△CEB"

        ' pic is scaled into a 400x400 box at (870, 100); miti(17), miti(18) and miti(19) below
        ' repeat 400, 870 and 100.
        g.DrawImage(pic, 870, 100, 400, 400)

        ' Layout: "問" at the origin, the prompt at x 20, then each proof row at x 60, with y
        ' stepping by 40 from 140; the last argument is 46 for the prompt and 44 for the rows.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, kt(1), 46)
        Gyou2(60, 140, kt(2), 44)
        Gyou2(60, 180, kt(3), 44)
        Gyou2(60, 220, kt(4), 44)
        Gyou2(60, 260, kt(5), 44)
        Gyou2(60, 300, kt(6), 44)
        Gyou2(60, 340, kt(7), 44)
        Gyou2(60, 380, kt(8), 44)
        Gyou2(60, 420, kt(9), 44)
        Gyou2(60, 460, kt(10), 44)
        Gyou2(60, 500, kt(11), 44)
        Gyou2(60, 540, kt(12), 44)


        ' itist(1) to itist(11) are set in strictly increasing order; the other three exercises
        ' write their own, shorter tables.
        itist(1) = 0 : itist(2) = 200 : itist(3) = 400 : itist(4) = 650
        itist(5) = 850 : itist(6) = 1000 : itist(7) = 1200 : itist(8) = 1400
        itist(9) = 1600
        itist(10) = 2000 : itist(11) = 2400

        ' This copy is what keeps the question lines, kt(20) included, once the method returns;
        ' entries 13 to 19 copy as Nothing.
        For i = 1 To 20
            monst(i) = kt(i)
        Next

        ' miti(1) to miti(11) equal the y values passed to Gyou2 for kt(1) to kt(11), and miti(20)
        ' = 44 matches the rows' last Gyou2 argument, so change them together with the layout.
        miti(1) = 0 : miti(2) = 140 : miti(3) = 180 : miti(4) = 220 : miti(5) = 260 : miti(6) = 300 : miti(7) = 340
        miti(8) = 380 : miti(9) = 420 : miti(10) = 460 : miti(11) = 500 : miti(16) = 3
        miti(17) = 400
        miti(18) = 870 : miti(19) = 100 : miti(20) = 44


        ' Assigned last, after every drawing call in the method.
        PictureBox1.Image = img

    End Sub

    ''' <summary>
    ''' Exercise 8: A and C are a diameter, B and D lie on the circle, E comes from Tkten given D,
    ''' B, A, and F from Tkten given A, B, E; the text proves △ACD∽△ABE through eight blanks.
    ''' </summary>
    Public Sub mon8()

        syoki()
        Button18.Show()
        Dim kt(20) As String
        monnum = 8

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ten(10), tenx(10), kden(2), kak(5) As Integer
        Dim r, kkss, tkk As Integer


        kkss = 300
        tkk = 300
        r = 250

        ' Repeats with fresh angles until E's x coordinate exceeds 350, more than 50 pixels right
        ' of the centre; nothing is drawn inside the loop, so only the accepted set of points
        ' reaches the figure.
        Do

            ' kak(4) = kak(2) + 180 makes A diametrically opposite C. Example: kak(2) = 110 gives
            ' kak(4) = 290.
            kak(1) = rnd.Next(10, 25)
            kak(2) = rnd.Next(100, 130)
            kak(3) = rnd.Next(170, 200)
            kak(4) = kak(2) + 180

            For i = 1 To 4
                ten(i) = kkss + r * Cos(kak(i) / 180 * PI)
                tenx(i) = tkk + r * Sin(kak(i) / 180 * PI)
            Next

            ' Tkten receives D, B and then A; elements 1 and 2 of the result become E.
            kden = Tkten(ten(1), tenx(1), ten(3), tenx(3), ten(4), tenx(4))

            ten(5) = kden(1)
            tenx(5) = kden(2)

            ' This second call takes A, B and the E just computed, so it must run after the first
            ' call; its result, stored in the reused kden, becomes F.
            kden = Tkten(ten(4), tenx(4), ten(3), tenx(3), ten(5), tenx(5))

            ten(6) = kden(1)
            tenx(6) = kden(2)


        Loop Until ten(5) > 350

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        pg.DrawArc(pen2b, kkss - r, tkk - r, 2 * r, 2 * r, 0, 360)

        ' Segments drawn: D–C, A–E, D–B, A–B, A–C, A–D and E–F.
        pg.DrawLine(pen2b, ten(1), tenx(1), ten(2), tenx(2))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(5), tenx(5))


        pg.DrawLine(pen2b, ten(1), tenx(1), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(2), tenx(2))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(1), tenx(1))

        pg.DrawLine(pen2b, ten(5), tenx(5), ten(6), tenx(6))

        ' The triples passed are A–E–D and A–F–E. E and F sit in the middle slot, and the text
        ' defines both of them by perpendiculars.
        Prkaku3(ten(4), tenx(4), ten(5), tenx(5), ten(1), tenx(1))
        Prkaku3(ten(4), tenx(4), ten(6), tenx(6), ten(5), tenx(5))

        pg.FillEllipse(Brushes.Black, kkss - 4, tkk - 4, 8, 8)

        ' Mapping: ten(4) = A, ten(3) = B, ten(2) = C, ten(1) = D, ten(5) = E, ten(6) = F. O's
        ' position uses Integer arithmetic only, so it needs no CInt.
        pg.DrawString("A", fntc, Brushes.Black, CInt(ten(4) - 22), CInt(tenx(4) - 45))
        pg.DrawString("B", fntc, Brushes.Black, CInt(ten(3) - 45), CInt(tenx(3) - 22))
        pg.DrawString("C", fntc, Brushes.Black, CInt(ten(2) - 22), CInt(tenx(2) + 5))
        pg.DrawString("D", fntc, Brushes.Black, CInt(ten(1) + 5), CInt(tenx(1) - 12))
        pg.DrawString("E", fntc, Brushes.Black, CInt(ten(5) - 22), CInt(tenx(5) + 5))
        pg.DrawString("F", fntc, Brushes.Black, CInt(ten(6) - 22), CInt(tenx(6) - 45))
        pg.DrawString("O", fntc, Brushes.Black, kkss - 45, tkk - 45)


        kt(1) = "　下の文は，点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aか" _
            & "ら線分BDへの垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△AC" _
            & "Dと△ABEが相似であることを証明したものである。(　　)に適語を入れなさい。"

        kt(20) = "　点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aから線分BDへ" _
            & "の垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△ACDと△ABE" _
            & "が相似であることを証明しなさい。"

        stkota(1) = "　下の文は，点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aか" _
            & "ら線分BDへの垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△AC" _
            & "Dと△ABEが相似であることを証明したものである。(　　)に適語を入れなさい。"

        ' Answers follow the same scheme as mon7. Example: kt(7) holds blanks 6 and 7, and
        ' mkota(6) plus mkota(7) rebuild stkota(7) as "２組の角がそれぞれ等しいから".
        kt(2) = "△ACDと(" & " 1 " & ")で"
        kt(3) = "　半円の(" & " 2 " & ")は90°より，∠ADC=90°だから，"
        kt(4) = "　垂線より，" & "(" & " 3 " & ")・・・・①"
        kt(5) = "　一つの(" & " 4 " & ")に対する円周角は等しいので，"
        kt(6) = "　　∠ACD=(" & " 5 " & ")・・・・②"
        kt(7) = "①,②より，" & "(" & " 6 " & ")が(" & " 7 " & ")等しいから"
        ' kt(9) to kt(11) are a single full-width space, so the three unused rows still get a
        ' Gyou2 call and a monst entry but show no text.
        kt(8) = "　(" & " 8 " & ")" : kt(9) = "　" : kt(10) = "　" : kt(11) = "　"


        stkota(2) = "△ACDと△ABEで"
        stkota(3) = "　半円の円周角は90°より，∠ADC=90°だから，"
        stkota(4) = "　垂線より，∠ADC=∠AEB・・・・①"
        stkota(5) = "　一つの弧に対する円周角は等しいので，"
        stkota(6) = "　　∠ACD=∠ABE・・・・②"
        stkota(7) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(8) = "　△ACD∽△ABE" : stkota(9) = "　" : stkota(10) = "　" : stkota(11) = "　"


        mkota(1) = "△ABE"
        mkota(2) = "円周角"
        mkota(3) = "∠ADC=∠AEB"
        mkota(4) = "弧"
        mkota(5) = "∠ABE"
        mkota(6) = "２組の角"
        mkota(7) = "それぞれ"
        mkota(8) = "△ACD∽△ABE"
        ' Only eight blanks exist, so entries 9 and 10 are emptied.
        mkota(9) = ""
        mkota(10) = ""


        ' Same 400x400 placement at (870, 100) as in mon7.
        g.DrawImage(pic, 870, 100, 400, 400)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, kt(1), 46)
        Gyou2(60, 140, kt(2), 44)
        Gyou2(60, 180, kt(3), 44)
        Gyou2(60, 220, kt(4), 44)
        Gyou2(60, 260, kt(5), 44)
        Gyou2(60, 300, kt(6), 44)
        Gyou2(60, 340, kt(7), 44)
        Gyou2(60, 380, kt(8), 44)
        Gyou2(60, 420, kt(9), 44)
        Gyou2(60, 460, kt(10), 44)
        Gyou2(60, 500, kt(11), 44)


        ' Ten ascending itist entries, differing from mon7's eleven.
        itist(1) = 0 : itist(2) = 200 : itist(3) = 400 : itist(4) = 650
        itist(5) = 850 : itist(6) = 1000 : itist(7) = 1200 : itist(8) = 1400
        itist(9) = 2000 : itist(10) = 2300

        For i = 1 To 20
            monst(i) = kt(i)
        Next

        ' Rows 1 to 11 keep the same y values as the Gyou2 calls below.
        miti(1) = 0 : miti(2) = 140 : miti(3) = 180 : miti(4) = 220 : miti(5) = 260 : miti(6) = 300 : miti(7) = 340
        miti(8) = 380 : miti(9) = 420 : miti(10) = 460 : miti(11) = 500 : miti(16) = 3
        miti(17) = 400
        miti(18) = 850 : miti(19) = 100 : miti(20) = 44


        PictureBox1.Image = img


    End Sub


    ''' <summary>
    ''' Builds the figure exactly as mon8 does; only the text changes, proving △ACD∽△EBF, with the
    ''' right angle taken at F (blank 3 is ∠ADC=∠EFB) instead of at E.
    ''' </summary>
    Public Sub mon9()

        syoki()
        Button18.Show()
        Dim kt(20) As String
        monnum = 9

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ten(10), tenx(10), kden(2), kak(5) As Integer
        Dim r, kkss, tkk As Integer


        kkss = 300
        tkk = 300
        r = 250

        ' Same acceptance rule as mon8: retry until E's x coordinate exceeds 350.
        Do

            kak(1) = rnd.Next(10, 25)
            kak(2) = rnd.Next(100, 130)
            kak(3) = rnd.Next(170, 200)
            kak(4) = kak(2) + 180

            For i = 1 To 4
                ten(i) = kkss + r * Cos(kak(i) / 180 * PI)
                tenx(i) = tkk + r * Sin(kak(i) / 180 * PI)
            Next

            kden = Tkten(ten(1), tenx(1), ten(3), tenx(3), ten(4), tenx(4))

            ten(5) = kden(1)
            tenx(5) = kden(2)

            kden = Tkten(ten(4), tenx(4), ten(3), tenx(3), ten(5), tenx(5))

            ten(6) = kden(1)
            tenx(6) = kden(2)


        Loop Until ten(5) > 350

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        pg.DrawArc(pen2b, kkss - r, tkk - r, 2 * r, 2 * r, 0, 360)

        pg.DrawLine(pen2b, ten(1), tenx(1), ten(2), tenx(2))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(5), tenx(5))


        pg.DrawLine(pen2b, ten(1), tenx(1), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(2), tenx(2))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(1), tenx(1))

        pg.DrawLine(pen2b, ten(5), tenx(5), ten(6), tenx(6))

        Prkaku3(ten(4), tenx(4), ten(5), tenx(5), ten(1), tenx(1))
        Prkaku3(ten(4), tenx(4), ten(6), tenx(6), ten(5), tenx(5))

        pg.FillEllipse(Brushes.Black, kkss - 4, tkk - 4, 8, 8)

        pg.DrawString("A", fntc, Brushes.Black, CInt(ten(4) - 22), CInt(tenx(4) - 45))
        pg.DrawString("B", fntc, Brushes.Black, CInt(ten(3) - 45), CInt(tenx(3) - 22))
        pg.DrawString("C", fntc, Brushes.Black, CInt(ten(2) - 22), CInt(tenx(2) + 5))
        pg.DrawString("D", fntc, Brushes.Black, CInt(ten(1) + 5), CInt(tenx(1) - 12))
        pg.DrawString("E", fntc, Brushes.Black, CInt(ten(5) - 22), CInt(tenx(5) + 5))
        pg.DrawString("F", fntc, Brushes.Black, CInt(ten(6) - 22), CInt(tenx(6) - 45))
        pg.DrawString("O", fntc, Brushes.Black, kkss - 45, tkk - 45)


        kt(1) = "　下の文は，点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aか" _
            & "ら線分BDへの垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△AC" _
            & "Dと△EBFが相似であることを証明したものである。(　　)に適語を入れなさい。"

        kt(20) = "　点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aから線分BDへ" _
            & "の垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△ACDと△EBF" _
            & "が相似であることを証明しなさい。"

        stkota(1) = "　下の文は，点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aか" _
            & "ら線分BDへの垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△AC" _
            & "Dと△EBFが相似であることを証明したものである。(　　)に適語を入れなさい。"

        kt(2) = "△ACDと(" & " 1 " & ")で"
        kt(3) = "　半円の(" & " 2 " & ")は90°より，∠ADC=90°だから，"
        kt(4) = "　垂線より，" & "(" & " 3 " & ")・・・・①"
        kt(5) = "　一つの(" & " 4 " & ")に対する円周角は等しいので，"
        kt(6) = "　　∠ACD=(" & " 5 " & ")・・・・②"
        kt(7) = "①,②より，" & "(" & " 6 " & ")が(" & " 7 " & ")等しいから"
        kt(8) = "　(" & " 8 " & ")" : kt(9) = "　" : kt(10) = "　" : kt(11) = "　"


        ' The filled lines differ from mon8 only in naming △EBF, ∠EFB and ∠EBF.
        stkota(2) = "△ACDと△EBFで"
        stkota(3) = "　半円の円周角は90°より，∠ADC=90°だから，"
        stkota(4) = "　垂線より，∠ADC=∠EFB・・・・①"
        stkota(5) = "　一つの弧に対する円周角は等しいので，"
        stkota(6) = "　　∠ACD=∠EBF・・・・②"
        stkota(7) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(8) = "　△ACD∽△EBF" : stkota(9) = "　" : stkota(10) = "　" : stkota(11) = "　"

        ' Eight answers for blanks 1 to 8; entries 9 and 10 are emptied, as in mon8.
        mkota(1) = "△EBF"
        mkota(2) = "円周角"
        mkota(3) = "∠ADC=∠EFB"
        mkota(4) = "弧"
        mkota(5) = "∠EBF"
        mkota(6) = "２組の角"
        mkota(7) = "それぞれ"
        mkota(8) = "△ACD∽△EBF"
        mkota(9) = ""
        mkota(10) = ""


        g.DrawImage(pic, 870, 100, 400, 400)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, kt(1), 46)
        Gyou2(60, 140, kt(2), 44)
        Gyou2(60, 180, kt(3), 44)
        Gyou2(60, 220, kt(4), 44)
        Gyou2(60, 260, kt(5), 44)
        Gyou2(60, 300, kt(6), 44)
        Gyou2(60, 340, kt(7), 44)
        Gyou2(60, 380, kt(8), 44)
        Gyou2(60, 420, kt(9), 44)
        Gyou2(60, 460, kt(10), 44)
        Gyou2(60, 500, kt(11), 44)


        itist(1) = 0 : itist(2) = 200 : itist(3) = 400 : itist(4) = 650
        itist(5) = 850 : itist(6) = 1000 : itist(7) = 1200 : itist(8) = 1400
        itist(9) = 2000 : itist(10) = 2300

        For i = 1 To 20
            monst(i) = kt(i)
        Next

        miti(1) = 0 : miti(2) = 140 : miti(3) = 180 : miti(4) = 220 : miti(5) = 260 : miti(6) = 300 : miti(7) = 340
        miti(8) = 380 : miti(9) = 420 : miti(10) = 460 : miti(11) = 500 : miti(16) = 3
        miti(17) = 400
        miti(18) = 850 : miti(19) = 100 : miti(20) = 44


        PictureBox1.Image = img


    End Sub


    ''' <summary>
    ''' Same figure as mon8. The text proves △ACD∽△AEF, which takes an extra step: ∠ABE and ∠AEF are
    ''' each 90°−∠BAE, so ∠ACD = ∠AEF. This gives ten blanks across kt(2) to kt(11).
    ''' </summary>
    Public Sub mon10()

        syoki()
        Button18.Show()
        Dim kt(20) As String
        monnum = 10

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ten(10), tenx(10), kden(2), kak(5) As Integer
        Dim r, kkss, tkk As Integer


        kkss = 300
        tkk = 300
        r = 250

        Do

            kak(1) = rnd.Next(10, 25)
            kak(2) = rnd.Next(100, 130)
            kak(3) = rnd.Next(170, 200)
            kak(4) = kak(2) + 180

            For i = 1 To 4
                ten(i) = kkss + r * Cos(kak(i) / 180 * PI)
                tenx(i) = tkk + r * Sin(kak(i) / 180 * PI)
            Next

            kden = Tkten(ten(1), tenx(1), ten(3), tenx(3), ten(4), tenx(4))

            ten(5) = kden(1)
            tenx(5) = kden(2)

            kden = Tkten(ten(4), tenx(4), ten(3), tenx(3), ten(5), tenx(5))

            ten(6) = kden(1)
            tenx(6) = kden(2)


        Loop Until ten(5) > 350

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        pg.DrawArc(pen2b, kkss - r, tkk - r, 2 * r, 2 * r, 0, 360)

        pg.DrawLine(pen2b, ten(1), tenx(1), ten(2), tenx(2))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(5), tenx(5))


        pg.DrawLine(pen2b, ten(1), tenx(1), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(3), tenx(3))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(2), tenx(2))
        pg.DrawLine(pen2b, ten(4), tenx(4), ten(1), tenx(1))

        pg.DrawLine(pen2b, ten(5), tenx(5), ten(6), tenx(6))

        Prkaku3(ten(4), tenx(4), ten(5), tenx(5), ten(1), tenx(1))
        Prkaku3(ten(4), tenx(4), ten(6), tenx(6), ten(5), tenx(5))

        pg.FillEllipse(Brushes.Black, kkss - 4, tkk - 4, 8, 8)

        pg.DrawString("A", fntc, Brushes.Black, CInt(ten(4) - 22), CInt(tenx(4) - 45))
        pg.DrawString("B", fntc, Brushes.Black, CInt(ten(3) - 45), CInt(tenx(3) - 22))
        pg.DrawString("C", fntc, Brushes.Black, CInt(ten(2) - 22), CInt(tenx(2) + 5))
        pg.DrawString("D", fntc, Brushes.Black, CInt(ten(1) + 5), CInt(tenx(1) - 12))
        pg.DrawString("E", fntc, Brushes.Black, CInt(ten(5) - 22), CInt(tenx(5) + 5))
        pg.DrawString("F", fntc, Brushes.Black, CInt(ten(6) - 22), CInt(tenx(6) - 45))
        pg.DrawString("O", fntc, Brushes.Black, kkss - 45, tkk - 45)


        kt(1) = "　下の文は，点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aか" _
            & "ら線分BDへの垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△AC" _
            & "Dと△AEFが相似であることを証明したものである。(　　)に適語を入れなさい。"

        kt(20) = "　点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aから線分BDへ" _
            & "の垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△ACDと△AEFが" _
            & "相似であることを証明しなさい。"

        stkota(1) = "　下の文は，点A～Dが円Oの円周上にあり，線分ACは円の中心を通り，点Aか" _
        & "ら線分BDへの垂線の交点をE，交点Eから線分ABへの垂線の交点をFとしたとき，△AC" _
        & "Dと△AEFが相似であることを証明したものである。(　　)に適語を入れなさい。"

        kt(2) = "△ACDと(" & " 1 " & ")で"
        kt(3) = "　半円の(" & " 2 " & ")は90°より，∠ADC=90°だから，"
        kt(4) = "　垂線より，" & "(" & " 3 " & ")・・・・①"
        ' Unlike mon8 and mon9, this line carries no blank, so every later blank number is one
        ' lower than the line's position would suggest.
        kt(5) = "　一つの弧に対する円周角は等しいので，"
        kt(6) = "　　∠ACD=(" & " 4 " & ")・・・・②"
        ' Blank 5 names the same angle as blank 4, as the filled line stkota(7) shows.
        kt(7) = "　(" & " 5 " & ")=90°-∠BAE・・・・③"
        kt(8) = "　∠AEF=90°-(" & " 6 " & ")・・・・④"
        kt(9) = "　②,③,④より，(" & " 7 " & ")・・・・⑤　"
        kt(10) = "①,⑤より，" & "(" & " 8 " & ")が(" & " 9 " & ")等しいから"
        kt(11) = "  (" & " 10 " & ")"

        stkota(2) = "△ACDと△AEFで"
        stkota(3) = "　半円の円周角は90°より，∠ADC=90°だから，"
        stkota(4) = "　垂線より，∠ADC=∠AFE・・・・①"
        stkota(5) = "　一つの弧に対する円周角は等しいので，"
        stkota(6) = "　　∠ACD=∠ABE・・・・②"
        stkota(7) = "　∠ABE=90°-∠BAE・・・・③"
        stkota(8) = "　∠AEF=90°-∠BAE・・・・④"
        stkota(9) = "　②,③,④より，∠ACD=∠AEF・・・・⑤　"
        stkota(10) = "①,⑤より，２組の角がそれぞれ等しいから"
        stkota(11) = "  △ACD∽△AEF"


        ' mkota(4) and mkota(5) are both ∠ABE because the two blanks name one angle. All ten
        ' entries are written, one per blank.
        mkota(1) = "△AEF"
        mkota(2) = "円周角"
        mkota(3) = "∠ADC=∠AFE"
        mkota(4) = "∠ABE"
        mkota(5) = "∠ABE"
        mkota(6) = "∠BAE"
        mkota(7) = "∠ACD=∠AEF"
        mkota(8) = "２組の角"
        mkota(9) = "それぞれ"
        mkota(10) = "△ACD∽△AEF"


        g.DrawImage(pic, 870, 100, 400, 400)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, kt(1), 46)
        Gyou2(60, 140, kt(2), 44)
        Gyou2(60, 180, kt(3), 44)
        Gyou2(60, 220, kt(4), 44)
        Gyou2(60, 260, kt(5), 44)
        Gyou2(60, 300, kt(6), 44)
        Gyou2(60, 340, kt(7), 44)
        Gyou2(60, 380, kt(8), 44)
        Gyou2(60, 420, kt(9), 44)
        Gyou2(60, 460, kt(10), 44)
        Gyou2(60, 500, kt(11), 44)


        ' The upper entries (1450, 1650 and 2000) differ from those of mon8 and mon9.
        itist(1) = 0 : itist(2) = 200 : itist(3) = 400 : itist(4) = 650
        itist(5) = 850 : itist(6) = 1000 : itist(7) = 1200 : itist(8) = 1450
        itist(9) = 1650 : itist(10) = 2000

        For i = 1 To 20
            monst(i) = kt(i)
        Next

        miti(1) = 0 : miti(2) = 140 : miti(3) = 180 : miti(4) = 220 : miti(5) = 260 : miti(6) = 300 : miti(7) = 340
        miti(8) = 380 : miti(9) = 420 : miti(10) = 460 : miti(11) = 500 : miti(16) = 3
        miti(17) = 400
        miti(18) = 850 : miti(19) = 100 : miti(20) = 44


        ' Assigned last, after the figure and all text rows are drawn.
        PictureBox1.Image = img


    End Sub
End Class

' Builds four similar-triangle proof exercises and shows their answers. Each problem method calls
' syoki, sets monnum, clears g and pg, places vertices with random offsets, and draws the figure
' and its letters through pg. It then fills three arrays: mon holds the question lines with
' numbered blanks, stkota the filled-in proof lines, and mkota the text for each blank. The
' question is written with Gyou2, answer positions go into itist and layout numbers into miti, mon
' is copied into monst, and PictureBox1 gets img. Button7_Click reads those shared arrays, so it
' shows whichever problem ran last; the other buttons each start one problem.
Partial Public Class Form21
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Problem 9 uses parallelogram ABCD with E on BC extended, and blank 3 is ∠BAE=∠CFE. syoki
    ''' runs first, and everything after it overwrites the shared arrays that Button7_Click later
    ''' reads.
    ''' </summary>
    Sub mon9()
        syoki()
        Button17.Show()
        ' mon is local and 1-based, and indices 8 to 19 are never assigned. The copy loop at the
        ' end still moves all 20 slots, so monst(8..19) become Nothing.
        Dim mon(20) As String
        monnum = 9

        ' Both surfaces are cleared before any drawing, g over 1300 by 600 and pg over 600 by 600,
        ' so strokes from the previous problem do not remain.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        ' By the labels drawn below, indices 1 to 7 are B, C, A, D, E, F, G; index 0 is unused.
        Dim tenx(10) As Integer
        Dim teny(10) As Integer
        Dim oten(2) As Integer

        tenx(1) = 100
        teny(1) = 400

        tenx(2) = 350
        teny(2) = 400

        ' A sits 200 pixels above B, shifted right by the rnd.Next(30, 80) offset. B and C are
        ' fixed on y 400, 250 apart.
        tenx(3) = tenx(1) + rnd.Next(30, 80)
        teny(3) = 200

        ' D = A + (C − B), so AD is parallel to BC and equal to it, which makes ABCD a
        ' parallelogram. With an offset of 50, A=(150,200) and D=(400,200).
        tenx(4) = tenx(3) + tenx(2) - tenx(1)
        teny(4) = teny(3)


        ' E stays on y 400 to the right of C, so it lies on BC extended past C.
        tenx(5) = tenx(2) + rnd.Next(100, 150)
        teny(5) = 400

        ' Kouten receives C and D, then A and E. Elements 1 and 2 of its result become the point
        ' labelled F; element 0 is ignored.
        oten = Kouten(tenx(2), teny(2), tenx(4), teny(4), tenx(3), teny(3), tenx(5), teny(5))
        tenx(6) = oten(1)
        teny(6) = oten(2)

        ' This is the same call with B in place of C, and its result is the point labelled G.
        oten = Kouten(tenx(1), teny(1), tenx(4), teny(4), tenx(3), teny(3), tenx(5), teny(5))
        tenx(7) = oten(1)
        teny(7) = oten(2)


        ' Six segments are drawn: AD, CD, AB, BE, AE and BD. BC has no stroke of its own because
        ' BE lies along it on y 400.
        pg.DrawLine(pen2b, tenx(3), teny(3), tenx(4), teny(4))
        pg.DrawLine(pen2b, tenx(2), teny(2), tenx(4), teny(4))
        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(3), teny(3))
        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(5), teny(5))
        pg.DrawLine(pen2b, tenx(3), teny(3), tenx(5), teny(5))
        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(4), teny(4))

        ' Fixed pixel offsets from each vertex place the letters. They do not follow the figure's
        ' shape, so moving a point may require changing its offset.
        pg.DrawString("E", fntc, Brushes.Black, tenx(5) + 5, teny(5) - 22)
        pg.DrawString("B", fntc, Brushes.Black, tenx(1) - 45, teny(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tenx(2) - 22, teny(2) + 5)
        pg.DrawString("D", fntc, Brushes.Black, tenx(4) + 5, teny(4) - 22)
        pg.DrawString("A", fntc, Brushes.Black, tenx(3) - 45, teny(3) - 22)
        pg.DrawString("F", fntc, Brushes.Black, tenx(6) + 5, teny(6) - 32)
        pg.DrawString("G", fntc, Brushes.Black, tenx(7) - 22, teny(7) - 45)

        ' mon(1) is the fill-in instruction and mon(20) is the wording for writing the whole
        ' proof. stkota(1) repeats mon(1), so the answer view carries the same heading.
        mon(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明したものである。(　　)に適語を入れなさい。"
        ' mon(2..7) carry blanks ( 1 ) to ( 7 ), stkota(2..7) are the same lines filled in, and
        ' mkota(n) is the text for blank n. The three must stay aligned by index.
        mon(2) = "△ABEと( 1 )で，"
        mon(3) = "平行四辺形の対辺は平行で，( 2 )は等しいから"
        mon(4) = "　∠BAE=( 3 )・・・・①"
        mon(5) = "　( 4 )より　∠E=( 5 )・・・・②"
        mon(6) = "①,②より，( 6 )等しいから"
        mon(7) = "　( 7 )"

        stkota(2) = "△ABEと△FCEで，"
        stkota(3) = "平行四辺形の対辺は平行で，同位角は等しいから"
        stkota(4) = "　∠BAE=∠CFE・・・・①"
        stkota(5) = "　共通な角より　∠E=∠E・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△ABE∽△FCE"

        mkota(1) = "△FCE"
        mkota(2) = "同位角"
        mkota(3) = "∠CFE"
        mkota(4) = "共通な角"
        mkota(5) = "∠E"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABE∽△FCE"


        ' pic is drawn at x 800, y 30, 500 pixels square; these are the same numbers later stored
        ' in miti(18), miti(19) and miti(17).
        g.DrawImage(pic, 800, 30, 500, 500)

        ' The y values 100 to 300 in steps of 40 are stored again in miti(2..7), and the last
        ' argument 44 matches miti(20).
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
        Gyou2(60, 100, mon(2), 44)
        Gyou2(60, 140, mon(3), 44)
        Gyou2(60, 180, mon(4), 44)
        Gyou2(60, 220, mon(5), 44)
        Gyou2(60, 260, mon(6), 44)
        Gyou2(60, 300, mon(7), 44)

        ' Button7_Click places answer n from itist(n): below 1000 means row y 0 at x itist; 1000
        ' to 1999 means y 50 at x itist−1000; 2000 to 2999 means y 100 at x itist−2000. So blanks
        ' 1 to 4 sit at x 0, 250, 500, 750, blanks 5 and 6 at 0 and 250 on the second row, and
        ' blank 7 at 0 on the third.
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000

        For i = 1 To 20
            monst(i) = mon(i)
        Next

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        ' A value of 3 selects Case 3 To 4 in Button7_Click, so answers appear as numbered blank
        ' fills rather than as the full stkota proof.
        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30
        miti(20) = 44
        ' img is assigned to PictureBox1 only after all drawing is finished.
        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' This uses the same figure, random offsets and layout as mon9. Only ① differs: the angles at
    ''' B and C, ∠ABE=∠FCE, replace ∠BAE=∠CFE.
    ''' </summary>
    Sub mon10()
        syoki()
        Button17.Show()
        Dim mon(20) As String

        monnum = 10

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim tenx(10) As Integer
        Dim teny(10) As Integer
        Dim oten(2) As Integer

        tenx(1) = 100
        teny(1) = 400

        tenx(2) = 350
        teny(2) = 400

        tenx(3) = tenx(1) + rnd.Next(30, 80)
        teny(3) = 200

        tenx(4) = tenx(3) + tenx(2) - tenx(1)
        teny(4) = teny(3)


        tenx(5) = tenx(2) + rnd.Next(100, 150)
        teny(5) = 400

        oten = Kouten(tenx(2), teny(2), tenx(4), teny(4), tenx(3), teny(3), tenx(5), teny(5))
        tenx(6) = oten(1)
        teny(6) = oten(2)

        oten = Kouten(tenx(1), teny(1), tenx(4), teny(4), tenx(3), teny(3), tenx(5), teny(5))
        tenx(7) = oten(1)
        teny(7) = oten(2)


        pg.DrawLine(pen2b, tenx(3), teny(3), tenx(4), teny(4))
        pg.DrawLine(pen2b, tenx(2), teny(2), tenx(4), teny(4))
        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(3), teny(3))
        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(5), teny(5))
        pg.DrawLine(pen2b, tenx(3), teny(3), tenx(5), teny(5))
        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(4), teny(4))

        pg.DrawString("E", fntc, Brushes.Black, tenx(5) + 5, teny(5) - 22)
        pg.DrawString("B", fntc, Brushes.Black, tenx(1) - 45, teny(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tenx(2) - 22, teny(2) + 5)
        pg.DrawString("D", fntc, Brushes.Black, tenx(4) + 5, teny(4) - 22)
        pg.DrawString("A", fntc, Brushes.Black, tenx(3) - 45, teny(3) - 22)
        pg.DrawString("F", fntc, Brushes.Black, tenx(6) + 5, teny(6) - 32)
        pg.DrawString("G", fntc, Brushes.Black, tenx(7) - 22, teny(7) - 45)

        mon(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△ABEと( 1 )で，"
        mon(3) = "平行四辺形の対辺は平行で，( 2 )は等しいから"
        ' Blank 3 becomes ∠FCE here. mon(4), stkota(4) and mkota(3) have to change together.
        mon(4) = "　∠ABE=( 3 )・・・・①"
        mon(5) = "　( 4 )より　∠E=( 5 )・・・・②"
        mon(6) = "①,②より，( 6 )等しいから"
        mon(7) = "　( 7 )"

        stkota(2) = "△ABEと△FCEで，"
        stkota(3) = "平行四辺形の対辺は平行で，同位角は等しいから"
        stkota(4) = "　∠ABE=∠FCE・・・・①"
        stkota(5) = "　共通な角より　∠E=∠E・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△ABE∽△FCE"

        mkota(1) = "△FCE"
        mkota(2) = "同位角"
        mkota(3) = "∠FCE"
        mkota(4) = "共通な角"
        mkota(5) = "∠E"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABE∽△FCE"


        g.DrawImage(pic, 800, 30, 500, 500)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
        Gyou2(60, 100, mon(2), 44)
        Gyou2(60, 140, mon(3), 44)
        Gyou2(60, 180, mon(4), 44)
        Gyou2(60, 220, mon(5), 44)
        Gyou2(60, 260, mon(6), 44)
        Gyou2(60, 300, mon(7), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000

        For i = 1 To 20
            monst(i) = mon(i)
        Next

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        ' The layout values match mon9, including the 500-pixel picture at (800,30).
        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30
        miti(20) = 44
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Problem 11 uses triangle ABC with perpendiculars from B and C, and proves △ADC∽△AEB by two
    ''' angles.
    ''' </summary>
    Sub mon11()
        syoki()
        Button17.Show()
        Dim mon(20) As String
        monnum = 11

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim tenx(10) As Integer
        Dim teny(10) As Integer
        Dim oten(2) As Integer

        ' B=(100,500) and C=(500,500) are fixed. A is at y 100, with x offset from B by
        ' rnd.Next(50, 350).
        tenx(1) = 100
        teny(1) = 500

        tenx(2) = 500
        teny(2) = 500

        tenx(3) = tenx(1) + rnd.Next(50, 350)
        teny(3) = 100

        ' The first Tkten call gets B, A, C, and its result D is joined to C. The second gets C,
        ' A, B, and its result E is joined to B. The argument order mirrors between the two calls.
        oten = Tkten(tenx(1), teny(1), tenx(3), teny(3), tenx(2), teny(2))
        tenx(4) = oten(1)
        teny(4) = oten(2)

        oten = Tkten(tenx(2), teny(2), tenx(3), teny(3), tenx(1), teny(1))
        tenx(5) = oten(1)
        teny(5) = oten(2)


        pg.DrawLine(pen2b, tenx(3), teny(3), tenx(1), teny(1))
        pg.DrawLine(pen2b, tenx(2), teny(2), tenx(1), teny(1))
        pg.DrawLine(pen2b, tenx(2), teny(2), tenx(3), teny(3))
        pg.DrawLine(pen2b, tenx(2), teny(2), tenx(4), teny(4))
        pg.DrawLine(pen2b, tenx(5), teny(5), tenx(1), teny(1))

        ' Prkaku3 receives the point triples A, D, C and A, E, B, the same vertex order as ∠ADC
        ' and ∠AEB in stkota(4).
        Prkaku3(tenx(3), teny(3), tenx(4), teny(4), tenx(2), teny(2))
        Prkaku3(tenx(3), teny(3), tenx(5), teny(5), tenx(1), teny(1))

        pg.DrawString("E", fntc, Brushes.Black, tenx(5) + 5, teny(5) - 22)
        pg.DrawString("B", fntc, Brushes.Black, tenx(1) - 45, teny(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tenx(2) - 22, teny(2) + 5)
        pg.DrawString("D", fntc, Brushes.Black, tenx(4) - 40, teny(4) - 22)
        pg.DrawString("A", fntc, Brushes.Black, tenx(3) - 22, teny(3) - 45)

        mon(1) = "　下の文は，△ABCの頂点B,Cから辺AC,辺ABに垂線をひき，その交点をE,Dとしたとき,△ADCと△AEBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　△ABCの頂点B,Cから辺AC,辺ABに垂線をひき，その交点をE,Dとしたとき,△ADCと△AEBが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，△ABCの頂点B,Cから辺AC,辺ABに垂線をひき，その交点をE,Dとしたとき,△ADCと△AEBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "  △ADCと( 1 )で，"
        mon(3) = "　頂点B,Cから辺AC,辺ABにひいた垂線の交点がE,Dより"
        mon(4) = "　　∠ADC=( 2 )=( 3 )・・・・①"
        mon(5) = "　　( 4 )より，∠A=( 5 )・・・②"
        mon(6) = "　①,②より，( 6 )等しいから"
        mon(7) = "　　( 7 )"

        stkota(2) = "  △ADCと△AEBで，"
        stkota(3) = "　頂点B,Cから辺AC,辺ABにひいた垂線の交点がE,Dより"
        stkota(4) = "　　∠ADC=∠AEB=90°・・・・①"
        stkota(5) = "　　共通な角より，∠A=∠A・・・②"
        stkota(6) = "　①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　　△ADC∽△AEB"

        mkota(1) = "△AEB"
        mkota(2) = "∠AEB"
        mkota(3) = "90°"
        mkota(4) = "共通な角"
        mkota(5) = "∠A"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ADC∽△AEB"


        ' The picture is smaller here, 450 square at (800,100), so miti(17) and miti(19) below
        ' differ from mon9 and mon10.
        g.DrawImage(pic, 800, 100, 450, 450)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 46)
        Gyou2(60, 100, mon(2), 44)
        Gyou2(60, 140, mon(3), 44)
        Gyou2(60, 180, mon(4), 44)
        Gyou2(60, 220, mon(5), 44)
        Gyou2(60, 260, mon(6), 44)
        Gyou2(60, 300, mon(7), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000

        For i = 1 To 20
            monst(i) = mon(i)
        Next

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        miti(16) = 3
        miti(17) = 450
        miti(18) = 800
        miti(19) = 100
        miti(20) = 44

        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Problem 12 proves △ABC∽△ADB from the common angle A and two side ratios, using one of five
    ''' random ratios.
    ''' </summary>
    Sub mon12()
        syoki()
        Button17.Show()
        Dim mon(20) As String
        monnum = 12
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim tenx(10) As Integer
        Dim teny(10) As Integer
        Dim oten(2) As Integer
        ' A=(250,100) and B=(100,400), so the step from A to B is (−150, 300).
        tenx(1) = 250
        teny(1) = 100

        tenx(2) = 100
        teny(2) = 400
        Dim hiA, hiB, nagaAB, nagaAC, nagaAD As Integer
        ' Each case uses consecutive integers hiA:hiB and sets AB=hiA·hiB, AC=hiB² and AD=hiA².
        ' That makes AB:AD and AC:AB both hiB:hiA; case 0 gives 12:9 = 16:12 = 4:3. Any new case
        ' must keep these products, or the printed ratios will not match the lengths.
        Select Case rnd.Next(0, 5)
            Case 0
                hiA = 3
                hiB = 4
                nagaAB = 12
                nagaAC = 16
                nagaAD = 9
            Case 1
                hiA = 4
                hiB = 5
                nagaAB = 20
                nagaAC = 25
                nagaAD = 16
            Case 2
                hiA = 5
                hiB = 6
                nagaAB = 30
                nagaAC = 36
                nagaAD = 25
            Case 3
                hiA = 6
                hiB = 7
                nagaAB = 42
                nagaAC = 49
                nagaAD = 36
            Case 4
                hiA = 7
                hiB = 8
                nagaAB = 56
                nagaAC = 64
                nagaAD = 49
        End Select
        ' C = A + (150, 300)·hiB/hiA, the mirror of the A-to-B step, so AC/AB = hiB/hiA. The /
        ' operator gives a Double that is rounded into Integer. In case 0, C = (250+200, 100+400)
        ' = (450,500); in case 4, 150/7·8 ≈ 171.4, so x becomes 421.
        tenx(3) = tenx(1) + (tenx(1) - tenx(2)) / hiA * hiB
        teny(3) = teny(1) + (teny(2) - teny(1)) / hiA * hiB

        ' D lies on AC at hiA/hiB of AB's length from A. In case 0, 250+112.5 = 362.5 rounds to
        ' even, giving D=(362,325).
        tenx(4) = tenx(1) + (tenx(1) - tenx(2)) / hiB * hiA
        teny(4) = teny(1) + (teny(2) - teny(1)) / hiB * hiA

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(2), teny(2))
        pg.DrawLine(pen2b, tenx(1), teny(1), tenx(3), teny(3))
        pg.DrawLine(pen2b, tenx(3), teny(3), tenx(2), teny(2))
        pg.DrawLine(pen2b, tenx(4), teny(4), tenx(2), teny(2))

        pg.DrawString("B", fntc, Brushes.Black, tenx(2) - 45, teny(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tenx(3) - 22, teny(3) + 5)
        pg.DrawString("D", fntc, Brushes.Black, tenx(4) - 30, teny(4) + 5)
        pg.DrawString("A", fntc, Brushes.Black, tenx(1) - 22, teny(1) - 45)

        ' Each SenNum call gets a segment (A–B, A–C, A–D), a third point and the length text such
        ' as "12cm". For AD the third point is the fixed (500,0).
        SenNum(tenx(1), teny(1), tenx(2), teny(2), tenx(3), teny(3), "auto", nagaAB.ToString + "cm", "MS", 20, 1, True)
        SenNum(tenx(1), teny(1), tenx(3), teny(3), tenx(2), teny(2), "auto", nagaAC.ToString + "cm", "MS", 20, 1, True)
        SenNum(tenx(1), teny(1), tenx(4), teny(4), 500, 0, "auto", nagaAD.ToString + "cm", "MS", 20, 1, True)

        mon(1) = "　下の文は図の△ABCと△ADBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　下で△ABCと△ADBが相似であることを証明しなさい。"
        stkota(1) = "　下の文は図の△ABCと△ADBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "  △ABCと( 1 )で，"
        mon(3) = "　　( 2 )より，( 3 )・・・①"
        mon(4) = "　　AB:AD=( 4 )・・・・②"
        ' hiB:hiA is built into the text of mon(5), stkota(4), stkota(5) and mkota(4), so the
        ' printed ratio follows the random case.
        mon(5) = "　　( 5 )=" + hiB.ToString + ":" + hiA.ToString + "・・・・③"
        mon(6) = "　①,②,③より，( 6 )等しいから"
        mon(7) = "　　( 7 )"

        stkota(2) = "  △ABCと△ADBで，"
        stkota(3) = "　　共通な角より，∠A=∠A・・・①"
        stkota(4) = "　　AB:AD=" + hiB.ToString + ":" + hiA.ToString + "・・・・②"
        stkota(5) = "　　AC:AB=" + hiB.ToString + ":" + hiA.ToString + "・・・・③"
        stkota(6) = "　①,②,③より，２組の辺の比が等しく，その間の角が等しいから"
        stkota(7) = "　　△ABC∽△ADB"

        mkota(1) = "△ADB"
        mkota(2) = "共通な角"
        mkota(3) = "∠A=∠A"
        mkota(4) = hiB.ToString + ":" + hiA.ToString
        mkota(5) = "AC:AB"
        mkota(6) = "２組の辺の比が等しく，その間の角が"
        mkota(7) = "△ABC∽△ADB"


        g.DrawImage(pic, 800, 100, 450, 450)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
        Gyou2(60, 100, mon(2), 44)
        Gyou2(60, 140, mon(3), 44)
        Gyou2(60, 180, mon(4), 44)
        Gyou2(60, 220, mon(5), 44)
        Gyou2(60, 260, mon(6), 44)
        Gyou2(60, 300, mon(7), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000

        For i = 1 To 20
            monst(i) = mon(i)
        Next

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        miti(16) = 3
        miti(17) = 450
        miti(18) = 800
        miti(19) = 100
        miti(20) = 44
        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Each click handler starts one problem, but button numbers do not follow problem numbers; for
    ''' example Button10 runs mon9 and Button13 runs mon12.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mon1()
    End Sub
    ''' <summary>
    ''' Shows the answers for the last problem built, using miti(16), mkota, itist and stkota.
    ''' Everything is drawn with Gyou23 and then shown as img3 in PictureBox3.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        ' A value of 2, 3 or 4 lists the numbered blank answers; any other value prints the filled
        ' proof lines from stkota.
        Select Case miti(16) '答え表示の処理

            Case 2
                ' Entries 1 to 14 are checked, and any with empty mkota text are skipped. The
                ' thousands part of itist picks the row (y 0, 50 or 100) and the remainder is x;
                ' itist of 3000 or more draws nothing. For example, itist(6)=1250 puts "(6) " plus
                ' the answer at x 250, y 50.
                For i = 1 To 14
                    If mkota(i) <> "" Then
                        Select Case itist(i)
                            Case < 1000
                                Gyou23(itist(i), 0, "(" + i.ToString + ") " + mkota(i), 44)
                            Case 1000 To 1999
                                Gyou23(itist(i) - 1000, 50, "(" + i.ToString + ") " + mkota(i), 44)
                            Case 2000 To 2999
                                Gyou23(itist(i) - 2000, 100, "(" + i.ToString + ") " + mkota(i), 44)
                        End Select
                    End If

                Next
            ' This branch has the same row and column rules as Case 2.
            Case 3 To 4
                For i = 1 To 14
                    If mkota(i) <> "" Then
                        Select Case itist(i)
                            Case < 1000
                                Gyou23(itist(i), 0, "(" + i.ToString + ") " + mkota(i), 44)
                            Case 1000 To 1999
                                Gyou23(itist(i) - 1000, 50, "(" + i.ToString + ") " + mkota(i), 44)
                            Case 2000 To 2999
                                Gyou23(itist(i) - 2000, 100, "(" + i.ToString + ") " + mkota(i), 44)
                        End Select
                    End If

                Next
            Case Else
                ' stkota(2..4) go in the left column at x itist(i), y 0, 40, 80. stkota(5..7) go
                ' 400 pixels further right on the same rows. mkota(1) is then printed at (750,
                ' 90).
                For i = 2 To 4
                    If stkota(i) <> "" Then Gyou23(itist(i), (i - 2) * 40, stkota(i), 25)
                Next
                For i = 5 To 7
                    If stkota(i) <> "" Then Gyou23(itist(i) + 400, (i - 5) * 40, stkota(i), 25)
                Next
                Gyou23(750, 3 * 30 + 0, "     答え" + mkota(1), 20)
        End Select
        PictureBox3.Image = img3
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        mon2()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        mon3()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        mon4()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        mon5()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        mon6()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        mon7()
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        mon8()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        mon9()
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        mon10()
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        mon11()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        mon12()
    End Sub

End Class

' Builds randomly varied geometry exercises on similar figures, together with the numbers behind
' them. Souji2 produces a random triangle and a scaled copy, each centred on (300,300), and packs
' their coordinates, side lengths and angles into one Integer array. Tkten finds a perpendicular
' foot and Prkaku3 draws a corner mark. mon1, mon2 and mon3 each blank the page, draw a figure
' into pg, copy the bitmap pic onto g and lay out the question text with Gyou2. They then fill the
' shared arrays monst, stkota, mkota, itist and miti with the question, its full proof and the
' answer for each numbered blank, and finish by assigning img to PictureBox1.
Partial Public Class Form21
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bitmap copied onto g by each mon routine at the figure's position and size.
    ''' </summary>
    Public pic As Bitmap
    ''' <summary>
    ''' Font for the vertex letters drawn on pg.
    ''' </summary>
    Dim fntc As Font
    ''' <summary>
    ''' Number of the problem currently shown: mon1, mon2 and mon3 set it to 1, 2 and 3.
    ''' </summary>
    Public monnum As Integer

    ''' <summary>
    ''' Returns a 22-element array with index 0 unused. m(1..6) hold the vertices of a random
    ''' triangle as x,y pairs in the order apex, left base end, right base end, and m(7..9) hold
    ''' sides a, b, c divided by bai. m(10..15) hold the vertices of a scaled copy in the same
    ''' order, m(16..18) its sides divided by bai, and m(19..21) three Kakudeg angles. seigen caps
    ''' every side, and bai must be nonzero, because an infinite Double quotient cannot be converted
    ''' to Integer.
    ''' </summary>
    Public Function Souji2(ByVal seigen As Integer, ByVal bai As Integer) As Integer()
        ' Both triangles are shifted so the centre of their bounding box lands on (300,300).
        Const ax0 As Integer = 300
        Const ay0 As Integer = 300
        Dim ax(4) As Integer
        Dim ay(4) As Integer
        Dim a, b, c As Integer
        Dim x(4) As Integer
        Dim min_x, min_y, max_x, max_y As Integer
        ' The left base end is fixed at (60,500), and the base of length c runs right along y =
        ' 500.
        Const h_axs As Integer = 60
        Const h_ays As Integer = 500
        Dim ds_x, ds_y As Integer
        Dim m(21) As Integer
        Dim kakuA, kakuB, kakuC, hantei As Integer

        ax(1) = h_axs
        ay(1) = h_ays

        ' The cases differ in start value mini, step tugihugi and step count. hantei records which
        ' case ran so that the later scale factor matches the step.
        Select Case (rnd.Next(0, 5))
            Case 0
                Dim mini, tugihugi As Integer
                mini = 240
                tugihugi = 80
                hantei = 0
                Do
                    ' Gives c one of 240, 320, 400, 480, 560, since the upper bound of Next is
                    ' exclusive. The loop retries until c fits under seigen, so a seigen below 240
                    ' never exits.
                    c = mini + (rnd.Next(0, 5) * tugihugi)
                Loop Until c <= seigen

                ax(2) = ax(1) + c
                ay(2) = h_ays
                Do
                    ' a and b must differ from each other and from c, so at least three grid
                    ' values must be at most seigen. With seigen 399, only 240 and 320 qualify and
                    ' this loop never ends. Only c < a + b is tested.
                    a = mini + (rnd.Next(0, 5) * tugihugi)
                    b = mini + (rnd.Next(0, 5) * tugihugi)

                Loop Until (a <> b) And (a <> c) And (b <> c) And (a <= seigen) And (b <= seigen) And (c < (a + b))
            Case 1
                Dim mini, tugihugi As Integer
                mini = 240
                tugihugi = 40
                hantei = 1
                Do
                    ' Finer grid: seven values from 240 to 480 in steps of 40.
                    c = mini + (rnd.Next(0, 7) * tugihugi)
                Loop Until c <= seigen

                ax(2) = ax(1) + c
                ay(2) = h_ays
                Do
                    a = mini + (rnd.Next(0, 7) * tugihugi)
                    b = mini + (rnd.Next(0, 7) * tugihugi)

                Loop Until (a <> b) And (a <> c) And (b <> c) And (a <= seigen) And (b <= seigen) And (c < (a + b))
            Case 2
                Dim mini, tugihugi As Integer
                mini = 240
                tugihugi = 60
                hantei = 2
                Do
                    ' Five values from 240 to 480 in steps of 60.
                    c = mini + (rnd.Next(0, 5) * tugihugi)
                Loop Until c <= seigen

                ax(2) = ax(1) + c
                ay(2) = h_ays
                Do
                    a = mini + (rnd.Next(0, 5) * tugihugi)
                    b = mini + (rnd.Next(0, 5) * tugihugi)

                Loop Until (a <> b) And (a <> c) And (b <> c) And (a <= seigen) And (b <= seigen) And (c < (a + b))
            Case 3
                Dim mini, tugihugi As Integer
                mini = 250
                tugihugi = 50
                hantei = 3
                Do
                    c = mini + (rnd.Next(0, 5) * tugihugi)
                Loop Until c <= seigen

                ax(2) = ax(1) + c
                ay(2) = h_ays
                Do
                    ' c comes from 250 to 450 in steps of 50, while a and b may also reach 500
                    ' because they allow six steps.
                    a = mini + (rnd.Next(0, 6) * tugihugi)
                    b = mini + (rnd.Next(0, 6) * tugihugi)

                Loop Until (a <> b) And (a <> c) And (b <> c) And (a <= seigen) And (b <= seigen) And (c < (a + b))
            Case 4
                Dim mini, tugihugi As Integer
                mini = 240
                tugihugi = 60
                hantei = 4
                Do
                    c = mini + (rnd.Next(0, 5) * tugihugi)
                Loop Until c <= seigen

                ax(2) = ax(1) + c
                ay(2) = h_ays
                Do
                    ' a and b range over 240 to 540 in steps of 60, one step beyond the range of
                    ' c.
                    a = mini + (rnd.Next(0, 6) * tugihugi)
                    b = mini + (rnd.Next(0, 6) * tugihugi)

                Loop Until (a <> b) And (a <> c) And (b <> c) And (a <= seigen) And (b <= seigen) And (c < (a + b))

        End Select

        ' The apex is read from elements 3 and 4 of the array Enkouten returns for the two base
        ' ends with lengths a and b.
        x = Enkouten(ax(1), ay(1), a, ax(2), ay(2), b)
        ax(3) = x(3)
        ay(3) = x(4)

        ' Bounding box of the three vertices, seeded with vertex 1 and widened by vertices 2 and
        ' 3.
        min_x = ax(1)
        max_x = ax(1)
        min_y = ay(1)
        max_y = ay(1)

        For ixs = 2 To 3
            If max_x < ax(ixs) Then max_x = ax(ixs)
            If min_x > ax(ixs) Then min_x = ax(ixs)
            If max_y < ay(ixs) Then max_y = ay(ixs)
            If min_y > ay(ixs) Then min_y = ay(ixs)
        Next
        ' The Double quotient is rounded into Integer: with bai 80, a side of 400 becomes 5, and
        ' 360 gives 4.5, which banker's rounding turns into 4.
        m(7) = a / bai
        m(8) = b / bai
        m(9) = c / bai


        ' Angles come only from the unscaled triangle; the three calls rotate which vertex takes
        ' which argument position. The values are stored in m(19..21) for both triangles.
        kakuA = Kakudeg(ax(1), ay(1), ax(3), ay(3), ax(2), ay(2), 1, "60", False)
        kakuB = Kakudeg(ax(3), ay(3), ax(1), ay(1), ax(2), ay(2), 1, "60", False)
        kakuC = Kakudeg(ax(1), ay(1), ax(2), ay(2), ax(3), ay(3), 1, "60", False)


        ' Box centre, rounded to Integer. Subtracting the offset from every vertex moves that
        ' centre onto (ax0, ay0).
        ax(0) = (max_x + min_x) / 2
        ay(0) = (max_y + min_y) / 2
        ds_x = ax(0) - ax0
        ds_y = ay(0) - ay0

        For ixs = 1 To 3
            ax(ixs) = ax(ixs) - ds_x
            ay(ixs) = ay(ixs) - ds_y
        Next
        ' Stored after centring: apex first, then the left and right base ends.
        m(1) = ax(3) : m(2) = ay(3)
        m(3) = ax(1) : m(4) = ay(1)
        m(5) = ax(2) : m(6) = ay(2)

        ' Scale factor per case, random in cases 0 and 3. Each denominator divides its case's
        ' start and step, so scaled sides stay whole. For example, with step 80, 5/8 of 320 is 200
        ' and 7/8 of 240 is 210.
        Select Case hantei
            Case 0
                Select Case (rnd.Next(0, 3))
                    Case 0
                        c = (c * 3) / 4
                        b = (b * 3) / 4
                        a = (a * 3) / 4
                    Case 1
                        c = (c * 5) / 8
                        b = (b * 5) / 8
                        a = (a * 5) / 8
                    Case 2
                        c = (c * 7) / 8
                        b = (b * 7) / 8
                        a = (a * 7) / 8
                End Select
            Case 1
                c = (c * 3) / 4
                b = (b * 3) / 4
                a = (a * 3) / 4
            Case 2
                c = (c * 2) / 3
                b = (b * 2) / 3
                a = (a * 2) / 3
            Case 3
                Select Case (rnd.Next(0, 2))
                    Case 0
                        c = (c * 3) / 5
                        b = (b * 3) / 5
                        a = (a * 3) / 5
                    Case 1
                        c = (c * 4) / 5
                        b = (b * 4) / 5
                        a = (a * 4) / 5
                End Select
            Case 4
                c = (c * 2) / 3
                b = (b * 2) / 3
                a = (a * 2) / 3
        End Select

        ' The scaled triangle is rebuilt from the same base origin and then centred like the
        ' first.
        ax(1) = h_axs
        ay(1) = h_ays

        ax(2) = ax(1) + c
        ay(2) = h_ays

        x = Enkouten(ax(1), ay(1), a, ax(2), ay(2), b)
        ax(3) = x(3)
        ay(3) = x(4)

        min_x = ax(1)
        max_x = ax(1)
        min_y = ay(1)
        max_y = ay(1)

        For ixs = 2 To 3
            If max_x < ax(ixs) Then max_x = ax(ixs)
            If min_x > ax(ixs) Then min_x = ax(ixs)
            If max_y < ay(ixs) Then max_y = ay(ixs)
            If min_y > ay(ixs) Then min_y = ay(ixs)
        Next

        ' The second triangle is centred on (300,300) too, so both triangles share one centre
        ' point.
        ax(0) = (max_x + min_x) / 2
        ay(0) = (max_y + min_y) / 2
        ds_x = ax(0) - ax0
        ds_y = ay(0) - ax0

        For ixs = 1 To 3
            ax(ixs) = ax(ixs) - ds_x
            ay(ixs) = ay(ixs) - ds_y
        Next
        m(10) = ax(3) : m(11) = ay(3)
        m(12) = ax(1) : m(13) = ay(1)
        m(14) = ax(2) : m(15) = ay(2)
        ' Scaled sides, rounded the same way as m(7..9).
        m(16) = a / bai
        m(17) = b / bai
        m(18) = c / bai
        m(19) = kakuA
        m(20) = kakuB
        m(21) = kakuC
        Return m
    End Function
    ''' <summary>
    ''' Returns in elements 1 and 2 the foot of the perpendicular from (x3,y3) to the line through
    ''' (x1,y1) and (x2,y2). tx is the projection's x with every term over the squared length, and
    ''' ty follows from the slope, so x1 must differ from x2. Example: (0,0), (10,0), (3,5) gives
    ''' tbunsi 300 and tbunbo 100, so tx = 3 and ty = 0.
    ''' </summary>
    Public Function Tkten(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer) As Integer()
        Dim TANt(2) As Integer
        Dim tbunsi As Integer
        Dim tbunbo As Integer
        Dim tx, ty As Integer


        tbunsi = (y3 - y1) * (x2 - x1) * (y2 - y1) + x3 * (x2 - x1) * (x2 - x1) + x1 * (y2 - y1) * (y2 - y1)
        tbunbo = (y2 - y1) * (y2 - y1) + (x2 - x1) * (x2 - x1)
        tx = tbunsi / tbunbo

        ' y on the line at x = tx: y1 + (y2 - y1)(tx - x1)/(x2 - x1), written over the common
        ' denominator.
        tbunsi = (y2 - y1) * (tx - x1) + y1 * (x2 - x1)
        tbunbo = (x2 - x1)
        ty = tbunsi / tbunbo

        TANt(1) = tx
        TANt(2) = ty
        Return TANt
    End Function
    ''' <summary>
    ''' Draws a corner mark at vertex (fx2,fy2). Points r = 20 pixels along the rays towards
    ''' (fx1,fy1) and (fx3,fy3) are joined to the fourth corner of the parallelogram they form with
    ''' the vertex. Directions are rounded to whole degrees in ta and tb before use.
    ''' </summary>
    Public Sub Prkaku3(ByVal fx1 As Integer, ByVal fy1 As Integer, ByVal fx2 As Integer, ByVal fy2 As Integer, ByVal fx3 As Integer, ByVal fy3 As Integer)
        Dim ta As Integer
        Dim tb As Integer
        Const r As Integer = 20
        Dim du1, du2, du3, du4 As Integer

        ta = Math.Atan2(fy1 - fy2, fx1 - fx2) * 180 / Math.PI
        tb = Math.Atan2(fy3 - fy2, fx3 - fx2) * 180 / Math.PI

        ' Example: with vertex (100,100), the point (100,0) gives ta = -90 and the ray point
        ' (100,80). The point (200,100) gives tb = 0 and the ray point (120,100).
        du1 = fx2 + r * Math.Cos(ta / 180 * Math.PI)
        du2 = fy2 + r * Math.Sin(ta / 180 * Math.PI)
        du3 = fx2 + r * Math.Cos(tb / 180 * Math.PI)
        du4 = fy2 + r * Math.Sin(tb / 180 * Math.PI)


        Dim hx3, hy3 As Integer
        ' The fourth corner is the two ray points summed minus the vertex: (120,80) in the
        ' example. The mark is then (100,80)-(120,80) and (120,100)-(120,80).
        hx3 = du1 + du3 - fx2
        hy3 = du2 + du4 - fy2

        pg.DrawLine(pen1b, du1, du2, hx3, hy3)
        pg.DrawLine(pen1b, du3, du4, hx3, hy3)
    End Sub
    ''' <summary>
    ''' Problem 1 places point O beside triangle ABC and sets D = O + (O - A)/2, and likewise for E
    ''' from B and F from C, so DEF is a half-size, point-reflected copy of ABC. mon holds the proof
    ''' with 14 blanks, stkota the full proof and mkota the answer to each blank.
    ''' </summary>
    Public Sub mon1()
        syoki()
        Button9.Show()
        Dim mon(20) As String

        monnum = 1
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim a(2) As Integer

        x(1) = 50
        y(1) = 400
        x(2) = 350
        y(2) = 400
        ' A gets a random x between B and C, with the upper bound exclusive, 300 pixels above the
        ' base.
        x(3) = rnd.Next(x(1), x(2))
        y(3) = 100

        x(4) = 400
        y(4) = 250
        pg.FillEllipse(Brushes.Black, x(4) - 4, y(4) - 4, 8, 8)

        ' With B at (50,400) and O at (400,250), E is (575,175). Halves from the random A, such as
        ' 149.5, round to the even integer 150.
        x(5) = x(4) + ((x(4) - x(1)) / 2)
        y(5) = y(4) + ((y(4) - y(1)) / 2)

        x(6) = x(4) + ((x(4) - x(2)) / 2)
        y(6) = y(4) + ((y(4) - y(2)) / 2)

        x(7) = x(4) + ((x(4) - x(3)) / 2)
        y(7) = y(4) + ((y(4) - y(3)) / 2)

        ' Thin pen1b lines run from each vertex through O to its image, and pen2b draws both
        ' triangles.
        pg.DrawLine(pen1b, x(1), y(1), x(5), y(5))
        pg.DrawLine(pen1b, x(2), y(2), x(6), y(6))
        pg.DrawLine(pen1b, x(3), y(3), x(7), y(7))


        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(3), y(3), x(2), y(2))

        pg.DrawLine(pen2b, x(5), y(5), x(6), y(6))
        pg.DrawLine(pen2b, x(5), y(5), x(7), y(7))
        pg.DrawLine(pen2b, x(6), y(6), x(7), y(7))

        pg.DrawString("A", fntc, Brushes.Black, x(3) - 22, y(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, x(1) - 35, y(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(2) + 5, y(2) - 22)
        pg.DrawString("D", fntc, Brushes.Black, x(7) - 22, y(7) + 5)
        pg.DrawString("E", fntc, Brushes.Black, x(5), y(5) - 22)
        pg.DrawString("F", fntc, Brushes.Black, x(6) - 40, y(6) - 22)
        pg.DrawString("O", fntc, Brushes.Black, x(4) - 40, y(4) - 22)

        ' mon(1) is the fill-in instruction and mon(20) the wording that asks for the whole proof.
        ' stkota(1) repeats mon(1) so the answer sheet opens with the same prompt.
        mon(1) = "　下の文は，△ABCの外側に点Oをとり各頂点と結んだ延長上にAO,BO,COの#1/2#の長さを点D,E,Fにした。このとき△ABCと△DEFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　△ABCの外側に点Oをとり各頂点と結んだ延長上にAO,BO,COの#1/2#の長さを点D,E,Fにした。このとき△ABCと△DEFが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，△ABCの外側に点Oをとり各頂点と結んだ延長上にAO,BO,COの#1/2#の長さを点D,E,Fにした。このとき△ABCと△DEFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△ABOと( 1 )で，"
        mon(3) = "　仮定より，AO:DO=BO:EO=( 2 )・・・①"
        mon(4) = "　( 3 )は等しいから，∠AOB=( 4 )・・・②"
        mon(5) = "①,②より，( 5 )が等しく，( 6 )が等しいので"
        mon(6) = "　△ABO∽△DEO，したがって，∠ABO=( 7 )・・③"
        mon(7) = "同様にして，∠CBO=( 8 )・・④"
        mon(8) = "　∠BCO=( 9 )・・⑤，∠ACO=( 10 )・・⑥"
        mon(9) = "△ABCと△DEFで"
        mon(10) = "　③,④より,∠ABC=∠ABO+∠CBO=∠DEO+∠FEO=( 11 )・・⑦"
        mon(11) = "　⑤,⑥より.∠BCA=∠BCO-∠ACO=∠EFO-∠DFO=( 12 )・・⑧"
        mon(12) = "⑦,⑧より( 13 )等しいので"
        mon(13) = "　　( 14 )"

        stkota(2) = "△ABOと△DEOで，"
        stkota(3) = "　仮定より，AO:DO=BO:EO=2:1・・・①"
        stkota(4) = "　対頂角は等しいから，∠AOB=∠DOE・・・②"
        stkota(5) = "①,②より，２組の辺の比が等しく，その間の角が等しいので"
        stkota(6) = "　△ABO∽△DEO，したがって，∠ABO=∠DEO・・③"
        stkota(7) = "同様にして，∠CBO=∠FEO・・④"
        stkota(8) = "　∠BCO=∠EFO・・⑤，∠ACO=∠DFO・・⑥"
        stkota(9) = "△ABCと△DEFで"
        stkota(10) = "　③,④より,∠ABC=∠ABO+∠CBO=∠DEO+∠FEO=∠DEF・・⑦"
        stkota(11) = "　⑤,⑥より.∠BCA=∠BCO-∠ACO=∠EFO-∠DFO=∠EFD・・⑧"
        stkota(12) = "⑦,⑧より２組の角がそれぞれ等しいので"
        stkota(13) = "　　△ABC∽△DEF"

        ' mkota(n) answers blank ( n ) in the mon lines.
        mkota(1) = "△DEO"
        mkota(2) = "2:1"
        mkota(3) = "対頂角"
        mkota(4) = "∠DOE"
        mkota(5) = "２組の辺の比"
        mkota(6) = "その間の角"
        mkota(7) = "∠DEO"
        mkota(8) = "∠FEO"
        mkota(9) = "∠EFO"
        mkota(10) = "∠DFO"
        mkota(11) = "∠DEF"
        mkota(12) = "∠EFD"
        mkota(13) = "２組の角がそれぞれ"
        mkota(14) = "△ABC∽△DEF"

        ' Copies pic to x = 800, y = 100 at 450 by 450; miti(17..19) below record this size and
        ' position.
        g.DrawImage(pic, 400 * 2, 200 \ 2, 225 * 2, 225 * 2)

        ' The second arguments step by 40 from 100 and are mirrored in miti(2..13). The last
        ' argument, 44, is mirrored in miti(20).
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
        Gyou2(60, 100, mon(2), 44)
        Gyou2(60, 140, mon(3), 44)
        Gyou2(60, 180, mon(4), 44)
        Gyou2(60, 220, mon(5), 44)
        Gyou2(60, 260, mon(6), 44)
        Gyou2(60, 300, mon(7), 44)
        Gyou2(60, 340, mon(8), 44)
        Gyou2(60, 380, mon(9), 44)
        Gyou2(60, 420, mon(10), 44)
        Gyou2(60, 460, mon(11), 44)
        Gyou2(60, 500, mon(12), 44)
        Gyou2(60, 540, mon(13), 44)

        ' One ascending value per blank, 14 entries matching mkota(1..14).
        itist(1) = 0
        itist(2) = 200
        itist(3) = 400
        itist(4) = 600
        itist(5) = 850
        itist(6) = 1000
        itist(7) = 1200
        itist(8) = 1400
        itist(9) = 1600
        itist(10) = 1800
        itist(11) = 2000
        itist(12) = 2200
        itist(13) = 2400
        itist(14) = 2750

        ' Copies all 20 slots, including the unset 14 to 19 and the full-proof wording in slot 20.
        For ixs = 1 To 20
            monst(ixs) = mon(ixs)
        Next

        ' miti(1..13) mirror the y arguments given to Gyou2 above. miti(17..20) hold the image
        ' size, x, y and the text argument 44. miti(14) and miti(15) are not set here.
        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300
        miti(8) = 340
        miti(9) = 380
        miti(10) = 420
        miti(11) = 460
        miti(12) = 500
        miti(13) = 540
        miti(16) = 3
        miti(17) = 450
        miti(18) = 400 * 2
        miti(19) = 100
        miti(20) = 44

        PictureBox1.Image() = img
    End Sub
    ''' <summary>
    ''' Problem 2 is parallelogram ABCD with base B (100,400) to C (350,400) and E on the extension
    ''' of BC. F is where AE meets CD and G where AE meets BD, and the 7-blank proof shows that ABG
    ''' is similar to FDG through alternate angles. This routine shows Button17, where mon1 shows
    ''' Button9.
    ''' </summary>
    Public Sub mon2()
        syoki()
        Button17.Show()
        Dim mon(20) As String

        monnum = 2
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim a(2) As Integer

        x(1) = 100
        y(1) = 400
        x(2) = 350
        y(2) = 400
        ' A sits 30 to 79 pixels right of B, and D = A + (C - B) makes ABCD a parallelogram. E
        ' lies 100 to 149 pixels past C on the base line.
        x(3) = x(1) + rnd.Next(30, 80)
        y(3) = 200
        x(4) = (x(3)) + x(2) - x(1)
        y(4) = y(3)
        x(5) = x(2) + rnd.Next(100, 150)
        y(5) = 400

        ' F is the point Kouten returns for C–D and A–E; G uses B–D and A–E.
        a = Kouten(x(2), y(2), x(4), y(4), x(3), y(3), x(5), y(5))
        x(6) = a(1)
        y(6) = a(2)

        a = Kouten(x(1), y(1), x(4), y(4), x(3), y(3), x(5), y(5))
        x(7) = a(1)
        y(7) = a(2)

        ' Drawn edges: AD, CD, AB, BE (which covers BC), AE and the diagonal BD.
        pg.DrawLine(pen2b, x(3), y(3), x(4), y(4))
        pg.DrawLine(pen2b, x(2), y(2), x(4), y(4))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5))
        pg.DrawLine(pen2b, x(3), y(3), x(5), y(5))
        pg.DrawLine(pen2b, x(1), y(1), x(4), y(4))

        pg.DrawString("E", fntc, Brushes.Black, x(5) + 5, y(5) - 22)
        pg.DrawString("B", fntc, Brushes.Black, x(1) - 45, y(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(2) - 22, y(2) + 5)
        pg.DrawString("D", fntc, Brushes.Black, x(4) + 5, y(4) - 22)
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 45, y(3) - 22)
        pg.DrawString("F", fntc, Brushes.Black, x(6) + 5, y(6) - 32)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 22, y(7) - 45)


        mon(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△ABGと( 1 )で，"
        mon(3) = "平行四辺形の( 2 )は平行で，( 3 )は等しいから"
        mon(4) = "　∠GAB=( 4 )・・・・①"
        mon(5) = "　∠GBA=( 5 )・・・・②"
        mon(6) = "①,②より，( 6 )等しいから"
        mon(7) = "　( 7 )"
        stkota(2) = "△ABGと△FDGで，"
        stkota(3) = "平行四辺形の対辺は平行で，錯角は等しいから"
        stkota(4) = "　∠GAB=∠GFD・・・・①"
        stkota(5) = "　∠GBA=∠GDF・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△ABG∽△FDG"
        mkota(1) = "△FDG"
        mkota(2) = "対辺"
        mkota(3) = "錯角"
        mkota(4) = "∠GFD"
        mkota(5) = "∠GDF"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABG∽△FDG"


        ' The copy is larger than in problem 1, 500 by 500 at (800,30), matching miti(17) and
        ' miti(19).
        g.DrawImage(pic, 400 * 2, 30, 250 * 2, 250 * 2)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mon(1), 45)
        Gyou2(60, 100, mon(2), 44)
        Gyou2(60, 140, mon(3), 44)
        Gyou2(60, 180, mon(4), 44)
        Gyou2(60, 220, mon(5), 44)
        Gyou2(60, 260, mon(6), 44)
        Gyou2(60, 300, mon(7), 44)

        ' Seven ascending entries, one per blank in mkota(1..7).
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000


        For ixs = 1 To 20
            monst(ixs) = mon(ixs)
        Next

        ' Only seven text lines here, so miti(8..13) are not set.
        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300
        miti(16) = 3
        miti(17) = 500
        miti(18) = 400 * 2
        miti(19) = 30
        miti(20) = 44

        PictureBox1.Image() = img
    End Sub
    ''' <summary>
    ''' Problem 3 uses the same random parallelogram figure as mon2. Its proof reaches the
    ''' similarity of ABG and FDG through one pair of alternate angles and the vertical angles at G,
    ''' so blanks 2 to 5 and their answers differ.
    ''' </summary>
    Public Sub mon3()
        syoki()
        Button17.Show()
        Dim mon(20) As String

        monnum = 3
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim a(2) As Integer

        x(1) = 100
        y(1) = 400
        x(2) = 350
        y(2) = 400
        ' The geometry matches mon2, and A and E are drawn afresh on every call.
        x(3) = x(1) + rnd.Next(30, 80)
        y(3) = 200
        x(4) = (x(3)) + x(2) - x(1)
        y(4) = y(3)
        x(5) = x(2) + rnd.Next(100, 150)
        y(5) = 400

        a = Kouten(x(2), y(2), x(4), y(4), x(3), y(3), x(5), y(5))
        x(6) = a(1)
        y(6) = a(2)

        a = Kouten(x(1), y(1), x(4), y(4), x(3), y(3), x(5), y(5))
        x(7) = a(1)
        y(7) = a(2)

        pg.DrawLine(pen2b, x(3), y(3), x(4), y(4))
        pg.DrawLine(pen2b, x(2), y(2), x(4), y(4))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5))
        pg.DrawLine(pen2b, x(3), y(3), x(5), y(5))
        pg.DrawLine(pen2b, x(1), y(1), x(4), y(4))

        pg.DrawString("E", fntc, Brushes.Black, x(5) + 5, y(5) - 22)
        pg.DrawString("B", fntc, Brushes.Black, x(1) - 45, y(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(2) - 22, y(2) + 5)
        pg.DrawString("D", fntc, Brushes.Black, x(4) + 5, y(4) - 22)
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 45, y(3) - 22)
        pg.DrawString("F", fntc, Brushes.Black, x(6) + 5, y(6) - 32)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 22, y(7) - 45)


        ' The prompt texts are the same as in mon2; only the proof lines below change.
        mon(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△ABGと( 1 )で，"
        mon(3) = "平行四辺形の対辺は平行で，( 2 )は等しいから"
        mon(4) = "　∠GAB=( 3 )・・・・①"
        mon(5) = "　( 4 )は等しいから　∠AGB=( 5 )・・・・②"
        mon(6) = "①,②より，( 6 )等しいから"
        mon(7) = "　( 7 )"
        stkota(2) = "△ABGと△FDGで，"
        stkota(3) = "平行四辺形の対辺は平行で，錯角は等しいから"
        stkota(4) = "　∠GAB=∠GFD・・・・①"
        stkota(5) = "　対頂角は等しいから　∠AGB=∠FGD・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△ABG∽△FDG"
        ' Answers in blank order: the alternate-angle pair fills 2 and 3, and the vertical-angle
        ' pair fills 4 and 5.
        mkota(1) = "△FDG"
        mkota(2) = "錯角"
        mkota(3) = "∠GFD"
        mkota(4) = "対頂角"
        mkota(5) = "∠FGD"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABG∽△FDG"


        g.DrawImage(pic, 400 * 2, 30, 250 * 2, 250 * 2)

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


        For ixs = 1 To 20
            monst(ixs) = mon(ixs)
        Next

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300
        miti(16) = 3
        miti(17) = 500
        miti(18) = 400 * 2
        miti(19) = 30
        miti(20) = 44

        ' Shows the rebuilt page by assigning img to the PictureBox.
        PictureBox1.Image() = img
    End Sub
End Class

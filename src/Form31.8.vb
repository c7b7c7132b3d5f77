' Builds four geometry exercises, one per method, each started by its own call. Each method first
' calls syoki and then clears the 1300 by 600 surface g and the 600 by 600 surface pg. It then
' computes vertex coordinates, draws the lines and letters through pg, draws pic onto g and writes
' the question lines with Gyou2. Before it ends, each method fills the shared arrays: monnum,
' monst (from m), stkota with the complete proof, mkota with the answer for each numbered blank,
' itist, and miti with line positions and picture placement. mon3, mon4 and mon6 take some
' vertices from rnd, so repeating one of those calls gives a differently shaped figure, while mon5
' uses fixed vertices.
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dashed pen used only by mon6, for the two segments that the fold carries away from B.
    ''' </summary>
    Private hpen As Pen

    ''' <summary>
    ''' Exercise 3, on BD:DC=AB:AC with the auxiliary line EC. The letters drawn below name the
    ''' points: 1 is B, 2 is C, 3 is E, 6 is A and 8 is D. Points 4, 5 and 7 serve only the
    ''' construction and are never drawn, and index 0 of each array is never used.
    ''' </summary>
    Public Sub mon3()
        syoki()
        Button9.Show()
        ' Only m(1) to m(11) and m(20) get text; the other slots stay Nothing and are copied into
        ' monst as they are.
        Dim m(20) As String
        monnum = 3


        ' Both surfaces are blanked before drawing, so nothing from the previous exercise remains
        ' under the new figure.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim p(2) As Integer

        ' B and C share y=550, so BC is horizontal. Random.Next excludes its upper bound, so C's x
        ' falls in 300..489 and E's y in 80..99, which keeps E near the top.
        x(1) = 50
        y(1) = 550
        x(2) = rnd.Next(300, 490)
        y(2) = 550
        x(3) = rnd.Next(450, 580)
        y(3) = rnd.Next(80, 100)
        ' Midpoint of C and E. The `/` gives a Double that is rounded when stored in an Integer,
        ' with halves going to even: (401+500)/2=450.5 becomes 450.
        x(4) = (x(2) + x(3)) / 2
        y(4) = (y(2) + y(3)) / 2
        ' Suisen receives C, E and their midpoint; its result, point 5, is used only as the second
        ' point of the line through point 4 in the next Kouten call.
        p = Suisen(x(2), y(2), x(3), y(3), x(4), y(4))
        x(5) = p(1)
        y(5) = p(2)
        ' Kouten receives the line through points 1 and 3 and the line through points 4 and 5; the
        ' point it returns is drawn as A.
        p = Kouten(x(1), y(1), x(3), y(3), x(4), y(4), x(5), y(5))
        x(6) = p(1)
        y(6) = p(2)
        x(7) = x(6) - (x(3) - x(2))
        y(7) = y(6) + (y(2) - y(3))
        ' The parallel through A and line BC go to Kouten; the point returned is labelled D.
        p = Kouten(x(1), y(1), x(2), y(2), x(6), y(6), x(7), y(7))
        x(8) = p(1)
        y(8) = p(2)


        ' pen2b draws triangle ABC and AD, and pen1b draws the auxiliary segments C–E and B–E.
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen1b, x(2), y(2), x(3), y(3))
        pg.DrawLine(pen1b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(6), y(6))
        pg.DrawLine(pen2b, x(6), y(6), x(8), y(8))
        pg.DrawLine(pen2b, x(6), y(6), x(2), y(2))

        ' The fixed offsets move each letter off its vertex: B to the left, C and D below, E and A
        ' above and to the left.
        pg.DrawString("B", fntc, Brushes.Black, x(1) - 45, y(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(2) - 22, y(2) + 5)
        pg.DrawString("E", fntc, Brushes.Black, x(3) - 22, y(3) - 45)
        pg.DrawString("A", fntc, Brushes.Black, x(6) - 45, y(6) - 32)
        pg.DrawString("D", fntc, Brushes.Black, x(8) - 22, y(8) + 5)
        ' m(1) is the fill-in version of the statement and m(20) asks for the whole proof;
        ' stkota(1) repeats m(1).
        m(1) = "　下の文は，△ABCで∠BACの二等分線と辺BCとの交点をDとしたときBD:DC=AB:ACを，頂点Cを通りADに平行な直線と辺ABの延長線との交点をEして補助線AE,ECをひいて証明したものである。(　　)に適語を入れなさい。"
        m(20) = "　△ABCで∠BACの二等分線と辺BCとの交点をDとしたときBD:DC=AB:ACを，頂点Cを通りADに平行な直線と辺ABの延長線との交点をEして補助線AE,ECをひいて証明しなさい。"

        stkota(1) = "　下の文は，△ABCで∠BACの二等分線と辺BCとの交点をDとしたときBD:DC=AB:ACを，頂点Cを通りADに平行な直線と辺ABの延長線との交点をEして補助線AE,ECをひいて証明したものである。(　　)に適語を入れなさい。"
        ' Blank k in m is answered by mkota(k), and stkota holds the same line with the blank
        ' filled in. Blanks 7 and 8 share the answer ∠AEC.
        m(2) = "△BCEにおいて"
        m(3) = "　AD//ECより，( 1 )=AB:AE・・・・①"
        m(4) = "　ADは∠BACの( 2 )より，"
        m(5) = "　　∠BAD=( 3 )・・・・②"
        m(6) = "　AD//ECなら( 4 )は等しいから，∠DAC=( 5 )・・・・③"
        m(7) = "　また，( 6 )は等しいから，∠BAD=( 7 )・・・・④"
        m(8) = "②,③,④より，∠ACE=( 8 )だから"
        m(9) = " 　△ACEは( 9 )"
        m(10) = "したがって，AE=( 10 )・・・(5)"
        m(11) = "①,⑤より，( 11 )"

        stkota(2) = "△BCEにおいて"
        stkota(3) = "　AD//ECより，BD:DC=AB:AE・・・・①"
        stkota(4) = "　ADは∠BACの二等分線より，"
        stkota(5) = "　　∠BAD=∠CAD・・・・②"
        stkota(6) = "　AD//ECなら錯角は等しいから，∠DAC=∠ACE・・・・③"
        stkota(7) = "　また，同位角は等しいから，∠BAD=∠AEC・・・・④"
        stkota(8) = "②,③,④より，∠ACE=∠AECだから"
        stkota(9) = " 　△ACEは二等辺三角形"
        stkota(10) = "したがって，AE=AC・・・⑤"
        stkota(11) = "①,⑤より，BD:DC=AB:AC"

        mkota(1) = "BD:DC"
        mkota(2) = "二等分線"
        mkota(3) = "∠CAD"
        mkota(4) = "錯角"
        mkota(5) = "∠ACE"
        mkota(6) = "同位角"
        mkota(7) = "∠AEC"
        mkota(8) = "∠AEC"
        mkota(9) = "二等辺三角形"
        mkota(10) = "AC"
        mkota(11) = "BD:DC=AB:AC"

        ' pic is scaled to 450 by 450 at (850,100) on g; miti(17), miti(18) and miti(19) repeat
        ' these three numbers.
        g.DrawImage(pic, 850, 100, 450, 450)
        ' The title goes at the origin and the statement at (20,0). The proof lines follow at
        ' x=60, 40 pixels apart starting at y=140, each with 44 as the last argument.
        Gyou2(0, 0, "問", 5)

        Gyou2(20, 0, m(1), 46)
        Gyou2(60, 140, m(2), 44)
        Gyou2(60, 180, m(3), 44)
        Gyou2(60, 220, m(4), 44)
        Gyou2(60, 260, m(5), 44)
        Gyou2(60, 300, m(6), 44)
        Gyou2(60, 340, m(7), 44)
        Gyou2(60, 380, m(8), 44)
        Gyou2(60, 420, m(9), 44)
        Gyou2(60, 460, m(10), 44)
        Gyou2(60, 500, m(11), 44)

        ' One value per blank, increasing by 250 from blank 1 to blank 11.
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 1500
        itist(8) = 1750
        itist(9) = 2000
        itist(10) = 2250
        itist(11) = 2500

        ' The loop copies every slot, including the Nothing entries between m(11) and m(20).
        For i = 1 To 20
            monst(i) = m(i)
        Next

        ' miti(1) to miti(11) repeat the y positions passed to Gyou2 for m(1) to m(11), and
        ' miti(20) repeats their 44.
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
        miti(19) = 100
        miti(20) = 44

        ' PictureBox1 is given img only after all drawing is done.
        PictureBox1.Image = img


    End Sub


    ''' <summary>
    ''' Exercise 4 uses the line through C parallel to AB, meeting AD extended at E. Points 1 to 8
    ''' are built as in mon3, with 1 B, 2 C, 6 A and 8 D; point 10 is E, and points 3 to 5, 7 and 9
    ''' are never drawn.
    ''' </summary>
    Public Sub mon4()
        syoki()
        Button9.Show()
        Dim m(20) As String
        monnum = 4


        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim p(2) As Integer

        x(1) = 50
        y(1) = 550
        x(2) = rnd.Next(300, 490)
        y(2) = 550
        ' Same construction as mon3, except that point 3's x is limited to 450..549.
        x(3) = rnd.Next(450, 550)
        y(3) = rnd.Next(80, 100)
        x(4) = (x(2) + x(3)) / 2
        y(4) = (y(2) + y(3)) / 2
        p = Suisen(x(2), y(2), x(3), y(3), x(4), y(4))
        x(5) = p(1)
        y(5) = p(2)
        p = Kouten(x(1), y(1), x(3), y(3), x(4), y(4), x(5), y(5))
        x(6) = p(1)
        y(6) = p(2)
        x(7) = x(6) - (x(3) - x(2))
        y(7) = y(6) + (y(2) - y(3))
        p = Kouten(x(1), y(1), x(2), y(2), x(6), y(6), x(7), y(7))
        x(8) = p(1)
        y(8) = p(2)
        x(9) = x(2) - (x(3) - x(1))
        y(9) = y(2) + (y(1) - y(3))
        ' Line AD and that parallel go to Kouten, and the result becomes E. E's letter is drawn
        ' below it.
        p = Kouten(x(6), y(6), x(8), y(8), x(2), y(2), x(9), y(9))
        x(10) = p(1)
        y(10) = p(2)

        ' The shift comes after every Kouten call and moves all ten points equally, so the
        ' relations between them are kept. The figure moves 50 right and 230 up, so B goes from
        ' (50,550) to (100,320).
        For i = 1 To 10
            x(i) = x(i) + 50
            y(i) = y(i) - 230
        Next

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        ' pen1b draws the auxiliary segments A–E and C–E, and pen2b draws the triangle and AD.
        pg.DrawLine(pen1b, x(6), y(6), x(10), y(10))
        pg.DrawLine(pen1b, x(2), y(2), x(10), y(10))
        pg.DrawLine(pen2b, x(1), y(1), x(6), y(6))
        pg.DrawLine(pen2b, x(6), y(6), x(8), y(8))
        pg.DrawLine(pen2b, x(6), y(6), x(2), y(2))

        pg.DrawString("B", fntc, Brushes.Black, x(1) - 45, y(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(2) + 5, y(2) - 22)
        pg.DrawString("E", fntc, Brushes.Black, x(10) - 22, y(10) + 5)
        pg.DrawString("A", fntc, Brushes.Black, x(6) - 22, y(6) - 45)
        pg.DrawString("D", fntc, Brushes.Black, x(8) - 32, y(8) - 45)
        m(1) = "　下の文は，△ABCで∠BACの二等分線と辺BCとの交点をDとしたときBD:DC=AB:ACを，頂点Cを通りABに平行な直線と線分ADの延長との交点をEして補助線DE,ECをひいて証明したものである。(　　)に適語を入れなさい。"
        m(20) = "　△ABCで∠BACの二等分線と辺BCとの交点をDとしたときBD:DC=AB:ACを，頂点Cを通りABに平行な直線と線分ADの延長との交点をEして補助線DE,ECをひいて証明しなさい。"

        stkota(1) = "　下の文は，△ABCで∠BACの二等分線と辺BCとの交点をDとしたときBD:DC=AB:ACを，頂点Cを通りABに平行な直線と線分ADの延長との交点をEして補助線DE,ECをひいて証明したものである。(　　)に適語を入れなさい。"
        ' This exercise uses twelve lines, so m(12) is drawn at y=540 and miti(12) records that
        ' position.
        m(2) = "△DABと( 1 )で"
        m(3) = "　AB//CEより，錯角は等しいから"
        m(4) = "　  ∠DAB=( 2 )・・・①"
        m(5) = "　　∠DBA=( 3 )・・・②"
        m(6) = "①,②より，２組の角がそれぞれ等しいから"
        m(7) = "　　( 4 )。よって，( 5 )・・・・③"
        m(8) = "ADは∠BACの二等分線より，∠BAD=( 6 )・・・④"
        m(9) = "また，AB//CEより，錯角は等しいから∠BAD=( 7 )・・・・⑤"
        m(10) = "④,⑤より( 8 )だから△CAEは( 9 )。"
        m(11) = "よって，EC=( 10 )・・(6)"
        m(12) = "③,⑥より，( 11 )"

        stkota(2) = "△DABと△DECで"
        stkota(3) = "　AB//CEより，錯角は等しいから"
        stkota(4) = "　  ∠DAB=∠DEC・・・①"
        stkota(5) = "　　∠DBA=∠DCE・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　　△DAB∽△DEC。よって，BD:DC=AB:EC・・・・③"
        stkota(8) = "ADは∠BACの二等分線より，∠BAD=∠CAE・・・④"
        stkota(9) = "また，AB//CEより，錯角は等しいから∠BAD=∠CEA・・・・⑤"
        stkota(10) = "④,⑤より∠CAE=∠CEAだから△CAEは二等辺三角形。"
        stkota(11) = "よって，EC=AC・・(6)"
        stkota(12) = "③,⑥より，BD:DC=AB:AC"

        mkota(1) = "△DEC"
        mkota(2) = "∠DEC"
        mkota(3) = "∠DCE"
        mkota(4) = "△DAB∽△DEC"
        mkota(5) = "BD:DC=AB:EC"
        mkota(6) = "∠CAE"
        mkota(7) = "∠CEA"
        mkota(8) = "∠CAE=∠CEA"
        mkota(9) = "二等辺三角形"
        mkota(10) = "AC"
        mkota(11) = "BD:DC=AB:AC"

        g.DrawImage(pic, 850, 100, 450, 450)
        Gyou2(0, 0, "問", 5)

        Gyou2(20, 0, m(1), 46)

        Gyou2(60, 140, m(2), 44)
        Gyou2(60, 180, m(3), 44)
        Gyou2(60, 220, m(4), 44)
        Gyou2(60, 260, m(5), 44)
        Gyou2(60, 300, m(6), 44)
        Gyou2(60, 340, m(7), 44)
        Gyou2(60, 380, m(8), 44)
        Gyou2(60, 420, m(9), 44)
        Gyou2(60, 460, m(10), 44)
        Gyou2(60, 500, m(11), 44)
        Gyou2(60, 540, m(12), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 1500
        itist(8) = 1750
        itist(9) = 2000
        itist(10) = 2250
        itist(11) = 2500

        For i = 1 To 20
            monst(i) = m(i)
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
        miti(11) = 500
        miti(12) = 540
        miti(16) = 3
        miti(17) = 450
        miti(18) = 850
        miti(19) = 100
        miti(20) = 44

        PictureBox1.Image = img


    End Sub

    ''' <summary>
    ''' Exercise 5 uses perpendiculars from B and C to AD. All input vertices are fixed, so every
    ''' call draws the same figure. The points are 1 B, 2 C, 6 A, 8 D, 9 E and 10 F; point 3 serves
    ''' only the construction.
    ''' </summary>
    Public Sub mon5()
        syoki()
        Button9.Show()
        Dim m(20) As String
        monnum = 5


        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim p(2) As Integer

        x(1) = 50
        y(1) = 550
        ' Fixed C and point 3; these replace the random ranges of mon3 and mon4 in the same
        ' construction.
        x(2) = 350
        y(2) = 550
        x(3) = 520
        y(3) = 80
        x(4) = (x(2) + x(3)) / 2
        y(4) = (y(2) + y(3)) / 2
        p = Suisen(x(2), y(2), x(3), y(3), x(4), y(4))
        x(5) = p(1)
        y(5) = p(2)
        p = Kouten(x(1), y(1), x(3), y(3), x(4), y(4), x(5), y(5))
        x(6) = p(1)
        y(6) = p(2)
        x(7) = x(6) - (x(3) - x(2))
        y(7) = y(6) + (y(2) - y(3))
        p = Kouten(x(1), y(1), x(2), y(2), x(6), y(6), x(7), y(7))
        x(8) = p(1)
        y(8) = p(2)
        ' Tkten receives line AD and one vertex at a time: B gives point 9, labelled E, and C
        ' gives point 10, labelled F.
        p = Tkten(x(6), y(6), x(8), y(8), x(1), y(1))
        x(9) = p(1)
        y(9) = p(2)
        p = Tkten(x(6), y(6), x(8), y(8), x(2), y(2))
        x(10) = p(1)
        y(10) = p(2)

        ' Moves the finished figure 100 right and 200 up.
        For i = 1 To 10
            x(i) = x(i) + 100
            y(i) = y(i) - 200
        Next

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        ' pen1b draws B–E, D–E and C–F.
        pg.DrawLine(pen1b, x(1), y(1), x(9), y(9))
        pg.DrawLine(pen1b, x(8), y(8), x(9), y(9))
        pg.DrawLine(pen1b, x(2), y(2), x(10), y(10))
        pg.DrawLine(pen2b, x(1), y(1), x(6), y(6))
        pg.DrawLine(pen2b, x(6), y(6), x(8), y(8))
        pg.DrawLine(pen2b, x(6), y(6), x(2), y(2))
        ' Prkaku3 is passed A, a foot point and a vertex, once at F with C and once at E with B.
        ' These are the two angles the proof sets at 90°.
        Prkaku3(x(6), y(6), x(10), y(10), x(2), y(2))
        Prkaku3(x(6), y(6), x(9), y(9), x(1), y(1))

        pg.DrawString("B", fntc, Brushes.Black, x(1) - 45, y(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(2) + 5, y(2) - 22)
        pg.DrawString("E", fntc, Brushes.Black, x(9) - 22, y(9) + 5)
        pg.DrawString("F", fntc, Brushes.Black, x(10) - 32, y(10) - 22)
        pg.DrawString("A", fntc, Brushes.Black, x(6) - 22, y(6) - 45)
        pg.DrawString("D", fntc, Brushes.Black, x(8) + 5, y(8) + 5)
        m(1) = "　下の文は，△ABCで∠BACの二等分線と辺BCとの交点をDとしたとき，BD:DC=AB:ACを頂点B,Cから二等分線ADに垂線をひきその交点をE,Fとし，補助線をひいて証明したものである。(　　)に適語を入れなさい。"
        m(20) = "　△ABCで∠BACの二等分線と辺BCとの交点をDとしたとき，BD:DC=AB:ACを頂点B,Cから二等分線ADに垂線をひきその交点をE,Fとし，補助線をひいて証明しなさい。"

        stkota(1) = "　下の文は，△ABCで∠BACの二等分線と辺BCとの交点をDとしたとき，BD:DC=AB:ACを頂点B,Cから二等分線ADに垂線をひきその交点をE,Fとし，補助線をひいて証明したものである。(　　)に適語を入れなさい。"
        m(2) = "△DBEと( 1 )で"
        m(3) = "  垂線より，∠BED=( 2 )=90°・・・・①"
        m(4) = "　対頂角は等しいから，∠BDE=( 3 )・・・・②"
        m(5) = "①,②より，２組の角がそれぞれ等しいから"
        m(6) = "　( 4 )。よって，BD:DC=( 5 )・・・・③"
        m(7) = "△ABEと( 6 )で"
        m(8) = "　垂線より，∠BEA=( 7 )=90°・・・④，"
        m(9) = "　∠BACの二等分線より，∠BAE=( 8 )・・・⑤"
        m(10) = "④,⑤より，２組の角がそれぞれ等しいから"
        m(11) = "　( 9 )。よって，BE:FC=( 10 )・・・・⑥"
        m(12) = "③,⑥より，( 11 )"

        stkota(2) = "△DBEと△DCFで"
        stkota(3) = "  垂線より，∠BED=∠CFD=90°・・・・①"
        stkota(4) = "　対頂角は等しいから，∠BDE=∠CDF・・・・②"
        stkota(5) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(6) = "　△DBE∽△DCF。よって，BD:DC=BE:FC・・・・③"
        stkota(7) = "△ABEと△ACFで"
        stkota(8) = "　垂線より，∠BEA=∠CFA=90°・・・④，"
        stkota(9) = "　∠BACの二等分線より，∠BAE=∠CAF・・・⑤"
        stkota(10) = "④,⑤より，２組の角がそれぞれ等しいから"
        stkota(11) = "　△ABE∽△ACF。よって，BE:FC=AB:AC・・・・⑥"
        stkota(12) = "③,⑥より，BD:DC=AB:AC"

        mkota(1) = "△DCF"
        mkota(2) = "∠CFD"
        mkota(3) = "∠CDF"
        mkota(4) = "△DBE∽△DCF"
        mkota(5) = "BE:FC"
        mkota(6) = "△ACF"
        mkota(7) = "∠CFA"
        mkota(8) = "∠CAF"
        mkota(9) = "△ABE∽△ACF"
        mkota(10) = "AB:AC"
        mkota(11) = "BD:DC=AB:AC"

        ' The picture goes at x=800 here, and miti(18) holds the same 800.
        g.DrawImage(pic, 800, 100, 450, 450)
        Gyou2(0, 0, "問", 5)

        ' The statement line uses 45 instead of the 46 used in mon3 and mon4.
        Gyou2(20, 0, m(1), 45)
        Gyou2(60, 140, m(2), 44)
        Gyou2(60, 180, m(3), 44)
        Gyou2(60, 220, m(4), 44)
        Gyou2(60, 260, m(5), 44)
        Gyou2(60, 300, m(6), 44)
        Gyou2(60, 340, m(7), 44)
        Gyou2(60, 380, m(8), 44)
        Gyou2(60, 420, m(9), 44)
        Gyou2(60, 460, m(10), 44)
        Gyou2(60, 500, m(11), 44)
        Gyou2(60, 540, m(12), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 1500
        itist(8) = 1750
        itist(9) = 2000
        itist(10) = 2250
        itist(11) = 2500

        For i = 1 To 20
            monst(i) = m(i)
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
        miti(11) = 500
        miti(12) = 540
        miti(16) = 3
        miti(17) = 450
        miti(18) = 800
        miti(19) = 100
        miti(20) = 44

        PictureBox1.Image = img


    End Sub

    ''' <summary>
    ''' Exercise 6 shows a rectangle ABCD folded along EC, which brings B onto F on AD, and proves
    ''' △AEF∽△DFC. The coordinates are computed with A at the origin and then moved to centre the
    ''' figure.
    ''' </summary>
    Public Sub mon6()
        syoki()
        Button9.Show()
        Dim m(20) As String
        monnum = 6


        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim x(10) As Integer
        Dim y(10) As Integer
        Dim p(2) As Integer
        ' A 5-unit dash and a 5-unit gap, repeated and scaled by the pen width. hpen must already
        ' hold a Pen when mon6 runs.
        hpen.DashPattern = New Single() {5, 5, 5, 5}

        Dim ab As Integer
        Dim bc As Integer

        ' bc is always greater than ab (11..19 against 10), so bc²-ab² stays positive and both
        ' square roots below are real. AD:AB equals bc/ab.
        ab = 10
        bc = rnd.Next(11, 20)

        x(1) = 0
        y(1) = 0
        x(4) = 0
        ' AB's length, from 200 to 250 in steps of 10; B is straight below A.
        y(4) = rnd.Next(20, 26) * 10
        Dim cd As Integer
        Select Case y(4)
            Case 200
                Select Case rnd.Next(0, 3)
                    Case 0
                        cd = 5
                    Case 1
                        cd = 10
                    Case 2
                        cd = 20
                End Select
            Case 210
                Select Case rnd.Next(0, 3)
                    Case 0
                        cd = 3
                    Case 1
                        cd = 7
                    Case 2
                        cd = 21
                End Select
            Case 220
                Select Case rnd.Next(0, 2)
                    Case 0
                        cd = 11
                    Case 1
                        cd = 22
                End Select
            Case 230
                cd = 23
            Case 240
                Select Case rnd.Next(0, 5)
                    Case 0
                        cd = 4
                    Case 1
                        cd = 6
                    Case 2
                        cd = 8
                    Case 3
                        cd = 12
                    Case 4
                        cd = 24
                End Select
            Case 250
                Select Case rnd.Next(0, 3)
                    Case 0
                        cd = 5
                    Case 1
                        cd = 25
                    Case 2
                        cd = 50
                End Select
        End Select

        ' D sits on A's row at width y4·bc/ab, with C straight below D. For y4=200 and bc=15 this
        ' gives x=300.
        x(2) = y(4) * bc / ab
        y(2) = 0
        x(3) = x(2)
        y(3) = y(4)
        ' er is BE, the distance from B up to E. For y4=200 and bc=15: sqrt(125)≈11.18,
        ' (225-167.7)/100·200≈114.6, stored as 115, which puts E at (0,85).
        Dim er As Integer = (bc ^ 2 - bc * Math.Sqrt(bc ^ 2 - ab ^ 2)) / ab / ab * y(4)
        x(5) = 0
        y(5) = y(4) - er
        ' F's x on AD: (15-11.18)/10·200≈76. y(6) keeps its default 0, so F lies on AD. CF≈300.3
        ' and EF≈114.0 match CB=300 and EB=115, as a fold requires, up to rounding.
        x(6) = (bc - Math.Sqrt(bc ^ 2 - ab ^ 2)) / ab * y(4)

        Dim ls As Integer
        Dim hs As Integer
        Dim i As Integer
        Dim cr As Integer

        ' After the loops, ls holds the largest x and hs the smallest, while ts holds the largest
        ' y and us the smallest, over points 1 to 6.
        ls = x(1)
        hs = x(1)

        For i = 2 To 6
            If ls < x(i) Then
                ls = x(i)
            End If
            If hs > x(i) Then
                hs = x(i)
            End If

        Next

        Dim ts As Integer
        Dim us As Integer

        ts = y(1)
        us = y(1)
        For i = 2 To 6
            If ts < y(i) Then
                ts = y(i)
            End If
            If us > y(i) Then
                us = y(i)
            End If

        Next

        ' er is reused here, since the fold length is already stored in y(5). The shift moves the
        ' centre of the bounding box to (280,350): x from 0..300 gives +130 and y from 0..200
        ' gives +250, so A lands at (130,250).
        er = (ls + hs) / 2
        er = 280 - er
        cr = (ts + us) / 2
        cr = 350 - cr
        For i = 1 To 6
            x(i) = x(i) + er
            y(i) = y(i) + cr

        Next


        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        ' A–D, D–C and A–E are solid, while C–B and E–B are dashed with hpen because they lie on
        ' the part that was folded over.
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
        ' E–F and C–F are the folded edges, and C–E is the crease.
        pg.DrawLine(pen2b, x(5), y(5), x(6), y(6))
        pg.DrawLine(pen2b, x(3), y(3), x(6), y(6))
        pg.DrawLine(pen2b, x(3), y(3), x(5), y(5))
        ' In this exercise m(1) to m(10) and m(20) carry text, matching the ten blanks.
        m(1) = "　下の文は，長方形ABCDで頂点Bが辺AD上になるように線分ECで折り曲げ，辺AD上の点をFとしたとき，△AEFと△DFCが相似であることを証明したものである。(　　)に適語を入れなさい。"
        m(20) = "　長方形ABCDで頂点Bが辺AD上になるように線分ECで折り曲げ，辺AD上の点をFとしたとき，△AEFと△DFCが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，長方形ABCDで頂点Bが辺AD上になるように線分ECで折り曲げ，辺AD上の点をFとしたとき，△AEFと△DFCが相似であることを証明したものである。(　　)に適語を入れなさい。"
        m(2) = "△AEFと( 1 )で，"
        m(3) = "  長方形の( 2 )は等しいので"
        m(4) = "　  ∠A=( 3 )・・・・①"
        m(5) = "  また，四角形の( 4 )は360°より，"
        m(6) = "　　長方形の1つの内角は( 5 )°・・②"
        m(7) = "  ∠EFCは折り返したものだから，②より∠EFC=( 6 )=90°"
        m(8) = "　∠AFE=180°-∠EFC-( 7 )=90°-∠DFC=( 8 )・・・③"
        m(9) = "①,③より，( 9 )等しいから"
        m(10) = "　( 10 )"

        stkota(2) = "△AEFと△DFCで，"
        stkota(3) = "  長方形の４つの角は等しいので"
        stkota(4) = "　  ∠A=∠D・・・・①"
        stkota(5) = "  また，四角形の内角の和は360°より，"
        stkota(6) = "　　長方形の1つの内角は90°・・②"
        stkota(7) = "  ∠EFCは折り返したものだから，②より∠EFC=∠B=90°"
        stkota(8) = "　∠AFE=180°-∠EFC-∠DFC=90°-∠DFC=∠DCF・・・③"
        stkota(9) = "①,③より，２組の角がそれぞれ等しいから"
        stkota(10) = "　△AEF∽△DFC"


        mkota(1) = "△DFC"
        mkota(2) = "４つの角"
        mkota(3) = "∠D"
        mkota(4) = "内角の和"
        mkota(5) = "90"
        mkota(6) = "∠B"
        mkota(7) = "∠DFC"
        mkota(8) = "∠DCF"
        mkota(9) = "２組の角がそれぞれ"
        mkota(10) = "△AEF∽△DFC"


        ' The picture is placed at y=50 instead of 100, and miti(19) holds that 50.
        g.DrawImage(pic, 850, 50, 450, 450)
        Gyou2(0, 0, "問", 5)

        Gyou2(20, 0, m(1), 45)
        Gyou2(60, 140, m(2), 44)
        Gyou2(60, 180, m(3), 44)
        Gyou2(60, 220, m(4), 44)
        Gyou2(60, 260, m(5), 44)
        Gyou2(60, 300, m(6), 44)
        Gyou2(60, 340, m(7), 44)
        Gyou2(60, 380, m(8), 44)
        Gyou2(60, 420, m(9), 44)
        Gyou2(60, 460, m(10), 44)

        ' Ten values for the ten blanks in mkota.
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 1500
        itist(8) = 1750
        itist(9) = 2000
        itist(10) = 2500

        For i = 1 To 20
            monst(i) = m(i)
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
        miti(11) = 500
        miti(12) = 540
        miti(16) = 3
        miti(17) = 450
        miti(18) = 850
        miti(19) = 50
        miti(20) = 44

        ' As in the other exercises, img is assigned last, after g has been fully drawn.
        PictureBox1.Image = img


    End Sub


End Class

' Builds four geometry proof exercises, problems 3 to 6, and each routine follows the same
' sequence of steps. Each routine calls syoki, clears the page area on g and the figure area on
' pg, and places points on a circle of radius 250 centred at (300,300). The random angles are
' bounded so the figure matches that problem's statement; the routine then draws the figure
' through pg and draws pic onto g. It then fills three parallel string arrays: the local mon with
' blanks numbered ( n ), stkota with those lines completed, and mkota with the answer for blank n,
' and lays the mon lines out through Gyou2. Finally it writes the shared arrays itist, monst and
' miti, records monnum and sets PictureBox1.Image.
Partial Public Class Form51
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Problem 3: C and B sit symmetrically on the lower part of the circle, A near the top, and D
    ''' at the middle of arc AC on the side away from B, so BD bisects angle ABC as the text states.
    ''' </summary>
    Public Sub mon3()
        Call syoki()
        Button9.Show()
        Dim mon(20) As String
        ' monnum records which setup ran last; each routine writes its own number.
        monnum = 3
        ' Clears the 1300 by 600 page area on g and the 600 by 600 figure area on pg, so nothing
        ' from a previous problem stays inside those rectangles.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim tx(10) As Integer
        Dim ty(10) As Integer
        Dim trp(2) As Integer
        Dim ang(5) As Integer
        Dim cx As Integer
        Dim cy As Integer
        Dim r As Integer
        Dim i As Integer


        ' Centre and radius in pg coordinates; 300 - 250 leaves a 50 pixel margin around the
        ' circle inside the cleared 600 by 600 area.
        cx = 300
        cy = 300
        r = 250


        ' Angles are degrees with y growing downward, so 0 to 180 lies below the centre and 270 is
        ' the top. rnd.Next excludes its upper bound, so ang(1) is 10 to 24; ang(2) mirrors it
        ' across the vertical axis.
        ang(1) = rnd.Next(10, 25)
        ang(2) = 180 - ang(1)
        ang(3) = rnd.Next(250, 290)
        ' Halfway round the arc from A to C, taking C as ang(1)+360. Example: ang(1)=20,
        ' ang(3)=270 gives 270+(360-270+20)/2 = 325; / is floating division, so an odd span is
        ' rounded when stored in the Integer.
        ang(4) = ang(3) + (360 - ang(3) + ang(1)) / 2


        For i = 1 To 4
            ' Degrees become radians here, and the Double result is converted to Integer on
            ' assignment, so each point is rounded to the nearest pixel.
            tx(i) = cx + r * Math.Cos(ang(i) / 180 * Math.PI)
            ty(i) = cy + r * Math.Sin(ang(i) / 180 * Math.PI)
        Next


        ' Passes segments C–A and B–D (index 1 is C, 3 is A, 2 is B, 4 is D); elements 1 and 2 of
        ' the result become the position of label E, the point the text defines as where AC meets
        ' BD.
        trp = Kouten(tx(1), ty(1), tx(3), ty(3), tx(2), ty(2), tx(4), ty(4))
        tx(5) = trp(1)
        ty(5) = trp(2)

        ' Draws the circle and all six chords joining the four points, then a dot for the centre
        ' O.
        pg.DrawArc(pen2b, cx - r, cy - r, 2 * r, 2 * r, 0, 360)
        pg.DrawLine(pen2b, tx(1), ty(1), tx(2), ty(2))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(1), ty(1), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(4), ty(4), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(4), ty(4), tx(2), ty(2))
        pg.DrawLine(pen2b, tx(4), ty(4), tx(1), ty(1))
        pg.FillEllipse(Brushes.Black, cx - 4, cy - 4, 8, 8)
        ' Letters do not follow index order: A is point 3, B is point 2, C is point 1, D is point
        ' 4.
        pg.DrawString("A", fntc, Brushes.Black, tx(3) - 32, ty(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, tx(2) - 45, ty(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tx(1) + 5, ty(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, tx(4) - 22, ty(4) - 45)
        pg.DrawString("E", fntc, Brushes.Black, tx(5) - 22, ty(5) + 5)
        pg.DrawString("O", fntc, Brushes.Black, cx - 5, cy + 5)

        ' mon(1) is the fill-in prompt and mon(20) the same statement asking for a full proof;
        ' stkota(1) repeats mon(1). Blanks are numbered ( n ) across all lines.
        mon(1) = "　下の文は，点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△ABDと△EBCが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△ABDと△EBCが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△ABDと△EBCが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△ABDと( 1 )で"
        mon(3) = "　１つの( 2 )に対する( 3 )は等しいので，"
        mon(4) = "　　∠ADB=( 4 )・・・・①"
        mon(5) = "　∠ABCの二等分線上に点Dより，"
        mon(6) = "　　( 5 )・・・・②"
        mon(7) = "①,②より，( 6 )が( 7 )等しいから"
        mon(8) = "　( 8 )"
        mon(9) = "　"
        mon(10) = "　"
        ' stkota(k) is mon(k) with each blank ( n ) replaced by mkota(n), so editing a line means
        ' keeping all three arrays consistent. Example: mon(2) with mkota(1)=△EBC gives stkota(2).
        stkota(2) = "△ABDと△EBCで"
        stkota(3) = "　１つの弧に対する円周角は等しいので，"
        stkota(4) = "　　∠ADB=∠ECB・・・・①"
        stkota(5) = "　∠ABCの二等分線上に点Dより，"
        stkota(6) = "　　∠ABD=∠EBC・・・・②"
        stkota(7) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(8) = "　△ABD∽△EBC"
        stkota(9) = "　"
        stkota(10) = "　"
        mkota(1) = "△EBC"
        mkota(2) = "弧"
        mkota(3) = "円周角"
        mkota(4) = "∠ECB"
        mkota(5) = "∠ABD=∠EBC"
        mkota(6) = "２組の角"
        mkota(7) = "それぞれ"
        mkota(8) = "△ABD∽△EBC"
        ' No ( 9 ) or ( 10 ) blank occurs in mon, so these answers are empty strings.
        mkota(9) = ""
        mkota(10) = ""


        ' Draws pic into a 400 by 400 box at (870,100) on g, right of the text; miti(17) to
        ' miti(19) repeat this size and position.
        g.DrawImage(pic, 870, 100, 400, 400)


        ' The second Gyou2 argument steps by 40 from 100 for mon(2) to mon(10), and miti(1) to
        ' miti(10) store the same values.
        Call Gyou2(0, 0, "問", 5)
        Call Gyou2(20, 0, mon(1), 45)
        Call Gyou2(60, 100, mon(2), 44)
        Call Gyou2(60, 140, mon(3), 44)
        Call Gyou2(60, 180, mon(4), 44)
        Call Gyou2(60, 220, mon(5), 44)
        Call Gyou2(60, 260, mon(6), 44)
        Call Gyou2(60, 300, mon(7), 44)
        Call Gyou2(60, 340, mon(8), 44)
        Call Gyou2(60, 380, mon(9), 44)
        Call Gyou2(60, 420, mon(10), 44)

        ' Each problem stores its own increasing itist list; this one sets ten entries.
        itist(1) = 0
        itist(2) = 200
        itist(3) = 400
        itist(4) = 600
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1200
        itist(8) = 1400
        itist(9) = 1600
        itist(10) = 1800


        ' mon is local, so its lines are copied to the shared monst. The loop covers all 20 slots,
        ' so slots left unset here (11 to 19) are copied as Nothing and overwrite text from a
        ' previous problem.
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
        miti(8) = 340
        miti(9) = 380
        miti(10) = 420
        ' miti(17) to miti(19) repeat the DrawImage size, x and y, and miti(20) the last Gyou2
        ' argument used for the body lines.
        miti(16) = 3
        miti(17) = 400
        miti(18) = 870
        miti(19) = 100
        miti(20) = 44

        ' Assigned only after every drawing call above has run.
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Problem 4 draws only the four points, with no circle or chords. B and C come from 10 to 29
    ''' degrees and its mirror, below the centre; A (230 to 249) and D (290 to 299) both lie above
    ''' chord BC, as the statement requires.
    ''' </summary>
    Public Sub mon4()
        Call syoki()
        Button17.Show()
        Dim mon(20) As String
        monnum = 4
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim tx(10) As Integer
        Dim ty(10) As Integer
        Dim trp(2) As Integer
        Dim ang(5) As Integer
        Dim cx As Integer
        Dim cy As Integer
        Dim r As Integer
        Dim i As Integer


        cx = 300
        cy = 300
        r = 250


        ' ang(1) ranges up to 29 here, wider than in mon3, and ang(2) again mirrors it.
        ang(1) = rnd.Next(10, 30)
        ang(2) = 180 - ang(1)
        ang(3) = rnd.Next(230, 250)


        For i = 1 To 3
            tx(i) = cx + r * Math.Cos(ang(i) / 180 * Math.PI)
            ty(i) = cy + r * Math.Sin(ang(i) / 180 * Math.PI)
        Next

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        pg.FillEllipse(Brushes.Black, tx(1) - 4, ty(1) - 4, 8, 8)
        pg.FillEllipse(Brushes.Black, tx(2) - 4, ty(2) - 4, 8, 8)
        pg.FillEllipse(Brushes.Black, tx(3) - 4, ty(3) - 4, 8, 8)
        pg.DrawString("A", fntc, Brushes.Black, tx(3) - 22, ty(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, tx(2) - 22, ty(2) - 45)
        pg.DrawString("C", fntc, Brushes.Black, tx(1) - 22, ty(1) - 45)


        ' D is placed after A, B and C are labelled; 290 to 299 is right of the top at 270, while
        ' A's range 230 to 249 is left of it, so the two never coincide.
        ang(4) = rnd.Next(290, 300)
        tx(4) = cx + r * Math.Cos(ang(4) / 180 * Math.PI)
        ty(4) = cy + r * Math.Sin(ang(4) / 180 * Math.PI)
        pg.FillEllipse(Brushes.Black, tx(4) - 4, ty(4) - 4, 8, 8)
        pg.DrawString("D", fntc, Brushes.Black, tx(4) - 22, ty(4) - 45)

        ' Thirteen text lines with eleven blanks; blank 8 holds two equalities in one answer,
        ' OB=OC,OC=OD.
        mon(1) = "　下の文は，点A～Dで線分AB,BC,CDのそれぞれの垂直二等分線が１点で交わり，線分BCの上側に点A,Dがあるとき，∠BAC=∠BDCを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　点A～Dで線分AB,BC,CDのそれぞれの垂直二等分線が１点で交わり，線分BCの上側に点A,Dがあるとき，∠BAC=∠BDCを証明しなさい。"
        stkota(1) = "　下の文は，点A～Dで線分AB,BC,CDのそれぞれの垂直二等分線が１点で交わり，線分BCの上側に点A,Dがあるとき，∠BAC=∠BDCを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "垂直二等分線が１点で交わる点をO，線分ABの中点をMとすると"
        mon(3) = "△OAMと( 1 )で"
        mon(4) = "　垂直二等分線より，( 2 )・・①,∠OMA=( 3 )=90°・・②"
        mon(5) = "　共通な辺より，( 4 )・・・・③"
        mon(6) = "①,②,③より，( 5 )等しいので"
        mon(7) = "　( 6 )"
        mon(8) = "よって，( 7 )・・・・④"
        mon(9) = "同様に，( 8 )・・・・⑤"
        mon(10) = "④,⑤より４点は点Oまでの距離が等しいから，"
        mon(11) = "４点は点Oを中心とする( 9 )にある。"
        mon(12) = "したがって，１つの弧に対する( 10 )は等しいので，"
        mon(13) = "　( 11 )"
        stkota(2) = "垂直二等分線が１点で交わる点をO，線分ABの中点をMとすると"
        stkota(3) = "△OAMと△OBMで"
        stkota(4) = "　垂直二等分線より，AM=BM・・①,∠OMA=∠OMB=90°・・②"
        stkota(5) = "　共通な辺より，OM=OM・・・・③"
        stkota(6) = "①,②,③より，２組の辺とその間の角がそれぞれ等しいので"
        stkota(7) = "　△OAM≡△OBM"
        stkota(8) = "よって，OA=OB・・・・④"
        stkota(9) = "同様に，OB=OC,OC=OD・・・・⑤"
        stkota(10) = "④,⑤より４点は点Oまでの距離が等しいから，"
        stkota(11) = "４点は点Oを中心とする円周上にある。"
        stkota(12) = "したがって，１つの弧に対する円周角は等しいので，"
        stkota(13) = "　∠BAC=∠BDC"
        mkota(1) = "△OBM"
        mkota(2) = "AM=BM"
        mkota(3) = "∠OMB"
        mkota(4) = "OM=OM"
        mkota(5) = "２組の辺とその間の角がそれぞれ"
        mkota(6) = "△OAM≡△OBM"
        mkota(7) = "OA=OB"
        mkota(8) = "OB=OC,OC=OD"
        mkota(9) = "円周上"
        mkota(10) = "円周角"
        mkota(11) = "∠BAC=∠BDC"


        ' The figure sits at y=180, lower than in mon3; miti(19) repeats this 180.
        g.DrawImage(pic, 870, 180, 400, 400)


        ' Body lines run from 90 to 530 in steps of 40, one per mon(2) to mon(13), and miti(2) to
        ' miti(13) repeat these values.
        Call Gyou2(0, 0, "問", 5)
        Call Gyou2(20, 0, mon(1), 46)
        Call Gyou2(60, 90, mon(2), 44)
        Call Gyou2(60, 130, mon(3), 44)
        Call Gyou2(60, 170, mon(4), 44)
        Call Gyou2(60, 210, mon(5), 44)
        Call Gyou2(60, 250, mon(6), 44)
        Call Gyou2(60, 290, mon(7), 44)
        Call Gyou2(60, 330, mon(8), 44)
        Call Gyou2(60, 370, mon(9), 44)
        Call Gyou2(60, 410, mon(10), 44)
        Call Gyou2(60, 450, mon(11), 44)
        Call Gyou2(60, 490, mon(12), 44)
        Call Gyou2(60, 530, mon(13), 44)


        ' Twelve itist entries are set here, two more than in mon3.
        itist(1) = 0
        itist(2) = 150
        itist(3) = 300
        itist(4) = 450
        itist(5) = 600
        itist(6) = 1000
        itist(7) = 1300
        itist(8) = 1550
        itist(9) = 1800
        itist(10) = 2000
        itist(11) = 2300
        itist(12) = 2600


        ' Slots 14 to 19 are unset in mon, so Nothing is copied into them.
        For i = 1 To 20
            monst(i) = mon(i)
        Next

        miti(1) = 0
        miti(2) = 90
        miti(3) = 130
        miti(4) = 170
        miti(5) = 210
        miti(6) = 250
        miti(7) = 290
        miti(8) = 330
        miti(9) = 370
        miti(10) = 410
        miti(11) = 450
        miti(12) = 490
        miti(13) = 530
        miti(16) = 3
        miti(17) = 400
        miti(18) = 870
        miti(19) = 180
        miti(20) = 44


        PictureBox1.Image = img


    End Sub
    ''' <summary>
    ''' Problem 5 matches mon4 in layout and in A, B and C; only D's position and the texts differ,
    ''' with D on the lower arc, across chord BC from A.
    ''' </summary>
    Public Sub mon5()
        Call syoki()
        Button17.Show()
        Dim mon(20) As String
        monnum = 5
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim tx(10) As Integer
        Dim ty(10) As Integer
        Dim trp(2) As Integer
        Dim ang(5) As Integer
        Dim cx As Integer
        Dim cy As Integer
        Dim r As Integer
        Dim i As Integer


        cx = 300
        cy = 300
        r = 250


        ang(1) = rnd.Next(10, 30)
        ang(2) = 180 - ang(1)
        ang(3) = rnd.Next(230, 250)


        For i = 1 To 3
            tx(i) = cx + r * Math.Cos(ang(i) / 180 * Math.PI)
            ty(i) = cy + r * Math.Sin(ang(i) / 180 * Math.PI)
        Next

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        pg.FillEllipse(Brushes.Black, tx(1) - 4, ty(1) - 4, 8, 8)
        pg.FillEllipse(Brushes.Black, tx(2) - 4, ty(2) - 4, 8, 8)
        pg.FillEllipse(Brushes.Black, tx(3) - 4, ty(3) - 4, 8, 8)
        pg.DrawString("A", fntc, Brushes.Black, tx(3) - 22, ty(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, tx(2) - 22, ty(2) - 45)
        pg.DrawString("C", fntc, Brushes.Black, tx(1) - 22, ty(1) - 45)

        ' Keeps D at least 20 degrees inside the lower arc from C to B. Example: ang(1)=20 gives
        ' ang(2)=160 and rnd.Next(40,140), so D is 40 to 139 degrees. Since ang(1) is at most 29,
        ' the lower bound is at most 49 and the upper at least 131, so the range is never empty.
        ang(4) = rnd.Next(ang(1) + 20, ang(2) - 20)
        tx(4) = cx + r * Math.Cos(ang(4) / 180 * Math.PI)
        ty(4) = cy + r * Math.Sin(ang(4) / 180 * Math.PI)
        pg.FillEllipse(Brushes.Black, tx(4) - 4, ty(4) - 4, 8, 8)
        pg.DrawString("D", fntc, Brushes.Black, tx(4) - 22, ty(4) - 45)

        mon(1) = "　下の文は，点A～Dで線分AB,BC,CDのそれぞれの垂直二等分線が１点で交わり，線分BCの上側に点A,下側にDがあるとき，∠BAC+∠BDC=180°を証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　点A～Dで線分AB,BC,CDのそれぞれの垂直二等分線が１点で交わり，線分BCの上側に点A,下側にDがあるとき，∠BAC+∠BDC=180°を証明しなさい。"
        stkota(1) = "　下の文は，点A～Dで線分AB,BC,CDのそれぞれの垂直二等分線が１点で交わり，線分BCの上側に点A,下側にDがあるとき，∠BAC+∠BDC=180°を証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "垂直二等分線が１点で交わる点をO，線分ABの中点をMとすると"
        mon(3) = "△OAMと( 1 )で"
        mon(4) = "　垂直二等分線より，( 2 )・・①,∠OMA=( 3 )=90°・・②"
        mon(5) = "  共通な辺より，( 4 )・・・・③"
        mon(6) = "①,②,③より，( 5 )等しいので"
        mon(7) = "　( 6 )"
        mon(8) = "よって，( 7 )・・・・④"
        mon(9) = "同様に，( 8 )・・・・⑤"
        mon(10) = "④,⑤より距離が等しいから，点Oを中心とする( 9 )にある。"
        mon(11) = "1つの弧に対する円周角は中心角の#1/2#で，"
        ' mkota(10) for this line is 中心角, while mon4 uses 円周角 for the same blank number, so
        ' answers cannot be shared between the two problems.
        mon(12) = "¢BC¢，¢BAC¢の( 10 )は，それぞれ∠BOC，(360°-∠BOC)より，"
        mon(13) = "∠BAC+∠BDC=#1/2#∠BOC+#1/2#∠(360°-∠BOC)，したがって，( 11 )"
        stkota(2) = "垂直二等分線が１点で交わる点をO，線分ABの中点をMとすると"
        stkota(3) = "△OAMと△OBMで"
        stkota(4) = "　垂直二等分線より，AM=BM・・①,∠OMA=∠OMB=90°・・②"
        stkota(5) = "  共通な辺より，OM=OM・・・・③"
        stkota(6) = "①,②,③より，２組の辺とその間の角がそれぞれ等しいので"
        stkota(7) = "　△OAM≡△OBM"
        stkota(8) = "よって，OA=OB・・・・④"
        stkota(9) = "同様に，OB=OC,OC=OD・・・・⑤"
        stkota(10) = "④,⑤より距離が等しいから，点Oを中心とする円周上にある。"
        stkota(11) = "1つの弧に対する円周角は中心角の#1/2#で，"
        stkota(12) = "¢BC¢，¢BAC¢の中心角は，それぞれ∠BOC，(360°-∠BOC)より，"
        stkota(13) = "∠BAC+∠BDC=#1/2#∠BOC+#1/2#∠(360°-∠BOC)，したがって，∠BAC+∠BDC=180°"
        mkota(1) = "△OBM"
        mkota(2) = "AM=BM"
        mkota(3) = "∠OMB"
        mkota(4) = "OM=OM"
        mkota(5) = "２組の辺とその間の角がそれぞれ"
        mkota(6) = "△OAM≡△OBM"
        mkota(7) = "OA=OB"
        mkota(8) = "OB=OC,OC=OD"
        mkota(9) = "円周上"
        mkota(10) = "中心角"
        mkota(11) = "∠BAC+∠BDC=180°"


        ' Same 400 by 400 box at (870,180) as mon4.
        g.DrawImage(pic, 870, 180, 400, 400)


        ' The body text is positioned exactly as in mon4, from 90 to 530 in steps of 40.
        Call Gyou2(0, 0, "問", 5)
        Call Gyou2(20, 0, mon(1), 46)
        Call Gyou2(60, 90, mon(2), 44)
        Call Gyou2(60, 130, mon(3), 44)
        Call Gyou2(60, 170, mon(4), 44)
        Call Gyou2(60, 210, mon(5), 44)
        Call Gyou2(60, 250, mon(6), 44)
        Call Gyou2(60, 290, mon(7), 44)
        Call Gyou2(60, 330, mon(8), 44)
        Call Gyou2(60, 370, mon(9), 44)
        Call Gyou2(60, 410, mon(10), 44)
        Call Gyou2(60, 450, mon(11), 44)
        Call Gyou2(60, 490, mon(12), 44)
        Call Gyou2(60, 530, mon(13), 44)


        itist(1) = 0
        itist(2) = 150
        itist(3) = 300
        itist(4) = 450
        itist(5) = 600
        itist(6) = 1000
        itist(7) = 1300
        itist(8) = 1550
        itist(9) = 1800
        itist(10) = 2000
        itist(11) = 2300
        itist(12) = 2600


        ' As in mon4, slots 14 to 19 of monst receive Nothing.
        For i = 1 To 20
            monst(i) = mon(i)
        Next

        miti(1) = 0
        miti(2) = 90
        miti(3) = 130
        miti(4) = 170
        miti(5) = 210
        miti(6) = 250
        miti(7) = 290
        miti(8) = 330
        miti(9) = 370
        miti(10) = 410
        miti(11) = 450
        miti(12) = 490
        miti(13) = 530
        miti(16) = 3
        miti(17) = 400
        miti(18) = 870
        miti(19) = 180
        miti(20) = 44


        PictureBox1.Image = img


    End Sub






    ''' <summary>
    ''' Problem 6: B is fixed at the left end of the horizontal diameter, A is 40 to 69 degrees
    ''' further round on the upper arc, D mirrors A across the vertical axis, and C is diametrically
    ''' opposite A, so chord AC passes through O as the text states.
    ''' </summary>
    Public Sub mon6()
        Call syoki()
        Button9.Show()
        Dim mon(20) As String
        monnum = 6
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim tx(10) As Integer
        Dim ty(10) As Integer
        Dim trp(2) As Integer
        Dim ang(5) As Integer
        Dim cx As Integer
        Dim cy As Integer
        Dim r As Integer
        Dim i As Integer


        cx = 300
        cy = 300
        r = 250


        ' Example: ang(2)=230 gives ang(3)=270+40=310 and ang(4)=50; 230 and 310 are equally far
        ' from the top at 270, and 50 is 180 degrees from 230.
        ang(1) = 180
        ang(2) = 180 + rnd.Next(40, 70)
        ang(3) = 270 + (270 - ang(2))
        ang(4) = ang(2) - 180


        For i = 1 To 4
            tx(i) = cx + r * Math.Cos(ang(i) / 180 * Math.PI)
            ty(i) = cy + r * Math.Sin(ang(i) / 180 * Math.PI)
        Next

        tx(5) = cx - (tx(4) - cx)
        ty(5) = cy + (cy - ty(4))

        ' Passes segments B–D and A–C (index 1 is B, 3 is D, 2 is A, 4 is C); elements 1 and 2 of
        ' the result place label E, which the text defines as where AC and BD meet, stored at
        ' index 6.
        trp = Kouten(tx(1), ty(1), tx(3), ty(3), tx(2), ty(2), tx(4), ty(4))
        tx(6) = trp(1)
        ty(6) = trp(2)

        ' Draws the circle, chords BD, AD, BC and AC, and radii OB and OD, which form the angles
        ' ∠BDO and ∠AOB named in the statement.
        pg.DrawArc(pen2b, cx - r, cy - r, 2 * r, 2 * r, 0, 360)
        pg.DrawLine(pen2b, tx(1), ty(1), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(1), ty(1), cx, cy)
        pg.DrawLine(pen2b, tx(4), ty(4), tx(1), ty(1))
        pg.DrawLine(pen2b, tx(4), ty(4), tx(2), ty(2))
        pg.DrawLine(pen2b, cx, cy, tx(3), ty(3))
        pg.FillEllipse(Brushes.Black, cx - 4, cy - 4, 8, 8)
        ' Letters again differ from indices: A is point 2, B is point 1, C is point 4, D is point
        ' 3.
        pg.DrawString("A", fntc, Brushes.Black, tx(2) - 32, ty(2) - 45)
        pg.DrawString("B", fntc, Brushes.Black, tx(1) - 45, ty(1) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tx(4), ty(4) + 6)
        pg.DrawString("D", fntc, Brushes.Black, tx(3) + 5, ty(3) - 45)
        pg.DrawString("E", fntc, Brushes.Black, tx(6) - 22, ty(6) + 5)
        pg.DrawString("O", fntc, Brushes.Black, cx + 8, cy - 22)

        ' Eleven blanks over twelve body lines; ( 4 ) and ( 6 ) each sit in front of a #1/2#
        ' marker that stkota keeps unchanged.
        mon(1) = "　下の文は，円Oの円周上に点A～Dがあり，線分ACは中心Oを通り，∠BDO=#1/2#∠AOBである。線分ACとBDの交点をEとしたとき，△AEDと△OEBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　円Oの円周上に点A～Dがあり，線分ACは中心Oを通り，∠BDO=#1/2#∠AOBである。線分ACとBDの交点をEとしたとき，△AEDと△OEBが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，円Oの円周上に点A～Dがあり，線分ACは中心Oを通り，∠BDO=#1/2#∠AOBである。線分ACとBDの交点をEとしたとき，△AEDと△OEBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△AEDと( 1 )で"
        mon(3) = "　( 2 )は等しいから"
        mon(4) = "　　∠AED=( 3 )・・・・①"
        mon(5) = "　仮定より，( 4 )=#1/2#∠AOB・・・・②"
        mon(6) = "　１つの弧に対する円周角は，その弧に対する( 5 )の#1/2#だから"
        mon(7) = "　　( 6 )=#1/2#∠AOB・・・・③"
        mon(8) = "　△OBDは( 7 )だから"
        mon(9) = "　　∠BDO=( 8 )・・・・④"
        mon(10) = "　②,③,④より，( 9 )・・・・(5)"
        mon(11) = "①,⑤より，( 10 )等しいから"
        mon(12) = "　( 11 )"
        stkota(2) = "△AEDと△OEBで"
        stkota(3) = "　対頂角は等しいから"
        stkota(4) = "　　∠AED=∠OEB・・・・①"
        stkota(5) = "　仮定より，∠BDO=#1/2#∠AOB・・・・②"
        stkota(6) = "　１つの弧に対する円周角は，その弧に対する中心角の#1/2#だから"
        stkota(7) = "　　∠ADE=#1/2#∠AOB・・・・③"
        stkota(8) = "　△OBDは二等辺三角形だから"
        stkota(9) = "　　∠BDO=∠OBE・・・・④"
        stkota(10) = "　②,③,④より，∠ADE=∠OBE・・・・(5)"
        stkota(11) = "①,⑤より，２組の角がそれぞれ等しいから"
        stkota(12) = "　△AED∽△OEB"
        mkota(1) = "△OEB"
        mkota(2) = "対頂角"
        mkota(3) = "∠OEB"
        mkota(4) = "∠BDO"
        mkota(5) = "中心角"
        mkota(6) = "∠ADE"
        mkota(7) = "二等辺三角形"
        mkota(8) = "∠OBE"
        mkota(9) = "∠ADE=∠OBE"
        mkota(10) = "２組の角がそれぞれ"
        mkota(11) = "△AED∽△OEB"


        ' The figure returns to y=100, as in mon3, and miti(19) repeats it.
        g.DrawImage(pic, 870, 100, 400, 400)


        ' Body lines start at 140, lower than in the other problems, and step by 40 to 540.
        Call Gyou2(0, 0, "問", 5)
        Call Gyou2(20, 0, mon(1), 46)
        Call Gyou2(60, 140, mon(2), 44)
        Call Gyou2(60, 180, mon(3), 44)
        Call Gyou2(60, 220, mon(4), 44)
        Call Gyou2(60, 260, mon(5), 44)
        Call Gyou2(60, 300, mon(6), 44)
        Call Gyou2(60, 340, mon(7), 44)
        Call Gyou2(60, 380, mon(8), 44)
        Call Gyou2(60, 420, mon(9), 44)
        Call Gyou2(60, 460, mon(10), 44)
        Call Gyou2(60, 500, mon(11), 44)
        Call Gyou2(60, 540, mon(12), 44)

        itist(1) = 0
        itist(2) = 200
        itist(3) = 400
        itist(4) = 600
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1200
        itist(8) = 1500
        itist(9) = 1800
        itist(10) = 2000
        itist(11) = 2600

        ' Slots 13 to 19 are unset in mon and become Nothing in monst.
        For i = 1 To 20
            monst(i) = mon(i)
        Next

        ' miti(2) to miti(11) repeat the Gyou2 positions used for mon(2) to mon(11).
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
        miti(17) = 400
        miti(18) = 870
        miti(19) = 100
        miti(20) = 44

        ' Assigned after all drawing for this problem is finished.
        PictureBox1.Image = img
    End Sub


End Class

' Each of mon9, mon10 and mon11 builds one geometry proof exercise. It draws a circle with centre
' O and points A to G, lays out a proof with eleven numbered blanks, and fills shared arrays with
' the question, the completed answer lines and the blank answers. All three build the same figure:
' B and C are the ends of a horizontal diameter, A sits at a random angle, D is at the middle of
' arc AC, and E is opposite D, so DE is also a diameter. They differ only in which triangle is
' compared with ABG (FEC, FCD or FDG) and in the wording of the proof. Each call overwrites the
' same entries of monnum, stkota, mkota, monst, itist and miti, so the method called last owns
' that state.
Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    Sub mon9()
        Dim i As Integer
        ' Entries 1 to 7 of x and y hold the points labelled C, B, A, D, E, F, G in that order,
        ' and arg_(1) to arg_(4) hold the angles in degrees of the first four.
        Dim x(10), y(10), arg_(5) As Integer
        Dim a(2) As Integer

        Dim cx, cy, rr As Integer

        syoki()
        Button18.Show()

        Dim txt(20) As String

        ' Identifies the active exercise; mon10 and mon11 store 10 and 11.
        monnum = 9

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        ' A centre of (300, 300) and a radius of 250 keep the circle inside the 600 by 600 area
        ' filled white just above.
        cx = 300
        cy = 300
        rr = 250
        arg_(1) = 0

        arg_(2) = 180

        ' The y axis grows downward, so angles between 180 and 360 lie above the centre; A lands
        ' in the upper left, a little past B.
        arg_(3) = rnd.Next(200, 230)

        ' D's angle is the midpoint between A's angle and 360 (C taken as 360), which puts D at
        ' the middle of arc AC. The Double result is rounded on assignment: A at 210 gives 150 / 2
        ' + 210 = 285, and A at 211 gives 285.5, which rounds to 286.
        arg_(4) = (360 - arg_(3)) / 2 + arg_(3)

        For i = 1 To 4
            ' Coordinates are rounded to whole pixels. For A at 210 degrees this gives (83, 175);
            ' for D at 285 it gives (365, 59).
            x(i) = cx + rr * Math.Cos(arg_(i) / 180 * Math.PI)
            y(i) = cy + rr * Math.Sin(arg_(i) / 180 * Math.PI)

        Next

        ' E is D reflected through O, so DE is a diameter. With D at (365, 59), E is (235, 541).
        ' Because E mirrors the already rounded D, it stays exactly opposite D.
        x(5) = cx - (x(4) - cx)
        y(5) = cy + (cy - y(4))


        ' Kouten receives the end points of segment CA and then those of ED. Elements 1 and 2 of
        ' its result become the point labelled F, the one the text defines as the crossing of AC
        ' and DE.
        a = Kouten(x(1), y(1), x(3), y(3), x(5), y(5), x(4), y(4))
        x(6) = a(1)
        y(6) = a(2)

        ' The same call with BD in place of ED gives the point labelled G. Because a is replaced
        ' by each returned array, F has to be copied out before this call.
        a = Kouten(x(1), y(1), x(3), y(3), x(2), y(2), x(4), y(4))
        x(7) = a(1)
        y(7) = a(2)

        ' The full 360 degree arc draws the circle. The lines that follow draw diameter BC, chords
        ' BA and CA, diameter DE, and chords DB, DC, DA and CE.
        pg.DrawArc(pen2b, cx - rr, cy - rr, 2 * rr, 2 * rr, 0, 360)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(2), y(2), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))

        pg.DrawLine(pen2b, x(4), y(4), x(5), y(5))
        pg.DrawLine(pen2b, x(4), y(4), x(2), y(2))
        pg.DrawLine(pen2b, x(4), y(4), x(1), y(1))
        pg.DrawLine(pen2b, x(4), y(4), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5))


        ' GKoEkigo gets the angle spans of arc AD and arc DC, the two arcs the text says are
        ' equal. After rounding, the spans match or differ by one degree: A at 211 gives 75 and
        ' 74.
        GKoEkigo(cx, cy, rr, arg_(3), arg_(4))
        GKoEkigo(cx, cy, rr, arg_(4), 360)

        ' A filled dot of radius 4 marks O. The fixed offsets below place each letter beside its
        ' point rather than on the lines.
        pg.FillEllipse(Brushes.Black, cx - 4, cy - 4, 8, 8)
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 32, y(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, x(2) - 45, y(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(1) + 5, y(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, x(4) - 22, y(4) - 45)
        pg.DrawString("E", fntc, Brushes.Black, x(5) - 32, y(5) + 5)

        pg.DrawString("F", fntc, Brushes.Black, x(6) + 5, y(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 22, y(7) + 5)

        pg.DrawString("O", fntc, Brushes.Black, cx - 5, cy + 5)

        ' txt(1) asks the reader to fill in the blanks, and txt(20) asks for the full proof
        ' instead; stkota(1) repeats txt(1) exactly.
        txt(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FECが相似であることを証明したものである。(　　)に適語を入れなさい。"

        txt(20) = "　円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FECが相似であることを証明しなさい。"


        stkota(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FECが相似であることを証明したものである。(　　)に適語を入れなさい。"

        ' txt(2) to txt(12) carry the blanks ( 1 ) to ( 11 ). Each blank's number is the index of
        ' its answer in mkota, and stkota(k) is txt(k) with those answers written in.
        txt(2) = ("△ABGと( 1 )で")

        txt(3) = ("　DEは直径で¢AD¢=¢DC¢より，¢AE¢=¢EC¢")
        txt(4) = ("　等しい弧に対する( 2 )は等しいので")


        txt(5) = ("　　∠ADE=( 3 )・・・・①,∠ABG=( 4 )・・・・②")
        txt(6) = ("　また，¢AD¢=¢DC¢より，弦の長さが等しいから( 5 )は二等辺三角形")

        txt(7) = ("　①より，( 6 )の頂角の二等分線は( 7 )に二等分するので")

        txt(8) = ("　　∠EFC=90°・・・・③")
        txt(9) = ("　半円の円周角は90°より，( 8 )=90°　・・・・④")

        txt(10) = ("　　③,④より，( 9 )・・・・⑤")

        txt(11) = ("②,⑤より，( 10 )等しいから")
        txt(12) = ("　( 11 )")


        ' These lines must stay in step with txt. For example, stkota(2) is txt(2) with mkota(1)
        ' put into blank ( 1 ).
        stkota(2) = "△ABGと△FECで"

        stkota(3) = "　DEは直径で¢AD¢=¢DC¢より，¢AE¢=¢EC¢"
        stkota(4) = "　等しい弧に対する円周角は等しいので"

        stkota(5) = "　　∠ADE=∠CDE・・・・①,∠ABG=∠FEC・・・・②"
        stkota(6) = "　また，¢AD¢=¢DC¢より，弦の長さが等しいから△DACは二等辺三角形"

        stkota(7) = "　①より，二等辺三角形の頂角の二等分線は底辺を垂直に二等分するので"

        stkota(8) = "　　∠EFC=90°・・・・③"
        stkota(9) = "　半円の円周角は90°より，∠BAG=90°　・・・・④"

        stkota(10) = "　　③,④より，∠BAG=∠EFC・・・・⑤"

        stkota(11) = "②,⑤より，２組の角がそれぞれ等しいから"
        stkota(12) = "　△ABG∽△FEC"


        ' mkota(n) answers blank ( n ), so renumbering the blanks in txt means reordering these
        ' entries as well.
        mkota(1) = "△FEC"
        mkota(2) = "円周角"
        mkota(3) = "∠CDE"
        mkota(4) = "∠FEC"
        mkota(5) = "△DAC"
        mkota(6) = "二等辺三角形"
        mkota(7) = "底辺を垂直"
        mkota(8) = "∠BAG"
        mkota(9) = "∠BAG=∠EFC"
        mkota(10) = "２組の角がそれぞれ"
        mkota(11) = "△ABG∽△FEC"

        ' pic is drawn at (890, 100), scaled to 400 by 400; miti(17) to miti(19) below repeat this
        ' size and position.
        g.DrawImage(pic, 890, 100, 400, 400)

        ' Each Gyou2 call takes two coordinates, a string and a number. txt(1) goes at (20, 0)
        ' with 45, and each proof line goes at 60 with its second coordinate rising by 40, from
        ' 140 to 540, with 44.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, txt(1), 45)
        Gyou2(60, 140, txt(2), 44)
        Gyou2(60, 180, txt(3), 44)
        Gyou2(60, 220, txt(4), 44)
        Gyou2(60, 260, txt(5), 44)
        Gyou2(60, 300, txt(6), 44)
        Gyou2(60, 340, txt(7), 44)
        Gyou2(60, 380, txt(8), 44)
        Gyou2(60, 420, txt(9), 44)
        Gyou2(60, 460, txt(10), 44)

        Gyou2(60, 500, txt(11), 44)
        Gyou2(60, 540, txt(12), 44)

        ' Eleven entries are set, one for each blank and each mkota answer.
        itist(1) = 0
        itist(2) = 300
        itist(3) = 600
        itist(4) = 900
        itist(5) = 1000
        itist(6) = 1300
        itist(7) = 1600
        itist(8) = 1900
        itist(9) = 2000
        itist(10) = 2300
        itist(11) = 2700

        ' All 20 slots are copied. Slots 13 to 19 are never assigned here, so they pass on as
        ' Nothing, and the full-proof question in txt(20) lands in monst(20).
        For i = 1 To 20
            monst(i) = txt(i)
        Next



        ' miti(1) to miti(12) equal the second coordinate given to Gyou2 for txt(1) to txt(12),
        ' and miti(20) equals the 44 passed with the proof lines.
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
        miti(17) = 400
        miti(18) = 890
        miti(19) = 100
        miti(20) = 44
        ' This is set last, after all drawing and every shared array is done.
        PictureBox1.Image = img

    End Sub


    ''' <summary>
    ''' Builds the same figure and layout as mon9; only the compared triangle (FCD) and the proof
    ''' text differ.
    ''' </summary>
    Sub mon10()
        Dim i As Integer
        Dim x(10), y(10), arg_(5) As Integer
        Dim a(2) As Integer

        Dim cx, cy, rr As Integer

        syoki()
        Button18.Show()

        Dim txt(20) As String

        ' Distinguishes this exercise from mon9 and mon11.
        monnum = 10

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        cx = 300
        cy = 300
        rr = 250
        arg_(1) = 0

        arg_(2) = 180

        arg_(3) = rnd.Next(200, 230)

        arg_(4) = (360 - arg_(3)) / 2 + arg_(3)

        For i = 1 To 4
            x(i) = cx + rr * Math.Cos(arg_(i) / 180 * Math.PI)
            y(i) = cy + rr * Math.Sin(arg_(i) / 180 * Math.PI)

        Next

        x(5) = cx - (x(4) - cx)
        y(5) = cy + (cy - y(4))


        a = Kouten(x(1), y(1), x(3), y(3), x(5), y(5), x(4), y(4))
        x(6) = a(1)
        y(6) = a(2)

        a = Kouten(x(1), y(1), x(3), y(3), x(2), y(2), x(4), y(4))
        x(7) = a(1)
        y(7) = a(2)

        pg.DrawArc(pen2b, cx - rr, cy - rr, 2 * rr, 2 * rr, 0, 360)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(2), y(2), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))

        pg.DrawLine(pen2b, x(4), y(4), x(5), y(5))
        pg.DrawLine(pen2b, x(4), y(4), x(2), y(2))
        pg.DrawLine(pen2b, x(4), y(4), x(1), y(1))
        pg.DrawLine(pen2b, x(4), y(4), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5))


        GKoEkigo(cx, cy, rr, arg_(3), arg_(4))
        GKoEkigo(cx, cy, rr, arg_(4), 360)

        pg.FillEllipse(Brushes.Black, cx - 4, cy - 4, 8, 8)
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 32, y(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, x(2) - 45, y(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(1) + 5, y(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, x(4) - 22, y(4) - 45)
        pg.DrawString("E", fntc, Brushes.Black, x(5) - 32, y(5) + 5)

        pg.DrawString("F", fntc, Brushes.Black, x(6) + 5, y(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 22, y(7) + 5)

        pg.DrawString("O", fntc, Brushes.Black, cx - 5, cy + 5)

        txt(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FCDが相似であることを証明したものである。(　　)に適語を入れなさい。"

        txt(20) = "　円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FCDが相似であることを証明しなさい。"


        stkota(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FCDが相似であることを証明したものである。(　　)に適語を入れなさい。"

        txt(2) = ("△ABGと( 1 )で")

        ' Step ① here uses angles standing on the same arc. Blank ( 2 ) is therefore an angle and
        ' blank ( 3 ) is the term "inscribed angle", the reverse of mon9's order.
        txt(3) = (" １つの弧に対する円周角は等しいので,∠ABG=( 2 )・・・・①")

        txt(4) = ("  DEは直径で¢AD¢=¢DC¢より，¢AE¢=¢EC¢")
        txt(5) = ("  等しい弧に対する( 3 )は等しいので，∠ADE=( 4 )・・・②")
        txt(6) = ("  また，¢AD¢=¢DC¢より，弦の長さが等しいから( 5 )は二等辺三角形")

        txt(7) = ("  ②より，( 6 )の頂角の二等分線は( 7 )に二等分するので")
        txt(8) = ("　  ∠CFD=90°・・・・③")
        txt(9) = ("  半円の円周角は90°より，( 8 )=90°　・・・・④")

        txt(10) = ("　③,④より，( 9 )・・・・⑤")

        txt(11) = ("①,⑤より，( 10 )等しいから")
        txt(12) = ("　( 11 )")


        ' As in mon9, stkota(k) is txt(k) with the blanks filled.
        stkota(2) = "△ABGと△FCDで"

        stkota(3) = " １つの弧に対する円周角は等しいので,∠ABG=∠FCD・・・・①"

        stkota(4) = "  DEは直径で¢AD¢=¢DC¢より，¢AE¢=¢EC¢"
        stkota(5) = "  等しい弧に対する円周角は等しいので，∠ADE=∠CDE・・・②"
        stkota(6) = "  また，¢AD¢=¢DC¢より，弦の長さが等しいから△DACは二等辺三角形"

        stkota(7) = "  ②より，二等辺三角形の頂角の二等分線は底辺を垂直に二等分するので"

        stkota(8) = "　  ∠CFD=90°・・・・③"
        stkota(9) = "  半円の円周角は90°より，∠BAG=90°　・・・・④"

        stkota(10) = "　③,④より，∠BAG=∠CFD・・・・⑤"

        stkota(11) = "①,⑤より，２組の角がそれぞれ等しいから"
        stkota(12) = "　△ABG∽△FCD"


        ' This follows the blank order above: mkota(2) is the angle ∠FCD and mkota(3) is
        ' "inscribed angle".
        mkota(1) = "△FCD"
        mkota(2) = "∠FCD"
        mkota(3) = "円周角"
        mkota(4) = "∠CDE"
        mkota(5) = "△DAC"
        mkota(6) = "二等辺三角形"
        mkota(7) = "底辺を垂直"
        mkota(8) = "∠BAG"
        mkota(9) = "∠BAG=∠CFD"
        mkota(10) = "２組の角がそれぞれ"
        mkota(11) = "△ABG∽△FCD"

        ' The image position and size match miti(17) to miti(19) set below.
        g.DrawImage(pic, 890, 100, 400, 400)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, txt(1), 45)
        Gyou2(60, 140, txt(2), 44)
        Gyou2(60, 180, txt(3), 44)
        Gyou2(60, 220, txt(4), 44)
        Gyou2(60, 260, txt(5), 44)
        Gyou2(60, 300, txt(6), 44)
        Gyou2(60, 340, txt(7), 44)
        Gyou2(60, 380, txt(8), 44)
        Gyou2(60, 420, txt(9), 44)
        Gyou2(60, 460, txt(10), 44)

        Gyou2(60, 500, txt(11), 44)
        Gyou2(60, 540, txt(12), 44)

        itist(1) = 0
        itist(2) = 300
        itist(3) = 600
        itist(4) = 900
        itist(5) = 1000
        itist(6) = 1300
        itist(7) = 1600
        itist(8) = 1900
        itist(9) = 2000
        itist(10) = 2300
        itist(11) = 2700

        ' The copy includes the Nothing slots 13 to 19 and the full-proof question in txt(20).
        For i = 1 To 20
            monst(i) = txt(i)
        Next



        ' These are the same values as in mon9, because the text layout is unchanged.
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
        miti(17) = 400
        miti(18) = 890
        miti(19) = 100
        miti(20) = 44
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' The third variant compares ABG with FDG. Its step ① uses the vertical angles at G instead of
    ''' an angle on an arc.
    ''' </summary>
    Sub mon11()
        Dim i As Integer
        Dim x(10), y(10), arg_(5) As Integer
        Dim a(2) As Integer

        Dim cx, cy, rr As Integer

        syoki()
        Button18.Show()

        Dim txt(20) As String

        ' Distinguishes this exercise from mon9 and mon10.
        monnum = 11

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        cx = 300
        cy = 300
        rr = 250
        arg_(1) = 0

        arg_(2) = 180

        arg_(3) = rnd.Next(200, 230)

        arg_(4) = (360 - arg_(3)) / 2 + arg_(3)

        For i = 1 To 4
            x(i) = cx + rr * Math.Cos(arg_(i) / 180 * Math.PI)
            y(i) = cy + rr * Math.Sin(arg_(i) / 180 * Math.PI)

        Next

        x(5) = cx - (x(4) - cx)
        y(5) = cy + (cy - y(4))


        a = Kouten(x(1), y(1), x(3), y(3), x(5), y(5), x(4), y(4))
        x(6) = a(1)
        y(6) = a(2)

        a = Kouten(x(1), y(1), x(3), y(3), x(2), y(2), x(4), y(4))
        x(7) = a(1)
        y(7) = a(2)

        pg.DrawArc(pen2b, cx - rr, cy - rr, 2 * rr, 2 * rr, 0, 360)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(2), y(2), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))

        pg.DrawLine(pen2b, x(4), y(4), x(5), y(5))
        pg.DrawLine(pen2b, x(4), y(4), x(2), y(2))
        pg.DrawLine(pen2b, x(4), y(4), x(1), y(1))
        pg.DrawLine(pen2b, x(4), y(4), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5))


        GKoEkigo(cx, cy, rr, arg_(3), arg_(4))
        GKoEkigo(cx, cy, rr, arg_(4), 360)

        pg.FillEllipse(Brushes.Black, cx - 4, cy - 4, 8, 8)
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 32, y(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, x(2) - 45, y(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(1) + 5, y(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, x(4) - 22, y(4) - 45)
        pg.DrawString("E", fntc, Brushes.Black, x(5) - 32, y(5) + 5)

        pg.DrawString("F", fntc, Brushes.Black, x(6) + 5, y(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 22, y(7) + 5)

        pg.DrawString("O", fntc, Brushes.Black, cx - 5, cy + 5)

        txt(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"

        txt(20) = "　円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FDGが相似であることを証明しなさい。"


        stkota(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"

        txt(2) = ("△ABGと( 1 )で")

        ' Blank ( 2 ) asks why ∠AGB equals ∠FGD; its answer in mkota(2) is "vertical angles".
        txt(3) = ("　( 2 )は等しいから,∠AGB=∠FGD・・・・①")

        txt(4) = ("　DEは直径で¢AD¢=¢DC¢より，¢AE¢=¢EC¢")
        txt(5) = ("　等しい弧に対する( 3 )は等しいので，∠ADE=( 4 )・・・②")
        txt(6) = ("　また，¢AD¢=¢DC¢より，弦の長さが等しいから( 5 )は二等辺三角形")

        txt(7) = ("　(2)より，( 6 )の頂角の二等分線は( 7 )に二等分するので")
        txt(8) = ("　　∠DFG=90°・・・・③")
        txt(9) = ("　半円の円周角は90°より，( 8 )=90°　・・・・④")

        txt(10) = ("　③,④より，( 9 )・・・・⑤")

        txt(11) = ("①,⑤より，( 10 )等しいから")
        txt(12) = ("　( 11 )")


        ' stkota(k) again mirrors txt(k) with the blanks filled.
        stkota(2) = "△ABGと△FDGで"

        stkota(3) = "　対頂角は等しいから,∠AGB=∠FGD・・・・①"

        stkota(4) = "　DEは直径で¢AD¢=¢DC¢より，¢AE¢=¢EC¢"
        stkota(5) = "　等しい弧に対する円周角は等しいので，∠ADE=∠CDE・・・②"
        stkota(6) = "　また，¢AD¢=¢DC¢より，弦の長さが等しいから△DACは二等辺三角形"

        stkota(7) = "　(2)より，二等辺三角形の頂角の二等分線は底辺を垂直に二等分するので"

        stkota(8) = "　　∠DFG=90°・・・・③"
        stkota(9) = "　半円の円周角は90°より，∠BAG=90°　・・・・④"

        stkota(10) = "　③,④より，∠BAG=∠DFG・・・・⑤"

        stkota(11) = "①,⑤より，２組の角がそれぞれ等しいから"
        stkota(12) = "　△ABG∽△FDG"


        ' Entries follow the blank numbers: ( 1 ) is the triangle, ( 2 ) is vertical angles, and (
        ' 3 ) is inscribed angle.
        mkota(1) = "△FDG"
        mkota(2) = "対頂角"
        mkota(3) = "円周角"
        mkota(4) = "∠CDE"
        mkota(5) = "△DAC"
        mkota(6) = "二等辺三角形"
        mkota(7) = "底辺を垂直"
        mkota(8) = "∠BAG"
        mkota(9) = "∠BAG=∠DFG"
        mkota(10) = "２組の角がそれぞれ"
        mkota(11) = "△ABG∽△FDG"

        ' The drawn position and size match miti(17) to miti(19).
        g.DrawImage(pic, 890, 100, 400, 400)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, txt(1), 45)
        Gyou2(60, 140, txt(2), 44)
        Gyou2(60, 180, txt(3), 44)
        Gyou2(60, 220, txt(4), 44)
        Gyou2(60, 260, txt(5), 44)
        Gyou2(60, 300, txt(6), 44)
        Gyou2(60, 340, txt(7), 44)
        Gyou2(60, 380, txt(8), 44)
        Gyou2(60, 420, txt(9), 44)
        Gyou2(60, 460, txt(10), 44)

        Gyou2(60, 500, txt(11), 44)
        Gyou2(60, 540, txt(12), 44)

        itist(1) = 0
        itist(2) = 300
        itist(3) = 600
        itist(4) = 900
        itist(5) = 1000
        itist(6) = 1300
        itist(7) = 1600
        itist(8) = 1900
        itist(9) = 2000
        itist(10) = 2300
        itist(11) = 2700

        ' As in mon9, slots 13 to 19 copy as Nothing and slot 20 carries the full-proof question.
        For i = 1 To 20
            monst(i) = txt(i)
        Next



        ' These values match the Gyou2 coordinates used above, the same as in mon9 and mon10.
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
        miti(17) = 400
        miti(18) = 890
        miti(19) = 100
        miti(20) = 44
        ' As in the other variants, this is assigned only after everything else is filled.
        PictureBox1.Image = img

    End Sub


End Class

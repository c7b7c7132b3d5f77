' Generates fill-in-the-blank proofs that two triangles formed by five points on a circle are
' similar, draws the figure and question text, and shows the answers or assembles three problems
' into a print set. mon11 and mon12 each draw onto pg and through Gyou2, then leave their question
' lines, full answer lines, blank answers and layout numbers in the shared monst, stkota, mkota,
' itist and miti arrays. Button7 reads that shared state to render answers. Button8 runs three
' generators in turn, copying each one's arrays and bitmaps into per-slot storage before the next
' generator overwrites them. The other buttons start single problems, reopen companion forms or
' copy the shown image to the clipboard.
Partial Public Class Form51
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' g4c1 to g4c3 copy the figure bitmap pic, one per problem slot, when Button8 builds a set.
    ''' </summary>
    Dim g4c1 As Graphics
    Dim g4c2 As Graphics
    Dim g4c3 As Graphics
    ''' <summary>
    ''' g4k1 to g4k3 copy img4 in the same way, one per slot.
    ''' </summary>
    Dim g4k1 As Graphics
    Dim g4k2 As Graphics
    Dim g4k3 As Graphics
    ''' <summary>
    ''' After each img4 snapshot, Button8 whites out a 600×600 area through g4, so the next
    ''' generator starts on white.
    ''' </summary>
    Public img4 As Bitmap
    Dim g4 As Graphics
    ''' <summary>
    ''' Copied into the slots through g51 to g53; Button8 clears a 1300×600 area through g5 after
    ''' each copy.
    ''' </summary>
    Public img5 As Bitmap
    ' The per-slot snapshots that g4c1–3, g4k1–3 and g51–53 draw into, for the sheets of 3題印刷.
    Public img4c(3), img4k(3), img5n(3) As Bitmap
    Dim g5, g51, g52, g53 As Graphics
    ''' <summary>
    ''' Button8 fills these four arrays in three blocks: 1–20 for the first problem, 21–40 for the
    ''' second and 41–60 for the third. Each array must therefore accept index 60.
    ''' </summary>
    Public moniti() As Integer
    Public monkotas() As String
    ''' <summary>
    ''' mon11 and mon12 declare a local mondai that hides this field. Their lines reach it only
    ''' through monst, which Button8 copies back into it.
    ''' </summary>
    Public mondai() As String
    Public monstkota() As String

    ''' <summary>
    ''' Builds problem 11, proving △AFE∽△IHD. It draws a random figure into pg, places it scaled
    ''' beside the question text on the main canvas, and leaves the question, answers and layout in
    ''' the shared arrays. syoki runs before any drawing.
    ''' </summary>
    Sub mon11()
        syoki()
        Button19.Show()
        ' This local array hides the mondai field; its contents leave the method only through the
        ' copy into monst at the end.
        Dim mondai(20) As String
        monnum = 11
        ' Whites out the 1300×600 question area and the 600×600 figure area, so nothing from the
        ' previous problem shows through.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim tx(10) As Integer
        Dim ty(10) As Integer
        Dim kt(2) As Integer
        Dim kakudo(5) As Integer
        Dim r As Integer
        Dim x, y As Integer
        x = 300
        y = 300
        r = 250

        ' Angles are in degrees: C sits at 180, B and A a further a and 2a, E and D a further b
        ' and 2b past A. a is 35–45 and b is 50–70, because Next excludes its upper bound. Equal
        ' steps give arcs CB = BA and AE = ED. For example, a = 40 and b = 60 give 180, 220, 260,
        ' 320, 380. The total span is 170 to 230 degrees, so the points keep their order and never
        ' meet.
        kakudo(1) = 180
        kakudo(2) = rnd.Next(35, 46)
        ' kakudo(3) uses the raw step before kakudo(2) becomes an absolute angle; the same order
        ' matters for kakudo(5) and kakudo(4) below.
        kakudo(3) = kakudo(1) + kakudo(2) * 2
        kakudo(2) = kakudo(1) + kakudo(2)
        kakudo(4) = rnd.Next(50, 71)
        kakudo(5) = kakudo(3) + kakudo(4) * 2
        kakudo(4) = kakudo(3) + kakudo(4)

        ' Places each point on a circle of radius 250 around (300, 300). Screen y grows downward,
        ' so 220° lands near (108, 139), above and left of the centre. The Double result is stored
        ' as an Integer.
        For i = 1 To 5
            tx(i) = x + r * Math.Cos(kakudo(i) / 180 * Math.PI)
            ty(i) = y + r * Math.Sin(kakudo(i) / 180 * Math.PI)
        Next
        ' Each call passes two chords by their endpoints. The kt(1), kt(2) pairs become points 6
        ' to 10, labelled F to J below, which the text defines as the crossings AC×BE, AC×BD,
        ' CE×BD, CE×AD and DA×BE.
        kt = Kouten(tx(1), ty(1), tx(3), ty(3), tx(2), ty(2), tx(4), ty(4))
        tx(6) = kt(1)
        ty(6) = kt(2)
        kt = Kouten(tx(1), ty(1), tx(3), ty(3), tx(2), ty(2), tx(5), ty(5))
        tx(7) = kt(1)
        ty(7) = kt(2)
        kt = Kouten(tx(1), ty(1), tx(4), ty(4), tx(2), ty(2), tx(5), ty(5))
        tx(8) = kt(1)
        ty(8) = kt(2)
        kt = Kouten(tx(1), ty(1), tx(4), ty(4), tx(3), ty(3), tx(5), ty(5))
        tx(9) = kt(1)
        ty(9) = kt(2)
        kt = Kouten(tx(5), ty(5), tx(3), ty(3), tx(2), ty(2), tx(4), ty(4))
        tx(10) = kt(1)
        ty(10) = kt(2)


        ' Draws the circle and a chord between every pair of the five points.
        pg.DrawArc(pen2b, x - r, y - r, 2 * r, 2 * r, 0, 360)
        pg.DrawLine(pen2b, tx(1), ty(1), tx(2), ty(2))
        pg.DrawLine(pen2b, tx(1), ty(1), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(1), ty(1), tx(4), ty(4))
        pg.DrawLine(pen2b, tx(1), ty(1), tx(5), ty(5))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(4), ty(4))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(5), ty(5))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(3), ty(3), tx(4), ty(4))
        pg.DrawLine(pen2b, tx(3), ty(3), tx(5), ty(5))
        pg.DrawLine(pen2b, tx(4), ty(4), tx(5), ty(5))
        ' Arcs C–B and B–A go to GKoEkigo1, and arcs A–E and E–D go to GKoEkigo, so each equal
        ' pair goes through its own routine.
        GKoEkigo1(x, y, r, kakudo(1), kakudo(2))
        GKoEkigo1(x, y, r, kakudo(2), kakudo(3))
        GKoEkigo(x, y, r, kakudo(3), kakudo(4))
        GKoEkigo(x, y, r, kakudo(4), kakudo(5))

        pg.FillEllipse(Brushes.Black, x - 4, y - 4, 8, 8)

        ' Point 3 is A, 2 is B, 1 is C, 5 is D and 4 is E; the offsets move each letter off its
        ' point.
        pg.DrawString("A", fntc, Brushes.Black, tx(3) - 32, ty(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, tx(2) - 45, ty(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tx(1) - 45, ty(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, tx(5) + 5, ty(5) - 22)
        pg.DrawString("E", fntc, Brushes.Black, tx(4) + 5, ty(4) - 45)
        pg.DrawString("F", fntc, Brushes.Black, tx(6) - 22, ty(6) - 35)
        pg.DrawString("G", fntc, Brushes.Black, tx(7) - 18, ty(7) + 5)
        pg.DrawString("H", fntc, Brushes.Black, tx(8) - 22, ty(8) + 5)
        pg.DrawString("I", fntc, Brushes.Black, tx(9) - 18, ty(9) + 5)
        pg.DrawString("J", fntc, Brushes.Black, tx(10) - 18, ty(10) - 45)


        pg.DrawString("O", fntc, Brushes.Black, x - 5, y + 5)


        ' mondai(1) is the fill-in prompt. mondai(20) states the same problem as a full proof to
        ' write and is kept in slot 20 so it travels with the other lines through monst.
        mondai(1) = "　下の文は,円Oの円周上に点A～Eがあり,¢AB¢=¢BC¢," _
         & "¢AE¢=¢ED¢でACとBE,ACとBD,BDとCE,CEとAD,BEとADの交点を" _
         & "それぞれF,G,H,I,Jとしたとき,△AFEと△IHDが相似であることを証明した" _
         & "ものである。(　　)に適語を入れなさい。"
        mondai(20) = "　円Oの円周上に点A～Eがあり,¢AB¢=¢BC¢," _
         & "¢AE¢=¢ED¢でACとBE,ACとBD,BDとCE,CEとAD,BEとADの交点を" _
         & "それぞれF,G,H,I,Jとしたとき,△AFEと△IHDが相似であることを証明しなさい。"

        stkota(1) = "　下の文は,円Oの円周上に点A～Eがあり,¢AB¢=¢BC¢," _
         & "¢AE¢=¢ED¢でACとBE,ACとBD,BDとCE,CEとAD,BEとADの交点を" _
         & "それぞれF,G,H,I,Jとしたとき,△AFEと△IHDが相似であることを証明した" _
         & "ものである。(　　)に適語を入れなさい。"
        ' From here, mondai(n) and stkota(n) are the same line with and without blanks. Blank k is
        ' answered by mkota(k), so the number inside each ( ) must match an mkota index.
        mondai(2) = "△AFEと( 1 )で"

        stkota(2) = "△AFEと△IHDで"
        mondai(3) = "　１つの弧に対する( 2 )は等しいから,"
        stkota(3) = "　１つの弧に対する円周角は等しいから,"
        mondai(4) = "　　¢AB¢に対して，∠AEF=( 3 )・・・・①"
        stkota(4) = "　　¢AB¢に対して，∠AEF=∠IDH・・・・①"
        mondai(5) = "　　¢BC¢に対して，( 4 )・・・・②"
        stkota(5) = "　　¢BC¢に対して，∠BAF=∠HDC・・・・②"
        mondai(6) = "　( 5 )に対する円周角は等しいので，∠ABF=( 6 )・・・③"
        stkota(6) = "　等しい弧に対する円周角は等しいので，∠ABF=∠HCD・・・③"
        mondai(7) = "　三角形の( 7 )はそれに隣り合わない( 8 )だから"
        stkota(7) = "　三角形の外角はそれに隣り合わない内角の和だから"
        mondai(8) = "　　△ABFで，∠AFE=( 9 )・・・・④"
        stkota(8) = "　　△ABFで，∠AFE=∠ABF+∠BAF・・・・④"
        mondai(9) = "　　△HCDで，∠IHD=( 10 )・・・・⑤"
        stkota(9) = "　　△HCDで，∠IHD=∠HCD+∠HDC・・・・⑤"
        mondai(10) = "　②,③,④,⑤より，( 11 )・・・・⑥"
        stkota(10) = "　②,③,④,⑤より，∠AFE=∠IHD・・・・⑥"
        mondai(11) = "①,⑥より，( 12 )等しいから"
        stkota(11) = "①,⑥より，２組の角がそれぞれ等しいから"
        mondai(12) = "　( 13 )"
        stkota(12) = "　△AFE∽△IHD"
        mkota(1) = "△IHD"
        mkota(2) = "円周角"
        mkota(3) = "∠IDH"
        mkota(4) = "∠BAF=∠HDC"
        mkota(5) = "等しい弧"
        mkota(6) = "∠HCD"
        mkota(7) = "外角"
        mkota(8) = "内角の和"
        mkota(9) = "∠ABF+∠BAF"
        mkota(10) = "∠HCD+∠HDC"
        mkota(11) = "∠AFE=∠IHD"
        mkota(12) = "２組の角がそれぞれ"
        mkota(13) = "△AFE∽△IHD"


        ' Draws pic scaled to 400×400 at (890, 100); miti(17) to miti(19) record these same
        ' numbers.
        g.DrawImage(pic, 890, 100, 400, 400)


        ' Question lines are spaced 40 apart from y 140 to 540. These y values and the final
        ' argument 44 are stored again in miti below.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mondai(1), 46)

        Gyou2(60, 140, mondai(2), 44)
        Gyou2(60, 180, mondai(3), 44)
        Gyou2(60, 220, mondai(4), 44)
        Gyou2(60, 260, mondai(5), 44)
        Gyou2(60, 300, mondai(6), 44)
        Gyou2(60, 340, mondai(7), 44)
        Gyou2(60, 380, mondai(8), 44)
        Gyou2(60, 420, mondai(9), 44)
        Gyou2(60, 460, mondai(10), 44)
        Gyou2(60, 500, mondai(11), 44)
        Gyou2(60, 540, mondai(12), 44)

        ' itist(k) places answer k when Button7 runs. The thousands digit picks the row (0, 50 or
        ' 100 down) and the remainder is x. For example, itist(12) = 2250 puts answer 12 at x 250,
        ' y 100.
        itist(1) = 0
        itist(2) = 150
        itist(3) = 300
        itist(4) = 500
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1150
        itist(8) = 1300
        itist(9) = 1500
        itist(10) = 1800
        itist(11) = 2000
        itist(12) = 2250
        itist(13) = 2600


        ' Copies the local lines, including slots 13 to 19 that this method leaves unset, into the
        ' shared monst that Button8 reads.
        For i = 1 To 20
            monst(i) = mondai(i)
        Next

        ' miti records the layout: 1 to 12 hold line y values, 16 picks Button7's answer style (3
        ' means numbered answers), 17 to 19 hold the figure's size and position, and 20 holds the
        ' value passed to Gyou2.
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
        ' Assigning img makes the finished drawing appear in PictureBox1.
        PictureBox1.Image = img

    End Sub
    Sub mon12()
        syoki()
        Button19.Show()
        Dim mondai(20) As String
        monnum = 12
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim tx(10) As Integer
        Dim ty(10) As Integer
        Dim kt(2) As Integer
        Dim kakudo(5) As Integer
        Dim r As Integer
        Dim x, y As Integer
        x = 300
        y = 300
        r = 250

        kakudo(1) = 180
        kakudo(2) = rnd.Next(35, 46)
        kakudo(3) = kakudo(1) + kakudo(2) * 2
        kakudo(2) = kakudo(1) + kakudo(2)
        kakudo(4) = rnd.Next(50, 71)
        kakudo(5) = kakudo(3) + kakudo(4) * 2
        kakudo(4) = kakudo(3) + kakudo(4)

        For i = 1 To 5
            tx(i) = x + r * Math.Cos(kakudo(i) / 180 * Math.PI)
            ty(i) = y + r * Math.Sin(kakudo(i) / 180 * Math.PI)
        Next
        kt = Kouten(tx(1), ty(1), tx(3), ty(3), tx(2), ty(2), tx(4), ty(4))
        tx(6) = kt(1)
        ty(6) = kt(2)
        kt = Kouten(tx(1), ty(1), tx(3), ty(3), tx(2), ty(2), tx(5), ty(5))
        tx(7) = kt(1)
        ty(7) = kt(2)
        kt = Kouten(tx(1), ty(1), tx(4), ty(4), tx(2), ty(2), tx(5), ty(5))
        tx(8) = kt(1)
        ty(8) = kt(2)
        kt = Kouten(tx(1), ty(1), tx(4), ty(4), tx(3), ty(3), tx(5), ty(5))
        tx(9) = kt(1)
        ty(9) = kt(2)
        kt = Kouten(tx(5), ty(5), tx(3), ty(3), tx(2), ty(2), tx(4), ty(4))
        tx(10) = kt(1)
        ty(10) = kt(2)


        pg.DrawArc(pen2b, x - r, y - r, 2 * r, 2 * r, 0, 360)
        pg.DrawLine(pen2b, tx(1), ty(1), tx(2), ty(2))
        pg.DrawLine(pen2b, tx(1), ty(1), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(1), ty(1), tx(4), ty(4))
        pg.DrawLine(pen2b, tx(1), ty(1), tx(5), ty(5))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(4), ty(4))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(5), ty(5))
        pg.DrawLine(pen2b, tx(2), ty(2), tx(3), ty(3))
        pg.DrawLine(pen2b, tx(3), ty(3), tx(4), ty(4))
        pg.DrawLine(pen2b, tx(3), ty(3), tx(5), ty(5))
        pg.DrawLine(pen2b, tx(4), ty(4), tx(5), ty(5))
        GKoEkigo1(x, y, r, kakudo(1), kakudo(2))
        GKoEkigo1(x, y, r, kakudo(2), kakudo(3))
        GKoEkigo(x, y, r, kakudo(3), kakudo(4))
        GKoEkigo(x, y, r, kakudo(4), kakudo(5))

        pg.FillEllipse(Brushes.Black, x - 4, y - 4, 8, 8)

        pg.DrawString("A", fntc, Brushes.Black, tx(3) - 32, ty(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, tx(2) - 45, ty(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, tx(1) - 45, ty(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, tx(5) + 5, ty(5) - 22)
        pg.DrawString("E", fntc, Brushes.Black, tx(4) + 5, ty(4) - 45)
        pg.DrawString("F", fntc, Brushes.Black, tx(6) - 22, ty(6) - 35)
        pg.DrawString("G", fntc, Brushes.Black, tx(7) - 18, ty(7) + 5)
        pg.DrawString("H", fntc, Brushes.Black, tx(8) - 22, ty(8) + 5)
        pg.DrawString("I", fntc, Brushes.Black, tx(9) - 18, ty(9) + 5)
        pg.DrawString("J", fntc, Brushes.Black, tx(10) - 18, ty(10) - 45)


        pg.DrawString("O", fntc, Brushes.Black, x - 5, y + 5)


        mondai(1) = "　下の文は,円Oの円周上に点A～Eがあり,¢AB¢=¢BC¢," _
         & "¢AE¢=¢ED¢でACとBE,ACとBD,BDとCE,CEとAD,BEとADの交点を" _
         & "それぞれF,G,H,I,Jとしたとき,△ABFと△DCHが相似であることを証明した" _
         & "ものである。(　　)に適語を入れなさい。"
        mondai(20) = "　円Oの円周上に点A～Eがあり,¢AB¢=¢BC¢," _
         & "¢AE¢=¢ED¢でACとBE,ACとBD,BDとCE,CEとAD,BEとADの交点を" _
         & "それぞれF,G,H,I,Jとしたとき,△ABFと△DCHが相似であることを証明しなさい。"

        stkota(1) = "　下の文は,円Oの円周上に点A～Eがあり,¢AB¢=¢BC¢," _
         & "¢AE¢=¢ED¢でACとBE,ACとBD,BDとCE,CEとAD,BEとADの交点を" _
         & "それぞれF,G,H,I,Jとしたとき,△ABFと△DCHが相似であることを証明した" _
         & "ものである。(　　)に適語を入れなさい。"
        stkota(2) = "△ABFと△DCHで"
        stkota(3) = "　１つの弧に対する円周角は等しいから,"
        stkota(4) = "　　¢BC¢に対して，∠BAF=∠CDH・・・・①"
        stkota(5) = "　等しい弧に対する円周角は等しいから，"
        stkota(6) = "　　¢AE¢=¢ED¢より，∠ABF=∠DCH・・・・②"
        stkota(7) = "　①,②より，２組の角がそれぞれ等しいから"
        stkota(8) = "　　△ABF∽△DCH"
        stkota(9) = "　　"
        stkota(10) = "　"
        stkota(11) = "　"
        stkota(12) = "　"
        mondai(2) = "△ABFと( 1 )で"
        mondai(3) = "　( 2 )に対する( 3 )は等しいから,"
        mondai(4) = "　　¢BC¢に対して，∠BAF=( 4 )・・・・①"
        mondai(5) = "　( 5 )に対する円周角は等しいから，"
        mondai(6) = "　　¢AE¢=¢ED¢より，∠ABF=( 6 )・・・・②"
        mondai(7) = "①,②より，( 7 )が( 8 )等しいから"
        mondai(8) = "　( 9 )"
        mondai(9) = "　　"
        mondai(10) = "　"
        mondai(11) = "　"
        mondai(12) = "　"
        mkota(1) = "△DCH"
        mkota(2) = "１つの弧"
        mkota(3) = "円周角"
        mkota(4) = "∠CDH"
        mkota(5) = "等しい弧"
        mkota(6) = "∠DCH"
        mkota(7) = "２組の角"
        mkota(8) = "それぞれ"
        mkota(9) = "△ABF∽△DCH"
        ' Empty answers fail the mkota(i) <> "" test in Button7 and are not printed.
        mkota(10) = ""
        mkota(11) = ""
        mkota(12) = ""
        mkota(13) = ""

        g.DrawImage(pic, 890, 100, 400, 400)


        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mondai(1), 46)

        Gyou2(60, 140, mondai(2), 44)
        Gyou2(60, 180, mondai(3), 44)
        Gyou2(60, 220, mondai(4), 44)
        Gyou2(60, 260, mondai(5), 44)
        Gyou2(60, 300, mondai(6), 44)
        Gyou2(60, 340, mondai(7), 44)
        Gyou2(60, 380, mondai(8), 44)
        Gyou2(60, 420, mondai(9), 44)
        Gyou2(60, 460, mondai(10), 44)
        Gyou2(60, 500, mondai(11), 44)
        Gyou2(60, 540, mondai(12), 44)

        ' Only slots 3, 4, 8 and 9 differ from mon11, each 50 further right. Slots 10 to 13 are
        ' set but have no answer to place.
        itist(1) = 0
        itist(2) = 150
        itist(3) = 350
        itist(4) = 550
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1150
        itist(8) = 1350
        itist(9) = 1550
        itist(10) = 1800
        itist(11) = 2000
        itist(12) = 2250
        itist(13) = 2600


        For i = 1 To 20
            monst(i) = mondai(i)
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
        miti(17) = 400
        miti(18) = 890
        miti(19) = 100
        miti(20) = 44
        PictureBox1.Image = img

    End Sub

    ''' <summary>
    ''' Buttons do not map to problems in order: Button4 runs mon6, Button6 mon4, and Buttons 10 to
    ''' 15 run mon9, mon8, mon7, mon12, mon11 and mon10.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mon1()
    End Sub



    ''' <summary>
    ''' Writes the current problem's answers onto img3 through Gyou23 and shows them in PictureBox3.
    ''' miti(16), set by the generator, chooses the layout.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Select Case miti(16)

            ' Prints each non-empty answer as "(k) text". A slot whose itist is 3000 or more
            ' matches no Case and is not drawn.
            Case 2
                For i = 1 To 14
                    If mkota(i) <> "" Then
                        Select Case itist(i)
                            Case Is < 1000
                                Gyou23(itist(i), 0, "(" + i.ToString + ") " + mkota(i), 44)
                            Case 1000 To 1999
                                Gyou23(itist(i) - 1000, 50, "(" + i.ToString + ") " + mkota(i), 44)
                            Case 2000 To 2999
                                Gyou23(itist(i) - 2000, 100, "(" + i.ToString + ") " + mkota(i), 44)
                        End Select
                    End If

                Next

            ' Answers beginning with 問 are written without the "(k) " prefix. Substring(0, 1) runs
            ' only on non-empty answers, so it never reads past the end.
            Case 3 To 4
                For i = 1 To 14
                    If mkota(i) <> "" Then
                        If mkota(i).Substring(0, 1) = "問" Then
                            Select Case itist(i)
                                Case Is < 1000
                                    Gyou23(itist(i), 0, mkota(i), 44)
                                Case 1000 To 1999
                                    Gyou23(itist(i) - 1000, 50, mkota(i), 44)
                                Case 2000 To 2999
                                    Gyou23(itist(i) - 2000, 100, mkota(i), 44)
                            End Select
                        Else
                            Select Case itist(i)
                                Case Is < 1000
                                    Gyou23(itist(i), 0, "(" + i.ToString + ") " + mkota(i), 44)
                                Case 1000 To 1999
                                    Gyou23(itist(i) - 1000, 50, "(" + i.ToString + ") " + mkota(i), 44)
                                Case 2000 To 2999
                                    Gyou23(itist(i) - 2000, 100, "(" + i.ToString + ") " + mkota(i), 44)
                            End Select
                        End If

                    End If

                Next
            ' Prints full lines stkota 2–4 in one column and 5–7 in a column 400 to the right, 40
            ' apart, then mkota(1) as the final answer. For example, stkota(6) goes to x
            ' itist(6)+400, y 40.
            Case Else
                For i = 2 To 4

                    If stkota(i) <> "" Then

                        Gyou23(itist(i), (i - 2) * 40, stkota(i), 25)
                    End If
                Next
                For i = 5 To 7

                    If stkota(i) <> "" Then

                        Gyou23(itist(i) + 400, (i - 5) * 40, stkota(i), 25)

                    End If
                Next
                Gyou23(750, 90, "     答え" + mkota(1), 20)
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

    ''' <summary>
    ''' Makes a three-problem set. Each radio group picks generator 1–12 for one slot. If a group
    ''' has nothing checked, ran0 stays 0 and no generator runs, so that slot copies whatever state
    ''' the previous step left.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim ran0(3) As Integer
        If RadioButton3.Checked = True Then ran0(1) = 1
        If RadioButton4.Checked = True Then ran0(1) = 2
        If RadioButton5.Checked = True Then ran0(1) = 3
        If RadioButton6.Checked = True Then ran0(1) = 4
        If RadioButton7.Checked = True Then ran0(1) = 5
        If RadioButton8.Checked = True Then ran0(1) = 6
        If RadioButton9.Checked = True Then ran0(1) = 7
        If RadioButton10.Checked = True Then ran0(1) = 8
        If RadioButton11.Checked = True Then ran0(1) = 9
        If RadioButton12.Checked = True Then ran0(1) = 10
        If RadioButton13.Checked = True Then ran0(1) = 11
        If RadioButton14.Checked = True Then ran0(1) = 12

        If RadioButton15.Checked = True Then ran0(2) = 1
        If RadioButton16.Checked = True Then ran0(2) = 2
        If RadioButton17.Checked = True Then ran0(2) = 3
        If RadioButton18.Checked = True Then ran0(2) = 4
        If RadioButton19.Checked = True Then ran0(2) = 5
        If RadioButton20.Checked = True Then ran0(2) = 6
        If RadioButton21.Checked = True Then ran0(2) = 7
        If RadioButton22.Checked = True Then ran0(2) = 8
        If RadioButton23.Checked = True Then ran0(2) = 9
        If RadioButton24.Checked = True Then ran0(2) = 10
        If RadioButton25.Checked = True Then ran0(2) = 11
        If RadioButton26.Checked = True Then ran0(2) = 12

        If RadioButton27.Checked = True Then ran0(3) = 1
        If RadioButton28.Checked = True Then ran0(3) = 2
        If RadioButton29.Checked = True Then ran0(3) = 3
        If RadioButton30.Checked = True Then ran0(3) = 4
        If RadioButton31.Checked = True Then ran0(3) = 5
        If RadioButton32.Checked = True Then ran0(3) = 6
        If RadioButton33.Checked = True Then ran0(3) = 7
        If RadioButton34.Checked = True Then ran0(3) = 8
        If RadioButton35.Checked = True Then ran0(3) = 9
        If RadioButton36.Checked = True Then ran0(3) = 10
        If RadioButton37.Checked = True Then ran0(3) = 11
        If RadioButton38.Checked = True Then ran0(3) = 12
        Select Case ran0(1)
            Case 1
                mon1()
            Case 2
                mon2()
            Case 3
                mon3()
            Case 4
                mon4()
            Case 5
                mon5()
            Case 6
                mon6()
            Case 7
                mon7()
            Case 8
                mon8()
            Case 9
                mon9()
            Case 10
                mon10()
            Case 11
                mon11()
            Case 12
                mon12()
        End Select



        ' Copying must happen before the next generator overwrites monst, stkota, mkota and miti.
        ' Mkota is the same array as mkota, since VB names ignore case.
        For i = 1 To 20
            mondai(i) = monst(i)
            monstkota(i) = stkota(i)
            monkotas(i) = Mkota(i)
            moniti(i) = miti(i)
        Next
        ' Each snapshot must come before its clear; swapping them would store a blank image. The
        ' clears give the next generator white bitmaps.
        g4c1.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k1.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g51.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        Select Case ran0(2)
            Case 1
                mon1()
            Case 2
                mon2()
            Case 3
                mon3()
            Case 4
                mon4()
            Case 5
                mon5()
            Case 6
                mon6()
            Case 7
                mon7()
            Case 8
                mon8()
            Case 9
                mon9()
            Case 10
                mon10()
            Case 11
                mon11()
            Case 12
                mon12()
        End Select
        For i = 1 To 20
            mondai(i + 20) = monst(i)
            monstkota(i + 20) = stkota(i)
            monkotas(i + 20) = Mkota(i)
            moniti(i + 20) = miti(i)
        Next
        ' Slot 2 copies img5 before the figure. Order between different bitmaps does not matter,
        ' only snapshot before clear.
        g52.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        g4c2.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k2.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Select Case ran0(3)
            Case 1
                mon1()
            Case 2
                mon2()
            Case 3
                mon3()
            Case 4
                mon4()
            Case 5
                mon5()
            Case 6
                mon6()
            Case 7
                mon7()
            Case 8
                mon8()
            Case 9
                mon9()
            Case 10
                mon10()
            Case 11
                mon11()
            Case 12
                mon12()
        End Select
        For i = 1 To 20
            mondai(i + 40) = monst(i)
            monstkota(i + 40) = stkota(i)
            monkotas(i + 40) = Mkota(i)
            moniti(i + 40) = miti(i)
        Next

        g4c3.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k3.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g53.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        ' Close then Show on the default instances opens these forms again as new instances, after
        ' all three slots are stored.
        Form52.Close()
        Form52.Show()
        Form53.Close()
        Form53.Show()
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Form54.Close()
        Form54.Show()
    End Sub

    ''' <summary>
    ''' Closes the companion and print forms together.
    ''' </summary>
    Private Sub Form71_Closed(sender As Object, e As EventArgs)

        Form52.Close()
        Form53.Close()
        Form15.Close()
        Form16.Close()
        Form17.Close()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Form26.Close()
        Form26.Show()
    End Sub

    ''' <summary>
    ''' Reopens Form26, Form55 and Form56 together, each closed first so it opens as a new instance.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Form26.Close()
        Form26.Show()
        Form55.Close()
        Form55.Show()
        Form56.Close()
        Form56.Show()
    End Sub



    ''' <summary>
    ''' Asks before copying the shown image. Passing True keeps it on the clipboard after the
    ''' program exits. Nothing is copied if PictureBox1 has no image.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim r As DialogResult = MessageBox.Show("クリックボードにコピーしますか？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If r = DialogResult.Yes Then
            With PictureBox1
                If Not .Image Is Nothing Then
                    Clipboard.SetDataObject(.Image, True)
                    MessageBox.Show("クリックボードにコピーしました。")
                End If
            End With
        End If
    End Sub
End Class

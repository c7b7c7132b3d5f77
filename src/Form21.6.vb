' Builds five fill-in-the-blank geometry proof problems, numbered 4 to 8, on a parallelogram ABCD
' with E on the extension of BC and points F and G taken from Kouten on lines CD, BD and AE. Each
' routine takes the same path: it calls syoki, clears the canvases g and pg, places the vertices
' with random horizontal offsets, draws the figure and labels on pg, copies pic onto g and writes
' the question lines with Gyou2. The question, the completed proof and the answer for each blank
' are left in the shared arrays monst, stkota and mkota, with layout numbers in itist and miti.
' Only the wording of the problem and its blanks differs between routines; the drawing and layout
' steps are identical.
Option Strict On
Partial Public Class Form21
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Problem 4 proves △ABG ∽ △FDG from alternate angles, since AB ∥ DC, and from the vertical
    ''' angles at G.
    ''' </summary>
    Sub mon4()
        ' Runs syoki before any drawing or array writes, so whatever it does to monnum, the
        ' canvases or the shared arrays happens before this routine fills them.
        syoki()
        Button17.Show()
        ' malist is local with indices 0 to 20; only entries 1 to 7 and 20 are filled, so entries
        ' 8 to 19 stay Nothing when copied into monst.
        Dim malist(20) As String

        monnum = 4

        ' Clears the whole 1300 by 600 area of g and the 600 by 600 area of pg to white, so
        ' nothing drawn for an earlier problem stays in those areas.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ex(10), ey(10) As Integer

        Dim kou(2) As Integer

        ' Point indices, as the labels below show: 1 is B, 2 is C, 3 is A, 4 is D, 5 is E, 6 is F
        ' and 7 is G. Screen y grows downward, so B and C at y 400 form the bottom side and A and
        ' D at y 200 the top.
        ex(1) = 100
        ey(1) = 400


        ex(2) = 350
        ey(2) = 400

        ' A is shifted right of B by an offset from rnd.Next(30, 80), so the slant of the figure
        ' changes between runs.
        ex(3) = ex(1) + rnd.Next(30, 80)
        ey(3) = 200
        ' D is A moved by the vector from B to C, which makes AD equal and parallel to BC and ABCD
        ' a parallelogram. Example: an offset of 50 puts A at (150, 200) and D at 150 + 350 − 100
        ' = 400, so AD and BC both span 250 pixels.
        ex(4) = ex(3) + ex(2) - ex(1)
        ey(4) = ey(3)

        ' E stays on the line y = 400 through B and C, to the right of C by rnd.Next(100, 150), so
        ' it lies on the extension of BC past C; an offset of 120 puts E at (470, 400).
        ex(5) = ex(2) + rnd.Next(100, 150)
        ey(5) = 400
        ' Passes the ends of CD, then the ends of AE, and uses the result as F. kou is replaced by
        ' the next call's result, so its elements 1 and 2 must be copied into ex(6) and ey(6)
        ' first.
        kou = Kouten(ex(2), ey(2), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(6) = kou(1)
        ey(6) = kou(2)
        ' Passes B and D with A and E; elements 1 and 2 of the result become the position of G.
        kou = Kouten(ex(1), ey(1), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(7) = kou(1)
        ey(7) = kou(2)

        ' Draws AD, CD, BA, BE, AE and BD; the single segment from B to E covers both side BC and
        ' its extension CE.
        pg.DrawLine(pen2b, ex(3), ey(3), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(2), ey(2), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(3), ey(3))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(3), ey(3), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(4), ey(4))


        ' Each label is drawn at a fixed offset from its point so the text clears the lines: B and
        ' A to the left, D and E to the right, C below, and F and G above their points.
        pg.DrawString("E", fntc, Brushes.Black, ex(5) + CSng(5), ey(5) - CSng(22))
        pg.DrawString("B", fntc, Brushes.Black, ex(1) - CSng(45), ey(1) - CSng(22))
        pg.DrawString("C", fntc, Brushes.Black, ex(2) - CSng(22), ey(2) + CSng(5))
        pg.DrawString("D", fntc, Brushes.Black, ex(4) + CSng(5), ey(4) - CSng(22))
        pg.DrawString("A", fntc, Brushes.Black, ex(3) - CSng(45), ey(3) - CSng(22))
        pg.DrawString("F", fntc, Brushes.Black, ex(6) + CSng(5), ey(6) - CSng(32))
        pg.DrawString("G", fntc, Brushes.Black, ex(7) - CSng(22), ey(7) - CSng(45))

        malist(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明しなさい。"

        ' stkota keeps the completed proof: entry 1 repeats the instruction and entries 2 to 7 are
        ' the proof lines with the blanks written out.
        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABGと△FDGが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(2) = "△ABGと( 1 )で，"
        malist(3) = "平行四辺形の対辺は平行で，( 2 )は等しいから"
        malist(4) = "　∠GBA=( 3 )・・・・①"
        malist(5) = "　( 4 )は等しいから　∠AGB=( 5 )・・・・②"
        malist(6) = "①,②より，( 6 )等しいから"
        malist(7) = "　( 7 )・・・・・・(3)"
        stkota(2) = "△ABGと△FDGで，"
        stkota(3) = "平行四辺形の対辺は平行で，錯角は等しいから"
        stkota(4) = "　∠GBA=∠GDF・・・・①"
        stkota(5) = "　対頂角は等しいから　∠AGB=∠FGD・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△ABG∽△FDG・・・・・・(3)"

        ' mkota(n) is the answer for blank "( n )". Here blank 1 is the second triangle, blanks 2
        ' and 4 name the kinds of angle, blanks 3 and 5 the matching angles, and blank 7 the
        ' conclusion.
        mkota(1) = "△FDG"
        mkota(2) = "錯角"
        mkota(3) = "∠GDF"
        mkota(4) = "対頂角"
        mkota(5) = "∠FGD"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABG∽△FDG"


        ' Copies pic into a 500 by 500 area at (800, 30) of g, after the figure and labels are
        ' drawn on pg. These numbers are repeated in miti(17) to miti(19).
        g.DrawImage(pic, 800, 30, 500, 500)

        ' The number mark goes at (0, 0) and the instruction at (20, 0). The six proof lines share
        ' 60 as first argument and step by 40 from 100 to 300 in the second, with 44 as the last
        ' argument.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, malist(1), 45)

        Gyou2(60, 100, malist(2), 44)
        Gyou2(60, 140, malist(3), 44)
        Gyou2(60, 180, malist(4), 44)
        Gyou2(60, 220, malist(5), 44)
        Gyou2(60, 260, malist(6), 44)
        Gyou2(60, 300, malist(7), 44)

        ' Entries 1 to 6 step by 250 from 0, and entry 7 is set to 2000.
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000


        ' Copies all twenty entries, including the Nothing ones, so question lines left in monst
        ' by an earlier, longer problem are cleared.
        For i = 1 To 20
            monst(i) = malist(i)
        Next i

        ' miti(2) to miti(7) repeat the second arguments of the proof-line Gyou2 calls above, and
        ' miti(20) repeats their last argument 44. Keep both in step when the layout changes.
        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        miti(16) = 3
        ' miti(17) to miti(19) repeat the size 500 and the position (800, 30) of the figure copy
        ' onto g.
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30

        miti(20) = 44

        ' Assigns img to PictureBox1 only after all drawing and array setup is done.
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Problem 5 proves △AGD ∽ △EGB from two pairs of alternate angles, since AD ∥ BE. The figure
    ''' is built exactly as in problem 4.
    ''' </summary>
    Sub mon5()
        syoki()
        Button17.Show()
        Dim malist(20) As String
        monnum = 5

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ex(10), ey(10) As Integer

        Dim kou(2) As Integer

        ex(1) = 100
        ey(1) = 400


        ex(2) = 350
        ey(2) = 400

        ' Uses the same random placement as problem 4, so each call gives a new slant and a new
        ' position for E.
        ex(3) = ex(1) + rnd.Next(30, 80)
        ey(3) = 200
        ex(4) = ex(3) + ex(2) - ex(1)
        ey(4) = ey(3)

        ex(5) = ex(2) + rnd.Next(100, 150)
        ey(5) = 400
        kou = Kouten(ex(2), ey(2), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(6) = kou(1)
        ey(6) = kou(2)
        kou = Kouten(ex(1), ey(1), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(7) = kou(1)
        ey(7) = kou(2)

        pg.DrawLine(pen2b, ex(3), ey(3), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(2), ey(2), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(3), ey(3))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(3), ey(3), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(4), ey(4))


        pg.DrawString("E", fntc, Brushes.Black, ex(5) + CSng(5), ey(5) - CSng(22))
        pg.DrawString("B", fntc, Brushes.Black, ex(1) - CSng(45), ey(1) - CSng(22))
        pg.DrawString("C", fntc, Brushes.Black, ex(2) - CSng(22), ey(2) + CSng(5))
        pg.DrawString("D", fntc, Brushes.Black, ex(4) + CSng(5), ey(4) - CSng(22))
        pg.DrawString("A", fntc, Brushes.Black, ex(3) - CSng(45), ey(3) - CSng(22))
        pg.DrawString("F", fntc, Brushes.Black, ex(6) + CSng(5), ey(6) - CSng(32))
        pg.DrawString("G", fntc, Brushes.Black, ex(7) - CSng(22), ey(7) - CSng(45))

        malist(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(2) = "△AGDと( 1 )で，"
        malist(3) = "平行四辺形の( 2 )は平行で，( 3 )は等しいから"
        malist(4) = "　∠GAD=( 4 )・・・・①"
        malist(5) = "　∠GDA=( 5 )・・・・②"
        malist(6) = "①,②より，( 6 )等しいから"
        malist(7) = "　( 7 )"
        stkota(2) = "△AGDと△EGBで，"
        stkota(3) = "平行四辺形の対辺は平行で，錯角は等しいから"
        stkota(4) = "　∠GAD=∠GEB・・・・①"
        stkota(5) = "　∠GDA=∠GBE・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△AGD∽△EGB"

        ' Blanks 4 and 5 are the angles equal to ∠GAD and ∠GDA.
        mkota(1) = "△EGB"
        mkota(2) = "対辺"
        mkota(3) = "錯角"
        mkota(4) = "∠GEB"
        mkota(5) = "∠GBE"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△AGD∽△EGB"


        g.DrawImage(pic, 800, 30, 500, 500)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, malist(1), 45)

        Gyou2(60, 100, malist(2), 44)
        Gyou2(60, 140, malist(3), 44)
        Gyou2(60, 180, malist(4), 44)
        Gyou2(60, 220, malist(5), 44)
        Gyou2(60, 260, malist(6), 44)
        Gyou2(60, 300, malist(7), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000


        ' As in problem 4, entries 8 to 19 are copied as Nothing.
        For i = 1 To 20
            monst(i) = malist(i)
        Next i

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        ' Same layout values as problem 4, matching the Gyou2 calls and the figure placement
        ' above.
        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30

        miti(20) = 44

        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Problem 6 proves △AGD ∽ △EGB by pairing ∠ADG with ∠EBG as alternate angles and ∠AGD with
    ''' ∠EGB as vertical angles at G.
    ''' </summary>
    Sub mon6()
        syoki()
        Button17.Show()
        Dim malist(20) As String
        monnum = 6
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ex(10), ey(10) As Integer

        Dim kou(2) As Integer

        ex(1) = 100
        ey(1) = 400


        ex(2) = 350
        ey(2) = 400

        ex(3) = ex(1) + rnd.Next(30, 80)
        ey(3) = 200
        ex(4) = ex(3) + ex(2) - ex(1)
        ey(4) = ey(3)

        ex(5) = ex(2) + rnd.Next(100, 150)
        ey(5) = 400
        kou = Kouten(ex(2), ey(2), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(6) = kou(1)
        ey(6) = kou(2)
        kou = Kouten(ex(1), ey(1), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(7) = kou(1)
        ey(7) = kou(2)

        pg.DrawLine(pen2b, ex(3), ey(3), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(2), ey(2), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(3), ey(3))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(3), ey(3), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(4), ey(4))


        pg.DrawString("E", fntc, Brushes.Black, ex(5) + CSng(5), ey(5) - CSng(22))
        pg.DrawString("B", fntc, Brushes.Black, ex(1) - CSng(45), ey(1) - CSng(22))
        pg.DrawString("C", fntc, Brushes.Black, ex(2) - CSng(22), ey(2) + CSng(5))
        pg.DrawString("D", fntc, Brushes.Black, ex(4) + CSng(5), ey(4) - CSng(22))
        pg.DrawString("A", fntc, Brushes.Black, ex(3) - CSng(45), ey(3) - CSng(22))
        pg.DrawString("F", fntc, Brushes.Black, ex(6) + CSng(5), ey(6) - CSng(32))
        pg.DrawString("G", fntc, Brushes.Black, ex(7) - CSng(22), ey(7) - CSng(45))

        malist(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        ' The blank arrangement matches problem 4: one blank per line, with the kind of angle in
        ' blanks 2 and 4.
        malist(2) = "△AGDと( 1 )で，"
        malist(3) = "平行四辺形の対辺は平行で，( 2 )は等しいから"
        malist(4) = "　∠ADG=( 3 )・・・・①"
        malist(5) = "　( 4 )は等しいから　∠AGD=( 5 )・・・・②"
        malist(6) = "①,②より，( 6 )等しいから"
        malist(7) = "　( 7 )"
        stkota(2) = "△AGDと△EGBで，"
        stkota(3) = "平行四辺形の対辺は平行で，錯角は等しいから"
        stkota(4) = "　∠ADG=∠EBG・・・・①"
        stkota(5) = "　対頂角は等しいから　∠AGD=∠EGB・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△AGD∽△EGB"

        ' Blank 3 is the angle equal to ∠ADG, and blank 5 is the vertical angle of ∠AGD.
        mkota(1) = "△EGB"
        mkota(2) = "錯角"
        mkota(3) = "∠EBG"
        mkota(4) = "対頂角"
        mkota(5) = "∠EGB"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△AGD∽△EGB"


        g.DrawImage(pic, 800, 30, 500, 500)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, malist(1), 45)

        Gyou2(60, 100, malist(2), 44)
        Gyou2(60, 140, malist(3), 44)
        Gyou2(60, 180, malist(4), 44)
        Gyou2(60, 220, malist(5), 44)
        Gyou2(60, 260, malist(6), 44)
        Gyou2(60, 300, malist(7), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000


        ' Overwrites every monst entry from 1 to 20 with this problem's lines.
        For i = 1 To 20
            monst(i) = malist(i)
        Next i

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30

        miti(20) = 44

        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Problem 7 proves △AGD ∽ △EGB again, pairing ∠DAG with ∠BEG as alternate angles and using the
    ''' vertical angles at G.
    ''' </summary>
    Sub mon7()
        syoki()
        Button17.Show()
        Dim malist(20) As String
        monnum = 7
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ex(10), ey(10) As Integer

        Dim kou(2) As Integer

        ex(1) = 100
        ey(1) = 400


        ex(2) = 350
        ey(2) = 400

        ex(3) = ex(1) + rnd.Next(30, 80)
        ey(3) = 200
        ex(4) = ex(3) + ex(2) - ex(1)
        ey(4) = ey(3)

        ex(5) = ex(2) + rnd.Next(100, 150)
        ey(5) = 400
        kou = Kouten(ex(2), ey(2), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(6) = kou(1)
        ey(6) = kou(2)
        kou = Kouten(ex(1), ey(1), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(7) = kou(1)
        ey(7) = kou(2)

        pg.DrawLine(pen2b, ex(3), ey(3), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(2), ey(2), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(3), ey(3))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(3), ey(3), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(4), ey(4))


        pg.DrawString("E", fntc, Brushes.Black, ex(5) + CSng(5), ey(5) - CSng(22))
        pg.DrawString("B", fntc, Brushes.Black, ex(1) - CSng(45), ey(1) - CSng(22))
        pg.DrawString("C", fntc, Brushes.Black, ex(2) - CSng(22), ey(2) + CSng(5))
        pg.DrawString("D", fntc, Brushes.Black, ex(4) + CSng(5), ey(4) - CSng(22))
        pg.DrawString("A", fntc, Brushes.Black, ex(3) - CSng(45), ey(3) - CSng(22))
        pg.DrawString("F", fntc, Brushes.Black, ex(6) + CSng(5), ey(6) - CSng(32))
        pg.DrawString("G", fntc, Brushes.Black, ex(7) - CSng(22), ey(7) - CSng(45))

        malist(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△AGDと△EGBが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(2) = "△AGDと( 1 )で，"
        malist(3) = "平行四辺形の対辺は平行で，( 2 )は等しいから"
        ' Only the first angle pair differs from problem 6: the angle at A instead of the angle at
        ' D.
        malist(4) = "　∠DAG=( 3 )・・・・①"
        malist(5) = "　( 4 )は等しいから　∠AGD=( 5 )・・・・②"
        malist(6) = "①,②より，( 6 )等しいから"
        malist(7) = "　( 7 )"
        stkota(2) = "△AGDと△EGBで，"
        stkota(3) = "平行四辺形の対辺は平行で，錯角は等しいから"
        stkota(4) = "　∠DAG=∠BEG・・・・①"
        stkota(5) = "　対頂角は等しいから　∠AGD=∠EGB・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△AGD∽△EGB"

        ' Blank 3 is ∠BEG, the alternate angle of ∠DAG.
        mkota(1) = "△EGB"
        mkota(2) = "錯角"
        mkota(3) = "∠BEG"
        mkota(4) = "対頂角"
        mkota(5) = "∠EGB"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△AGD∽△EGB"


        g.DrawImage(pic, 800, 30, 500, 500)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, malist(1), 45)

        Gyou2(60, 100, malist(2), 44)
        Gyou2(60, 140, malist(3), 44)
        Gyou2(60, 180, malist(4), 44)
        Gyou2(60, 220, malist(5), 44)
        Gyou2(60, 260, malist(6), 44)
        Gyou2(60, 300, malist(7), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000


        ' Copies this problem's lines into monst, with entries 8 to 19 becoming Nothing.
        For i = 1 To 20
            monst(i) = malist(i)
        Next i

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30

        miti(20) = 44

        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Problem 8 proves △ABE ∽ △FCE from corresponding angles, since AB ∥ DC and F lies on CD. G is
    ''' still computed and labelled, although no proof line uses it.
    ''' </summary>
    Sub mon8()
        syoki()
        Button17.Show()
        Dim malist(20) As String
        monnum = 8
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim ex(10), ey(10) As Integer

        Dim kou(2) As Integer

        ex(1) = 100
        ey(1) = 400


        ex(2) = 350
        ey(2) = 400

        ex(3) = ex(1) + rnd.Next(30, 80)
        ey(3) = 200
        ex(4) = ex(3) + ex(2) - ex(1)
        ey(4) = ey(3)

        ex(5) = ex(2) + rnd.Next(100, 150)
        ey(5) = 400
        kou = Kouten(ex(2), ey(2), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(6) = kou(1)
        ey(6) = kou(2)
        kou = Kouten(ex(1), ey(1), ex(4), ey(4), ex(3), ey(3), ex(5), ey(5))
        ex(7) = kou(1)
        ey(7) = kou(2)

        pg.DrawLine(pen2b, ex(3), ey(3), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(2), ey(2), ex(4), ey(4))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(3), ey(3))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(3), ey(3), ex(5), ey(5))
        pg.DrawLine(pen2b, ex(1), ey(1), ex(4), ey(4))


        pg.DrawString("E", fntc, Brushes.Black, ex(5) + CSng(5), ey(5) - CSng(22))
        pg.DrawString("B", fntc, Brushes.Black, ex(1) - CSng(45), ey(1) - CSng(22))
        pg.DrawString("C", fntc, Brushes.Black, ex(2) - CSng(22), ey(2) + CSng(5))
        pg.DrawString("D", fntc, Brushes.Black, ex(4) + CSng(5), ey(4) - CSng(22))
        pg.DrawString("A", fntc, Brushes.Black, ex(3) - CSng(45), ey(3) - CSng(22))
        pg.DrawString("F", fntc, Brushes.Black, ex(6) + CSng(5), ey(6) - CSng(32))
        pg.DrawString("G", fntc, Brushes.Black, ex(7) - CSng(22), ey(7) - CSng(45))

        malist(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(20) = "　$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，$□$ABCDの辺BCの延長上にEをとり，線分AEと辺CD，対角線BDとの交点をF,Gとしたとき，△ABEと△FCEが相似であることを証明したものである。(　　)に適語を入れなさい。"
        malist(2) = "△ABEと( 1 )で，"
        malist(3) = "平行四辺形の( 2 )は平行で，( 3 )は等しいから"
        malist(4) = "　∠ABE=( 4 )・・・・①"
        malist(5) = "　∠BAE=( 5 )・・・・②"
        malist(6) = "①,②より，( 6 )等しいから"
        malist(7) = "　( 7 )"
        stkota(2) = "△ABEと△FCEで，"
        stkota(3) = "平行四辺形の対辺は平行で，同位角は等しいから"
        stkota(4) = "　∠ABE=∠FCE・・・・①"
        stkota(5) = "　∠BAE=∠CFE・・・・②"
        stkota(6) = "①,②より，2組の角がそれぞれ等しいから"
        stkota(7) = "　△ABE∽△FCE"

        ' Blank 3 is the corresponding-angle term. Blanks 4 and 5 are ∠FCE and ∠CFE, which match
        ' ∠ABE and ∠BAE.
        mkota(1) = "△FCE"
        mkota(2) = "対辺"
        mkota(3) = "同位角"
        mkota(4) = "∠FCE"
        mkota(5) = "∠CFE"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABE∽△FCE"
        ' The figure copy follows the answer setup here; it still comes after the figure is drawn
        ' on pg.
        g.DrawImage(pic, 800, 30, 500, 500)


        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, malist(1), 45)


        Gyou2(60, 100, malist(2), 44)
        Gyou2(60, 140, malist(3), 44)
        Gyou2(60, 180, malist(4), 44)
        Gyou2(60, 220, malist(5), 44)
        Gyou2(60, 260, malist(6), 44)
        Gyou2(60, 300, malist(7), 44)

        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 2000


        ' Copies all twenty malist entries into monst, as in the other problems.
        For i = 1 To 20
            monst(i) = malist(i)

        Next i

        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300

        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30

        miti(20) = 44

        ' The picture box is updated last, once the canvases and arrays for problem 8 are set.
        PictureBox1.Image = img


    End Sub
End Class

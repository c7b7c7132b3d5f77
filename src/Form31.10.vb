' Builds three geometry proof exercises on one isosceles-triangle figure and shows their answers
' on request. Each of mon10, mon11 and mon12 calls syoki and draws a randomly sized triangle ABC
' with median AD onto pg. It adds point E on BC, F and G from Tkten and H from Kouten, then writes
' a fill-in-the-blank proof onto g and shows img in PictureBox1. The exercise is left in
' form-level arrays: monst holds the question lines, stkota the full proof, mkota the answer to
' each numbered blank, itist where each answer is placed and miti the layout numbers. Button7
' reads those arrays later to draw the answers and show img3 in PictureBox3, so one of the mon
' routines must run before it.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Text

Partial Public Class Form31
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Problem 10 asks for a proof that △ABD ∽ △EHD. The figure code here is the same as in mon11
    ''' and mon12; only the texts, the answers and the itist layout differ between the three.
    ''' </summary>
    Sub mon10()
        ' syoki runs before any drawing or assignment, so every value set below comes after it.
        syoki()
        Button17.Show()

        ' Indexed 1 to 20 to match monst. Only entries 1 to 12 and 20 are filled; 13 to 19 stay
        ' Nothing.
        Dim mst(20) As String

        ' Stores the number of the exercise now on screen in the form-wide monnum.
        monnum = 10

        ' Whitens the 1300×600 area of g that receives the question text and the small copy of the
        ' figure.
        g.FillRectangle(
             Brushes.White,
             0, 0, 1300, 600)

        pg.FillRectangle(
            Brushes.White,
            0, 0, 600, 600)

        ' Points are kept by index: 1 A, 2 B, 3 C, 4 D, 5 E, 6 F, 7 G, 8 H, matching the labels
        ' drawn below. xr(10) is not a point; it holds half the length of BC.
        Dim xr(10) As Integer
        Dim yr(10) As Integer
        Dim po(2) As Integer
        ' A is fixed at (300,100) and the base lies on y = 500, so A sits straight above x = 300
        ' and the triangle is isosceles.
        xr(1) = 300
        yr(1) = 100

        ' Random.Next excludes its upper bound, so the half-base is 200 to 269. For example, 230
        ' puts B at x 70 and C at x 530, both inside the 600-wide pg area.
        xr(10) = rnd.Next(200, 270)  'BD
        xr(2) = xr(1) - xr(10)
        yr(2) = 500
        xr(3) = xr(1) + xr(10)
        yr(3) = 500
        ' D is the midpoint of BC because B and C are placed symmetrically about x = 300.
        xr(4) = xr(1)
        yr(4) = 500

        ' E lies at least 50 right of D and at least 100 short of C. With a half-base of 230 that
        ' gives x 350 to 429. Even at the smallest half-base, 200, the range 350 to 399 is not
        ' empty, so the upper bound never drops below the lower one.
        xr(5) = rnd.Next(xr(1) + 50, xr(3) - 100)
        yr(5) = 500

        ' Tkten gets line A–B and point E, and its result is read from indexes 1 and 2 as F, which
        ' the problem text calls the foot of the perpendicular from E to AB. The next call does
        ' the same with A–C to get G.
        po = Tkten(xr(1), yr(1), xr(2), yr(2), xr(5), yr(5)) '6
        xr(6) = po(1)
        yr(6) = po(2)
        po = Tkten(xr(1), yr(1), xr(3), yr(3), xr(5), yr(5)) '7
        xr(7) = po(1)
        yr(7) = po(2)
        ' Kouten gets the segments A–D and E–F, and its result becomes H, which the text defines
        ' as the point where AD meets EF. It uses F, so it must follow the first Tkten call.
        po = Kouten(xr(1), yr(1), xr(4), yr(4), xr(5), yr(5), xr(6), yr(6)) '8
        xr(8) = po(1)
        yr(8) = po(2)

        pg.FillRectangle(
            Brushes.White,
            0, 0, 600, 600)
        ' Draws the three sides, the median AD, and the segments EF and EG.
        pg.DrawLine(pen2b, xr(1), yr(1), xr(2), yr(2))
        pg.DrawLine(pen2b, xr(2), yr(2), xr(3), yr(3))
        pg.DrawLine(pen2b, xr(1), yr(1), xr(3), yr(3))
        pg.DrawLine(pen2b, xr(1), yr(1), xr(4), yr(4))
        pg.DrawLine(pen2b, xr(5), yr(5), xr(6), yr(6))
        pg.DrawLine(pen2b, xr(5), yr(5), xr(7), yr(7))

        ' Prkaku3 gets F, and then G, as its middle point, between A and E, the far ends of the
        ' two segments that meet there.
        Prkaku3(xr(1), yr(1), xr(6), yr(6), xr(5), yr(5))
        Prkaku3(xr(1), yr(1), xr(7), yr(7), xr(5), yr(5))

        ' Each label is moved a fixed distance from its point so the letter sits beside it: above
        ' A, below the base points, left of F on side AB and right of G on side AC.
        pg.DrawString(
                                "A", fntc,
                                Brushes.Black, CSng(xr(1) - 22), CSng(yr(1) - 45))
        pg.DrawString(
                                "B", fntc,
                                Brushes.Black, CSng(xr(2) - 40), CSng(yr(2) + 5))
        pg.DrawString(
                                "C", fntc,
                                Brushes.Black, CSng(xr(3) - 22), CSng(yr(3) + 5))
        pg.DrawString(
                                "D", fntc,
                                Brushes.Black, CSng(xr(4) - 22), CSng(yr(4) + 5))
        pg.DrawString(
                                "E", fntc,
                                Brushes.Black, CSng(xr(5) - 22), CSng(yr(5) + 5))
        pg.DrawString(
                                "F", fntc,
                                Brushes.Black, CSng(xr(6) - 45), CSng(yr(6) - 32))
        pg.DrawString(
                                "G", fntc,
                                Brushes.Black, CSng(xr(7) + 5), CSng(yr(7) - 32))
        pg.DrawString(
                                "H", fntc,
                                Brushes.Black, CSng(xr(8) + 5), CSng(yr(8) - 45))

        ' Question shown on screen, with numbered blanks. mst(20) holds the same problem worded as
        ' a plain proof task with no blanks.
        mst(1) = "　下の文は，二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△ABDと△EHDが相似であることを証明したものである。(　　)に適語を入れなさい。"

        mst(20) = "　二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△ABDと△EHDが相似であることを証明しなさい。"

        ' stkota(1) repeats the blank version of the question. stkota(2) to (12) give the finished
        ' proof line by line, matching mst(2) to (12) with each blank filled in.
        stkota(1) = "　下の文は，二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△ABDと△EHDが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mst(2) = "△ABDと△ACDで"
        mst(3) = "　二等辺三角形より，AB=( 1 )・・・・①"
        mst(4) = "　共通な辺より，( 2 )・・・・・②"
        mst(5) = "　辺BCの中線より，( 3 )・・・・③"
        mst(6) = "①,②,③より，( 4 )がそれぞれ等しいから"
        mst(7) = "　( 5 )。よって，∠ADB=( 6 )=90°・・・④"
        mst(8) = "△ABDと( 7 )で"
        mst(9) = "　④より，∠ADB=( 8 )=90°・・・・⑤"
        mst(10) = "　∠BAD=90°-( 9 )=∠FEB=( 10 )・・・・⑥"
        mst(11) = "⑤,⑥より，( 11 )等しいので"
        mst(12) = "　( 12 ) "

        stkota(2) = "△ABDと△ACDで"
        stkota(3) = "　二等辺三角形より，AB=AC・・・・①"
        stkota(4) = "　共通な辺より，AD=AD・・・・・②"
        stkota(5) = "　辺BCの中線より，BD=CD・・・・③"
        stkota(6) = "①,②,③より，３組みの辺がそれぞれ等しいから"
        stkota(7) = "　△ABD≡△ACD。よって，∠ADB=∠EDH=90°・・・④"
        stkota(8) = "△ABDと△EHDで"
        stkota(9) = "　④より，∠ADB=∠EDH=90°・・・・⑤"
        stkota(10) = "　∠BAD=90°-∠B=∠FEB=∠HED・・・・⑥"
        stkota(11) = "⑤,⑥より，２組の角がそれぞれ等しいので"
        stkota(12) = "　△ABD∽△EHD"


        ' mkota(n) is the answer to blank (n). Button7 prints each one with its index as the
        ' label, so the index must match the blank number in mst.
        mkota(1) = "AC"
        mkota(2) = "AD=AD"
        mkota(3) = "BD=CD"
        mkota(4) = "３組の辺"
        mkota(5) = "△ABD≡△ACD"
        mkota(6) = "∠ADC"
        mkota(7) = "△EHD"
        mkota(8) = "∠EDH"
        mkota(9) = "∠B"
        mkota(10) = "∠HED"
        mkota(11) = "２組の角がそれぞれ"
        mkota(12) = "△ABD∽△EHD"


        ' Draws pic scaled into a 400×400 box at (810,100); miti(17) to (19) store these same
        ' three numbers.
        g.DrawImage(pic, 810, 100, 400, 400)
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mst(1), 45)
        Gyou2(60, 120, mst(2), 44)
        Gyou2(60, 160, mst(3), 44)
        Gyou2(60, 200, mst(4), 44)
        Gyou2(60, 240, mst(5), 44)
        Gyou2(60, 280, mst(6), 44)
        Gyou2(60, 320, mst(7), 44)
        Gyou2(60, 360, mst(8), 44)
        Gyou2(60, 400, mst(9), 44)
        Gyou2(60, 440, mst(10), 44)
        Gyou2(60, 480, mst(11), 44)
        Gyou2(60, 520, mst(12), 44)

        ' itist(n) packs where Button7 draws answer n. Under 1000 means row 0, the 1000s mean row
        ' 50 and the 2000s mean row 100, and the remainder becomes the first argument. Here
        ' answers 1 to 5 fill row 0 at steps of 200, answers 6 to 10 fill row 50, and answers 11
        ' and 12 go in row 100 at 0 and 400.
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
        itist(11) = 2000

        itist(12) = 2400

        ' Copies the question lines into the form-wide monst, including the no-blank wording in
        ' entry 20 and the unset entries 13 to 19 as Nothing.
        For i = 1 To 20
            monst(i) = mst(i)
        Next

        ' miti(1) to (12) record the second argument used for each line drawn above.
        miti(1) = 0
        miti(2) = 120
        miti(3) = 160
        miti(4) = 200
        miti(5) = 240
        miti(6) = 280
        miti(7) = 320
        miti(8) = 360
        miti(9) = 400
        miti(10) = 440
        miti(11) = 480
        miti(12) = 520

        ' With miti(16) = 3, Button7 takes its Case 3, 4 branch.
        miti(16) = 3
        miti(17) = 400
        miti(18) = 810
        miti(19) = 100
        miti(20) = 44


        ' Sets PictureBox1's image once the figure and all the text have been drawn.
        PictureBox1.Image = img
    End Sub

    ''' <summary>
    ''' Uses the same figure as mon10. This proof reaches △AHF ∽ △ECG, proving the first congruence
    ''' by two sides and the included angle.
    ''' </summary>
    Sub mon11()
        syoki()
        Button17.Show()

        Dim mst(20) As String
        monnum = 11

        g.FillRectangle(
             Brushes.White,
             0, 0, 1300, 600)

        pg.FillRectangle(
            Brushes.White,
            0, 0, 600, 600)

        Dim xr(10) As Integer
        Dim yr(10) As Integer
        Dim po(2) As Integer
        xr(1) = 300
        yr(1) = 100

        xr(10) = rnd.Next(200, 270)  'BD
        xr(2) = xr(1) - xr(10)
        yr(2) = 500
        xr(3) = xr(1) + xr(10)
        yr(3) = 500
        xr(4) = xr(1)
        yr(4) = 500

        xr(5) = rnd.Next(xr(1) + 50, xr(3) - 100)
        yr(5) = 500

        po = Tkten(xr(1), yr(1), xr(2), yr(2), xr(5), yr(5)) '6
        xr(6) = po(1)
        yr(6) = po(2)
        po = Tkten(xr(1), yr(1), xr(3), yr(3), xr(5), yr(5)) '7
        xr(7) = po(1)
        yr(7) = po(2)
        po = Kouten(xr(1), yr(1), xr(4), yr(4), xr(5), yr(5), xr(6), yr(6)) '8
        xr(8) = po(1)
        yr(8) = po(2)

        pg.FillRectangle(
            Brushes.White,
            0, 0, 600, 600)
        pg.DrawLine(pen2b, xr(1), yr(1), xr(2), yr(2))
        pg.DrawLine(pen2b, xr(2), yr(2), xr(3), yr(3))
        pg.DrawLine(pen2b, xr(1), yr(1), xr(3), yr(3))
        pg.DrawLine(pen2b, xr(1), yr(1), xr(4), yr(4))
        pg.DrawLine(pen2b, xr(5), yr(5), xr(6), yr(6))
        pg.DrawLine(pen2b, xr(5), yr(5), xr(7), yr(7))

        Prkaku3(xr(1), yr(1), xr(6), yr(6), xr(5), yr(5))
        Prkaku3(xr(1), yr(1), xr(7), yr(7), xr(5), yr(5))

        pg.DrawString(
                                "A", fntc,
                                Brushes.Black, CSng(xr(1) - 22), CSng(yr(1) - 45))
        pg.DrawString(
                                "B", fntc,
                                Brushes.Black, CSng(xr(2) - 40), CSng(yr(2) + 5))
        pg.DrawString(
                                "C", fntc,
                                Brushes.Black, CSng(xr(3) - 22), CSng(yr(3) + 5))
        pg.DrawString(
                                "D", fntc,
                                Brushes.Black, CSng(xr(4) - 22), CSng(yr(4) + 5))
        pg.DrawString(
                                "E", fntc,
                                Brushes.Black, CSng(xr(5) - 22), CSng(yr(5) + 5))
        pg.DrawString(
                                "F", fntc,
                                Brushes.Black, CSng(xr(6) - 45), CSng(yr(6) - 32))
        pg.DrawString(
                                "G", fntc,
                                Brushes.Black, CSng(xr(7) + 5), CSng(yr(7) - 32))
        pg.DrawString(
                                "H", fntc,
                                Brushes.Black, CSng(xr(8) + 5), CSng(yr(8) - 45))


        mst(1) = "　下の文は，二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△AHFと△ECGが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mst(20) = "　二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△AHFと△ECGが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△AHFと△ECGが相似であることを証明したものである。(　　)に適語を入れなさい。"

        mst(2) = "△ABDと△ACDで"
        mst(3) = "　二等辺三角形より，AB=( 1 )・・・・①"
        mst(4) = "　　　　　　　　　 ∠B=( 2 )・・・・②"
        mst(5) = "　辺BCの中線より，( 3 )・・・・③"
        mst(6) = "①,②,③より，( 4 )がそれぞれ等しいから"
        mst(7) = "　( 5 )。よって，∠ADB=( 6 )=90°・・・④"
        mst(8) = "△AHFと( 7 )で"
        mst(9) = "　∠AFH=( 8 )=90°・・・・⑤"
        mst(10) = "  ④より，∠HAF=90°-( 9 )=90°-∠C=( 10 )・・・⑥"
        mst(11) = "⑤,⑥より，( 11 )等しいので"
        mst(12) = "　( 12 ) "

        stkota(2) = "△ABDと△ACDで"
        stkota(3) = "　二等辺三角形より，AB=AC・・・・①"
        stkota(4) = "　　　　　　　　　 ∠B=∠C・・・・②"
        stkota(5) = "　辺BCの中線より，BD=CD・・・・③"
        stkota(6) = "①,②,③より，２組みの辺とその間の角がそれぞれ等しいから"
        stkota(7) = "　△ABD≡△ACD。よって，∠ADB=∠ADC=90°・・・④"
        stkota(8) = "△AHFと△ECGで"
        stkota(9) = "　∠AFH=∠EGC=90°・・・・⑤"
        stkota(10) = "  ②,④より，∠HAF=90°-∠B=90°-∠C=∠CEG・・・⑥"
        stkota(11) = "⑤,⑥より，２組の角がそれぞれ等しいので"
        stkota(12) = "　△AHF∽△ECG"


        ' Blank 2 is ∠C here, and blank 4 names the side-angle-side condition; the other blanks
        ' follow mon10's numbering.
        mkota(1) = "AC"
        mkota(2) = "∠C"
        mkota(3) = "BD=CD"
        mkota(4) = "２組の辺とその間の角"
        mkota(5) = "△ABD≡△ACD"
        mkota(6) = "∠ADC"
        mkota(7) = "△ECG"
        mkota(8) = "∠EGC"
        mkota(9) = "∠B"
        mkota(10) = "∠CEG"
        mkota(11) = "２組の角がそれぞれ"
        mkota(12) = "△AHF∽△ECG"

        g.DrawImage(pic, 810, 100, 400, 400)
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mst(1), 45)
        Gyou2(60, 120, mst(2), 44)
        Gyou2(60, 160, mst(3), 44)
        Gyou2(60, 200, mst(4), 44)
        Gyou2(60, 240, mst(5), 44)
        Gyou2(60, 280, mst(6), 44)
        Gyou2(60, 320, mst(7), 44)
        Gyou2(60, 360, mst(8), 44)
        Gyou2(60, 400, mst(9), 44)
        Gyou2(60, 440, mst(10), 44)
        Gyou2(60, 480, mst(11), 44)
        Gyou2(60, 520, mst(12), 44)

        ' Unlike mon10, answers 1 to 4 are 150 apart and end at 450, while answer 5 stays at 800.
        ' That leaves a wider gap after answer 4, the longest answer in that row.
        itist(1) = 0
        itist(2) = 150

        itist(3) = 300
        itist(4) = 450
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1200
        itist(8) = 1400
        itist(9) = 1600
        itist(10) = 1800
        itist(11) = 2000

        itist(12) = 2400


        For i = 1 To 20
            monst(i) = mst(i)
        Next

        miti(1) = 0
        miti(2) = 120
        miti(3) = 160
        miti(4) = 200
        miti(5) = 240
        miti(6) = 280
        miti(7) = 320
        miti(8) = 360
        miti(9) = 400
        miti(10) = 440
        miti(11) = 480
        miti(12) = 520

        miti(16) = 3
        miti(17) = 400
        miti(18) = 810
        miti(19) = 100
        miti(20) = 44


        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Uses the same figure again. This proof reaches △AHF ∽ △EHD through the right angles at F and
    ''' D and the vertical angles at H.
    ''' </summary>
    Sub mon12()
        syoki()
        Button17.Show()

        Dim mst(20) As String
        monnum = 12

        g.FillRectangle(
             Brushes.White,
             0, 0, 1300, 600)

        pg.FillRectangle(
            Brushes.White,
            0, 0, 600, 600)

        Dim xr(10) As Integer
        Dim yr(10) As Integer
        Dim po(2) As Integer
        xr(1) = 300
        yr(1) = 100

        xr(10) = rnd.Next(200, 270)  'BD
        xr(2) = xr(1) - xr(10)
        yr(2) = 500
        xr(3) = xr(1) + xr(10)
        yr(3) = 500
        xr(4) = xr(1)
        yr(4) = 500

        xr(5) = rnd.Next(xr(1) + 50, xr(3) - 100)
        yr(5) = 500

        po = Tkten(xr(1), yr(1), xr(2), yr(2), xr(5), yr(5)) '6
        xr(6) = po(1)
        yr(6) = po(2)
        po = Tkten(xr(1), yr(1), xr(3), yr(3), xr(5), yr(5)) '7
        xr(7) = po(1)
        yr(7) = po(2)
        po = Kouten(xr(1), yr(1), xr(4), yr(4), xr(5), yr(5), xr(6), yr(6)) '8
        xr(8) = po(1)
        yr(8) = po(2)

        pg.FillRectangle(
            Brushes.White,
            0, 0, 600, 600)
        pg.DrawLine(pen2b, xr(1), yr(1), xr(2), yr(2))
        pg.DrawLine(pen2b, xr(2), yr(2), xr(3), yr(3))
        pg.DrawLine(pen2b, xr(1), yr(1), xr(3), yr(3))
        pg.DrawLine(pen2b, xr(1), yr(1), xr(4), yr(4))
        pg.DrawLine(pen2b, xr(5), yr(5), xr(6), yr(6))
        pg.DrawLine(pen2b, xr(5), yr(5), xr(7), yr(7))

        Prkaku3(xr(1), yr(1), xr(6), yr(6), xr(5), yr(5))
        Prkaku3(xr(1), yr(1), xr(7), yr(7), xr(5), yr(5))

        pg.DrawString(
                                "A", fntc,
                                Brushes.Black, CSng(xr(1) - 22), CSng(yr(1) - 45))
        pg.DrawString(
                                "B", fntc,
                                Brushes.Black, CSng(xr(2) - 40), CSng(yr(2) + 5))
        pg.DrawString(
                                "C", fntc,
                                Brushes.Black, CSng(xr(3) - 22), CSng(yr(3) + 5))
        pg.DrawString(
                                "D", fntc,
                                Brushes.Black, CSng(xr(4) - 22), CSng(yr(4) + 5))
        pg.DrawString(
                                "E", fntc,
                                Brushes.Black, CSng(xr(5) - 22), CSng(yr(5) + 5))
        pg.DrawString(
                                "F", fntc,
                                Brushes.Black, CSng(xr(6) - 45), CSng(yr(6) - 32))
        pg.DrawString(
                                "G", fntc,
                                Brushes.Black, CSng(xr(7) + 5), CSng(yr(7) - 32))
        pg.DrawString(
                                "H", fntc,
                                Brushes.Black, CSng(xr(8) + 5), CSng(yr(8) - 45))


        mst(1) = "　下の文は，二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△AHFと△EHDが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mst(20) = "　二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△AHFと△EHDが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，二等辺三角形ABCで中線ADをひき，辺BC上にある点Eから辺AB,ACに垂線をひきその交点をF,Gとし，中線ADと線分EFの交点をHとした。このとき，△AHFと△EHDが相似であることを証明したものである。(　　)に適語を入れなさい。"

        mst(2) = "△ABDと△ACDで"
        mst(3) = "　二等辺三角形より，AB=( 1 )・・・・①"
        mst(4) = "　共通な辺より，( 2 )・・・・・②"
        mst(5) = "　辺BCの中線より，( 3 )・・・・③"
        mst(6) = "①,②,③より，( 4 )がそれぞれ等しいから"
        mst(7) = "　( 5 )。よって，∠ADB=( 6 )=90°・・・④"
        mst(8) = "△AHFと( 7 )で"
        mst(9) = "　④より，∠AFH=( 8 )=90°・・・・⑤"
        mst(10) = "　( 9 )は等しいから，∠AHF=( 10 )・・・・⑥"
        mst(11) = "⑤,⑥より，( 11 )等しいので"
        mst(12) = "　( 12 ) "

        stkota(2) = "△ABDと△ACDで"
        stkota(3) = "　二等辺三角形より，AB=AC・・・・①"
        stkota(4) = "　共通な辺より，AD=AD・・・・・②"
        stkota(5) = "　辺BCの中線より，BD=CD・・・・③"
        stkota(6) = "①,②,③より，３組みの辺がそれぞれ等しいから"
        stkota(7) = "　△ABD≡△ACD。よって，∠ADB=∠ADC=90°・・・④"
        stkota(8) = "△AHFと△EDHで"
        stkota(9) = "　④より，∠AFH=∠EDH=90°・・・・⑤"
        stkota(10) = "　対頂角は等しいから，∠AHF=∠EHD・・・・⑥"
        stkota(11) = "⑤,⑥より，２組の角がそれぞれ等しいので"
        stkota(12) = "　△AHF∽△EHD"


        ' Blanks 9 and 10 take the vertical-angle reason and ∠EHD; the rest match mon10's answers.
        mkota(1) = "AC"
        mkota(2) = "AD=AD"
        mkota(3) = "BD=CD"
        mkota(4) = "３組の辺"
        mkota(5) = "△ABD≡△ACD"
        mkota(6) = "∠ADC"
        mkota(7) = "△EHD"
        mkota(8) = "∠EDH"
        mkota(9) = "対頂角"
        mkota(10) = "∠EHD"
        mkota(11) = "２組の角がそれぞれ"
        mkota(12) = "△AHF∽△EHD"

        g.DrawImage(pic, 810, 100, 400, 400)
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, mst(1), 45)
        Gyou2(60, 120, mst(2), 44)
        Gyou2(60, 160, mst(3), 44)
        Gyou2(60, 200, mst(4), 44)
        Gyou2(60, 240, mst(5), 44)
        Gyou2(60, 280, mst(6), 44)
        Gyou2(60, 320, mst(7), 44)
        Gyou2(60, 360, mst(8), 44)
        Gyou2(60, 400, mst(9), 44)
        Gyou2(60, 440, mst(10), 44)
        Gyou2(60, 480, mst(11), 44)
        Gyou2(60, 520, mst(12), 44)

        ' Uses the same answer placement as mon10.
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
        itist(11) = 2000

        itist(12) = 2400

        For i = 1 To 20
            monst(i) = mst(i)
        Next

        miti(1) = 0
        miti(2) = 120
        miti(3) = 160
        miti(4) = 200
        miti(5) = 240
        miti(6) = 280
        miti(7) = 320
        miti(8) = 360
        miti(9) = 400
        miti(10) = 440
        miti(11) = 480
        miti(12) = 520

        miti(16) = 3
        miti(17) = 400
        miti(18) = 810
        miti(19) = 100
        miti(20) = 44


        PictureBox1.Image = img
    End Sub

    ''' <summary>
    ''' Each click handler below only starts one exercise; the mon routine does all the setup.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mon1()
    End Sub

    ''' <summary>
    ''' Draws the answers of the last exercise set up, using Gyou23, then shows img3 in PictureBox3.
    ''' miti(16) chooses the layout.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Select Case miti(16)
            Case 2
                ' Case 2 labels every non-empty answer with its blank number, so mkota(3) is drawn
                ' as "(3) BD=CD". In VB, comparing Nothing with "" counts as equal, so unset
                ' entries are skipped as well.
                For i = 1 To 14
                    If mkota(i) <> "" Then
                        ' Unpacks the position: 1400 draws at 400 in row 50, and 2400 at 400 in
                        ' row 100. Values of 3000 or more match no case, so that answer is not
                        ' drawn.
                        Select Case itist(i)
                            Case Is < 1000
                                Gyou23(itist(i), 0, "(" & i.ToString & ") " & mkota(i), 44)
                            Case 1000 To 1999
                                Gyou23(itist(i) - 1000, 50, "(" & i.ToString & ") " & mkota(i), 44)
                            Case 2000 To 2999
                                Gyou23(itist(i) - 2000, 100, "(" & i.ToString & ") " & mkota(i), 44)
                        End Select
                    End If
                Next
            Case 3, 4
                ' Same unpacking as Case 2, except that an answer starting with 問 is drawn without
                ' the number label. Substring is only reached for non-empty strings, so taking the
                ' first character cannot fail.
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
                                    Gyou23(itist(i), 0, "(" & i.ToString & ") " & mkota(i), 44)
                                Case 1000 To 1999
                                    Gyou23(itist(i) - 1000, 50, "(" & i.ToString & ") " & mkota(i), 44)
                                Case 2000 To 2999
                                    Gyou23(itist(i) - 2000, 100, "(" & i.ToString & ") " & mkota(i), 44)
                            End Select
                        End If
                    End If
                Next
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
                ' Ends with the answer label followed by mkota(1), placed at (750,90).
                Gyou23(750, 90, "     答え" + mkota(1), 20)
        End Select



        ' img3 is assigned only after every answer for the chosen branch has been drawn.
        PictureBox3.Image = img3

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        mon2()

    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        mon3()
    End Sub


    ''' <summary>
    ''' Button6 starts mon4 and Button4 starts mon6, so button numbers do not follow the exercise
    ''' numbers.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        mon4()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        mon5()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        mon6()
    End Sub

    ''' <summary>
    ''' Buttons 12, 11 and 10 start mon7, mon8 and mon9, in reverse order.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        mon7()
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        mon8()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        mon9()
    End Sub


    ''' <summary>
    ''' Buttons 15, 14 and 13 likewise start mon10, mon11 and mon12, in reverse order.
    ''' </summary>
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

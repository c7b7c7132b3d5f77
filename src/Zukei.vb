' Angle, length and incircle helpers for the problem figures, plus the setup of their drawing
' surfaces. Kakudeg2 and Kakudeg22 measure the angle at the middle point of three and may mark it
' with an arc, a right-angle square or a label; KakudegKigo2 and KakudegKigo22 only write a symbol
' just outside that vertex. SenNum2 and SenNum22 return a segment's pixel length and may draw a
' dotted bow on the side away from a third point, with rotated text at its peak. Naisin finds a
' triangle's incircle by intersecting two angle bisectors with Kouten and measuring to a side with
' TenSenDis. The drawing routines keep no state between calls, create and dispose their own pens
' and fonts, and leave the caller's Graphics open.
Imports System.Math

''' <summary>
''' Geometry routines that every problem-set form calls, and the surfaces, fonts and pens its Load
''' creates. The routines that draw take the calling form's own surface first; each form keeps a
''' member of the same name that hands it on.
''' </summary>
Module Zukei

    ''' <summary>
    ''' A white surface w by h for the Load of a problem-set form, and gr to draw on it.
    ''' </summary>
    Function Gamen(w As Integer, h As Integer, ByRef gr As Graphics) As Bitmap
        ' A new Bitmap(w, h) uses 32-bit ARGB pixels that start fully transparent; the Clear below
        ' makes the surface opaque white so snapshots and prints show a white page. gr comes back
        ' through ByRef and stays bound to b, so the caller owns both and must keep b alive while
        ' drawing with gr.
        Dim b As New Bitmap(w, h)
        gr = Graphics.FromImage(b)
        gr.Clear(Color.White)
        Return b
    End Function

    ''' <summary>
    ''' The fonts and pens of a problem-set form: fnt the text, fnti the $ segments (□ slanted
    ''' into a parallelogram), fntcc the letters, fntt the small digits, fntc the figure labels and
    ''' brackets; pen1b the fine lines, pen2b the triangles.
    ''' </summary>
    Sub Shotai(ByRef fnt As Font, ByRef fnti As Font, ByRef fntcc As Font, ByRef fntt As Font, ByRef fntc As Font, ByRef pen1b As Pen, ByRef pen2b As Pen)
        ' Every call creates new Font and Pen objects and overwrites the caller's variables
        ' through ByRef, so the caller owns them. pen2b draws lines twice as thick as pen1b.
        fnt = New Font("ＭＳ 明朝", 18)
        fnti = New Font("ＭＳ 明朝", 20, FontStyle.Italic)
        fntcc = New Font("Times New Roman", 18, FontStyle.Italic)
        fntt = New Font("ＭＳ 明朝", 10)
        fntc = New Font("Times New Roman", 24)
        pen1b = New Pen(Color.Black, 2)
        pen2b = New Pen(Color.Black, 4)
    End Sub

    ''' <summary>
    ''' Print slot k of 3題印刷: its snapshots of pic, img4 and img5, and the Graphics that draw them.
    ''' </summary>
    Sub Waku(k As Integer, img4c() As Bitmap, img4k() As Bitmap, img5n() As Bitmap, ByRef g4c As Graphics, ByRef g4k As Graphics, ByRef g5n As Graphics)
        ' Each call replaces slot k's three images with fresh white surfaces and rebinds the three
        ' Graphics to them. img4c is the square figure that Mondai scales to moniti(17) for k from
        ' 1 to 3; img5n is as wide as the 1300-pixel print sheet.
        img4c(k) = Gamen(600, 600, g4c)
        img4k(k) = Gamen(600, 600, g4k)
        img5n(k) = Gamen(1300, 600, g5n)
    End Sub

    ''' <summary>
    ''' Counts bytes in Shift_JIS, where full-width characters such as 問 take two bytes and ASCII
    ''' characters one, so "問1" gives 3.
    ''' </summary>
    Public Function LenB(ByVal stTarget As String) As Integer
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function

    ''' <summary>
    ''' Measures the angle at vertex (x2, y2) between the rays to (x1, y1) and (x3, y3) and returns
    ''' it in whole degrees; with kei False or hyouji below 0 nothing is drawn. hyouji 0 draws the
    ''' arc only, 1 the arc with the measured value and °, 2 the arc with st, 3 the arc with st in
    ''' the italic font closer in; for 1 a rounded 90, and for 2 st equal to "90°", draw a
    ''' right-angle square instead.
    ''' </summary>
    Public Function Kakudeg2(ByVal g2 As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Dim houkou1, houkou2, kakudo, kaishi, shuuryou As Single
        Dim stx, sty, xx, yy, xxx, xxxx, numx, numy, gao, mas As Integer
        Dim scst As String

        Dim arcPen As Pen = New Pen(Color.Black, 2)
        Dim labelFont As Font = New Font("ＭＳ Ｐゴシック", size)
        Dim italicFont As Font = New Font("times New Roman", 24, FontStyle.Italic)

        ' Arc radius numy and the text shifts mas and gao grow with the font size above 20.
        ' Example: size 18 gives 40, 9 and 15; size 24 gives 46, 12 and 21; size 21 gives 43 and
        ' CInt(10.5), which rounds to even, so mas is 10.
        If size <= 20 Then
            numy = 40
            mas = 9
            gao = 15
        Else
            numy = 40 + (size - 18)
            mas = CInt(size / 2)
            gao = 15 + size - 18
        End If

        ' Screen y grows downward, so these Atan2 bearings turn clockwise on screen, the same
        ' sense as DrawArc's start and sweep angles, and kaishi can be passed to DrawArc
        ' unchanged.
        houkou1 = CSng(System.Math.Atan2(y1 - y2, x1 - x2) * 180 / System.Math.PI)
        houkou2 = CSng(System.Math.Atan2(y3 - y2, x3 - x2) * 180 / System.Math.PI)
        ' Bearings are brought into 0 to 360 so that subtracting the smaller from the larger gives
        ' a sweep from 0 to 360.
        If houkou1 < 0 Then houkou1 = 360 + houkou1
        If houkou2 < 0 Then houkou2 = 360 + houkou2
        If houkou2 > houkou1 Then
            kakudo = houkou2 - houkou1
            kaishi = houkou1
            shuuryou = houkou2
        Else
            kakudo = houkou1 - houkou2
            kaishi = houkou2
            shuuryou = houkou1
        End If
        ' Folds a reflex sweep to the interior angle, starting from the larger bearing taken below
        ' zero. Example: bearings 30 and 300 differ by 270, so the arc starts at -60 and sweeps
        ' 90.
        If kakudo > 180 Then
            kakudo = 360 - kakudo
            kaishi = shuuryou - 360
        End If
        If kei = True Then
            scst = st
            Select Case hyouji
                ' A negative hyouji draws nothing; only the angle is returned.
                Case Is < 0

                Case 0
                    ' Select Case runs the first match, so exactly 30 takes the large arc and
                    ' exactly 50 the middle one. Narrow angles get a wider arc so it stays
                    ' visible: at size 18 the radius is CInt(53.3) = 53 up to 30 degrees, 35 up to
                    ' 50, and 24 above.
                    Select Case System.Math.Abs(kakudo)
                        Case Is <= 30
                            numy = CInt(numy * 4 / 3)
                            g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                        Case 30 To 50
                            numy = numy - 5
                            g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                        Case Is >= 50
                            numy = CInt(numy * 3 / 5)
                            g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                    End Select
                Case 1
                    ' The label is the measured angle as text, so 89.6 rounds to "90" and gets the
                    ' square instead of an arc.
                    scst = System.Math.Round(System.Math.Abs(kakudo)).ToString
                    If scst = "90" Then     '90度の場合（直角マーク）
                        ' Half the radius along each side, with the corner about √2 times that
                        ' along kaishi+45, which is the bisector only for a 90 sweep.
                        numy = CInt(numy / 2)
                        ' xx, yy is the point at half the radius on the first ray; numx, numy
                        ' become the same point on the second ray.
                        xx = CInt(x2 + numy * System.Math.Cos(kaishi / 180 * System.Math.PI))
                        yy = CInt(y2 + numy * System.Math.Sin(kaishi / 180 * System.Math.PI))
                        xxx = CInt(x2 + numy * 1.42 * System.Math.Cos((kaishi + 45) / 180 * System.Math.PI))
                        xxxx = CInt(y2 + numy * 1.42 * System.Math.Sin((kaishi + 45) / 180 * System.Math.PI))
                        ' numx must be computed before the next line, which overwrites numy, the
                        ' radius both lines read.
                        numx = CInt(x2 + numy * System.Math.Cos((kaishi + kakudo) / 180 * System.Math.PI))
                        numy = CInt(y2 + numy * System.Math.Sin((kaishi + kakudo) / 180 * System.Math.PI))
                        g2.DrawLine(arcPen, xx, yy, xxx, xxxx)
                        g2.DrawLine(arcPen, numx, numy, xxx, xxxx)

                    Else
                        ' numx is the label's distance from the vertex along the bisector. Under
                        ' 20 degrees it is a fixed 40 past the arc so the text clears the close
                        ' rays; otherwise 20 plus twice the size above 18. Example at size 18: 15
                        ' degrees gives 53 + 40 = 93, 25 degrees gives 53 + 20 = 73.
                        Select Case System.Math.Abs(kakudo)
                            Case Is <= 30
                                numy = CInt(numy * 4 / 3)
                                If System.Math.Abs(kakudo) < 20 Then
                                    numx = numy + 40
                                Else
                                    numx = numy + 20 + (size - 18) * 2
                                End If
                                g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                            Case 30 To 50
                                numy = numy - 5
                                g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                                numx = numy + 20 + (size - 18) * 2
                            Case Is >= 50
                                numy = CInt(numy * 3 / 5)
                                g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                                numx = numy + 20 + (size - 18) * 2
                        End Select

                        ' The label sits on the bisector kaishi + kakudo/2; gao and mas move the
                        ' text's top-left corner left and up from that point.
                        stx = CInt(x2 + numx * System.Math.Cos((kaishi + (kakudo / 2)) / 180 * System.Math.PI))
                        sty = CInt(y2 + numx * System.Math.Sin((kaishi + (kakudo / 2)) / 180 * System.Math.PI))
                        g2.DrawString(scst + "°", labelFont, Brushes.Black, stx - gao, sty - mas)
                    End If
                Case 2
                    scst = st
                    ' Here st is compared as given, so only the exact text "90°" draws the square;
                    ' "90" alone gets an arc and the text.
                    If scst = "90°" Then    '90度の場合（直角マーク）
                        numy = CInt(numy / 2)
                        xx = CInt(x2 + numy * System.Math.Cos(kaishi / 180 * System.Math.PI))
                        yy = CInt(y2 + numy * System.Math.Sin(kaishi / 180 * System.Math.PI))
                        xxx = CInt(x2 + numy * 1.42 * System.Math.Cos((kaishi + 45) / 180 * System.Math.PI))
                        xxxx = CInt(y2 + numy * 1.42 * System.Math.Sin((kaishi + 45) / 180 * System.Math.PI))
                        numx = CInt(x2 + numy * System.Math.Cos((kaishi + kakudo) / 180 * System.Math.PI))
                        numy = CInt(y2 + numy * System.Math.Sin((kaishi + kakudo) / 180 * System.Math.PI))
                        g2.DrawLine(arcPen, xx, yy, xxx, xxxx)
                        g2.DrawLine(arcPen, numx, numy, xxx, xxxx)

                    Else        '90度でない場合（数値記入）
                        Select Case System.Math.Abs(kakudo)
                            Case Is <= 30
                                numy = CInt(numy * 4 / 3)
                                If System.Math.Abs(kakudo) < 20 Then
                                    numx = numy + 40
                                Else
                                    numx = numy + 20 + (size - 18) * 2
                                End If
                                g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                            Case 30 To 50
                                numy = numy - 5
                                g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                                numx = numy + 20 + (size - 18) * 2
                            Case Is >= 50
                                numy = CInt(numy * 3 / 5)
                                g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                                numx = numy + 20 + (size - 18) * 2
                        End Select

                        stx = CInt(x2 + numx * System.Math.Cos((kaishi + (kakudo / 2)) / 180 * System.Math.PI))
                        sty = CInt(y2 + numx * System.Math.Sin((kaishi + (kakudo / 2)) / 180 * System.Math.PI))
                        g2.DrawString(scst, labelFont, Brushes.Black, stx - gao, sty - mas)
                    End If
                ' Case 3 leaves size out of the label distance and draws st in the fixed italic
                ' 24-point font, 5 pixels nearer the vertex and shifted left 10 and up 20.
                Case 3
                    Select Case System.Math.Abs(kakudo)
                        Case Is <= 30
                            numy = CInt(numy * 4 / 3)
                            If System.Math.Abs(kakudo) < 20 Then
                                numx = numy + 40
                            Else
                                numx = numy + 20
                            End If
                            g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                        Case 30 To 50
                            numy = numy - 5
                            g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                            numx = numy + 20
                        Case Is >= 50
                            numy = CInt(numy * 3 / 5)
                            g2.DrawArc(arcPen, x2 - numy, y2 - numy, numy * 2, numy * 2, kaishi, kakudo)
                            numx = numy + 20
                    End Select
                    scst = st
                    stx = CInt(x2 + (numx - 5) * System.Math.Cos((kaishi + (kakudo / 2)) / 180 * System.Math.PI))
                    sty = CInt(y2 + (numx - 5) * System.Math.Sin((kaishi + (kakudo / 2)) / 180 * System.Math.PI))
                    g2.DrawString(scst, italicFont, Brushes.Black, stx - 10, sty - 20)
            End Select
        End If

        ' Only the objects made in this call are disposed; g2 belongs to the caller and stays
        ' usable.
        arcPen.Dispose()
        labelFont.Dispose()
        italicFont.Dispose()
        ' The same value is returned whether or not anything was drawn, so callers can pass kei
        ' False just to measure. Math.Round rounds halves to even, so 44.5 gives 44.
        Return CInt(System.Math.Round(System.Math.Abs(kakudo)))
    End Function

    ''' <summary>
    ''' Finds the incircle of the triangle (x1, y1), (x0, y0), (x2, y2): elements 1 and 2 of the
    ''' result are the center and element 3 the radius, measured to side (x1, y1)-(x2, y2); element
    ''' 0 is unused. It builds the angle bisectors at (x0, y0) and at (x1, y1), intersects them with
    ''' Kouten and takes the distance to the side with TenSenDis.
    ''' </summary>
    Public Function Naisin(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x0 As Integer, ByVal y0 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Integer()
        Dim xx, yy, i, i2, ri, st5, st6, num As Integer
        Dim st1, st2, ci As Single



        '２直線の内心を求める関数　（変数：　内心を通る線分のxysinn（円の中心始点）xx,yy　内心を通る別の直線の円の中心始点と終点sinxy1,sinxy2　始点と内心間の直線の終点）
        Dim sin(3) As Integer
        Dim sin2(3) As Integer
        Dim sin3(3) As Integer

        ' ri, the length of the bisector segment, is 15 pixels past the longer of the two sides at
        ' this vertex. Kouten treats the segment as a full line, so ri only fixes a far point,
        ' where rounding to integers bends the direction little.
        i = CInt(System.Math.Sqrt((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)))
        i2 = CInt(System.Math.Sqrt((x2 - x0) * (x2 - x0) + (y2 - y0) * (y2 - y0)))

        If i < i2 Then
            ri = i2 + 15
        Else
            ri = i + 15
        End If
        st1 = CSng(System.Math.Atan2(y1 - y0, x1 - x0) * 180 / System.Math.PI)
        If st1 < 0 Then st1 = 360 + st1
        st2 = CSng(System.Math.Atan2(y2 - y0, x2 - x0) * 180 / System.Math.PI)
        If st2 < 0 Then st2 = 360 + st2
        ' When the two bearings are more than 180 apart their mean points outward, and adding 180
        ' turns it to the interior bisector. Example: bearings 350 and 10 give num -340, so ci =
        ' 180 + 180 = 360, pointing between them; bearings 30 and 90 give num 60 and ci 60.
        num = CInt(st2 - st1)
        Select Case num
            Case Is < -180
                ci = (st1 + st2) / 2 + 180
            Case -180 To 0
                ci = (st1 + st2) / 2
            Case 1 To 180
                ci = (st1 + st2) / 2
            Case Is > 180
                ci = (st1 + st2) / 2 + 180
        End Select


        xx = CInt(x0 + ri * System.Math.Cos(ci / 180 * System.Math.PI))
        yy = CInt(y0 + ri * System.Math.Sin(ci / 180 * System.Math.PI))

        ' The same construction at vertex (x1, y1), between the rays to (x0, y0) and (x2, y2),
        ' gives the second bisector ending at (st5, st6).
        i = CInt(System.Math.Sqrt((x0 - x1) * (x0 - x1) + (y0 - y1) * (y0 - y1)))
        i2 = CInt(System.Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)))

        If i < i2 Then
            ri = i2 + 15
        Else
            ri = i + 15
        End If
        st1 = CSng(System.Math.Atan2(y0 - y1, x0 - x1) * 180 / System.Math.PI)
        If st1 < 0 Then st1 = 360 + st1
        st2 = CSng(System.Math.Atan2(y2 - y1, x2 - x1) * 180 / System.Math.PI)
        If st2 < 0 Then st2 = 360 + st2
        num = CInt(st2 - st1)
        Select Case num
            Case Is < -180
                ci = (st1 + st2) / 2 + 180
            Case -180 To 0
                ci = (st1 + st2) / 2
            Case 1 To 180
                ci = (st1 + st2) / 2
            Case Is > 180
                ci = (st1 + st2) / 2 + 180
        End Select


        st5 = CInt(x1 + ri * System.Math.Cos(ci / 180 * System.Math.PI))
        st6 = CInt(y1 + ri * System.Math.Sin(ci / 180 * System.Math.PI))


        ' The two bisectors meet at the incenter; sin is replaced by Kouten's array, whose
        ' elements 1 and 2 hold x and y.
        sin = Kouten(x0, y0, xx, yy, x1, y1, st5, st6)
        ' The distance from the incenter to side (x1, y1)-(x2, y2) is the inradius; element 1 of
        ' the returned array holds it.
        sin2 = TenSenDis(x1, y1, x2, y2, sin(1), sin(2))


        sin3(1) = sin(1)
        sin3(2) = sin(2)
        sin3(3) = sin2(1)


        Return sin3


    End Function

    ''' <summary>
    ''' Drops a perpendicular from (x0, y0) onto the line through (x1, y1) and (x2, y2) and returns
    ''' the distance in element 1 and the foot in elements 2 and 3, all as integers. A vertical line
    ''' is handled apart because the general case divides by x2 - x1; a horizontal line takes a
    ''' direct path too.
    ''' </summary>
    Public Function TenSenDis(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x0 As Integer, ByVal y0 As Integer) As Integer()
        Dim xx, yy, dis As Integer

        Dim ans_sin(3) As Integer


        '点と直線の最短距離の求める関数　（変数：　点を通る直線のxyse(線分の始点終点)　点の座標x0,y0）
        'xx,yy は点に垂線を下した先にできる、円の中心にもっとも近い点（直線と垂線の交点）

        If x2 = x1 Then


            ans_sin(1) = System.Math.Abs(x0 - x1)
            ans_sin(2) = x1
            ans_sin(3) = y0


        Else
            If y2 = y1 Then




                ans_sin(1) = System.Math.Abs(y0 - y1)
                ans_sin(2) = x0
                ans_sin(3) = y1



            Else
                ' xx is the projection x1 + dx·t with t = (dx(x0 - x1) + dy(y0 - y1)) / (dx² +
                ' dy²), written over one denominator. Example: line (0, 0)-(4, 2) and point (0, 5)
                ' give xx = 40 / 20 = 2, then yy = 1 and distance CInt(√20) = 4.
                xx = CInt(((x2 - x1) * (y2 - y1) * (y0 - y1) + (y2 - y1) * (y2 - y1) * x1 + (x2 - x1) * (x2 - x1) * x0) / ((y2 - y1) * (y2 - y1) + (x2 - x1) * (x2 - x1)))
                ' yy comes from the line's equation at the already rounded xx, so on steep lines a
                ' one-pixel rounding in xx moves yy by the slope.
                yy = CInt(((y2 - y1) * (xx - x1) + (x2 - x1) * y1) / (x2 - x1))
                dis = CInt(System.Math.Sqrt((xx - x0) * (xx - x0) + (yy - y0) * (yy - y0)))



                ans_sin(1) = dis
                ans_sin(2) = xx
                ans_sin(3) = yy


            End If
        End If

        Return ans_sin

    End Function

    ''' <summary>
    ''' Returns the intersection of the full lines through (x1, y1)-(x2, y2) and (x3, y3)-(x4, y4),
    ''' x in element 1 and y in element 2, rounded to integers; element 0 is unused. With type
    ''' False, x and y come from the second branch, each a quotient of cross-product terms.
    ''' </summary>
    Public Function Kouten(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal x4 As Integer, ByVal y4 As Integer) As Integer()
        '二つの線の交点を求める関数　（変数：　x1,y1,x2,y2 = 線分1　x3,y3,x4,y4 = 線分2）　「または は Ax+By=C の形」


        '二つの交点を求めるプログラム
        Dim intabc(2) As Integer
        Dim a, b, c, d As Integer
        Dim type As Boolean = False

        If type = True Then
            'Ax+By=Cの形
            'パラメータa,bの計算
            a = (y2 - y1) * (x4 - x3) - (y4 - y3) * (x2 - x1)
            b = (x2 - x1) * (x4 - x3) * (y3 - y1) + (y2 - y1) * (x4 - x3) * x1 - (y4 - y3) * (x2 - x1) * x3
            'a,bからxの値を計算
            a = CInt(CDbl(b) / a)

            If (x1 <> x2) Then
                b = CInt(CDbl((y2 - y1) * (a - x1)) / (x2 - x1) + y1)
            Else
                b = CInt(CDbl((y4 - y3) * (a - x3)) / (x4 - x3) + y3)
            End If
        Else
            '式変形型
            'パラメータaの計算
            c = (y2 - y1) * (x4 - x3) - (y4 - y3) * (x2 - x1)
            ' c is the cross product of the two directions and is zero for parallel lines; the
            ' Integer division below yields a Double, and with c zero it is infinite or NaN, which
            ' CInt rejects with an OverflowException.
            d = (y3 - y2) * (x2 - x1) * (x4 - x3) + x2 * (y2 - y1) * (x4 - x3) - x3 * (y4 - y3) * (x2 - x1)
            ' Example: (0, 0)-(1, 1) with (0, 2)-(2, 0) gives d = 4 over c = 4, so x = 1, and
            ' below c = -4 over d = -4, so y = 1.
            a = CInt(d / c)

            'パラメータbの計算
            d = (x2 - x1) * (y4 - y3) - (x4 - x3) * (y2 - y1)
            ' For y the roles of x and y swap, and the denominator d is the negative of the
            ' earlier c.
            c = (x3 - x2) * (y2 - y1) * (y4 - y3) + y2 * (x2 - x1) * (y4 - y3) - y3 * (x4 - x3) * (y2 - y1)
            b = CInt(c / d)
        End If

        '出力パラメータを入れる配列
        intabc(1) = a
        intabc(2) = b

        Return intabc
    End Function

    ''' <summary>
    ''' Returns the segment's length in pixels and, with write True, draws beside it a dotted bow
    ''' from end to end on the side away from (x3, y3), with st rotated to the segment's direction
    ''' and centered on the bow's peak. us orders the ends: "true" keeps them, "false" swaps them,
    ''' "auto" swaps when x2 &lt;= x1 so the text runs left to right.
    ''' </summary>
    Public Function SenNum22(ByVal g22 As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer

        Dim xa, ya, r As Integer

        Dim ang, xx, yy, xb, yb As Single
        Dim xm(3600), ym(3600), xp(3600), yp(3600), xbm, ybm, xbb2, ybb2 As Integer
        Dim map As Integer
        Dim disb, disc As Single
        Dim qq, pp, hensu, realnum As Integer


        Dim gothicFont As Font = New Font("MSゴシック", size)
        Dim timesFont As Font = New Font("Times New Roman", size, FontStyle.Italic)
        Dim minchoFont As Font = New Font("ＭＳ 明朝", size)



        Dim hyoujiFont As Font
        Select Case us
            Case "true"

            Case "false"
                qq = x1
                pp = y1
                x1 = x2
                y1 = y2
                x2 = qq
                y2 = pp
            Case "auto"
                If x2 <= x1 Then
                    qq = x1
                    pp = y1
                    x1 = x2
                    y1 = y2
                    x2 = qq
                    y2 = pp
                Else


                End If
        End Select


        ' ang is the segment's direction in degrees, by which the bow and the text are both
        ' rotated; hensu is its rounded length and r half of it.
        ang = CSng(System.Math.Atan2(y2 - y1, x2 - x1) * 180 / System.Math.PI)
        hensu = CInt(System.Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)))

        r = CInt(hensu / 2)

        ' "real1" and "real2" replace st with the length divided by bai, rounded, with or without
        ' "cm": a 250-pixel segment at bai 50 reads "5cm". The Integer division yields a Double,
        ' so bai 0 makes CInt throw an OverflowException. "MS" and "Rom" pick the Gothic and
        ' italic fonts, anything else the Mincho one.
        Select Case fs
            Case "MS"
                hyoujiFont = gothicFont
            Case "Rom"
                hyoujiFont = timesFont

            Case "real1"
                hyoujiFont = gothicFont
                realnum = CInt(hensu / bai)
                st = realnum.ToString + "cm"
            Case "real2"
                hyoujiFont = gothicFont
                realnum = CInt(hensu / bai)
                st = realnum.ToString
            Case Else
                hyoujiFont = minchoFont
        End Select


        ' xa, ya is the midpoint the bow is built around; map is the bow's height in pixels.
        xa = CInt((x1 + x2) / 2)
        ya = CInt((y1 + y2) / 2)
        map = 30

        ' (xb, yb) is the point r along the perpendicular on one side of the midpoint, the local
        ' (0, r) rotated by ang; the next block takes (0, -r) on the other side. The bow goes on
        ' the side whose test point is farther from (x3, y3).
        xx = CSng(r * System.Math.Cos(System.Math.PI / 2))

        yy = CSng(r * System.Math.Sin(System.Math.PI / 2))
        xb = CSng(xx * System.Math.Cos(ang / 180 * System.Math.PI) - yy * System.Math.Sin(ang / 180 * System.Math.PI) + xa)
        yb = CSng(xx * System.Math.Sin(ang / 180 * System.Math.PI) + yy * System.Math.Cos(ang / 180 * System.Math.PI) + ya)
        disb = CSng(System.Math.Sqrt((x3 - xb) * (x3 - xb) + (y3 - yb) * (y3 - yb)))

        xx = CSng(r * System.Math.Cos(3 * System.Math.PI / 2))
        yy = CSng(r * System.Math.Sin(3 * System.Math.PI / 2))
        xb = CSng(xx * System.Math.Cos(ang / 180 * System.Math.PI) - yy * System.Math.Sin(ang / 180 * System.Math.PI) + xa)
        yb = CSng(xx * System.Math.Sin(ang / 180 * System.Math.PI) + yy * System.Math.Cos(ang / 180 * System.Math.PI) + ya)
        disc = CSng(System.Math.Sqrt((x3 - xb) * (x3 - xb) + (y3 - yb) * (y3 - yb)))

        ' The dots trace an ellipse arc in the segment's own frame, one per tenth of a degree from
        ' 30 to 150. At 30 degrees cos is √3/2, so the factor 2/√3 makes xm = r, the segment's
        ' end, and ym = 2·30·sin - 30 = 0; at 90 degrees xm = 0 and ym = 30, the peak. Each point
        ' is rotated by ang (ang·10/1800·π is ang in radians) and moved to the midpoint.
        If disb > disc Then


            For hen As Integer = 300 To 1500

                xm(hen) = CInt(r * System.Math.Cos(hen / 1800 * System.Math.PI) * 2 / Math.Sqrt(3))
                ym(hen) = CInt(r * System.Math.Sin(hen / 1800 * System.Math.PI) * 2 * map / r - map)

                xp(hen) = CInt(xm(hen) * System.Math.Cos(ang * 10 / 1800 * System.Math.PI) - ym(hen) * System.Math.Sin(ang * 10 / 1800 * System.Math.PI) + xa)
                yp(hen) = CInt(xm(hen) * System.Math.Sin(ang * 10 / 1800 * System.Math.PI) + ym(hen) * System.Math.Cos(ang * 10 / 1800 * System.Math.PI) + ya)


                If write = True Then
                    g22.FillRectangle(Brushes.Black, xp(hen), yp(hen), 1, 1)

                End If


            Next
            ' The dot at 90 degrees, the bow's peak, anchors the text.
            xbm = xp(900)
            ybm = yp(900)
            disb = CSng(Math.Sqrt((x3 - xbm) * (x3 - xbm) + (y3 - ybm) * (y3 - ybm)))

        Else
            ' The mirror case on the other side: 210 to 330 degrees with +map, so ym runs from 0
            ' at the ends to -30 at the peak, dot 2700.
            For hen As Integer = 2100 To 3300

                xm(hen) = CInt(r * System.Math.Cos(hen / 1800 * System.Math.PI) * 2 / Math.Sqrt(3))
                ym(hen) = CInt(r * System.Math.Sin(hen / 1800 * System.Math.PI) * 2 * map / r + map)

                xp(hen) = CInt(xm(hen) * System.Math.Cos(ang * 10 / 1800 * System.Math.PI) - ym(hen) * System.Math.Sin(ang * 10 / 1800 * System.Math.PI) + xa)
                yp(hen) = CInt(xm(hen) * System.Math.Sin(ang * 10 / 1800 * System.Math.PI) + ym(hen) * System.Math.Cos(ang * 10 / 1800 * System.Math.PI) + ya)


                If write = True Then
                    g22.FillRectangle(Brushes.Black, xp(hen), yp(hen), 1, 1)
                End If
            Next

            xbm = xp(2700)
            ybm = yp(2700)
            disc = CSng(Math.Sqrt((x3 - xbm) * (x3 - xbm) + (y3 - ybm) * (y3 - ybm)))
        End If

        ' A 1 by 1 bitmap supplies a Graphics only to measure st; the text is then drawn into its
        ' own bitmap of that size, filled white so it hides the dots under it.
        Dim bmp As Bitmap = New Bitmap(1, 1)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        Dim w, h As Integer
        w = CInt(gr.MeasureString(st, hyoujiFont).Width)
        h = CInt(hyoujiFont.GetHeight(gr))

        Dim bmp2 As Bitmap = New Bitmap(w, h)
        Dim gr2 As Graphics = Graphics.FromImage(bmp2)
        gr2.FillRectangle(Brushes.White, 0, 0, bmp2.Width, bmp2.Height)

        gr2.DrawString(st, hyoujiFont, Brushes.Black, 0, 0)
        Dim xxx, yyy, xbp, ybp, xbb, ybb As Single
        xxx = xbm
        yyy = ybm
        ' DrawImage with three points maps the bitmap's top-left, top-right and bottom-left
        ' corners, so these lay its width along ang and its height perpendicular, starting at the
        ' peak.
        xbp = xxx + bmp2.Width * CSng(System.Math.Cos(ang / 180 * System.Math.PI))
        ybp = yyy + bmp2.Width * CSng(System.Math.Sin(ang / 180 * System.Math.PI))
        xbb = xxx - bmp2.Height * CSng(System.Math.Sin(ang / 180 * System.Math.PI))
        ybb = yyy + bmp2.Height * CSng(System.Math.Cos(ang / 180 * System.Math.PI))


        ' The offset from the peak to the center of the rotated box is subtracted from all three
        ' corners so the text is centered on the peak. Example: ang 0 and a 60 by 24 text give
        ' offset (30, 12), so the box reaches 30 left and right and 12 up and down of the peak.
        xbb2 = CInt((xbp + xbb) / 2)
        ybb2 = CInt((ybp + ybb) / 2)
        xbb2 = xbb2 - xbm
        ybb2 = ybb2 - ybm

        Dim destinationPoints As System.Drawing.PointF() = {
            New System.Drawing.PointF(xxx - xbb2, yyy - ybb2),
            New System.Drawing.PointF(xbp - xbb2, ybp - ybb2),
            New System.Drawing.PointF(xbb - xbb2, ybb - ybb2)
        }

        ' With write False only the length is computed; dots and text are skipped, though the
        ' measuring bitmaps are still created.
        If write = True Then
            g22.DrawImage(bmp2, destinationPoints)
        End If
        hyoujiFont.Dispose()
        gr.Dispose()
        bmp.Dispose()
        bmp2.Dispose()
        gr2.Dispose()
        hyoujiFont.Dispose()
        gothicFont.Dispose()
        timesFont.Dispose()
        minchoFont.Dispose()
        ' The pixel length before any division by bai, whatever fs is.
        Return hensu

    End Function

    ''' <summary>
    ''' Same contract and steps as SenNum22: the pixel length is returned, and with write True the
    ''' dotted bow and rotated text are drawn on the side away from (x3, y3).
    ''' </summary>
    Public Function SenNum2(ByVal g2 As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Dim deg1 As Single
        Dim x, y, tx, ty, hankei, harf, tyouhou, ke, hh As Integer
        Dim tenx(3600), teny(3600), tpx(3600), tpy(3600), t1, t2 As Integer
        Dim tenkanri, tenkanri2 As Single
        Dim wx1, wy1, wx2, wy2 As Single

        Dim gothicFont As Font = New Font("MSゴシック", size)
        Dim timesFont As Font = New Font("Times New Roman", size, FontStyle.Italic)
        Dim minchoFont As Font = New Font("ＭＳ 明朝", size)
        Dim hyoujiFont As Font

        Dim img, img2 As Bitmap
        Dim g, g3 As Graphics
        Dim Width2, Height2 As Integer
        Dim px1, py1, px2, py2, px3, py3 As Single
        Dim center_x, center_y As Integer
        Dim imgPos() As PointF
        '-------------------------------------

        Select Case us
            Case "true"

            Case "false"
                t1 = x1
                t2 = y1
                x1 = x2
                y1 = y2
                x2 = t1
                y2 = t2

            Case "auto"
                If x2 <= x1 Then
                    t1 = x1
                    t2 = y1
                    x1 = x2
                    y1 = y2
                    x2 = t1
                    y2 = t2
                End If

        End Select


        ' Atan2, Sqrt, Cos, Sin and PI are System.Math members reached through the file's Imports.
        deg1 = CSng(Atan2((y2 - y1), (x2 - x1)) * 180 / PI)
        hankei = CInt(Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)))
        harf = CInt(hankei / 2)

        Select Case fs
            Case "MS"
                hyoujiFont = gothicFont
            Case "Rom"
                hyoujiFont = timesFont
            Case "real1"
                hyoujiFont = gothicFont
                ke = CInt(hankei / bai)
                st = ke.ToString + "cm"
            Case "real2"
                hyoujiFont = gothicFont
                ke = CInt(hankei / bai)
                st = ke.ToString
            Case Else
                hyoujiFont = minchoFont
        End Select

        ' (x, y) is the midpoint and hh the bow's height; the two points tested against (x3, y3)
        ' lie harf off the segment on either side.
        x = CInt((x1 + x2) / 2)
        y = CInt((y1 + y2) / 2)
        hh = 30
        wx1 = CSng(harf * Cos(PI / 2))
        wy1 = CSng(harf * Sin(PI / 2))
        px1 = CSng((wx1) * Cos((deg1) / 180 * PI) - (wy1) * Sin((deg1) / 180 * PI) + x)
        py1 = CSng((wx1) * Sin((deg1) / 180 * PI) + (wy1) * Cos((deg1) / 180 * PI) + y)
        tenkanri = CSng(Sqrt((x3 - px1) * (x3 - px1) + (y3 - py1) * (y3 - py1)))

        wx2 = CSng(harf * Cos(3 * PI / 2))
        wy2 = CSng(harf * Sin(3 * PI / 2))
        px2 = CSng((wx2) * Cos((deg1) / 180 * PI) - (wy2) * Sin((deg1) / 180 * PI) + x)
        py2 = CSng((wx2) * Sin((deg1) / 180 * PI) + (wy2) * Cos((deg1) / 180 * PI) + y)
        tenkanri2 = CSng(Sqrt((x3 - px2) * (x3 - px2) + (y3 - py2) * (y3 - py2)))

        ' The bow goes on the side farther from (x3, y3): steps 300 to 1500 (30 to 150 degrees)
        ' with -hh put it on the side of (px1, py1), steps 2100 to 3300 with +hh on the other,
        ' each running from one end to the other through a peak hh off the line.
        If tenkanri > tenkanri2 Then
            For tyouhou = 300 To 1500
                tpx(tyouhou) = CInt((harf * Cos(tyouhou / 1800 * PI) * 2) / Sqrt(3))
                tpy(tyouhou) = CInt(((harf * Sin(tyouhou / 1800 * PI) * 2 * hh) / harf) - hh)
                tenx(tyouhou) = CInt((tpx(tyouhou)) * Cos((deg1 * 10) / 1800 * PI) - (tpy(tyouhou)) * Sin((deg1 * 10) / 1800 * PI) + x)
                teny(tyouhou) = CInt((tpx(tyouhou)) * Sin((deg1 * 10) / 1800 * PI) + (tpy(tyouhou)) * Cos((deg1 * 10) / 1800 * PI) + y)
                If write = True Then
                    g2.FillRectangle(Brushes.Black, tenx(tyouhou), teny(tyouhou), 1, 1)
                End If
            Next tyouhou

            ' The peak dot, step 900 here and 2700 below, is where the text is centered.
            tx = tenx(900)
            ty = teny(900)
            tenkanri = CSng(Sqrt((x3 - tx) * (x3 - tx) + (y3 - ty) * (y3 - ty)))
        Else
            For tyouhou = 2100 To 3300
                tpx(tyouhou) = CInt((harf * Cos(tyouhou / 1800 * PI) * 2) / Sqrt(3))
                tpy(tyouhou) = CInt(((harf * Sin(tyouhou / 1800 * PI) * 2 * hh) / harf) + hh)
                tenx(tyouhou) = CInt((tpx(tyouhou)) * Cos((deg1 * 10) / 1800 * PI) - (tpy(tyouhou)) * Sin((deg1 * 10) / 1800 * PI) + x)
                teny(tyouhou) = CInt((tpx(tyouhou)) * Sin((deg1 * 10) / 1800 * PI) + (tpy(tyouhou)) * Cos((deg1 * 10) / 1800 * PI) + y)
                If write = True Then
                    g2.FillRectangle(Brushes.Black, tenx(tyouhou), teny(tyouhou), 1, 1)
                End If
            Next tyouhou

            tx = tenx(2700)
            ty = teny(2700)
            tenkanri2 = CSng(Sqrt((x3 - tx) * (x3 - tx) + (y3 - ty) * (y3 - ty)))
        End If

        '回転文字--------------------------
        img = New Bitmap(1, 1)
        ' The 1 by 1 image only gives a Graphics to measure st with; img2 holds the white-backed
        ' text that DrawImage rotates.
        g = Graphics.FromImage(img)
        Width2 = CInt(g.MeasureString(st, hyoujiFont).Width)
        Height2 = CInt(hyoujiFont.GetHeight(g))
        img2 = New Bitmap(Width2, Height2)
        g3 = Graphics.FromImage(img2)

        g3.FillRectangle(Brushes.White, 0, 0, img2.Width, img2.Height)
        g3.DrawString(st, hyoujiFont, Brushes.Black, 0, 0)
        px1 = tx
        py1 = ty
        ' Corners for DrawImage: top-left at the peak, top-right along deg1, bottom-left
        ' perpendicular; center_x, center_y then become the offset that centers the box on the
        ' peak.
        px2 = px1 + img2.Width * CSng(Cos(deg1 / 180 * PI))
        py2 = py1 + img2.Width * CSng(Sin(deg1 / 180 * PI))
        px3 = px1 - img2.Height * CSng(Sin(deg1 / 180 * PI))
        py3 = py1 + img2.Height * CSng(Cos(deg1 / 180 * PI))
        center_x = CInt((px2 + px3) / 2)
        center_y = CInt((py2 + py3) / 2)

        '中心からのずれ
        center_x = center_x - tx
        center_y = center_y - ty

        imgPos = {New PointF(px1 - center_x, py1 - center_y), _
                                 New PointF(px2 - center_x, py2 - center_y), _
                                 New PointF(px3 - center_x, py3 - center_y)}
        If write = True Then
            g2.DrawImage(img2, imgPos)
        End If
        hyoujiFont.Dispose()
        g.Dispose()
        img.Dispose()
        img2.Dispose()
        g3.Dispose()
        hyoujiFont.Dispose()
        gothicFont.Dispose()
        timesFont.Dispose()
        minchoFont.Dispose()

        ' Returned in pixels, unscaled, even when st shows the length divided by bai.
        Return hankei
    End Function

    ''' <summary>
    ''' Same contract as Kakudeg2: returns the interior angle at (x2, y2) in whole degrees and, with
    ''' kei True, marks it as hyouji selects (nothing below 0, arc at 0, value with ° at 1, st at 2,
    ''' italic st at 3).
    ''' </summary>
    Public Function Kakudeg22(ByVal g22 As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Dim kakudo, houkou1, houkou2, kaishi, shuuryou As Single
        Dim tate As String
        Dim kx1, ky1, kx2, ky2 As Integer
        Dim X11, Y11, sen, haba As Integer
        Dim arcPen As Pen = New Pen(Color.Black, 2)
        Dim labelFont As Font = New Font("ＭＳ Ｐゴシック", size)
        Dim italicFont As Font = New Font("times New Roman", 24, FontStyle.Italic)
        Dim kankakuy, kankakux As Integer

        ' sen is the arc radius, kankakux and kankakuy the left and up shift of the label; above
        ' size 20 all three grow with size, so size 30 gives 52, 15 and 27.
        If size <= 20 Then
            sen = 40
            kankakuy = 9
            kankakux = 15
        Else
            sen = 40 + (size - 18)
            kankakuy = CInt(size / 2)
            kankakux = 15 + size - 18
        End If

        ' The bearings use screen axes, clockwise with y down, as DrawArc expects, and are raised
        ' into 0 to 360 below.
        houkou1 = CSng(Atan2((y1 - y2), (x1 - x2)) * 180 / PI)
        houkou2 = CSng(Atan2((y3 - y2), (x3 - x2)) * 180 / PI)
        If houkou1 < 0 Then houkou1 = 360 + houkou1
        If houkou2 < 0 Then houkou2 = 360 + houkou2
        If houkou2 > houkou1 Then
            kakudo = houkou2 - houkou1
            kaishi = houkou1
            shuuryou = houkou2
        Else
            kakudo = houkou1 - houkou2
            kaishi = houkou2
            shuuryou = houkou1
        End If
        ' The interior angle is the smaller sweep. Example: bearings 350 and 10 differ by 340, so
        ' kakudo becomes 20, starting at -10.
        If kakudo > 180 Then
            kakudo = 360 - kakudo
            kaishi = shuuryou - 360
        End If

        If kei = True Then
            tate = st

            Select Case hyouji
                Case Is < 0

                Case 0

                    ' The first matching Case wins, so exactly 30 and exactly 50 fall in the
                    ' earlier bands.
                    Select Case Abs(kakudo)

                        Case Is <= 30 '30度以内
                            sen = CInt(sen * 4 / 3)
                            g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                        Case 30 To 50 '30～50度
                            sen = sen - 5
                            g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                        Case Is >= 50 '50度～
                            sen = CInt(sen * 3 / 5)
                            g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                    End Select

                Case 1
                    tate = System.Math.Round(Abs(kakudo)).ToString
                    ' Comparing the rounded text means any angle from 89.5 to 90.5 gets the
                    ' square, since both halves round to the even 90.
                    If tate = "90" Then
                        ' The square's side is half the normal radius, 20 pixels at size 18.
                        sen = CInt(sen / 2)
                        X11 = CInt(x2 + sen * Cos(kaishi / 180 * Math.PI))
                        Y11 = CInt(y2 + sen * Sin(kaishi / 180 * Math.PI))
                        ' 1.42 is about √2, so the corner on the bisector at kaishi+45 closes a
                        ' square of side sen between the two rays.
                        kx1 = CInt(x2 + sen * 1.42 * Cos((kaishi + 45) / 180 * Math.PI))
                        ky1 = CInt(y2 + sen * 1.42 * Sin((kaishi + 45) / 180 * Math.PI))
                        kx2 = CInt(x2 + sen * Cos((kaishi + kakudo) / 180 * Math.PI))
                        ky2 = CInt(y2 + sen * Sin((kaishi + kakudo) / 180 * Math.PI))


                        g22.DrawLine(arcPen, X11, Y11, kx1, ky1)
                        g22.DrawLine(arcPen, kx2, ky2, kx1, ky1)
                    Else
                        ' haba is the label's distance along the bisector: the arc radius plus 40
                        ' under 20 degrees, otherwise plus 20 and twice the size above 18.
                        Select Case Abs(kakudo)
                            Case Is <= 30 '30度以内
                                sen = CInt(sen * 4 / 3)
                                If Abs(kakudo) < 20 Then
                                    haba = sen + 40
                                Else
                                    haba = sen + 20 + (size - 18) * 2
                                End If
                                g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                            Case 30 To 50 '30～50度
                                sen = sen - 5
                                g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                                haba = sen + 20 + (size - 18) * 2
                            Case Is >= 50 '50度～
                                sen = CInt(sen * 3 / 5)
                                g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                                haba = sen + 20 + (size - 18) * 2
                        End Select
                        ' The label position lies on the bisector at kaishi + kakudo/2, with
                        ' kaishi already shifted below zero for folded angles.
                        X11 = CInt(x2 + haba * Cos((kaishi + kakudo / 2) / 180 * Math.PI))
                        Y11 = CInt(y2 + haba * Sin((kaishi + kakudo / 2) / 180 * Math.PI))
                        g22.DrawString(tate + "°", labelFont, Brushes.Black, X11 - kankakux, Y11 - kankakuy)
                    End If

                Case 2
                    tate = st
                    ' Only st exactly "90°" draws the square; the angle itself is not checked in
                    ' this case.
                    If tate = "90°" Then
                        sen = CInt(sen / 2)
                        X11 = CInt(x2 + sen * Cos(kaishi / 180 * Math.PI))
                        Y11 = CInt(y2 + sen * Sin(kaishi / 180 * Math.PI))
                        kx1 = CInt(x2 + sen * 1.42 * Cos((kaishi + 45) / 180 * Math.PI))
                        ky1 = CInt(y2 + sen * 1.42 * Sin((kaishi + 45) / 180 * Math.PI))
                        kx2 = CInt(x2 + sen * Cos((kaishi + kakudo) / 180 * Math.PI))
                        ky2 = CInt(y2 + sen * Sin((kaishi + kakudo) / 180 * Math.PI))
                        g22.DrawLine(arcPen, X11, Y11, kx1, ky1)
                        g22.DrawLine(arcPen, kx2, ky2, kx1, ky1)

                    Else
                        Select Case Abs(kakudo)
                            Case Is <= 30 '30度以内
                                sen = CInt(sen * 4 / 3)
                                If Abs(kakudo) < 20 Then
                                    haba = sen + 40
                                Else
                                    haba = sen + 20 + (size - 18) * 2
                                End If
                                g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                            Case 30 To 50 '30～50度
                                sen = sen - 5
                                g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                                haba = sen + 20 + (size - 18) * 2
                            Case Is >= 50 '50度～
                                sen = CInt(sen * 3 / 5)
                                g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                                haba = sen + 20 + (size - 18) * 2
                        End Select
                        X11 = CInt(x2 + haba * Cos((kaishi + kakudo / 2) / 180 * Math.PI))
                        Y11 = CInt(y2 + haba * Sin((kaishi + kakudo / 2) / 180 * Math.PI))
                        g22.DrawString(tate, labelFont, Brushes.Black, X11 - kankakux, Y11 - kankakuy)
                    End If
                ' Case 3 uses fixed offsets and the italic 24-point font, leaving size out of the
                ' label placement.
                Case 3
                    Select Case Abs(kakudo)
                        Case Is <= 30 '30度以内
                            sen = CInt(sen * 4 / 3)
                            If Abs(kakudo) < 20 Then
                                haba = sen + 40
                            Else
                                haba = sen + 20
                            End If
                            g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                        Case 30 To 50 '30～50度
                            sen = sen - 5
                            g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                            haba = sen + 20
                        Case Is >= 50 '50度～
                            sen = CInt(sen * 3 / 5)
                            g22.DrawArc(arcPen, x2 - sen, y2 - sen, sen * 2, sen * 2, kaishi, kakudo)
                            haba = sen + 20
                    End Select
                    tate = st
                    ' The label sits 5 pixels inside haba and is shifted left 10 and up 20.
                    X11 = CInt(x2 + (haba - 5) * Cos((kaishi + kakudo / 2) / 180 * Math.PI))

                    Y11 = CInt(y2 + (haba - 5) * Sin((kaishi + kakudo / 2) / 180 * Math.PI))
                    g22.DrawString(tate, italicFont, Brushes.Black, X11 - 10, Y11 - 20)

            End Select
        End If
        arcPen.Dispose()
        labelFont.Dispose()
        italicFont.Dispose()

        ' Returned whether or not anything was drawn; the fold above keeps it from 0 to 180.
        Return CInt(Round(Abs(kakudo)))

    End Function

    ''' <summary>
    ''' Writes the symbol st just outside the vertex (x2, y2), 20 pixels back along the interior
    ''' bisector, and returns the angle in whole degrees; no arc is drawn.
    ''' </summary>
    Public Function KakudegKigo22(ByVal g22 As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal st As String) As Integer
        Dim kakudo, houkou1, houkou2, kaishi, shuuryou As Single
        Dim labelX, labelY As Integer

        Dim kigoFont As Font = New Font("Times New Roman", 24)


        houkou1 = CSng(Atan2((y1 - y2), (x1 - x2)) * 180 / PI)
        houkou2 = CSng(Atan2((y3 - y2), (x3 - x2)) * 180 / PI)

        ' 360 is added to the smaller bearing when the two are more than 180 apart, so their
        ' difference becomes at most 180 and their mean lies on the interior bisector.
        If houkou2 - houkou1 > 180 Then
            houkou1 = 360 + houkou1
        ElseIf houkou1 - houkou2 > 180 Then
            houkou2 = 360 + houkou2
        End If
        If houkou1 > houkou2 Then
            kakudo = houkou1 - houkou2
            kaishi = houkou2
            shuuryou = houkou1
        Else
            kakudo = houkou2 - houkou1
            kaishi = houkou1
            shuuryou = houkou2
        End If

        ' The minus sign puts the label opposite the angle's opening. Example: rays right (0) and
        ' down (90) give mean 45, so the point is 14 left of and 14 above the vertex, and the
        ' text's corner moves a further 15 up and left.
        labelX = CInt(x2 - 20 * Cos((kaishi + shuuryou) / 2 / 180 * Math.PI))
        labelY = CInt(y2 - 20 * Sin((kaishi + shuuryou) / 2 / 180 * Math.PI))
        g22.DrawString(st, kigoFont, Brushes.Black, labelX - 15, labelY - 15)
        kigoFont.Dispose()

        ' kakudo here is at most 180, since the bearings were brought within 180 of each other.
        Return CInt(Round(Abs(kakudo)))

    End Function

    ''' <summary>
    ''' Same as KakudegKigo22: st goes 20 pixels behind the vertex on the interior bisector, shifted
    ''' 15 up and left, and the angle is returned in whole degrees.
    ''' </summary>
    Public Function KakudegKigo2(ByVal g2 As Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, st As String) As Integer
        'x2 y2 x1 y1の線図
        Dim kakudo As Single
        Dim houkou1 As Single '回転角度
        Dim houkou2 As Single '回転角度
        Dim labelX As Integer
        Dim labelY As Integer
        Dim kaishi As Single  '一番小さい角度
        Dim shuuryou As Single  '一番大きい角度
        Dim kigoFont As New System.Drawing.Font("Times New Roman", 24)

        'ついか
        'x2を中心として後は俺がプラス
        houkou1 = CSng(Math.Atan2(y1 - y2, x1 - x2) * 180.0 / Math.PI)
        houkou2 = CSng(Math.Atan2(y3 - y2, x3 - x2) * 180.0 / Math.PI)
        ' Both directions come from Atan2 in -180..180. When they differ by more than 180, adding
        ' 360 to houkou1 moves their mean onto the interior bisector: -170 and 170 become 190 and
        ' 170, mean 180.
        If houkou2 - houkou1 > 180 Then
            houkou1 = 360 + houkou1
        ElseIf houkou1 - houkou2 > 180 Then
            houkou2 = 360 + houkou2
        End If

        ' kakudo is the difference of the adjusted bearings, so it is at most 180 and needs no
        ' fold.
        If houkou1 > houkou2 Then    'shuuryou > kaishi 
            shuuryou = houkou1
            kaishi = houkou2
            kakudo = houkou1 - houkou2
        Else
            shuuryou = houkou2
            kaishi = houkou1
            kakudo = houkou2 - houkou1
        End If
        '一番内角座標
        '60(20,-40)  
        labelX = CInt(x2 - 20 * Math.Cos((kaishi + shuuryou) / 2 / 180 * Math.PI))
        labelY = CInt(y2 - 20 * Math.Sin((kaishi + shuuryou) / 2 / 180 * Math.PI))
        ' The fixed 15 moves the text's top-left corner up and left of the computed point.
        g2.DrawString(st, kigoFont, Brushes.Black, labelX - 15, labelY - 15)
        kigoFont.Dispose()

        Return CInt(Math.Round(Math.Abs(kakudo)))
    End Function
End Module

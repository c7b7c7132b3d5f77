Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    'Form defined resources
    Dim g2, g22 As Graphics
    Dim rnd As Random

    ''' <summary>
    ''' Measures the angle at (x2,y2) between the rays to (x1,y1) and (x3,y3) and returns it
    ''' rounded, 0 to 180. Draws only when kei is True: hyouji below 0 nothing, 0 the arc, 1 the arc
    ''' with computed degrees, 2 with st, 3 with st in italic; 1 and 2 draw a corner mark at 90.
    ''' </summary>
    Public Function Kakudeg2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Dim ang1, ang2, ang, st1, st2, ans, ans1 As Single
        Dim stx, sty, xx, yy, xxx, xxxx, numx, numy, gao, mas As Integer
        Dim scst As String

        Dim p As Pen = New Pen(Color.Black, 2)
        Dim f As Font = New Font("ＭＳ Ｐゴシック", size)
        Dim f2 As Font = New Font("times New Roman", 24, FontStyle.Italic)

        ' Up to size 20 the radius and text offsets are fixed; above it they grow with the font,
        ' e.g. size 24 gives radius 46, mas 12, gao 21.
        If size <= 20 Then
            numy = 40
            mas = 9
            gao = 15
        Else
            numy = 40 + (size - 18)
            mas = CInt(size / 2)
            gao = 15 + size - 18
        End If

        ' Screen y grows downward, so these Atan2 angles run clockwise, the same direction DrawArc
        ' uses.
        ang1 = CSng(System.Math.Atan2(y1 - y2, x1 - x2) * 180 / System.Math.PI)
        ang2 = CSng(System.Math.Atan2(y3 - y2, x3 - x2) * 180 / System.Math.PI)
        If ang1 < 0 Then ang1 = 360 + ang1
        If ang2 < 0 Then ang2 = 360 + ang2
        If ang2 > ang1 Then
            ang = ang2 - ang1
            st1 = ang1
            st2 = ang2
        Else
            ang = ang1 - ang2
            st1 = ang2
            st2 = ang1
        End If
        ' A sweep over 180 would cover the outside of the angle, so the arc starts from the larger
        ' direction minus 360. Example: directions 350 and 10 give a sweep of 20 starting at -10.
        If ang > 180 Then
            ang = 360 - ang
            st1 = ans
            st1 = st2 - 360
            st2 = ans
        End If
        If kei = True Then
            scst = st
            Select Case hyouji
                Case Is < 0

                Case 0
                    ' The first matching Case wins, so exactly 30 takes the first branch and
                    ' exactly 50 the second. Narrow angles get the larger radius (53 from 40) so
                    ' the arc clears the sides; wide ones drop to 24.
                    Select Case System.Math.Abs(ang)
                        Case Is <= 30
                            numy = CInt(numy * 4 / 3)
                            g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                        Case 30 To 50
                            numy = numy - 5
                            g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                        Case Is >= 50
                            numy = CInt(numy * 3 / 5)
                            g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                    End Select
                Case 1
                    scst = System.Math.Round(System.Math.Abs(ang)).ToString
                    If scst = "90" Then     '90度の場合（直角マーク）
                        ' Half the radius along each side, with the corner about √2 times that
                        ' along st1+45, which is the bisector only for a 90 sweep.
                        numy = CInt(numy / 2)
                        xx = CInt(x2 + numy * System.Math.Cos(st1 / 180 * System.Math.PI))
                        yy = CInt(y2 + numy * System.Math.Sin(st1 / 180 * System.Math.PI))
                        xxx = CInt(x2 + numy * 1.42 * System.Math.Cos((st1 + 45) / 180 * System.Math.PI))
                        xxxx = CInt(y2 + numy * 1.42 * System.Math.Sin((st1 + 45) / 180 * System.Math.PI))
                        ' numx must be taken before numy is overwritten; the right side of the
                        ' next line still reads the old radius.
                        numx = CInt(x2 + numy * System.Math.Cos((st1 + ang) / 180 * System.Math.PI))
                        numy = CInt(y2 + numy * System.Math.Sin((st1 + ang) / 180 * System.Math.PI))
                        g2.DrawLine(p, xx, yy, xxx, xxxx)
                        g2.DrawLine(p, numx, numy, xxx, xxxx)

                    Else
                        Select Case System.Math.Abs(ang)
                            Case Is <= 30
                                numy = CInt(numy * 4 / 3)
                                If System.Math.Abs(ang2 - ang1) < 20 Then
                                    numx = numy + 40
                                Else
                                    numx = numy + 20 + (size - 18) * 2
                                End If
                                g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                            Case 30 To 50
                                numy = numy - 5
                                g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                                numx = numy + 20 + (size - 18) * 2
                            Case Is >= 50
                                numy = CInt(numy * 3 / 5)
                                g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                                numx = numy + 20 + (size - 18) * 2
                        End Select

                        ' The label sits numx out along the arc's bisector; gao and mas pull it
                        ' back by about half the text box.
                        stx = CInt(x2 + numx * System.Math.Cos((st1 + (ang / 2)) / 180 * System.Math.PI))
                        sty = CInt(y2 + numx * System.Math.Sin((st1 + (ang / 2)) / 180 * System.Math.PI))
                        g2.DrawString(scst + "°", f, Brushes.Black, stx - gao, sty - mas)
                    End If
                Case 2
                    scst = st
                    If scst = "90°" Then    '90度の場合（直角マーク）
                        numy = CInt(numy / 2)
                        xx = CInt(x2 + numy * System.Math.Cos(st1 / 180 * System.Math.PI))
                        yy = CInt(y2 + numy * System.Math.Sin(st1 / 180 * System.Math.PI))
                        xxx = CInt(x2 + numy * 1.42 * System.Math.Cos((st1 + 45) / 180 * System.Math.PI))
                        xxxx = CInt(y2 + numy * 1.42 * System.Math.Sin((st1 + 45) / 180 * System.Math.PI))
                        numx = CInt(x2 + numy * System.Math.Cos((st1 + ang) / 180 * System.Math.PI))
                        numy = CInt(y2 + numy * System.Math.Sin((st1 + ang) / 180 * System.Math.PI))
                        g2.DrawLine(p, xx, yy, xxx, xxxx)
                        g2.DrawLine(p, numx, numy, xxx, xxxx)

                    Else        '90度でない場合（数値記入）
                        Select Case System.Math.Abs(ang)
                            Case Is <= 30
                                numy = CInt(numy * 4 / 3)
                                If System.Math.Abs(ang2 - ang1) < 20 Then
                                    numx = numy + 40
                                Else
                                    numx = numy + 20 + (size - 18) * 2
                                End If
                                g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                            Case 30 To 50
                                numy = numy - 5
                                g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                                numx = numy + 20 + (size - 18) * 2
                            Case Is >= 50
                                numy = CInt(numy * 3 / 5)
                                g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                                numx = numy + 20 + (size - 18) * 2
                        End Select

                        stx = CInt(x2 + numx * System.Math.Cos((st1 + (ang / 2)) / 180 * System.Math.PI))
                        sty = CInt(y2 + numx * System.Math.Sin((st1 + (ang / 2)) / 180 * System.Math.PI))
                        g2.DrawString(scst, f, Brushes.Black, stx - gao, sty - mas)
                    End If
                Case 3
                    Select Case System.Math.Abs(ang)
                        Case Is <= 30
                            numy = CInt(numy * 4 / 3)
                            If System.Math.Abs(ang2 - ang1) < 20 Then
                                numx = numy + 40
                            Else
                                numx = numy + 20
                            End If
                            g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                        Case 30 To 50
                            numy = numy - 5
                            g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                            numx = numy + 20
                        Case Is >= 50
                            numy = CInt(numy * 3 / 5)
                            g2.DrawArc(p, x2 - numy, y2 - numy, numy * 2, numy * 2, st1, ang)
                            numx = numy + 20
                    End Select
                    scst = st
                    stx = CInt(x2 + (numx - 5) * System.Math.Cos((st1 + (ang / 2)) / 180 * System.Math.PI))
                    sty = CInt(y2 + (numx - 5) * System.Math.Sin((st1 + (ang / 2)) / 180 * System.Math.PI))
                    g2.DrawString(scst, f2, Brushes.Black, stx - 10, sty - 20)
            End Select
        End If

        p.Dispose()
        f.Dispose()
        f2.Dispose()
        ' Returned whether or not anything was drawn, so kei False serves as a pure measurement.
        ans1 = CSng(System.Math.Round(System.Math.Abs(ang)))
        Return CInt(ans1)
    End Function

    ''' <summary>
    ''' Returns the incentre of triangle (x1,y1),(x0,y0),(x2,y2) in elements 1 and 2 and the
    ''' inradius in element 3; element 0 is unused.
    ''' </summary>
    Public Function Naisin(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x0 As Integer, ByVal y0 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Integer()
        Dim xx, yy, i, i2, ri, st5, st6, num As Integer
        Dim st1, st2, ci As Single



        '２直線の内心を求める関数　（変数：　内心を通る線分のxysinn（円の中心始点）xx,yy　内心を通る別の直線の円の中心始点と終点sinxy1,sinxy2　始点と内心間の直線の終点）
        Dim sin(3) As Integer
        Dim sin2(3) As Integer
        Dim sin3(3) As Integer

        i = CInt(System.Math.Sqrt((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)))
        i2 = CInt(System.Math.Sqrt((x2 - x0) * (x2 - x0) + (y2 - y0) * (y2 - y0)))

        ' The second point of the bisector just has to lie well away from the vertex so the
        ' rounded direction stays accurate.
        If i < i2 Then
            ri = i2 + 15
        Else
            ri = i + 15
        End If
        st1 = CSng(System.Math.Atan2(y1 - y0, x1 - x0) * 180 / System.Math.PI)
        If st1 < 0 Then st1 = 360 + st1
        st2 = CSng(System.Math.Atan2(y2 - y0, x2 - x0) * 180 / System.Math.PI)
        If st2 < 0 Then st2 = 360 + st2
        ' The average of two directions points the wrong way when they lie more than 180 apart, so
        ' 180 is added. Example: 350 and 10 give num -340, average 180, result 360, i.e. 0.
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


        ' The two bisectors meet at the incentre; its distance to side x1-x2 is the inradius.
        sin = Kouten(x0, y0, xx, yy, x1, y1, st5, st6)
        sin2 = TenSenDis(x1, y1, x2, y2, sin(1), sin(2))


        sin3(1) = sin(1)
        sin3(2) = sin(2)
        sin3(3) = sin2(1)


        Return sin3


    End Function


    ''' <summary>
    ''' Distance from (x0,y0) to the infinite line through the two points, and the foot of the
    ''' perpendicular, in elements 1 to 3. The foot may lie outside the segment.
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
                ' Foot of the perpendicular, x1 + t*dx with t the projection of (x0-x1, y0-y1)
                ' onto the line, multiplied out over dx²+dy². The Integer products of three
                ' differences overflow once differences pass about 1290.
                xx = CInt(((x2 - x1) * (y2 - y1) * (y0 - y1) + (y2 - y1) * (y2 - y1) * x1 + (x2 - x1) * (x2 - x1) * x0) / ((y2 - y1) * (y2 - y1) + (x2 - x1) * (x2 - x1)))
                ' dx is non-zero here because the vertical case is handled above.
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
    ''' Intersection of the infinite lines through the two point pairs, in elements 1 and 2.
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
            d = (y3 - y2) * (x2 - x1) * (x4 - x3) + x2 * (y2 - y1) * (x4 - x3) - x3 * (y4 - y3) * (x2 - x1)
            a = CInt(d / c)

            'パラメータbの計算
            d = (x2 - x1) * (y4 - y3) - (x4 - x3) * (y2 - y1)
            c = (x3 - x2) * (y2 - y1) * (y4 - y3) + y2 * (x2 - x1) * (y4 - y3) - y3 * (x4 - x3) * (y2 - y1)
            b = CInt(c / d)
        End If

        '出力パラメータを入れる配列
        intabc(1) = a
        intabc(2) = b

        Return intabc
    End Function

    ''' <summary>
    ''' Random triangle on a 10-pixel grid: apex (x1,0), x2 not right of x1, y2 and |x2-x3| within
    ''' tii to dai, y3 within 250 to 350, and the three side lengths divided by bai and rounded all
    ''' different. Returns x1,y1,x2,y2,x3,y3 in elements 1 to 6.
    ''' </summary>
    Public Function okisa(ByVal tii As Integer, ByVal dai As Integer, ByVal bai As Integer) As Integer()

        'x1,y1が頂角　x2,y2,x3,y3は底角
        Dim x1, y1, x2, y2, x3, y3, senc, senb, sena, final As Integer
        x1 = rnd.Next(0, 50) * 10
        y1 = 0


        ' If no multiple of 10 from 0 to 490 lies in tii to dai, these loops never exit. x1 of 0
        ' forces x2 to 0.
        Do

            Do

                Do
                    x2 = rnd.Next(0, 50) * 10
                Loop Until x2 <= x1
                y2 = rnd.Next(0, 50) * 10

            Loop Until (Math.Abs(y1 - y2) >= tii) And (Math.Abs(y1 - y2) <= dai)

            x3 = rnd.Next(0, 50) * 10
        Loop Until (Math.Abs(x2 - x3) >= tii) And (Math.Abs(x2 - x3) <= dai)

        final = 0
        ' After more than 50 failed y3 draws, the other coordinates are drawn again, since some
        ' bases admit no y3 giving three distinct lengths.
        Do
            If final > 50 Then
                x1 = rnd.Next(0, 50) * 10
                y1 = 0


                Do

                    Do

                        Do
                            x2 = rnd.Next(0, 50) * 10
                        Loop Until x2 <= x1
                        y2 = rnd.Next(0, 50) * 10

                    Loop Until (Math.Abs(y1 - y2) >= tii) And (Math.Abs(y1 - y2) <= dai)

                    x3 = rnd.Next(0, 50) * 10
                Loop Until (Math.Abs(x2 - x3) >= tii) And (Math.Abs(x2 - x3) <= dai)


                final = 0

            End If

            y3 = rnd.Next(0, 50) * 10

            senc = CInt(Math.Sqrt((Math.Pow((x2 - x3), 2) + Math.Pow((y2 - y3), 2))) / bai)
            senb = CInt(Math.Sqrt((Math.Pow((x1 - x3), 2) + Math.Pow((y1 - y3), 2))) / bai)
            sena = CInt(Math.Sqrt((Math.Pow((x1 - x2), 2) + Math.Pow((y1 - y2), 2))) / bai)
            final = final + 1

        Loop Until ((Math.Abs(y1 - y3) >= 250) And (Math.Abs(y1 - y3) <= 350)) And (senc <> senb) And (senc <> sena) And (senb <> sena)



        Dim ans(6) As Integer
        ans(1) = x1
        ans(2) = y1
        ans(3) = x2
        ans(4) = y2
        ans(5) = x3
        ans(6) = y3


        Return ans


    End Function

    ''' <summary>
    ''' Draws a curved mark beside segment (x1,y1)-(x2,y2) on the side away from (x3,y3) with the
    ''' label at its middle, and returns the rounded length in pixels; write False only measures.
    ''' </summary>
    Public Function SenNum22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer

        Dim xa, ya, r As Integer

        Dim ang, xx, yy, xb, yb As Single
        Dim xm(3600), ym(3600), xp(3600), yp(3600), xbm, ybm, xbb2, ybb2 As Integer
        Dim map As Integer
        Dim disb, disc As Single
        Dim qq, pp, hensu, realnum As Integer


        Dim f As Font = New Font("MSゴシック", size)
        Dim f2 As Font = New Font("Times New Roman", size, FontStyle.Italic)
        Dim f3 As Font = New Font("ＭＳ 明朝", size)



        Dim ff As Font
        ' "auto" orders the ends so x1 <= x2, keeping ang within -90 to 90 so the text is never
        ' upside down. The side of the mark follows (x3,y3), so a swap flips only the text.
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


        ang = CSng(System.Math.Atan2(y2 - y1, x2 - x1) * 180 / System.Math.PI)
        hensu = CInt(System.Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)))

        r = CInt(hensu / 2)

        Select Case fs
            Case "MS"
                ff = f
            Case "Rom"
                ff = f2

            ' st is replaced by the pixel length divided by bai.
            Case "real1"
                ff = f
                realnum = CInt(hensu / bai)
                st = realnum.ToString + "cm"
            Case "real2"
                ff = f
                realnum = CInt(hensu / bai)
                st = realnum.ToString
            Case Else
                ff = f3
        End Select


        xa = CInt((x1 + x2) / 2)
        ya = CInt((y1 + y2) / 2)
        map = 30

        xx = CSng(r * System.Math.Cos(System.Math.PI / 2))

        yy = CSng(r * System.Math.Sin(System.Math.PI / 2))
        xb = CSng(xx * System.Math.Cos(ang / 180 * System.Math.PI) - yy * System.Math.Sin(ang / 180 * System.Math.PI) + xa)
        yb = CSng(xx * System.Math.Sin(ang / 180 * System.Math.PI) + yy * System.Math.Cos(ang / 180 * System.Math.PI) + ya)
        ' disb and disc compare the third point with points r out on either side of the midpoint;
        ' the mark goes on the farther side.
        disb = CSng(System.Math.Sqrt((x3 - xb) * (x3 - xb) + (y3 - yb) * (y3 - yb)))

        xx = CSng(r * System.Math.Cos(3 * System.Math.PI / 2))
        yy = CSng(r * System.Math.Sin(3 * System.Math.PI / 2))
        xb = CSng(xx * System.Math.Cos(ang / 180 * System.Math.PI) - yy * System.Math.Sin(ang / 180 * System.Math.PI) + xa)
        yb = CSng(xx * System.Math.Sin(ang / 180 * System.Math.PI) + yy * System.Math.Cos(ang / 180 * System.Math.PI) + ya)
        disc = CSng(System.Math.Sqrt((x3 - xb) * (x3 - xb) + (y3 - yb) * (y3 - yb)))

        If disb > disc Then


            For hen As Integer = 300 To 1500

                ' In local coordinates, tenths of a degree from 30 to 150: x = r*cos*2/√3 is ±r at
                ' the ends, so the arc meets both segment ends; y = 60*sin - 30 is 0 at the ends
                ' and 30 at the middle, a fixed 30-pixel bulge.
                xm(hen) = CInt(r * System.Math.Cos(hen / 1800 * System.Math.PI) * 2 / Math.Sqrt(3))
                ym(hen) = CInt(r * System.Math.Sin(hen / 1800 * System.Math.PI) * 2 * map / r - map)

                xp(hen) = CInt(xm(hen) * System.Math.Cos(ang * 10 / 1800 * System.Math.PI) - ym(hen) * System.Math.Sin(ang * 10 / 1800 * System.Math.PI) + xa)
                yp(hen) = CInt(xm(hen) * System.Math.Sin(ang * 10 / 1800 * System.Math.PI) + ym(hen) * System.Math.Cos(ang * 10 / 1800 * System.Math.PI) + ya)


                If write = True Then
                    g22.FillRectangle(Brushes.Black, xp(hen), yp(hen), 1, 1)

                End If


            Next
            ' Element 900 is the 90-degree point, the top of the bulge, where the label is
            ' centred.
            xbm = xp(900)
            ybm = yp(900)
            disb = CSng(Math.Sqrt((x3 - xbm) * (x3 - xbm) + (y3 - ybm) * (y3 - ybm)))

        Else
            ' Mirror of the branch above, 210 to 330 degrees, bulging to the other side.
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

        ' This bitmap only supplies a Graphics for measuring the text.
        Dim bmp As Bitmap = New Bitmap(1, 1)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        Dim w, h As Integer
        w = CInt(gr.MeasureString(st, ff).Width)
        h = CInt(ff.GetHeight(gr))

        Dim bmp2 As Bitmap = New Bitmap(w, h)
        Dim gr2 As Graphics = Graphics.FromImage(bmp2)
        ' The white background hides the mark and lines under the label.
        gr2.FillRectangle(Brushes.White, 0, 0, bmp2.Width, bmp2.Height)

        gr2.DrawString(st, ff, Brushes.Black, 0, 0)
        Dim xxx, yyy, xbp, ybp, xbb, ybb As Single
        xxx = xbm
        yyy = ybm
        ' Upper-right and lower-left corners of the label box rotated by ang; DrawImage with three
        ' points draws the bitmap into that rotated box.
        xbp = xxx + bmp2.Width * CSng(System.Math.Cos(ang / 180 * System.Math.PI))
        ybp = yyy + bmp2.Width * CSng(System.Math.Sin(ang / 180 * System.Math.PI))
        xbb = xxx - bmp2.Height * CSng(System.Math.Sin(ang / 180 * System.Math.PI))
        ybb = yyy + bmp2.Height * CSng(System.Math.Cos(ang / 180 * System.Math.PI))


        ' The shift is half the box diagonal, so the label's centre, not its corner, lands on the
        ' bulge. Example: ang 0 and a 40x20 label give a shift of (20,10).
        xbb2 = CInt((xbp + xbb) / 2)
        ybb2 = CInt((ybp + ybb) / 2)
        xbb2 = xbb2 - xbm
        ybb2 = ybb2 - ybm

        Dim destinationPoints As System.Drawing.PointF() = {
            New System.Drawing.PointF(xxx - xbb2, yyy - ybb2),
            New System.Drawing.PointF(xbp - xbb2, ybp - ybb2),
            New System.Drawing.PointF(xbb - xbb2, ybb - ybb2)
        }

        If write = True Then
            g22.DrawImage(bmp2, destinationPoints)
        End If
        ff.Dispose()
        gr.Dispose()
        bmp.Dispose()
        bmp2.Dispose()
        gr2.Dispose()
        ff.Dispose()
        f.Dispose()
        f2.Dispose()
        f3.Dispose()
        Return hensu

    End Function


End Class

' Builds and draws triangle figures for this form. rightangle picks random right-triangle
' vertices. SankakuWToData and Sankaku2WToData move a triangle so its box is centred on (300,300),
' rotate or mirror it about that point, and centre it again. They then draw its sides, vertex
' labels, angle marks and side lengths on g2 or g22 and return its bounding box. Enkouten
' intersects two circles, and Kakudeg draws one angle mark on g. syoki clears both picture boxes,
' blanks slots 1 to 20 of the public arrays and hides four buttons.
Option Explicit On

Imports System.Math

Partial Public Class Form51
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button19 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Button9 As Button
    Friend WithEvents PictureBox1 As PictureBox

    ''' <summary>
    ''' syoki assigns img to PictureBox1 after filling g white.
    ''' </summary>
    Dim img As Bitmap
    ''' <summary>
    ''' g2 receives all drawing from SankakuWToData and the *2 wrappers, and g22 does the same for
    ''' Sankaku2WToData and the *22 wrappers; those methods fill a 600 by 600 area white on them,
    ''' and calling them while these are Nothing throws.
    ''' </summary>
    Dim g2 As Graphics
    Dim g22 As Graphics

    Dim img3 As Bitmap

    ''' <summary>
    ''' pen2b draws the three sides of every triangle.
    ''' </summary>
    Dim pen2b As Pen
    ''' <summary>
    ''' rightangle draws its random leg lengths from rnd, so it must be set before rightangle runs.
    ''' </summary>
    Dim rnd As Random
    ''' <summary>
    ''' syoki writes indexes 1 to 20 of these arrays, so each needs an upper bound of at least 20;
    ''' index 0 is never touched here.
    ''' </summary>
    Public mkota(), monst() As String
    Public stkota() As String
    Public itist(), miti() As Integer

    '正三角形図面データ作成
    Public Function Sankaku2WToData(xx1 As Integer, yy1 As Integer, xx2 As Integer, yy2 As Integer, xx3 As Integer, yy3 As Integer, s1 As Integer, s2 As Integer, s3 As Integer, k1 As Integer, k2 As Integer, k3 As Integer,
                                     st1 As String, st2 As String, st3 As String, h1 As Integer, h2 As Integer, h3 As Integer, bai As Integer,
                                     nh1 As Integer, nh2 As Integer, nh3 As Integer, sen As String, an As Integer, kai As Boolean) As Integer()
        ' Uses the same centring, rotation, drawing and bounding-box steps as SankakuWToData, but
        ' works on g22 through the *22 wrappers, and its side labels show s1, s2 and s3 unscaled,
        ' followed by cm. The result has five elements: slots 1 to 4 hold the left, top, width and
        ' height of the drawn triangle's box, and slot 0 stays 0.
        Dim xmax, xmin, ymax, ymin, xk, yk, kk As Integer
        Dim mk(4) As Integer
        Dim x1, x2, x3, y1, y2, y3 As Integer

        x1 = xx1
        x2 = xx2
        x3 = xx3
        y1 = yy1
        y2 = yy2
        y3 = yy3

        ' kk is the target centre on both axes.
        kk = 300

        ' Clearing the full 600 by 600 area removes the previous figure before the new one is
        ' drawn.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)


        '<<図面の中心が(300,300)となるように移動>>
        xmax = x1
        If xmax < x2 Then xmax = x2
        If xmax < x3 Then xmax = x3

        xmin = x1
        If xmin > x2 Then xmin = x2
        If xmin > x3 Then xmin = x3

        ymax = y1
        If ymax < y2 Then ymax = y2
        If ymax < y3 Then ymax = y3

        ymin = y1
        If ymin > y2 Then ymin = y2
        If ymin > y3 Then ymin = y3

        ' xk and yk are half the box width and height; storing the Double quotient in an Integer
        ' rounds half to even, so a width of 5 gives 2. Example: vertices (0,0), (100,0), (0,100)
        ' give xk = yk = 50 and move to (250,250), (350,250), (250,350), a box centred on
        ' (300,300).
        xk = (xmax - xmin) / 2
        yk = (ymax - ymin) / 2

        x1 = kk + x1 - xk - xmin
        x2 = kk + x2 - xk - xmin
        x3 = kk + x3 - xk - xmin
        y1 = kk + y1 - yk - ymin
        y2 = kk + y2 - yk - ymin
        y3 = kk + y3 - yk - ymin

        '回転
        Dim rx1, rx2, rx3, ry1, ry2, ry3 As Integer
        Dim sx(6) As Integer

        kk = 300

        ' With kai true this is a plain rotation by an degrees about (300,300); since screen y
        ' grows downward, a positive an turns the figure clockwise on screen. Example: an = 90
        ' sends (350,250) to (350,350).
        If kai Then
            rx1 = kk + (x1 - kk) * Cos(an * PI / 180) - (y1 - kk) * Sin(an * PI / 180)
            ry1 = kk + (x1 - kk) * Sin(an * PI / 180) + (y1 - kk) * Cos(an * PI / 180)
            rx2 = kk + (x2 - kk) * Cos(an * PI / 180) - (y2 - kk) * Sin(an * PI / 180)
            ry2 = kk + (x2 - kk) * Sin(an * PI / 180) + (y2 - kk) * Cos(an * PI / 180)
            rx3 = kk + (x3 - kk) * Cos(an * PI / 180) - (y3 - kk) * Sin(an * PI / 180)
            ry3 = kk + (x3 - kk) * Sin(an * PI / 180) + (y3 - kk) * Cos(an * PI / 180)

        Else
            ' With kai false the matrix has determinant -1, so the figure is mirrored as well as
            ' turned: with an = 0 each point keeps its x and gets y = 600 - y, a flip about the
            ' line y = 300.
            rx1 = kk + (x1 - kk) * Cos(an * PI / 180) + (y1 - kk) * Sin(an * PI / 180)
            ry1 = kk + (x1 - kk) * Sin(an * PI / 180) - (y1 - kk) * Cos(an * PI / 180)
            rx2 = kk + (x2 - kk) * Cos(an * PI / 180) + (y2 - kk) * Sin(an * PI / 180)
            ry2 = kk + (x2 - kk) * Sin(an * PI / 180) - (y2 - kk) * Cos(an * PI / 180)
            rx3 = kk + (x3 - kk) * Cos(an * PI / 180) + (y3 - kk) * Sin(an * PI / 180)
            ry3 = kk + (x3 - kk) * Sin(an * PI / 180) - (y3 - kk) * Cos(an * PI / 180)
        End If

        ' rx and ry were already rounded to whole pixels when stored, so each rotated vertex may
        ' be off by up to half a pixel.
        x1 = rx1
        y1 = ry1
        x2 = rx2
        y2 = ry2
        x3 = rx3
        y3 = ry3

        kk = 300

        ' Rotating about (300,300) generally moves the bounding box off-centre, so the box is
        ' measured again and the rotated points are shifted back before drawing.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)


        '<<図面の中心が(300,300)となるように移動>>
        xmax = x1
        If xmax < x2 Then xmax = x2
        If xmax < x3 Then xmax = x3

        xmin = x1
        If xmin > x2 Then xmin = x2
        If xmin > x3 Then xmin = x3

        ymax = y1
        If ymax < y2 Then ymax = y2
        If ymax < y3 Then ymax = y3

        ymin = y1
        If ymin > y2 Then ymin = y2
        If ymin > y3 Then ymin = y3

        xk = (xmax - xmin) / 2
        yk = (ymax - ymin) / 2

        x1 = kk + x1 - xk - xmin
        x2 = kk + x2 - xk - xmin
        x3 = kk + x3 - xk - xmin
        y1 = kk + y1 - yk - ymin
        y2 = kk + y2 - yk - ymin
        y3 = kk + y3 - yk - ymin


        '<<三角形を描画>>
        g22.DrawLine(pen2b, x1, y1, x2, y2)
        g22.DrawLine(pen2b, x1, y1, x3, y3)
        g22.DrawLine(pen2b, x2, y2, x3, y3)

        '<<文字を描画>>
        KakudegKigo22(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo22(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo22(x2, y2, x3, y3, x1, y1, st3)

        '<<角度を描画>>
        If h2 = 1 Then Kakudeg22(x1, y1, x2, y2, x3, y3, 2, k2.ToString + "°", 24, True)
        If h1 = 1 Then Kakudeg22(x3, y3, x1, y1, x2, y2, 2, k1.ToString + "°", 24, True)
        If h3 = 1 Then Kakudeg22(x2, y2, x3, y3, x1, y1, 2, k3.ToString + "°", 24, True)


        '<<線番を描画>>
        '三角形の内心を求める
        Dim ika(3) As Integer
        ' Elements 1 and 2 of Naisin's result are passed to every side-label call as the point
        ' that each label's arrow is aimed toward.
        ika = Naisin(x1, y1, x2, y2, x3, y3)

        '三角形の内側に向けて矢印を描く
        If nh3 = 1 Then SenNum22(x2, y2, x1, y1, ika(1), ika(2), "auto", s1.ToString + "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum22(x1, y1, x3, y3, ika(1), ika(2), "auto", s2.ToString + "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum22(x2, y2, x3, y3, ika(1), ika(2), "auto", s3.ToString + "cm", sen, 24, bai, True)

        ' Only the three vertices are measured, so the returned box covers the triangle's outline
        ' but not the labels, arcs or arrows drawn around it.
        xmax = x1
        xmin = x1
        ymax = y1
        ymin = y1
        '<<図形の大きさを求めてみる>>
        '幅(図形の輪郭をグルッと回る長方形を想定)
        If xmax < x2 Then xmax = x2
        If ymax < y2 Then ymax = y2
        If xmax < x3 Then xmax = x3
        If ymax < y3 Then ymax = y3
        If xmin > x2 Then xmin = x2
        If ymin > y2 Then ymin = y2
        If xmin > x3 Then xmin = x3
        If ymin > y3 Then ymin = y3
        '図形の大きさを入力
        mk(1) = xmin
        mk(2) = ymin
        mk(3) = xmax - xmin
        mk(4) = ymax - ymin
        Sankaku2WToData = mk
    End Function

    Public Function rightangle(mh As Integer, bai As Integer) As Integer()

        ' Returns seven elements, with slots 1 to 6 holding x1, y1, x2, y2, x3, y3; slot 0 stays
        ' 0, and an mh outside 1 to 4 leaves every slot 0.
        Dim x1, y1, x2, y2, x3, y3 As Integer
        Dim a1, a2 As Integer

        Dim rect(6) As Integer

        Select Case mh
            Case 1
                Do
                    ' rnd.Next(0, 12) yields 0 to 11, so each random coordinate is one of 250, 260
                    ' and so on up to 360. This case builds (x1,0), (0,y2), (x1,y2), with the
                    ' right angle at vertex 3.
                    x1 = 250 + rnd.Next(0, 12) * 10
                    y1 = 0
                    x2 = 0
                    y2 = 250 + rnd.Next(0, 12) * 10
                    x3 = x1
                    y3 = y2

                    '数直線の単位をもとめる
                    a1 = x1 / bai
                    a2 = (y3 - y1) / bai

                Loop Until a1 <> a2
            ' Builds (0,0), (0,y2), (x3,y2), with the right angle at vertex 2; it repeats under
            ' the same differing-legs rule.
            Case 2
                Do
                    x1 = 0
                    y1 = 0
                    x2 = 0
                    y2 = 250 + rnd.Next(0, 12) * 10
                    x3 = 250 + rnd.Next(0, 12) * 10
                    y3 = y2


                    '数直線の単位をもとめる
                    a1 = x3 / bai
                    a2 = (y3 - y1) / bai

                Loop Until a1 <> a2
            ' Both legs equal x1, with the right angle at vertex 3, so no retry is needed.
            Case 3
                'スタート地点をランダムにする
                x1 = 250 + rnd.Next(0, 12) * 10
                y1 = 0
                x2 = 0
                y2 = x1
                x3 = x1
                y3 = x1
            ' Both legs equal y2, with the right angle at vertex 2.
            Case 4
                x1 = 0
                y1 = 0
                x2 = 0
                y2 = 250 + rnd.Next(0, 12) * 10
                x3 = y2
                y3 = y2
        End Select

        rect(1) = x1
        rect(2) = y1
        rect(3) = x2
        rect(4) = y2
        rect(5) = x3
        rect(6) = y3
        rightangle = rect


    End Function

    Public Sub syoki()

        '描画
        g.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = img

        '描画
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3


        '配列の初期化
        For i As Integer = 1 To 20
            monst(i) = ""

        Next

        For i As Integer = 1 To 20
            mkota(i) = ""
            stkota(i) = ""
        Next

        For i As Integer = 1 To 20

            itist(i) = 0
            miti(i) = 0


        Next

        Button9.Hide()
        Button17.Hide()
        Button18.Hide()
        Button19.Hide()


    End Sub

    '正三角形図面データ作成
    Public Function SankakuWToData(xx1 As Integer, yy1 As Integer, xx2 As Integer, yy2 As Integer, xx3 As Integer, yy3 As Integer, s1 As Integer, s2 As Integer, s3 As Integer, k1 As Integer, k2 As Integer, k3 As Integer,
                                     st1 As String, st2 As String, st3 As String, h1 As Integer, h2 As Integer, h3 As Integer, bai As Integer,
                                     nh1 As Integer, nh2 As Integer, nh3 As Integer, sen As String, an As Integer, kai As Boolean) As Integer()

        ' Works like Sankaku2WToData but draws on g2 through the *2 wrappers, and each side label
        ' shows its value divided by bai.
        Dim xmax, xmin, ymax, ymin, xk, yk, kk As Integer
        Dim mk(4) As Integer
        Dim x1, x2, x3, y1, y2, y3 As Integer

        x1 = xx1
        x2 = xx2
        x3 = xx3
        y1 = yy1
        y2 = yy2
        y3 = yy3

        kk = 300

        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)


        '<<図面の中心が(300,300)となるように移動>>
        xmax = x1
        If xmax < x2 Then xmax = x2
        If xmax < x3 Then xmax = x3

        xmin = x1
        If xmin > x2 Then xmin = x2
        If xmin > x3 Then xmin = x3

        ymax = y1
        If ymax < y2 Then ymax = y2
        If ymax < y3 Then ymax = y3

        ymin = y1
        If ymin > y2 Then ymin = y2
        If ymin > y3 Then ymin = y3

        xk = (xmax - xmin) / 2
        yk = (ymax - ymin) / 2

        x1 = kk + x1 - xk - xmin
        x2 = kk + x2 - xk - xmin
        x3 = kk + x3 - xk - xmin
        y1 = kk + y1 - yk - ymin
        y2 = kk + y2 - yk - ymin
        y3 = kk + y3 - yk - ymin

        '回転
        Dim rx1, rx2, rx3, ry1, ry2, ry3 As Integer
        Dim sx(6) As Integer

        kk = 300

        If kai Then
            rx1 = kk + (x1 - kk) * Cos(an * PI / 180) - (y1 - kk) * Sin(an * PI / 180)
            ry1 = kk + (x1 - kk) * Sin(an * PI / 180) + (y1 - kk) * Cos(an * PI / 180)
            rx2 = kk + (x2 - kk) * Cos(an * PI / 180) - (y2 - kk) * Sin(an * PI / 180)
            ry2 = kk + (x2 - kk) * Sin(an * PI / 180) + (y2 - kk) * Cos(an * PI / 180)
            rx3 = kk + (x3 - kk) * Cos(an * PI / 180) - (y3 - kk) * Sin(an * PI / 180)
            ry3 = kk + (x3 - kk) * Sin(an * PI / 180) + (y3 - kk) * Cos(an * PI / 180)

        Else
            rx1 = kk + (x1 - kk) * Cos(an * PI / 180) + (y1 - kk) * Sin(an * PI / 180)
            ry1 = kk + (x1 - kk) * Sin(an * PI / 180) - (y1 - kk) * Cos(an * PI / 180)
            rx2 = kk + (x2 - kk) * Cos(an * PI / 180) + (y2 - kk) * Sin(an * PI / 180)
            ry2 = kk + (x2 - kk) * Sin(an * PI / 180) - (y2 - kk) * Cos(an * PI / 180)
            rx3 = kk + (x3 - kk) * Cos(an * PI / 180) + (y3 - kk) * Sin(an * PI / 180)
            ry3 = kk + (x3 - kk) * Sin(an * PI / 180) - (y3 - kk) * Cos(an * PI / 180)
        End If

        x1 = rx1
        y1 = ry1
        x2 = rx2
        y2 = ry2
        x3 = rx3
        y3 = ry3

        kk = 300

        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)


        '<<図面の中心が(300,300)となるように移動>>
        xmax = x1
        If xmax < x2 Then xmax = x2
        If xmax < x3 Then xmax = x3

        xmin = x1
        If xmin > x2 Then xmin = x2
        If xmin > x3 Then xmin = x3

        ymax = y1
        If ymax < y2 Then ymax = y2
        If ymax < y3 Then ymax = y3

        ymin = y1
        If ymin > y2 Then ymin = y2
        If ymin > y3 Then ymin = y3

        xk = (xmax - xmin) / 2
        yk = (ymax - ymin) / 2

        x1 = kk + x1 - xk - xmin
        x2 = kk + x2 - xk - xmin
        x3 = kk + x3 - xk - xmin
        y1 = kk + y1 - yk - ymin
        y2 = kk + y2 - yk - ymin
        y3 = kk + y3 - yk - ymin


        '<<三角形を描画>>
        g2.DrawLine(pen2b, x1, y1, x2, y2)
        g2.DrawLine(pen2b, x1, y1, x3, y3)
        g2.DrawLine(pen2b, x2, y2, x3, y3)

        '<<文字を描画>>
        KakudegKigo2(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo2(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo2(x2, y2, x3, y3, x1, y1, st3)

        '<<角度を描画>>
        If h2 = 1 Then Kakudeg2(x1, y1, x2, y2, x3, y3, 2, k2.ToString + "°", 24, True)
        If h1 = 1 Then Kakudeg2(x3, y3, x1, y1, x2, y2, 2, k1.ToString + "°", 24, True)
        If h3 = 1 Then Kakudeg2(x2, y2, x3, y3, x1, y1, 2, k3.ToString + "°", 24, True)


        '<<線番を描画>>
        '三角形の内心を求める
        Dim ika(3) As Integer
        ika = Naisin(x1, y1, x2, y2, x3, y3)

        '三角形の内側に向けて矢印を描く
        If nh3 = 1 Then SenNum2(x2, y2, x1, y1, ika(1), ika(2), "auto", (s1 / bai).ToString + "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum2(x1, y1, x3, y3, ika(1), ika(2), "auto", (s2 / bai).ToString + "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum2(x2, y2, x3, y3, ika(1), ika(2), "auto", (s3 / bai).ToString + "cm", sen, 24, bai, True)

        xmax = x1
        xmin = x1
        ymax = y1
        ymin = y1
        '<<図形の大きさを求めてみる>>
        '幅(図形の輪郭をグルッと回る長方形を想定)
        If xmax < x2 Then xmax = x2
        If ymax < y2 Then ymax = y2
        If xmax < x3 Then xmax = x3
        If ymax < y3 Then ymax = y3
        If xmin > x2 Then xmin = x2
        If ymin > y2 Then ymin = y2
        If xmin > x3 Then xmin = x3
        If ymin > y3 Then ymin = y3
        '図形の大きさを入力
        mk(1) = xmin
        mk(2) = ymin
        mk(3) = xmax - xmin
        mk(4) = ymax - ymin
        SankakuWToData = mk
    End Function

    Public Function Enkouten(x0 As Integer, y0 As Integer, r0 As Integer, x1 As Integer, y1 As Integer, r1 As Integer) As Integer()

        '2つの円A、Bの交点を求める
        Dim a, b, c, d, e As Single
        ' Returns five elements: k(1), k(2) is one intersection and k(3), k(4) the other, each
        ' rounded to Integer, and k(0) stays 0. Tangent circles yield the same point twice.
        Dim k(4) As Integer

        If x0 = x1 Then
            'A,Bのx座標が同じなら
            a = r0 * r0 - r1 * r1 + y1 * y1 - y0 * y0
            k(2) = a / 2 / (y1 - y0)
            k(4) = k(2)

            'yからkを求める
            a = (a / 2) / (y1 - y0) - y0
            ' If the circles do not meet, d is negative and Sqrt returns NaN, so storing x0 + d in
            ' the Integer array throws an OverflowException. Identical centres also throw, at the
            ' division by y1 - y0.
            d = r0 * r0 - a * a
            d = Math.Sqrt(d)

            k(1) = x0 + d
            k(3) = x0 - d

        ElseIf y0 = y1 Then
            'A,Bのy座標が同じなら
            a = r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0
            k(1) = a / 2 / (x1 - x0)
            k(3) = k(1)

            'xからkを求める
            a = (a / 2) / (x1 - x0) - x0
            d = r0 * r0 - a * a
            d = Math.Sqrt(d)

            k(2) = y0 + d
            k(4) = y0 - d

        Else
            ' Subtracting the circle equations gives the common chord x = a - b·y. Substituting
            ' into the first circle with c = a - x0 gives (b² + 1)y² - 2(bc + y0)y + (c² + y0² -
            ' r0²) = 0, and d is its discriminant.
            a = (r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0 + y1 * y1 - y0 * y0) / 2 / (x1 - x0)
            b = (y1 - y0) / (x1 - x0)
            c = a - x0
            d = 4 * (b * c + y0) * (b * c + y0) - 4 * (b * b + 1) * (c * c + y0 * y0 - r0 * r0)
            d = Math.Sqrt(d)


            ' The two roots become k(2) and k(4), and each x is then taken from the chord using
            ' the stored Integer y. Example: centres (0,0) and (7,1), both radius 5, give (3,4)
            ' and (4,-3).
            e = 2 * (b * c + y0) + d
            e = e / 2 / (b * b + 1)
            k(2) = e
            k(1) = a - b * k(2)

            e = 2 * (b * c + y0) - d
            e = e / 2 / (b * b + 1)
            k(4) = e
            k(3) = a - b * k(4)
        End If

        Enkouten = k
    End Function


    Public Function Kakudeg(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer,
                               hyouji As Integer, st As String, kei As Boolean) As Integer

        '(x2,y2)を軸に(x1,y1)から(x3,y3)に向けて角度を描画。この時、時計回りを前提
        'この時の(x1,y1)(x2,y2)(x3,y3)は、左上(0,0)右下(x,y)をプラスとする。
        '0:線なし
        '1:線のみ
        '2:記号のみ
        '3:両方

        Dim kakudo, shuuryou, kaishi, houkou1, houkou2 As Single
        ' Draws a mark on g for the angle at (x2,y2) between the rays toward (x1,y1) and (x3,y3),
        ' and returns that angle in whole degrees from 0 to 180. kei false skips all drawing but
        ' still returns the angle, and an hyouji below 0 or above 3 draws nothing.
        Dim arcPen As New Pen(Color.Black, 2)
        Dim labelFont As New Font("ＭＳ Ｐゴシック", 18)
        Dim italicFont As New Font("times New Roman", 24, FontStyle.Italic)
        Dim c As String
        Dim o1, o2, o3, o4, r1, r2 As Integer
        Dim r As Integer = 40

        ' With y growing downward, Atan2 angles run clockwise on screen. DrawArc also sweeps
        ' clockwise for a positive sweep, so kaishi and kakudo can be passed straight to it.
        houkou1 = Atan2(y1 - y2, x1 - x2) * 180 / PI
        houkou2 = Atan2(y3 - y2, x3 - x2) * 180 / PI

        ' Atan2 gives -180 to 180 here, so adding 360 to negatives puts both directions in 0 to
        ' 360 before they are compared.
        If houkou1 < 0 Then houkou1 = 360 + houkou1
        If houkou2 < 0 Then houkou2 = 360 + houkou2

        ' kaishi takes the smaller direction and kakudo the non-negative gap, so the arc sweeps
        ' forward from kaishi.
        If houkou2 > houkou1 Then
            kakudo = houkou2 - houkou1
            kaishi = houkou1
            shuuryou = houkou2
        Else
            kakudo = houkou1 - houkou2
            kaishi = houkou2
            shuuryou = houkou1
        End If

        ' Keeps the inner angle of at most 180 by starting from the larger direction instead.
        ' Example: houkou1 = 350 and houkou2 = 20 give kakudo = 330, so the arc starts at -10 and sweeps 30.
        If kakudo > 180 Then
            kakudo = 360 - kakudo
            kaishi = shuuryou - 360
        End If



        If kei = True Then     '記号が有効ならば表示

            c = st

            Select Case hyouji
                'ない
                Case Is < 0

                ' Radius tiers turn the base 40 into 53 for angles up to 30, 35 above 30 up to 50,
                ' and 24 from 50 upward, so narrow angles get a wider arc. Select Case takes the
                ' first match, so exactly 30 uses the first tier and exactly 50 the middle one.
                Case Is = 0    '円の描画で調整
                    Select Case CSng(Abs(kakudo))
                        Case Is <= 30
                            r = r * 4 / 3
                            g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                        Case 30 To 50
                            r = r - 5
                            g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                        Case Is >= 50
                            r = r * 3 / 5
                            g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                    End Select

                Case Is = 1      '線で表示
                    c = Round(Abs(kakudo)).ToString
                    ' kakudo is rounded to a whole degree first, so any angle from 89.5 to 90.5 gets
                    ' the square mark instead of an arc and a number.
                    If c = "90" Then    '90°の場合

                        '線を描く。 (x2,y2)を中心に回転で求める。
                        r = r / 2
                        o1 = x2 + r * Math.Cos(kaishi / 180 * Math.PI)
                        o2 = y2 + r * Math.Sin(kaishi / 180 * Math.PI)
                        ' Square mark: points 20 out along kaishi and along kaishi+kakudo, joined through a
                        ' point 20*1.42 out on kaishi+45. That point is the far corner of a 20 pixel
                        ' square only when kakudo is about 90.
                        o3 = x2 + r * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI)
                        o4 = y2 + r * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI)
                        r1 = x2 + r * Math.Cos((kaishi + kakudo) / 180 * Math.PI)
                        r2 = y2 + r * Math.Sin((kaishi + kakudo) / 180 * Math.PI)

                        g.DrawLine(arcPen, o1, o2, o3, o4)
                        g.DrawLine(arcPen, r1, r2, o3, o4)


                    Else
                        '線で表示　小文字・・・・・・数字と縦線を同じ場所に打つ
                        '円で調整し、少し大きくしておく
                        Select Case Abs(kakudo)
                            Case Is <= 30
                                r = r * 4 / 3
                                ' r1 is the label's distance from the vertex: 40 beyond the arc
                                ' below 20 degrees, and 20 beyond it otherwise. Example: kakudo =
                                ' 60 gives r = 24 and r1 = 44, along the bisector kaishi + 30.
                                If Abs(kakudo) < 20 Then
                                    r1 = r + 40
                                Else
                                    r1 = r + 20
                                End If
                                g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                            Case 30 To 50
                                r = r - 5
                                g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                                r1 = r + 20
                            Case Is >= 50
                                r = r * 3 / 5
                                g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                                r1 = r + 20
                        End Select
                        ' The label sits on the bisector kaishi + kakudo / 2; subtracting 15 and 9
                        ' moves the text's top-left corner so the text lies roughly over that
                        ' point.
                        o1 = x2 + r1 * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI)
                        o2 = y2 + r1 * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI)
                        g.DrawString(c + "°", labelFont, Brushes.Black, o1 - 15, o2 - 9)


                    End If

                Case Is = 2     '記号のみで表示
                    c = st

                    ' In this mode the text st decides the square mark, not the measured angle, so
                    ' passing "90" draws the square whatever kakudo is.
                    If c = "90" Then    '90°の場合

                        '線を描く。 (x2,y2)を中心に回転で求める。
                        r = r / 2
                        o1 = x2 + r * Math.Cos(kaishi / 180 * Math.PI)
                        o2 = y2 + r * Math.Sin(kaishi / 180 * Math.PI)
                        o3 = x2 + r * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI)
                        o4 = y2 + r * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI)
                        r1 = x2 + r * Math.Cos((kaishi + kakudo) / 180 * Math.PI)
                        r2 = y2 + r * Math.Sin((kaishi + kakudo) / 180 * Math.PI)

                        g.DrawLine(arcPen, o1, o2, o3, o4)
                        g.DrawLine(arcPen, r1, r2, o3, o4)


                    Else
                        '記号で表示 大文字・・・・・・・数字の向きが垂線の向きに沿う
                        '円で調整し、少し大きくしておく
                        Select Case Abs(kakudo)
                            Case Is <= 30
                                r = r * 4 / 3
                                If Abs(kakudo) < 20 Then
                                    r1 = r + 40
                                Else
                                    r1 = r + 20
                                End If
                                g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                            Case 30 To 50
                                r = r - 5
                                g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                                r1 = r + 20
                            Case Is >= 50
                                r = r * 3 / 5
                                g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                                r1 = r + 20
                        End Select

                        o1 = x2 + r1 * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI)
                        o2 = y2 + r1 * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI)
                        g.DrawString(c, labelFont, Brushes.Black, o1 - 15, o2 - 9)

                    End If

                ' This mode draws the arc using the same tiers, then draws st in the italic font 5
                ' pixels nearer the vertex than in modes 1 and 2, with the text shifted 20 up and
                ' 10 left.
                Case Is = 3    '線も記号も数字も表示
                    Select Case CSng(Abs(kakudo))
                        Case Is <= 30
                            r = r * 4 / 3
                            If Abs(kakudo) < 20 Then
                                r1 = r + 40
                            Else
                                r1 = r + 20
                            End If
                            g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                        Case 30 To 50
                            r = r - 5
                            g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                            r1 = r + 20
                        Case Is >= 50
                            r = r * 3 / 5
                            g.DrawArc(arcPen, x2 - r, y2 - r, r * 2, r * 2, kaishi, kakudo)
                            r1 = r + 20
                    End Select

                    c = st
                    o1 = x2 + (r1 - 5) * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI)
                    o2 = y2 + (r1 - 5) * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI)
                    g.DrawString(c, italicFont, Brushes.Black, o1 - 10, o2 - 20)

            End Select
        End If


        ' The pen and both fonts are created on every call, so they are released here before
        ' returning.
        arcPen.Dispose()
        labelFont.Dispose()

        italicFont.Dispose()
        ' CInt rounds half to even, so 45.5 returns 46 and 44.5 returns 44.
        Return CInt(Abs(kakudo)) '角度を返す
    End Function

    ' Members of the shared drawing routines in Zukei, on this form's own surfaces.
    Function Kakudeg2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Return Zukei.Kakudeg2(g2, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    ''' <summary>
    ''' The *22 wrappers draw on g22 and are what Sankaku2WToData calls; the *2 wrappers draw on g2
    ''' for SankakuWToData.
    ''' </summary>
    Function Kakudeg22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Return Zukei.Kakudeg22(g22, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    Function KakudegKigo2(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, st As String) As Integer
        Return Zukei.KakudegKigo2(g2, x1, y1, x2, y2, x3, y3, st)
    End Function
    Function KakudegKigo22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal st As String) As Integer
        Return Zukei.KakudegKigo22(g22, x1, y1, x2, y2, x3, y3, st)
    End Function
    ''' <summary>
    ''' The label text arrives already formatted: SankakuWToData divides by bai before this call,
    ''' while Sankaku2WToData passes the raw value.
    ''' </summary>
    Function SenNum2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Return Zukei.SenNum2(g2, x1, y1, x2, y2, x3, y3, us, st, fs, size, bai, write)
    End Function
    Function SenNum22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Return Zukei.SenNum22(g22, x1, y1, x2, y2, x3, y3, us, st, fs, size, bai, write)
    End Function
End Class

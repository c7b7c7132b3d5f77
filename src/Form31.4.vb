' Draws triangle diagrams and segment length labels onto drawing surfaces held in this form's
' fields. SankakuW centres a triangle on g2, then draws its sides, vertex symbols through
' KakudegKigo2, angle values through Kakudeg2, and side labels through SenNum2. SankakuWData
' repeats the same placement and angle measurement but only returns the numbers. SenNum and
' SenNum4 each draw a curved arc beside one segment, on the side away from a reference point, and
' place rotated text at the arc's apex. The fields pg, g2, g4 and pen2b must be assigned before
' these methods run, because calling a member on Nothing throws.
Imports System.Math

Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Surface that SenNum draws on.
    ''' </summary>
    Dim pg As Graphics
    ''' <summary>
    ''' Bitmap that SankakuW returns as its result.
    ''' </summary>
    Dim img2 As Bitmap
    ''' <summary>
    ''' Surface for SankakuW, KakudegKigo2 and the Kakudeg2 and SenNum2 wrappers.
    ''' </summary>
    Dim g2 As Graphics
    ''' <summary>
    ''' Surface that SenNum4 draws on.
    ''' </summary>
    Dim g4 As Graphics
    ''' <summary>
    ''' Pen for the three triangle sides in SankakuW.
    ''' </summary>
    Dim pen2b As Pen
    ''' <summary>
    ''' Labels segment (x1,y1)-(x2,y2) on pg with an arc and rotated text, placed away from
    ''' reference point (x3,y3); with write False it draws nothing and only measures; returns the
    ''' segment's pixel length.
    ''' </summary>
    Public Function SenNum(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, us As String, st As String, fs As String, size As Integer, bai As Integer, write As Boolean) As Integer
        'us:軸線方向 st:表示内容 fs:フォント
        Dim jizyou As Single
        Dim MinX As Integer, MinY As Integer
        Dim k As Integer, ryou As Integer
        Dim mx(3600) As Integer, my(3600) As Integer
        Dim mx1(3600) As Integer, my1(3600) As Integer
        Dim tempx As Integer, tempy As Integer
        Dim haba As Integer
        Dim Len1 As Single, Len2 As Single
        Dim ux As Single, uy As Single
        Dim tx As Single, ty As Single

        Dim gothicFont As New Font("MSゴシック", size)
        Dim timesFont As New Font("Times New Roman", size, FontStyle.Italic)
        Dim minchoFont As New Font("ＭＳ 明朝", size)

        Dim hyoujiFont As Font
        Dim img As Bitmap, g As Graphics
        Dim W As Integer, H As Integer
        Dim img3 As Bitmap
        Dim g3 As Graphics
        Dim ttx As Single, tty As Single
        Dim twx As Single, twy As Single
        Dim tzx As Single, tzy As Single
        Dim Px As Integer, Py As Integer
        Dim dst(2) As PointF

        Dim LenNum As Integer

        ' "auto" orders the endpoints so that x2 > x1, which keeps the text angle between -90 and
        ' 90 degrees so the text is not inverted. When x1 = x2 the endpoints are still swapped and
        ' the angle becomes ±90. Any us value not listed leaves the points as given.
        Select Case us
            Case "true"
            Case "false"
                tempx = x1
                tempy = y1
                x1 = x2
                y1 = y2
                x2 = tempx
                y2 = tempy
            Case "auto"
                If x2 > x1 Then
                    'そのまま
                Else
                    tempx = x1
                    tempy = y1
                    x1 = x2
                    y1 = y2
                    x2 = tempx
                    y2 = tempy
                End If
        End Select

        ' Angle of the segment in degrees. Screen y grows downward, so positive angles turn
        ' clockwise on screen.
        jizyou = Atan2(y2 - y1, x2 - x1) * 180 / PI '傾き

        ' Converting the Double to Integer rounds to the nearest value, with ties to even, and
        ' ryou is rounded again (length 5 gives ryou 2).
        haba = Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
        ryou = haba / 2
        Select Case fs
            Case "MS"
                hyoujiFont = gothicFont
            Case "Rom"
                hyoujiFont = timesFont
            ' The real modes discard st and show the length divided by bai, rounded: haba 153 with
            ' bai 10 gives 15.3, shown as "15cm" (real1) or "15" (real2).
            Case "real1"
                hyoujiFont = gothicFont
                LenNum = haba / bai
                st = LenNum.ToString & "cm"
            Case "real2"
                hyoujiFont = gothicFont
                LenNum = haba / bai
                st = LenNum.ToString
            ' Any other font code, including an empty string, uses the Mincho font.
            Case Else
                hyoujiFont = minchoFont
        End Select

        MinX = (x2 + x1) / 2
        MinY = (y2 + y1) / 2
        ' k is how far, in pixels, the arc bulges from the segment at its apex.
        k = 30

        '線を作る
        ux = ryou * Cos(PI / 2)
        uy = ryou * Sin(PI / 2)
        tx = ux * Cos(jizyou / 180 * PI) - uy * Sin(jizyou / 180 * PI) + MinX
        ty = ux * Sin(jizyou / 180 * PI) + uy * Cos(jizyou / 180 * PI) + MinY
        Len1 = Math.Sqrt((x3 - tx) * (x3 - tx) + (y3 - ty) * (y3 - ty))

        ux = ryou * Cos(PI / 2 * 3)
        uy = ryou * Sin(PI / 2 * 3)
        tx = ux * Cos(jizyou / 180 * PI) - uy * Sin(jizyou / 180 * PI) + MinX
        ty = ux * Sin(jizyou / 180 * PI) + uy * Cos(jizyou / 180 * PI) + MinY
        Len2 = Math.Sqrt((x3 - tx) * (x3 - tx) + (y3 - ty) * (y3 - ty))

        ' When the reference point is nearer the 270 side, the arc bulges toward the 90 side, away
        ' from it. ast counts tenths of a degree. At 30 degrees, cos gives √3/2, so mx1 = ryou and
        ' my1 = 2k·0.5 - k = 0, which is a segment endpoint. At 90, mx1 = 0 and my1 = k = 30,
        ' which is the apex. At 150, the arc reaches the other endpoint.
        If Len1 > Len2 Then
            For ast = 300 To 1500
                mx1(ast) = ryou * Cos(ast / 1800 * PI) * 2 / Sqrt(3)
                ' If ryou is 0, this is 0/0, giving NaN, and storing NaN in the Integer array
                ' throws OverflowException.
                my1(ast) = ryou * Sin(ast / 1800 * PI) * 2 * k / ryou - k
                ' jizyou*10/1800*PI equals jizyou in radians. The point is rotated to match the
                ' segment, then moved onto its midpoint.
                mx(ast) = mx1(ast) * Cos(jizyou * 10 / 1800 * PI) - my1(ast) * Sin(jizyou * 10 / 1800 * PI) + MinX
                my(ast) = mx1(ast) * Sin(jizyou * 10 / 1800 * PI) + my1(ast) * Cos(jizyou * 10 / 1800 * PI) + MinY
                If write = True Then
                    pg.FillRectangle(Brushes.Black, mx(ast), my(ast), 1, 1)
                End If
            Next ast
            ' Index 900 is the 90-degree apex; the label is centred there.
            Px = mx(900) : Py = my(900)
            Len1 = Math.Sqrt((x3 - Px) * (x3 - Px) + (y3 - Py) * (y3 - Py))
        Else
            ' Mirror case for 210 to 330 degrees: at 270, my1 = -2k + k = -30, so the arc bulges
            ' to the other side.
            For ast = 2100 To 3300
                mx1(ast) = ryou * Cos(ast / 1800 * PI) * 2 / Sqrt(3)
                my1(ast) = ryou * Sin(ast / 1800 * PI) * 2 * k / ryou + k
                mx(ast) = mx1(ast) * Cos(jizyou * 10 / 1800 * PI) - my1(ast) * Sin(jizyou * 10 / 1800 * PI) + MinX
                my(ast) = mx1(ast) * Sin(jizyou * 10 / 1800 * PI) + my1(ast) * Cos(jizyou * 10 / 1800 * PI) + MinY
                If write = True Then
                    pg.FillRectangle(Brushes.Black, mx(ast), my(ast), 1, 1)
                End If
            Next ast
            Px = mx(2700) : Py = my(2700)
            Len2 = Math.Sqrt((x3 - Px) * (x3 - Px) + (y3 - Py) * (y3 - Py))
        End If


        '回転後の値を入れる
        img = New Bitmap(CInt(1), CInt(1))
        g = System.Drawing.Graphics.FromImage(img)
        W = g.MeasureString(st, hyoujiFont).Width
        H = hyoujiFont.GetHeight(g)
        img3 = New Bitmap(W, H)
        g3 = Graphics.FromImage(img3)
        ' The white background means the label box covers the arc and lines underneath it.
        g3.FillRectangle(Brushes.White, 0, 0, img3.Width, img3.Height)
        g3.DrawString(st, hyoujiFont, Brushes.Black, 0, 0)
        ' Builds the rotated box. tt (the top-left corner) sits at the apex, tw lies one text
        ' width along the segment direction, and tz lies one text height perpendicular to it.
        ' DrawImage maps these three points to the image's upper-left, upper-right and lower-left
        ' corners.
        ttx = Px
        tty = Py
        twx = ttx + img3.Width * CSng(Cos(jizyou / 180 * PI))
        twy = tty + img3.Width * CSng(Sin(jizyou / 180 * PI))
        tzx = ttx - img3.Height * CSng(Sin(jizyou / 180 * PI))
        tzy = tty + img3.Height * CSng(Cos(jizyou / 180 * PI))

        ' The midpoint of tw and tz is the box's centre. Its offset from the apex moves all three
        ' corners so the centre lands on the apex. Example: angle 0, W 40, H 20, apex (100,50): tw
        ' (140,50), tz (100,70), centre (120,60), offset (20,10), corners (80,40), (120,40),
        ' (80,60).
        Dim hx As Integer = (twx + tzx) / 2
        Dim hy As Integer = (twy + tzy) / 2
        hx = hx - Px
        hy = hy - Py

        dst(0) = New PointF(ttx - hx, tty - hy)
        dst(1) = New PointF(twx - hx, twy - hy)
        dst(2) = New PointF(tzx - hx, tzy - hy)

        If write = True Then
            pg.DrawImage(img3, dst)
        End If

        hyoujiFont.Dispose()
        g.Dispose()
        img.Dispose()
        img3.Dispose()
        g3.Dispose()
        hyoujiFont.Dispose()
        gothicFont.Dispose()
        timesFont.Dispose()
        minchoFont.Dispose()
        ' The returned value is the pixel length, not divided by bai.
        Return haba
    End Function
    ''' <summary>
    ''' Same steps as SenNum, but drawn on g4, and orientation is a Boolean with no "auto" mode.
    ''' </summary>
    Public Function SenNum4(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, us As Boolean, st As String, fs As String, size As Integer, bai As Integer, write As Boolean) As Integer
        'us:軸線方向 st:表示内容 fs:フォント
        Dim jizyou As Single
        Dim MinX As Integer, MinY As Integer
        Dim k As Integer, ryou As Integer
        Dim mx(3600) As Integer, my(3600) As Integer
        Dim mx1(3600) As Integer, my1(3600) As Integer
        Dim tempx As Integer, tempy As Integer
        Dim haba As Integer
        Dim Len1 As Single, Len2 As Single
        Dim ux As Single, uy As Single
        Dim tx As Single, ty As Single

        Dim gothicFont As New Font("MSゴシック", size)
        Dim timesFont As New Font("Times New Roman", size, FontStyle.Italic)
        Dim minchoFont As New Font("ＭＳ 明朝", size)

        ' False swaps the endpoints so the segment runs from the second point to the first; True
        ' keeps them as given.
        If us = False Then '大きい方始点移動
            tempx = x1
            tempy = y1
            x1 = x2
            y1 = y2
            x2 = tempx
            y2 = tempy
        End If

        jizyou = Atan2(y2 - y1, x2 - x1) * 180 / PI '傾き

        haba = Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
        ' ryou is half the length, rounded; it sets the arc's half-width and the probe distance
        ' below.
        ryou = haba / 2
        Dim hyoujiFont As Font
        Select Case fs
            Case "MS"
                hyoujiFont = gothicFont
            Case "Rom"
                hyoujiFont = timesFont
            Case "real1"
                hyoujiFont = gothicFont
                Dim LenNum As Integer
                LenNum = haba / bai
                st = LenNum.ToString & "cm"
            Case "real2"
                hyoujiFont = gothicFont
                Dim LenNum As Integer
                LenNum = haba / bai
                st = LenNum.ToString
            Case Else
                hyoujiFont = minchoFont
        End Select

        MinX = (x2 + x1) / 2
        MinY = (y2 + y1) / 2
        k = 30

        '線を作る
        ux = ryou * Cos(PI / 2)
        uy = ryou * Sin(PI / 2)
        tx = ux * Cos(jizyou / 180 * PI) - uy * Sin(jizyou / 180 * PI) + MinX
        ty = ux * Sin(jizyou / 180 * PI) + uy * Cos(jizyou / 180 * PI) + MinY
        Len1 = Math.Sqrt((x3 - tx) * (x3 - tx) + (y3 - ty) * (y3 - ty))

        ux = ryou * Cos(PI / 2 * 3)
        uy = ryou * Sin(PI / 2 * 3)
        tx = ux * Cos(jizyou / 180 * PI) - uy * Sin(jizyou / 180 * PI) + MinX
        ty = ux * Sin(jizyou / 180 * PI) + uy * Cos(jizyou / 180 * PI) + MinY
        Len2 = Math.Sqrt((x3 - tx) * (x3 - tx) + (y3 - ty) * (y3 - ty))

        ' Px, Py take the apex of whichever arc is drawn: index 900 or 2700.
        Dim Px As Integer, Py As Integer
        If Len1 > Len2 Then
            For ast = 300 To 1500
                mx1(ast) = ryou * Cos(ast / 1800 * PI) * 2 / Sqrt(3)
                my1(ast) = ryou * Sin(ast / 1800 * PI) * 2 * k / ryou - k
                mx(ast) = mx1(ast) * Cos(jizyou * 10 / 1800 * PI) - my1(ast) * Sin(jizyou * 10 / 1800 * PI) + MinX
                my(ast) = mx1(ast) * Sin(jizyou * 10 / 1800 * PI) + my1(ast) * Cos(jizyou * 10 / 1800 * PI) + MinY
                If write = True Then
                    g4.FillRectangle(Brushes.Black, mx(ast), my(ast), 1, 1)
                End If
            Next ast
            Px = mx(900) : Py = my(900)
            Len1 = Math.Sqrt((x3 - Px) * (x3 - Px) + (y3 - Py) * (y3 - Py))
        Else
            For ast = 2100 To 3300
                mx1(ast) = ryou * Cos(ast / 1800 * PI) * 2 / Sqrt(3)
                my1(ast) = ryou * Sin(ast / 1800 * PI) * 2 * k / ryou + k
                mx(ast) = mx1(ast) * Cos(jizyou * 10 / 1800 * PI) - my1(ast) * Sin(jizyou * 10 / 1800 * PI) + MinX
                my(ast) = mx1(ast) * Sin(jizyou * 10 / 1800 * PI) + my1(ast) * Cos(jizyou * 10 / 1800 * PI) + MinY
                If write = True Then
                    g4.FillRectangle(Brushes.Black, mx(ast), my(ast), 1, 1)
                End If
            Next ast
            Px = mx(2700) : Py = my(2700)
            Len2 = Math.Sqrt((x3 - Px) * (x3 - Px) + (y3 - Py) * (y3 - Py))
        End If


        '回転後の値を入れる
        Dim img As Bitmap, g As Graphics
        Dim W As Integer, H As Integer
        img = New Bitmap(CInt(1), CInt(1))
        g = System.Drawing.Graphics.FromImage(img)
        W = g.MeasureString(st, hyoujiFont).Width
        H = hyoujiFont.GetHeight(g)
        Dim img3 As Bitmap
        Dim g3 As Graphics
        Dim ttx As Single, tty As Single
        Dim twx As Single, twy As Single
        Dim tzx As Single, tzy As Single
        img3 = New Bitmap(W, H)
        g3 = Graphics.FromImage(img3)
        g3.FillRectangle(Brushes.White, 0, 0, img3.Width, img3.Height)
        g3.DrawString(st, hyoujiFont, Brushes.Black, 0, 0)
        ttx = Px
        tty = Py
        twx = ttx + img3.Width * CSng(Cos(jizyou / 180 * PI))
        twy = tty + img3.Width * CSng(Sin(jizyou / 180 * PI))
        tzx = ttx - img3.Height * CSng(Sin(jizyou / 180 * PI))
        tzy = tty + img3.Height * CSng(Cos(jizyou / 180 * PI))


        Dim hx As Integer = (twx + tzx) / 2
        Dim hy As Integer = (twy + tzy) / 2
        hx = hx - Px
        hy = hy - Py

        Dim dst(2) As PointF
        dst(0) = New PointF(ttx - hx, tty - hy)
        dst(1) = New PointF(twx - hx, twy - hy)
        dst(2) = New PointF(tzx - hx, tzy - hy)

        If write = True Then
            g4.DrawImage(img3, dst)
        End If

        hyoujiFont.Dispose()
        g.Dispose()
        img.Dispose()
        img3.Dispose()
        g3.Dispose()
        hyoujiFont.Dispose()
        gothicFont.Dispose()
        timesFont.Dispose()
        minchoFont.Dispose()
        Return haba
    End Function
    ''' <summary>
    ''' Draws a complete triangle figure on g2. h1 to h3 switch the angle values at vertices 1 to 3,
    ''' nh1 to nh3 switch the length of the side opposite each vertex, and sen chooses whether
    ''' lengths carry "cm".
    ''' </summary>
    Public Function SankakuW(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, st1 As String, st2 As String, st3 As String, h1 As Integer, h2 As Integer, h3 As Integer, bai As Integer, nh1 As Integer, nh2 As Integer, nh3 As Integer, sen As Boolean) As Image
        Dim maxx As Integer, maxy As Integer
        Dim minx As Integer, miny As Integer
        Dim cenx As Integer, ceny As Integer
        Dim AddNum As Integer
        Dim hen(3) As Integer
        Dim real As String = ""

        If sen = False Then
            real = "real2"
        Else
            real = "real1"
        End If

        AddNum = 300

        ' Only a 600x600 area at the origin is cleared, matching the centring around 300,300.
        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)

        maxx = x1 : If maxx < x2 Then maxx = x2
        If maxx < x3 Then maxx = x3
        minx = x1 : If minx > x2 Then minx = x2
        If minx > x3 Then minx = x3
        maxy = y1 : If maxy < y2 Then maxy = y2
        If maxy < y3 Then maxy = y3
        miny = y1 : If miny > y2 Then miny = y2
        If miny > y3 Then miny = y3
        ' Shifts the points so the bounding box is centred on (300,300). Example: x from 100 to
        ' 300 gives minx 100 and cenx 100, so 100 maps to 200 and 300 maps to 400.
        cenx = (maxx - minx) / 2
        ceny = (maxy - miny) / 2
        x1 = AddNum + x1 - cenx - minx : x2 = AddNum + x2 - cenx - minx : x3 = AddNum + x3 - cenx - minx
        y1 = AddNum + y1 - ceny - miny : y2 = AddNum + y2 - ceny - miny : y3 = AddNum + y3 - ceny - miny

        '三角形を描く
        g2.DrawLine(pen2b, x1, y1, x2, y2)
        g2.DrawLine(pen2b, x1, y1, x3, y3)
        g2.DrawLine(pen2b, x2, y2, x3, y3)

        '三角形の各辺を求める
        Dim Len1 As Integer = Sqrt((x3 - x2) ^ 2 + (y3 - y2) ^ 2) 'x2,y2とx3,y3
        Dim Len2 As Integer = Sqrt((x3 - x1) ^ 2 + (y3 - y1) ^ 2) 'x1,y1とx3,y3
        Dim Len3 As Integer = Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2) 'x1,y1とx2,y2
        '記号
        KakudegKigo2(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo2(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo2(x2, y2, x3, y3, x1, y1, st3)
        '角度
        Dim sakukaku As Integer
        ' This first pass passes False as the last argument and keeps the returned angles. The
        ' label text is built before the variable is assigned, so at this point it reads "0°". The
        ' middle slots are vertex 2 (sakukaku), vertex 1 (yakukaku) and vertex 3 (mkaku).
        sakukaku = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, sakukaku.ToString & "°", 24, False)
        Dim yakukaku As Integer
        yakukaku = Kakudeg2(x3, y3, x1, y1, x2, y2, 1, yakukaku.ToString & "°", 24, False)
        Dim mkaku As Integer
        mkaku = Kakudeg2(x1, y1, x3, y3, x2, y2, 1, mkaku.ToString & "°", 24, False)
        '角
        If mkaku = 90 Then '直角の場合
            If h2 = 1 Then
                sakukaku = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, sakukaku.ToString & "°", 24, True)
            End If
            If h3 = 1 Then
                mkaku = Kakudeg2(x2, y2, x3, y3, x1, y1, 1, mkaku.ToString & "°", 24, True)
            End If
            If h1 = 1 Then
                yakukaku = (180 - mkaku - sakukaku)
                ' The derived angle is passed with 2 as the seventh argument; measured ones use 1.
                yakukaku = Kakudeg2(x3, y3, x1, y1, x2, y2, 2, yakukaku.ToString & "°", 24, True)
            End If
        Else
            If h2 = 1 Then
                sakukaku = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, sakukaku.ToString & "°", 24, True)
            End If
            If h1 = 1 Then
                yakukaku = Kakudeg2(x3, y3, x1, y1, x2, y2, 1, yakukaku.ToString & "°", 24, True)
            End If
            If h3 = 1 Then
                mkaku = (180 - yakukaku - sakukaku)
                Kakudeg2(x2, y2, x3, y3, x1, y1, 2, mkaku.ToString & "°", 24, True)
            End If
        End If
        '内心
        hen = Naisin(x1, y1, x2, y2, x3, y3)
        '辺(左上から順に)
        Dim itihen As Integer
        If nh3 = 1 Then '辺の値を表示
            ' Each side takes two calls: the first passes write False with placeholder text and
            ' returns the length, and the second draws. nh3 labels side 1–2, nh2 side 1–3 and nh1
            ' side 2–3.
            itihen = SenNum2(x2, y2, x1, y1, hen(1), hen(2), "auto", "20", "MS", 24, bai, False)
            SenNum2(x2, y2, x1, y1, hen(1), hen(2), "auto", (itihen / 10).ToString & "cm", real, 24, bai, True)
        End If
        If nh2 = 1 Then
            itihen = SenNum2(x1, y1, x3, y3, hen(1), hen(2), "auto", "20", "MS", 24, bai, False)
            SenNum2(x1, y1, x3, y3, hen(1), hen(2), "auto", (itihen / 10).ToString & "cm", real, 24, bai, True)
        End If
        If nh1 = 1 Then
            itihen = SenNum2(x2, y2, x3, y3, hen(1), hen(2), "auto", "20", "MS", 24, bai, False)
            SenNum2(x2, y2, x3, y3, hen(1), hen(2), "auto", (itihen / 10).ToString & "cm", real, 24, bai, True)
        End If

        ' Returns the form's img2 object itself, so later drawing on it changes what callers hold.
        Return img2
    End Function
    ''' <summary>
    ''' Returns seven integers. Index 0 is unused and stays 0, 1 to 3 are side lengths divided by
    ''' bai, and 4 to 6 are the angles at vertices 1, 2 and 3.
    ''' </summary>
    Public Function SankakuWData(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, bai As Integer) As Integer()
        Dim maxx As Integer, maxy As Integer
        Dim minx As Integer, miny As Integer
        Dim cenx As Integer, ceny As Integer
        Dim AddNum As Integer
        Dim hen(6) As Integer
        AddNum = 300
        maxx = x1 : If maxx < x2 Then maxx = x2
        If maxx < x3 Then maxx = x3
        minx = x1 : If minx > x2 Then minx = x2
        If minx > x3 Then minx = x3
        maxy = y1 : If maxy < y2 Then maxy = y2
        If maxy < y3 Then maxy = y3
        miny = y1 : If miny > y2 Then miny = y2
        If miny > y3 Then miny = y3
        cenx = (maxx - minx) / 2
        ceny = (maxy - miny) / 2
        ' The same shift as SankakuW moves every point equally, so lengths and angles are
        ' unchanged; the angle measurement then sees the same coordinates as the drawn figure.
        x1 = AddNum + x1 - cenx - minx : x2 = AddNum + x2 - cenx - minx : x3 = AddNum + x3 - cenx - minx
        y1 = AddNum + y1 - ceny - miny : y2 = AddNum + y2 - ceny - miny : y3 = AddNum + y3 - ceny - miny
        '三角形の各辺を求める
        Dim Len1 As Integer = Math.Round(Sqrt((x3 - x2) ^ 2 + (y3 - y2) ^ 2)) / bai 'x2,y2とx3,y3
        Dim Len2 As Integer = Math.Round(Sqrt((x3 - x1) ^ 2 + (y3 - y1) ^ 2)) / bai 'x1,y1とx3,y3
        Dim Len3 As Integer = Math.Round(Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)) / bai 'x1,y1とx2,y2
        '角度
        Dim yakukaku As Integer
        yakukaku = Kakudeg2(x3, y3, x1, y1, x2, y2, 1, yakukaku.ToString & "°", 24, False)
        Dim sakukaku As Integer
        sakukaku = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, sakukaku.ToString & "°", 24, False)
        Dim mkaku As Integer
        mkaku = Kakudeg2(x1, y1, x3, y3, x2, y2, 1, mkaku.ToString & "°", 24, False)
        '角
        If mkaku = 90 Then
            yakukaku = (180 - sakukaku - mkaku)
        Else
            mkaku = (180 - yakukaku - sakukaku)
        End If
        hen(1) = Len3
        hen(2) = Len2
        hen(3) = Len1
        '角
        hen(4) = yakukaku
        hen(5) = sakukaku
        hen(6) = mkaku

        Return hen
    End Function
    ''' <summary>
    ''' Draws symbol st just outside the angle at (x2,y2) formed with the other two points, and
    ''' returns that angle in whole degrees.
    ''' </summary>
    Public Function KakudegKigo2(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, st As String) As Integer
        'x1,y1...点,x2,y2...中心,x3.y3...点
        Dim houkou1 As Single, houkou2 As Single
        Dim shuuryou As Single, kaishi As Single
        Dim kigoFont As New Font("Times New Roman", 24)
        Dim kakudo As Single
        Dim labelX As Integer, labelY As Integer
        ' Directions from the vertex to each point, in degrees from -180 to 180.
        houkou1 = Atan2(y1 - y2, x1 - x2) * 180 / PI
        houkou2 = Atan2(y3 - y2, x3 - x2) * 180 / PI

        ' Adds 360 to one direction when they differ by more than 180, so the span is the inner
        ' angle. Example: 170 and -170 become 170 and 190, giving an angle of 20 and a bisector of
        ' 180.
        If houkou2 - houkou1 > 180 Then
            houkou1 = 360 + houkou1
        ElseIf houkou1 - houkou2 > 180 Then
            houkou2 = 360 + houkou2
        End If

        If houkou1 > houkou2 Then
            shuuryou = houkou1
            kaishi = houkou2
            kakudo = houkou1 - houkou2
        Else
            shuuryou = houkou2
            kaishi = houkou1
            kakudo = houkou2 - houkou1
        End If
        '位置取得
        labelX = x2 - 20 * Cos(((kaishi + shuuryou) / 2 / 180) * PI)
        labelY = y2 - 20 * Sin(((kaishi + shuuryou) / 2 / 180) * PI)
        '記号書き込み
        g2.DrawString(st, kigoFont, Brushes.Black, labelX - 15, labelY - 15)
        kigoFont.Dispose()
        Return Math.Round(Math.Abs(kakudo))

    End Function
    ' Members of the shared drawing routines in Zukei, on this form's own surfaces.
    Function Kakudeg2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        ' These wrappers forward to Zukei with g2 or g22 as the surface; the other arguments pass
        ' through unchanged.
        Return Zukei.Kakudeg2(g2, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    Function Kakudeg22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Return Zukei.Kakudeg22(g22, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    Function KakudegKigo22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal st As String) As Integer
        Return Zukei.KakudegKigo22(g22, x1, y1, x2, y2, x3, y3, st)
    End Function
    Function SenNum2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Return Zukei.SenNum2(g2, x1, y1, x2, y2, x3, y3, us, st, fs, size, bai, write)
    End Function
    Function SenNum22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Return Zukei.SenNum22(g22, x1, y1, x2, y2, x3, y3, us, st, fs, size, bai, write)
    End Function
End Class

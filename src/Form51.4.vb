' Builds geometry figures and fill-in-the-blank proof problems, and holds the point-math helpers
' they use. Souji2 makes a random triangle from stepped side lengths and returns its vertices,
' side lengths and angles, once as drawn and once scaled down. Both triangles are recentred on
' (300,300). The rotation, projection, perpendicular, right-angle-mark and arc-tick helpers return
' points in elements 1 onward of Integer arrays, or draw through pg. mon1 and mon2 call syoki
' first, then draw a random cyclic quadrilateral through pg, copy pic into the main drawing
' through g, and fill the shared arrays monst, stkota, mkota, itist and miti with the statement
' lines, answers and layout numbers.
Partial Public Class Form51
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mon1 and mon2 copy this bitmap into the main drawing at (870,100), scaled to 400×400, which
    ''' matches the 600×600 area they clear through pg.
    ''' </summary>
    Public pic As Bitmap
    ''' <summary>
    ''' Every drawing helper in this class paints through this Graphics, and nothing here assigns
    ''' it, so it must be set before any of them runs.
    ''' </summary>
    Dim pg As Graphics

    ''' <summary>
    ''' Set to 1 by mon1 and to 2 by mon2, so it records which problem is on screen.
    ''' </summary>
    Public monnum As Integer

    ''' <summary>
    ''' Returns 22 slots, with slot 0 unused. Slots 1–6 hold the third vertex, vertex 1 and vertex 2
    ''' of the triangle as drawn. Slots 7–9 hold bx, dx and hh divided by bai. Slots 10–15 and 16–18
    ''' repeat these for the scaled triangle. Slots 19–21 hold three angles from Kakudeg. seigen
    ''' caps every side length before scaling.
    ''' </summary>
    Public Function Souji2(seigen As Integer, bai As Integer) As Integer()

        ' Each triangle's bounding-box centre is moved to this point.
        Dim cx As Integer = 300
        Dim cy As Integer = 300
        Dim kx(4), ky(4), ax, ay, tc, t, bx, cn(4), a, b, dx As Integer
        Dim hh, kind As Integer
        Dim str(21) As Integer

        'まず初期化
        kx(1) = 60 : ky(1) = 500

        ' Each kind fixes a smallest length ss and a step kk, and every side is ss + m·kk. For
        ' example, kind 0 allows 240, 320, 400, 480 or 560.
        Select Case rnd.Next(0, 5)
            Case 0
                Dim ss As Integer = 240
                Dim kk As Integer = 80
                kind = 0
                ' Redraws until hh is at most seigen. If seigen is below ss, no candidate passes
                ' and the loop never ends.
                Do
                    Dim mxx As Integer = rnd.Next(0, 5)
                    hh = ss + mxx * kk
                Loop While hh > seigen
                ' The base runs horizontally from (60,500) to (60+hh,500).
                kx(2) = kx(1) + hh : ky(2) = 500
                ' bx and dx must differ from each other and from hh, stay within seigen, and sum
                ' to more than hh. For example, with hh=480, bx=240 and dx=320 pass (560 > 480),
                ' but bx=dx=320 is redrawn.
                Do
                    bx = ss + rnd.Next(0, 5) * kk
                    dx = ss + rnd.Next(0, 5) * kk
                Loop While bx = dx Or bx = hh Or dx = hh Or bx > seigen Or dx > seigen Or hh >= bx + dx
            Case 1
                Dim ss As Integer = 240
                Dim kk As Integer = 40
                kind = 1
                Do
                    ' Kind 1 steps by 40 over seven values, 240 to 480.
                    Dim mxx As Integer = rnd.Next(0, 7)
                    hh = ss + mxx * kk
                Loop While hh > seigen
                kx(2) = kx(1) + hh : ky(2) = 500
                Do
                    bx = ss + rnd.Next(0, 7) * kk
                    dx = ss + rnd.Next(0, 7) * kk
                Loop While bx = dx Or bx = hh Or dx = hh Or bx > seigen Or dx > seigen Or hh >= bx + dx
            Case 2
                Dim ss As Integer = 240
                Dim kk As Integer = 60
                kind = 2
                Do
                    ' Kind 2 steps by 60, giving 240 to 480.
                    Dim mxx As Integer = rnd.Next(0, 5)
                    hh = ss + mxx * kk
                Loop While hh > seigen
                kx(2) = kx(1) + hh : ky(2) = 500
                Do
                    bx = ss + rnd.Next(0, 5) * kk
                    dx = ss + rnd.Next(0, 5) * kk
                Loop While bx = dx Or bx = hh Or dx = hh Or bx > seigen Or dx > seigen Or hh >= bx + dx
            Case 3
                Dim ss As Integer = 250
                Dim kk As Integer = 50
                kind = 3
                Do
                    Dim mxx As Integer = rnd.Next(0, 5)
                    hh = ss + mxx * kk
                Loop While hh > seigen
                kx(2) = kx(1) + hh : ky(2) = 500
                Do
                    bx = ss + rnd.Next(0, 6) * kk
                    dx = ss + rnd.Next(0, 6) * kk
                Loop While bx = dx Or bx = hh Or dx = hh Or bx > seigen Or dx > seigen Or hh >= bx + dx
            Case 4
                Dim ss As Integer = 240
                Dim kk As Integer = 60
                kind = 4
                Do
                    Dim mxx As Integer = rnd.Next(0, 5)
                    hh = ss + mxx * kk
                Loop While hh > seigen
                kx(2) = kx(1) + hh : ky(2) = 500
                Do
                    ' Kind 4 allows sides up to 540 but a base only up to 480.
                    bx = ss + rnd.Next(0, 6) * kk
                    dx = ss + rnd.Next(0, 6) * kk
                Loop While bx = dx Or bx = hh Or dx = hh Or bx > seigen Or dx > seigen Or hh >= bx + dx
        End Select

        ' The third vertex is read from elements 3 and 4 of Enkouten's result, which receives
        ' vertex 1 paired with bx and vertex 2 paired with dx.
        cn = Enkouten(kx(1), ky(1), bx, kx(2), ky(2), dx)
        kx(3) = cn(3) : ky(3) = cn(4)
        ' a and b track the largest and smallest x, and tc and t the largest and smallest y,
        ' giving the bounding box.
        a = kx(1) : b = kx(1) : tc = ky(1) : t = ky(1)
        For i = 2 To 3
            If a < kx(i) Then a = kx(i)
            If b > kx(i) Then b = kx(i)
            If tc < ky(i) Then tc = ky(i)
            If t > ky(i) Then t = ky(i)
        Next
        ' The Double quotient is rounded to Integer with ties to even, so 560/80 gives 7 and
        ' 300/40 (7.5) gives 8.
        str(7) = bx / bai
        str(8) = dx / bai
        str(9) = hh / bai

        ' The three angles of the unscaled triangle, each call naming the vertices in a different
        ' order. They are reused in slots 19–21 because the later scaling multiplies every side by
        ' one factor and so keeps the angles.
        Dim kaku1 As Integer = Kakudeg(kx(1), ky(1), kx(3), ky(3), kx(2), ky(2), 1, "60", False)
        Dim kaku2 As Integer = Kakudeg(kx(3), ky(3), kx(1), ky(1), kx(2), ky(2), 1, "60", False)
        Dim kaku3 As Integer = Kakudeg(kx(1), ky(1), kx(2), ky(2), kx(3), ky(3), 1, "60", False)
        ' Shift that moves the box centre to (300,300). For example, x spanning 60..540 gives
        ' centre 300 and ax = 0, and y spanning 260..500 gives centre 380, so the vertices move up
        ' 80.
        kx(0) = (a + b) / 2 : ky(0) = (tc + t) / 2
        ax = kx(0) - cx : ay = ky(0) - cy
        For i = 1 To 3
            kx(i) = kx(i) - ax : ky(i) = ky(i) - ay
        Next
        ' Stored as the third vertex first, then the two base ends.
        str(1) = kx(3) : str(2) = ky(3)
        str(3) = kx(1) : str(4) = ky(1)
        str(5) = kx(2) : str(6) = ky(2)

        ' Scales all three lengths by one factor per kind, so the new triangle is similar to the
        ' first. Kinds 0 and 3 pick the factor at random. The Double result is rounded back to
        ' Integer, for example 360·2/3 = 240 for kind 2.
        Select Case kind
            Case 0
                Select Case rnd.Next(0, 3)
                    Case 0
                        hh = hh * 3 / 4 : dx = dx * 3 / 4 : bx = bx * 3 / 4
                    Case 1
                        hh = hh * 5 / 8 : dx = dx * 5 / 8 : bx = bx * 5 / 8
                    Case 2
                        hh = hh * 7 / 8 : dx = dx * 7 / 8 : bx = bx * 7 / 8
                End Select
            Case 1
                hh = hh * 3 / 4 : dx = dx * 3 / 4 : bx = bx * 3 / 4
            Case 2
                hh = hh * 2 / 3 : dx = dx * 2 / 3 : bx = bx * 2 / 3
            Case 3
                Select Case rnd.Next(0, 2)
                    Case 0
                        hh = hh * 3 / 5 : dx = dx * 3 / 5 : bx = bx * 3 / 5
                    Case 1
                        hh = hh * 4 / 5 : dx = dx * 4 / 5 : bx = bx * 4 / 5
                End Select
            Case 4
                hh = hh * 2 / 3 : dx = dx * 2 / 3 : bx = bx * 2 / 3
        End Select

        ' Rebuilds the triangle from the scaled lengths exactly as before: base from (60,500),
        ' third vertex from Enkouten, then recentre.
        kx(1) = 60 : ky(1) = 500
        kx(2) = kx(1) + hh : ky(2) = 500
        cn = Enkouten(kx(1), ky(1), bx, kx(2), ky(2), dx)
        kx(3) = cn(3) : ky(3) = cn(4)
        a = kx(1) : b = kx(1) : tc = ky(1) : t = ky(1)
        For i = 2 To 3
            If a < kx(i) Then a = kx(i)
            If b > kx(i) Then b = kx(i)
            If tc < ky(i) Then tc = ky(i)
            If t > ky(i) Then t = ky(i)
        Next

        kx(0) = (a + b) / 2 : ky(0) = (tc + t) / 2
        ax = kx(0) - cx : ay = ky(0) - cx
        For i = 1 To 3
            kx(i) = kx(i) - ax : ky(i) = ky(i) - ay
        Next

        ' Same vertex order as slots 1–6.
        str(10) = kx(3) : str(11) = ky(3)
        str(12) = kx(1) : str(13) = ky(1)
        str(14) = kx(2) : str(15) = ky(2)
        str(16) = bx / bai
        str(17) = dx / bai
        str(18) = hh / bai
        str(19) = kaku1 : str(20) = kaku2 : str(21) = kaku3

        Return (str)

    End Function

    ''' <summary>
    ''' Returns the foot of the perpendicular from (x3,y3) to the line through (x1,y1),(x2,y2). x
    ''' comes from the projection formula divided by the squared length, and y then follows from the
    ''' line's slope. For example, line (0,0)–(10,0) and point (3,5) give a=300, b=100, x=3, y=0.
    ''' For a vertical line the second step is 0/0, and converting that NaN to Integer throws.
    ''' </summary>
    Public Function Tkten(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer) As Integer()
        Dim x As Integer
        Dim y As Integer
        Dim a As Integer
        Dim b As Integer
        Dim str(2) As Integer
        a = (y3 - y1) * (x2 - x1) * (y2 - y1) + x3 * (x2 - x1) * (x2 - x1) + x1 * (y2 - y1) * (y2 - y1)
        b = (y2 - y1) * (y2 - y1) + (x2 - x1) * (x2 - x1)
        ' x is rounded to Integer before y is computed from it.
        x = a / b
        a = (y2 - y1) * (x - x1) + y1 * (x2 - x1)
        b = (x2 - x1)
        y = a / b
        str(1) = x : str(2) = y
        Return (str)
    End Function

    ''' <summary>
    ''' Draws the right-angle mark at corner (fx2,fy2) between the rays toward (fx1,fy1) and
    ''' (fx3,fy3), using pen1b.
    ''' </summary>
    Public Sub Prkaku3(fx1 As Integer, fy1 As Integer, fx2 As Integer, fy2 As Integer,
                          fx3 As Integer, fy3 As Integer)
        Dim myu As Integer = 20
        Dim kaku, kaku2 As Integer
        ' Ray directions are held as whole degrees, so the mark can be off by up to half a degree.
        kaku = Math.Atan2(fy1 - fy2, fx1 - fx2) * 180 / Math.PI
        kaku2 = Math.Atan2(fy3 - fy2, fx3 - fx2) * 180 / Math.PI

        ' Points 20 pixels along each ray from the corner.
        Dim x1 As Integer = fx2 + myu * Math.Cos(kaku / 180 * Math.PI)
        Dim y1 As Integer = fy2 + myu * Math.Sin(kaku / 180 * Math.PI)
        Dim x2 As Integer = fx2 + myu * Math.Cos(kaku2 / 180 * Math.PI)
        Dim y2 As Integer = fy2 + myu * Math.Sin(kaku2 / 180 * Math.PI)
        ' Completes the parallelogram on those two points, which is a small square when the rays
        ' are perpendicular. Only its two outer sides are drawn.
        Dim x3 As Integer = x1 + x2 - fx2
        Dim y3 As Integer = y1 + y2 - fy2
        pg.DrawLine(pen1b, x1, y1, x3, y3)
        pg.DrawLine(pen1b, x2, y2, x3, y3)

    End Sub

    ''' <summary>
    ''' Rotates (xx,yy,zz) by an degrees about the z-parallel axis through (xx0,yy0), passing z
    ''' through unchanged. Elements 1–3 hold the rounded x, y, z.
    ''' </summary>
    Public Function zturn(xx0 As Integer, yy0 As Integer, zz0 As Integer, xx As Integer,
                      yy As Integer, zz As Integer, an As Integer) As Integer()

        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim str(3) As Integer
        x = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) - (yy - yy0) * Math.Sin(an * Math.PI / 180)
        y = yy0 + (xx - xx0) * Math.Sin(an * Math.PI / 180) + (yy - yy0) * Math.Cos(an * Math.PI / 180)
        z = zz
        str(1) = x
        str(2) = y
        str(3) = z
        Return (str)
    End Function

    ''' <summary>
    ''' Rotates about the x-parallel axis through (yy0,zz0), leaving x as given.
    ''' </summary>
    Public Function xturn(xx0 As Integer, yy0 As Integer, zz0 As Integer, xx As Integer,
                      yy As Integer, zz As Integer, an As Integer) As Integer()

        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim str(3) As Integer
        y = yy0 + (yy - yy0) * Math.Cos(an * Math.PI / 180) - (zz - zz0) * Math.Sin(an * Math.PI / 180)
        z = zz0 + (yy - yy0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        x = xx
        str(1) = x
        str(2) = y
        str(3) = z
        Return (str)
    End Function

    ''' <summary>
    ''' Rotates about the y-parallel axis through (xx0,zz0), with +sin on x and −sin on z, leaving y
    ''' as given.
    ''' </summary>
    Public Function yturn(xx0 As Integer, yy0 As Integer, zz0 As Integer, xx As Integer,
                      yy As Integer, zz As Integer, an As Integer) As Integer()

        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim str(3) As Integer
        x = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) + (zz - zz0) * Math.Sin(an * Math.PI / 180)
        z = zz0 - (xx - xx0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        y = yy
        str(1) = x
        str(2) = y
        str(3) = z
        Return (str)
    End Function

    ''' <summary>
    ''' Applies the z turn by a3 first, then x by a1, then y by a2, all about the same centre. The
    ''' order changes the result because rotations do not commute, and each stage rounds to Integer.
    ''' </summary>
    Public Function Turn(
ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer,
ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer,
        ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer) As Integer()


        Dim s1(3), s2(3), s3(3) As Integer

        s1 = zturn(xx0, yy0, zz0, xx, yy, zz, a3)
        s2 = xturn(xx0, yy0, zz0, s1(1), s1(2), s1(3), a1)
        s3 = yturn(xx0, yy0, zz0, s2(1), s2(2), s2(3), a2)
        Return (s3)

    End Function

    ''' <summary>
    ''' Returns a second point on the line through (cx,cy) perpendicular to segment (x1,y1)–(x2,y2),
    ''' using slope (x1−x2)/(y2−y1). For example, segment (0,0)–(10,10) with centre (5,5) gives
    ''' (0,10). If y1 = y2 and x1 ≠ x2, the division is by zero and the conversion to Integer
    ''' throws.
    ''' </summary>
    Public Function Suisen(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, cx As Integer, cy As Integer) As Integer()
        Dim x As Integer
        Dim y As Integer
        Dim str(2) As Integer
        ' A vertical segment has a horizontal perpendicular, so the point is placed 100 to the
        ' right.
        If x1 = x2 Then
            x = cx + 100
            y = cy
        Else
            ' The x chosen must differ from cx, otherwise the returned point would coincide with
            ' the centre.
            If x1 = cx Then
                x = x2
                y = (x1 - x2) * (x2 - cx) / (y2 - y1) + cy
            Else
                x = x1
                y = (x1 - x2) * (x1 - cx) / (y2 - y1) + cy
            End If
        End If
        str(1) = x : str(2) = y
        Return (str)
    End Function

    ''' <summary>
    ''' Draws one 16-pixel tick across the circle of radius rr about (cx,cy), at the angle midway
    ''' between an1 and an2. It builds a radial segment from rr−8 to rr+8 right of centre and
    ''' rotates both ends with Tenkaiten. For example, an1=0 and an2=90 put it at 45°.
    ''' </summary>
    Public Sub GKoEkigo1(cx As Integer, cy As Integer, rr As Integer, an1 As Single, an2 As Single)
        Dim x(2), y(2) As Integer
        Dim xx(2), yy(2) As Integer
        Dim str(2) As Integer
        x(1) = cx + rr - 8 : x(2) = cx + rr + 8 : y(1) = cy : y(2) = cy
        For i = 1 To 2
            str = Tenkaiten(cx, cy, x(i), y(i), (an1 + an2) / 2)
            xx(i) = str(1) : yy(i) = str(2)
        Next
        pg.DrawLine(pen2b, xx(1), yy(1), xx(2), yy(2))
    End Sub

    ''' <summary>
    ''' Same as GKoEkigo1 but with two parallel ticks 6 pixels apart (y ±3 before rotation).
    ''' </summary>
    Public Sub GKoEkigo(cx As Integer, cy As Integer, rr As Integer, an1 As Single, an2 As Single)

        Dim x(4), y(4) As Integer
        Dim xx(4), yy(4) As Integer
        Dim str(2) As Integer
        x(1) = cx + rr - 8 : x(2) = cx + rr + 8 : x(3) = cx + rr - 8 : x(4) = cx + rr + 8
        y(1) = cy - 3 : y(2) = cy - 3 : y(3) = cy + 3 : y(4) = cy + 3
        For i = 1 To 4
            str = Tenkaiten(cx, cy, x(i), y(i), (an1 + an2) / 2)
            xx(i) = str(1) : yy(i) = str(2)
        Next
        pg.DrawLine(pen2b, xx(1), yy(1), xx(2), yy(2))
        pg.DrawLine(pen2b, xx(3), yy(3), xx(4), yy(4))

    End Sub

    ''' <summary>
    ''' Rotates (xx,yy) about (cx,cy) by an degrees. With y growing downward, positive an turns
    ''' clockwise on screen: (cx+10,cy) at 90 becomes (cx,cy+10).
    ''' </summary>
    Public Function Tenkaiten(cx As Integer, cy As Integer, xx As Integer, yy As Integer, an As Single) As Integer()
        Dim x, y, rxx, ryy As Integer
        Dim str(2) As Integer
        Dim myu As Single = an / 180 * Math.PI
        rxx = xx - cx : ryy = yy - cy
        x = cx + rxx * Math.Cos(myu) - ryy * Math.Sin(myu)
        y = cy + rxx * Math.Sin(myu) + ryy * Math.Cos(myu)
        str(1) = x : str(2) = y
        Return (str)
    End Function

    ''' <summary>
    ''' Builds problem 1: a random cyclic quadrilateral ABCD with BD bisecting ∠ABC, and a blanked
    ''' proof that △AED ∽ △BEC.
    ''' </summary>
    Public Sub mon1()
        syoki()
        Button9.Show()
        Dim str(20) As String
        monnum = 1
        ' g clears the whole 1300×600 drawing, and pg only the 600×600 figure area.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim dx(10), dy(10), str2(2), kaku(5) As Integer
        Dim cx As Integer = 300
        Dim cy As Integer = 300
        Dim r As Integer = 250

        ' With y downward, C (10–24°) sits right of and slightly below O, B mirrors it across the
        ' vertical through O, and A (250–289°) lies near the top.
        kaku(1) = rnd.Next(10, 25)
        kaku(2) = 180 - kaku(1)
        kaku(3) = rnd.Next(250, 290)
        ' D is the midpoint of the arc from A through 360° to C, which avoids B. The arcs AD and
        ' DC are therefore equal and BD bisects ∠ABC. For example, kaku(1)=20 and kaku(3)=260 give
        ' 260 + 120/2 = 320, and a .5 result rounds to even.
        kaku(4) = kaku(3) + (360 - kaku(3) + kaku(1)) / 2

        For i = 1 To 4
            dx(i) = cx + r * Math.Cos(kaku(i) / 180 * Math.PI)
            dy(i) = cy + r * Math.Sin(kaku(i) / 180 * Math.PI)
        Next


        ' E is read from elements 1 and 2 of Kouten's result for lines C–A and B–D.
        str2 = Kouten(dx(1), dy(1), dx(3), dy(3), dx(2), dy(2), dx(4), dy(4))
        dx(5) = str2(1) : dy(5) = str2(2)

        pg.DrawArc(pen2b, cx - r, cy - r, 2 * r, 2 * r, 0, 360)

        ' All six chords among the four points.
        pg.DrawLine(pen2b, dx(1), dy(1), dx(2), dy(2))
        pg.DrawLine(pen2b, dx(2), dy(2), dx(3), dy(3))
        pg.DrawLine(pen2b, dx(1), dy(1), dx(3), dy(3))
        pg.DrawLine(pen2b, dx(4), dy(4), dx(3), dy(3))
        pg.DrawLine(pen2b, dx(4), dy(4), dx(2), dy(2))
        pg.DrawLine(pen2b, dx(4), dy(4), dx(1), dy(1))

        pg.FillEllipse(Brushes.Black, cx - 4, cy - 4, 8, 8)

        ' Point 3 is labelled A, 2 B, 1 C and 4 D, and the offsets keep the labels off the lines.
        pg.DrawString("A", fntc, Brushes.Black, dx(3) - 32, dy(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, dx(2) - 45, dy(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, dx(1) + 5, dy(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, dx(4) - 22, dy(4) - 45)
        pg.DrawString("E", fntc, Brushes.Black, dx(5) - 22, dy(5) + 5)
        pg.DrawString("O", fntc, Brushes.Black, cx - 5, cy + 5)

        ' str holds the statement with numbered blanks, str(20) holds the plain prove-it version,
        ' and stkota holds the completed lines in matching slots.
        str(1) = "　下の文は，点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△AEDと△BECが相似であることを証明したものである。(　　)に適語を入れなさい。"
        str(20) = "　点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△AEDと△BECが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△AEDと△BECが相似であることを証明したものである。(　　)に適語を入れなさい。"
        str(2) = "△AEDと( 1 )で"
        str(3) = "　１つの( 2 )に対する( 3 )は等しいので，"
        str(4) = "　　∠DAE=( 4 )・・・・①"
        str(5) = "　　( 5 )・・・・②"
        str(6) = "①,②より，( 6 )が( 7 )等しいから"
        str(7) = "　( 8 )"
        str(8) = "　"
        str(9) = "　"
        str(10) = "　"
        stkota(2) = "△AEDと△BECで"
        stkota(3) = "　１つの弧に対する円周角は等しいので，"
        stkota(4) = "　　∠DAE=∠CBE・・・・①"
        stkota(5) = "　　∠ADE=∠BCE・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　△AED∽△BEC"
        stkota(8) = "　"
        stkota(9) = "　"
        stkota(10) = "　"

        ' mkota(n) is the answer for blank "( n )". Slots 9 and 10 are empty because this proof
        ' has eight blanks.
        mkota(1) = "△BEC" : mkota(2) = "弧" : mkota(3) = "円周角"
        mkota(4) = "∠CBE" : mkota(5) = "∠ADE=∠BCE"
        mkota(6) = "２組の角" : mkota(7) = "それぞれ"
        mkota(8) = "△AED∽△BEC" : mkota(9) = ""
        mkota(10) = ""


        ' Copies pic scaled from 600 to 400 pixels, beside the text.
        g.DrawImage(pic, 870, 100, 400, 400)

        ' Statement lines are written at y = 100 through 420, 40 apart.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, str(1), 45)
        Gyou2(60, 100, str(2), 44)
        Gyou2(60, 140, str(3), 44)
        Gyou2(60, 180, str(4), 44)
        Gyou2(60, 220, str(5), 44)
        Gyou2(60, 260, str(6), 44)
        Gyou2(60, 300, str(7), 44)
        Gyou2(60, 340, str(8), 44)
        Gyou2(60, 380, str(9), 44)
        Gyou2(60, 420, str(10), 44)

        ' One value per text line, rising by 200.
        itist(1) = 0 : itist(2) = 200 : itist(3) = 400
        itist(4) = 600 : itist(5) = 800 : itist(6) = 1000 : itist(7) = 1200
        itist(8) = 1400 : itist(9) = 1600 : itist(10) = 1800

        ' Copies all twenty lines. Slots 11–19 were never set and stay Nothing.
        For i = 1 To 20
            monst(i) = str(i)
        Next

        ' miti(2)–miti(10) repeat the y positions given to Gyou2. miti(17)–miti(19) repeat the
        ' image size and position, and miti(20) repeats the 44 passed to Gyou2.
        miti(1) = 0 : miti(2) = 100 : miti(3) = 140 : miti(4) = 180 : miti(5) = 220
        miti(6) = 260 : miti(7) = 300 : miti(8) = 340 : miti(9) = 380 : miti(10) = 420
        miti(16) = 3 : miti(17) = 400 : miti(18) = 870 : miti(19) = 100 : miti(20) = 44

        PictureBox1.Image = img

    End Sub

    ''' <summary>
    ''' Same random figure as mon1 (identical angle ranges, drawing and labels), with a blanked
    ''' proof that △AED ∽ △BAD from the common angle at D and the bisector. This proof uses all ten
    ''' lines and ten blanks.
    ''' </summary>
    Public Sub mon2()
        syoki()
        Button9.Show()
        Dim str(20) As String
        monnum = 2
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim dx(10), dy(10), str2(2), kaku(5) As Integer
        Dim cx As Integer = 300
        Dim cy As Integer = 300
        Dim r As Integer = 250

        kaku(1) = rnd.Next(10, 25)
        kaku(2) = 180 - kaku(1)
        kaku(3) = rnd.Next(250, 290)
        ' As in mon1, D is the midpoint of arc AC away from B, so BD bisects ∠ABC.
        kaku(4) = kaku(3) + (360 - kaku(3) + kaku(1)) / 2

        For i = 1 To 4
            dx(i) = cx + r * Math.Cos(kaku(i) / 180 * Math.PI)
            dy(i) = cy + r * Math.Sin(kaku(i) / 180 * Math.PI)
        Next


        ' E is read from elements 1 and 2 of Kouten's result for lines C–A and B–D.
        str2 = Kouten(dx(1), dy(1), dx(3), dy(3), dx(2), dy(2), dx(4), dy(4))
        dx(5) = str2(1) : dy(5) = str2(2)

        pg.DrawArc(pen2b, cx - r, cy - r, 2 * r, 2 * r, 0, 360)

        pg.DrawLine(pen2b, dx(1), dy(1), dx(2), dy(2))
        pg.DrawLine(pen2b, dx(2), dy(2), dx(3), dy(3))
        pg.DrawLine(pen2b, dx(1), dy(1), dx(3), dy(3))
        pg.DrawLine(pen2b, dx(4), dy(4), dx(3), dy(3))
        pg.DrawLine(pen2b, dx(4), dy(4), dx(2), dy(2))
        pg.DrawLine(pen2b, dx(4), dy(4), dx(1), dy(1))

        pg.FillEllipse(Brushes.Black, cx - 4, cy - 4, 8, 8)

        pg.DrawString("A", fntc, Brushes.Black, dx(3) - 32, dy(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, dx(2) - 45, dy(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, dx(1) + 5, dy(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, dx(4) - 22, dy(4) - 45)
        pg.DrawString("E", fntc, Brushes.Black, dx(5) - 22, dy(5) + 5)
        pg.DrawString("O", fntc, Brushes.Black, cx - 5, cy + 5)

        str(1) = "　下の文は，点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△AEDと△BADが相似であることを証明したものである。(　　)に適語を入れなさい。"
        str(20) = "　点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△AEDと△BADが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，点A～Dが円Oの円周上にあり，∠ABCの二等分線上に点Dがある。線分ACとBDの交点をEとしたとき，△AEDと△BADが相似であることを証明したものである。(　　)に適語を入れなさい。"
        str(2) = "△AEDと( 1 )で"
        str(3) = "　共通な角より，∠ADE=( 2 )・・・・①"
        str(4) = "　１つの( 3 )に対する( 4 )は等しいので，"
        str(5) = "　　∠EAD=( 5 )・・・・②"
        str(6) = "　∠ABCの二等分線上に点Dより，"
        str(7) = "　　( 6 )・・・・③"
        str(8) = "　②,③より，( 7 )・・・・④"
        str(9) = "①,④より，( 8 )が( 9 )等しいから"
        str(10) = "　( 10 )"
        stkota(2) = "△AEDと△BADで"
        stkota(3) = "　共通な角より，∠ADE=∠BDA・・・・①"
        stkota(4) = "　１つの弧に対する円周角は等しいので，"
        stkota(5) = "　　∠EAD=∠CBD・・・・②"
        stkota(6) = "　∠ABCの二等分線上に点Dより，"
        stkota(7) = "　　∠CBD=∠ABD・・・・③"
        stkota(8) = "　②,③より，∠EAD=∠ABD・・・・④"
        stkota(9) = "①,④より，２組の角がそれぞれ等しいから"
        stkota(10) = "　△AED∽△BAD"

        ' Answers for blanks (1) to (10), in order.
        mkota(1) = "△BAD" : mkota(2) = "∠BDA" : mkota(3) = "弧"
        mkota(4) = "円周角" : mkota(5) = "∠CBD"
        mkota(6) = "∠CBD=∠ABD" : mkota(7) = "∠EAD=∠ABD"
        mkota(8) = "２組の角" : mkota(9) = "それぞれ"
        mkota(10) = "△AED∽△BAD"


        g.DrawImage(pic, 870, 100, 400, 400)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, str(1), 45)
        Gyou2(60, 100, str(2), 44)
        Gyou2(60, 140, str(3), 44)
        Gyou2(60, 180, str(4), 44)
        Gyou2(60, 220, str(5), 44)
        Gyou2(60, 260, str(6), 44)
        Gyou2(60, 300, str(7), 44)
        Gyou2(60, 340, str(8), 44)
        Gyou2(60, 380, str(9), 44)
        Gyou2(60, 420, str(10), 44)

        ' The gaps widen to 300–400 from slot 7 onward, unlike mon1's steady 200.
        itist(1) = 0 : itist(2) = 200 : itist(3) = 400
        itist(4) = 600 : itist(5) = 800 : itist(6) = 1000 : itist(7) = 1300
        itist(8) = 1600 : itist(9) = 2000 : itist(10) = 2300

        ' Slots 11–19 stay Nothing here as well.
        For i = 1 To 20
            monst(i) = str(i)
        Next

        miti(1) = 0 : miti(2) = 100 : miti(3) = 140 : miti(4) = 180 : miti(5) = 220
        miti(6) = 260 : miti(7) = 300 : miti(8) = 340 : miti(9) = 380 : miti(10) = 420
        miti(16) = 3 : miti(17) = 400 : miti(18) = 870 : miti(19) = 100 : miti(20) = 44

        PictureBox1.Image = img

    End Sub

End Class

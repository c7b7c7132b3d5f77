' Generates random geometry exercises and draws their figures on the shared Graphics pg, using
' integer pixel coordinates throughout. Souji2 builds a random triangle and a scaled copy of it
' and packs both into one parameter array. Tkten, Suisen, Tenkaiten and the three axis rotations
' combined by Turn supply point constructions, and Prkaku3 and GKoEkigo draw angle marks. mon1
' produces one complete problem. It draws a triangle cut by parallel lines, then fills the shared
' arrays ox, stkota, mkota and monst and the position tables miti and itist with the question, the
' worked answer and one answer per blank.
Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mon1 copies this onto g at (800,30), scaled to 500 by 500.
    ''' </summary>
    Public pic As Bitmap
    ''' <summary>
    ''' Every drawing call here goes through pg, and none of these methods assign it, so it must
    ''' already refer to a Graphics before Prkaku3, GKoEkigo or mon1 runs.
    ''' </summary>
    Dim pg As Graphics

    ''' <summary>
    ''' mon1 sets this to 1 when it builds its problem.
    ''' </summary>
    Public monnum As Integer

    ''' <summary>
    ''' Returns a 22-slot array. Slots 1 to 6 hold the vertices (third, first, second) of a random
    ''' triangle centred on (300,300), 7 to 9 its sides divided by bai, 10 to 18 the same data for a
    ''' copy with every side scaled by one factor, and 19 to 21 three Kakudeg results. Slot 0 stays
    ''' 0, and seigen caps the unscaled side lengths.
    ''' </summary>
    Function Souji2(ByVal seigen As Integer, ByVal bai As Integer) As Integer()
        Dim tx, ty As Integer
        Dim dgx(4) As Integer
        Dim dgy(4) As Integer
        Dim ksn1, ksn2, ksn3 As Integer
        Dim ox(4) As Integer
        Dim kx, ky As Integer
        Dim s As Integer
        Dim i As Integer
        Dim mix, miy, mgx, mgy As Integer
        Dim dx4, dy4 As Integer
        Dim prmt(21) As Integer
        ' Each triangle's bounding box is moved so its centre lands on (tx, ty).
        tx = 300
        ty = 300
        ' Vertex 1 is fixed and vertex 2 sits on the same horizontal line, ksn3 to its right, so
        ' ksn3 is the base.
        dgx(1) = 60
        dgy(1) = 500
        ' Each case fixes a base length kx and a step ky, so every side is kx plus a multiple of
        ' ky. It also records s, which picks the scale factor later.
        Select Case rnd.Next(0, 5)
            Case 0
                kx = 240
                ky = 80
                s = 0
                Do
                    ' rnd.Next(0, 5) gives 0 to 4, so ksn3 is one of 240, 320, 400, 480 or 560.
                    ' With seigen = 400 the loop redraws until it gets 240, 320 or 400, and a
                    ' seigen below kx keeps it looping forever.
                    ksn3 = kx + rnd.Next(0, 5) * ky
                Loop While ksn3 > seigen
                dgx(2) = dgx(1) + ksn3
                dgy(2) = 500
                Do
                    ' The other two sides must differ from each other and from the base, stay
                    ' within seigen and together exceed the base. If seigen admits fewer than
                    ' three distinct lengths, this loop never ends.
                    ksn1 = kx + rnd.Next(0, 5) * ky
                    ksn2 = kx + rnd.Next(0, 5) * ky
                Loop Until ksn1 <> ksn2 And ksn1 <> ksn3 And ksn2 <> ksn3 And ksn1 <= seigen And ksn2 <= seigen And ksn3 < ksn1 + ksn2
            Case 1
                kx = 240
                ky = 40
                s = 1
                Do
                    ksn3 = kx + rnd.Next(0, 7) * ky
                Loop While ksn3 > seigen
                dgx(2) = dgx(1) + ksn3
                dgy(2) = 500
                Do
                    ksn1 = kx + rnd.Next(0, 7) * ky
                    ksn2 = kx + rnd.Next(0, 7) * ky
                Loop Until ksn1 <> ksn2 And ksn1 <> ksn3 And ksn2 <> ksn3 And ksn1 <= seigen And ksn2 <= seigen And ksn3 < ksn1 + ksn2
            Case 2
                kx = 240
                ky = 60
                s = 2
                Do
                    ksn3 = kx + rnd.Next(0, 5) * ky
                Loop While ksn3 > seigen
                dgx(2) = dgx(1) + ksn3
                dgy(2) = 500
                Do
                    ksn1 = kx + rnd.Next(0, 5) * ky
                    ksn2 = kx + rnd.Next(0, 5) * ky
                Loop Until ksn1 <> ksn2 And ksn1 <> ksn3 And ksn2 <> ksn3 And ksn1 <= seigen And ksn2 <= seigen And ksn3 < ksn1 + ksn2
            Case 3
                kx = 250
                ky = 50
                s = 3
                Do
                    ksn3 = kx + rnd.Next(0, 5) * ky
                Loop While ksn3 > seigen
                dgx(2) = dgx(1) + ksn3
                dgy(2) = 500
                Do
                    ksn1 = kx + rnd.Next(0, 6) * ky
                    ksn2 = kx + rnd.Next(0, 6) * ky
                Loop Until ksn1 <> ksn2 And ksn1 <> ksn3 And ksn2 <> ksn3 And ksn1 <= seigen And ksn2 <= seigen And ksn3 < ksn1 + ksn2
            Case 4
                kx = 240
                ky = 60
                s = 4
                Do
                    ksn3 = kx + rnd.Next(0, 5) * ky
                Loop While ksn3 > seigen
                dgx(2) = dgx(1) + ksn3
                dgy(2) = 500
                Do
                    ksn1 = kx + rnd.Next(0, 6) * ky
                    ksn2 = kx + rnd.Next(0, 6) * ky
                Loop Until ksn1 <> ksn2 And ksn1 <> ksn3 And ksn2 <> ksn3 And ksn1 <= seigen And ksn2 <= seigen And ksn3 < ksn1 + ksn2
        End Select
        ' Elements 3 and 4 of Enkouten's result, given each fixed vertex with one side length,
        ' become vertex 3.
        ox = Enkouten(dgx(1), dgy(1), ksn1, dgx(2), dgy(2), ksn2)
        dgx(3) = ox(3)
        dgy(3) = ox(4)
        ' Whatever the names suggest, mix and miy end as the largest coordinates and mgx and mgy
        ' as the smallest.
        mix = dgx(1)
        mgx = dgx(1)
        miy = dgy(1)
        mgy = dgy(1)
        For i = 2 To 3
            If mix < dgx(i) Then
                mix = dgx(i)
            End If
            If mgx > dgx(i) Then
                mgx = dgx(i)
            End If
            If miy < dgy(i) Then
                miy = dgy(i)
            End If
            If mgy > dgy(i) Then
                mgy = dgy(i)
            End If
        Next i

        ' Storing the Double quotient in an Integer rounds to nearest, with halves going to even.
        ' bai = 0 gives an infinite quotient, and that conversion throws OverflowException.
        prmt(7) = ksn1 / bai
        prmt(8) = ksn2 / bai
        prmt(9) = ksn3 / bai
        Dim d, e, f As Integer
        ' All three values come from the unscaled triangle before it is moved, and each call names
        ' the vertices in a different order.
        d = Kakudeg(dgx(1), dgy(1), dgx(3), dgy(3), dgx(2), dgy(2), 1, "60", False)
        e = Kakudeg(dgx(3), dgy(3), dgx(1), dgy(1), dgx(2), dgy(2), 1, "60", False)
        f = Kakudeg(dgx(1), dgy(1), dgx(2), dgy(2), dgx(3), dgy(3), 1, "60", False)
        ' Example: vertices spanning x from 60 to 460 give a centre of 260 and dx4 = -40, so every
        ' x moves 40 to the right.
        dgx(0) = (mix + mgx) / 2
        dgy(0) = (miy + mgy) / 2
        dx4 = dgx(0) - tx
        dy4 = dgy(0) - ty
        For i = 1 To 3
            dgx(i) = dgx(i) - dx4
            dgy(i) = dgy(i) - dy4
        Next i
        prmt(1) = dgx(3)
        prmt(2) = dgy(3)
        prmt(3) = dgx(1)
        prmt(4) = dgy(1)
        prmt(5) = dgx(2)
        prmt(6) = dgy(2)
        ' Case 0 picks 3/4, 5/8 or 7/8 at random, case 3 picks 3/5 or 4/5, and cases 1, 2 and 4
        ' use fixed factors. Each product is rounded back to Integer, e.g. 320 * 5 / 8 = 200.
        Select Case s
            Case 0
                Select Case rnd.Next(0, 3)
                    Case 0
                        ksn3 = ksn3 * 3 / 4
                        ksn2 = ksn2 * 3 / 4
                        ksn1 = ksn1 * 3 / 4
                    Case 1
                        ksn3 = ksn3 * 5 / 8
                        ksn2 = ksn2 * 5 / 8
                        ksn1 = ksn1 * 5 / 8
                    Case 2
                        ksn3 = ksn3 * 7 / 8
                        ksn2 = ksn2 * 7 / 8
                        ksn1 = ksn1 * 7 / 8
                End Select
            Case 1
                ksn3 = ksn3 * 3 / 4
                ksn2 = ksn2 * 3 / 4
                ksn1 = ksn1 * 3 / 4
            Case 2
                ksn3 = ksn3 * 2 / 3
                ksn2 = ksn2 * 2 / 3
                ksn1 = ksn1 * 2 / 3
            Case 3
                Select Case rnd.Next(0, 2)
                    Case 0
                        ksn3 = ksn3 * 3 / 5
                        ksn2 = ksn2 * 3 / 5
                        ksn1 = ksn1 * 3 / 5
                    Case 1
                        ksn3 = ksn3 * 4 / 5
                        ksn2 = ksn2 * 4 / 5
                        ksn1 = ksn1 * 4 / 5
                End Select
            Case 4
                ksn3 = ksn3 * 2 / 3
                ksn2 = ksn2 * 2 / 3
                ksn1 = ksn1 * 2 / 3
        End Select
        ' The copy is rebuilt from the same start vertex and re-centred, so slots 10 to 18 line up
        ' with slots 1 to 9.
        dgx(1) = 60
        dgy(1) = 500
        dgx(2) = dgx(1) + ksn3
        dgy(2) = 500
        ox = Enkouten(dgx(1), dgy(1), ksn1, dgx(2), dgy(2), ksn2)
        dgx(3) = ox(3)
        dgy(3) = ox(4)
        mix = dgx(1)
        mgx = dgx(1)
        miy = dgy(1)
        mgy = dgy(1)
        For i = 2 To 3
            If mix < dgx(i) Then
                mix = dgx(i)
            End If
            If mgx > dgx(i) Then
                mgx = dgx(i)
            End If
            If miy < dgy(i) Then
                miy = dgy(i)
            End If
            If mgy > dgy(i) Then
                mgy = dgy(i)
            End If
        Next i
        dgx(0) = (mix + mgx) / 2
        dgy(0) = (miy + mgy) / 2
        dx4 = dgx(0) - tx
        dy4 = dgy(0) - tx
        For i = 1 To 3
            dgx(i) = dgx(i) - dx4
            dgy(i) = dgy(i) - dy4
        Next i
        prmt(10) = dgx(3)
        prmt(11) = dgy(3)
        prmt(12) = dgx(1)
        prmt(13) = dgy(1)
        prmt(14) = dgx(2)
        prmt(15) = dgy(2)
        prmt(16) = ksn1 / bai
        prmt(17) = ksn2 / bai
        prmt(18) = ksn3 / bai
        prmt(19) = d
        prmt(20) = e
        prmt(21) = f
        Return prmt
    End Function

    ''' <summary>
    ''' Returns, in elements 1 and 2, the foot of the perpendicular from (x3, y3) to the line
    ''' through (x1, y1) and (x2, y2). Example: for the line (0,0)–(10,0) and the point (4,7), s =
    ''' 400 and t = 100 give tx = 4, then ty = 0 / 10 = 0, so the foot is (4,0). ty divides by x2 -
    ''' x1, so x1 &lt;&gt; x2 is required.
    ''' </summary>
    Function Tkten(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer) As Integer()
        Dim tx, ty As Integer
        Dim ans(2) As Integer
        Dim s As Integer
        s = (y3 - y1) * (x2 - x1) * (y2 - y1) + x3 * (x2 - x1) * (x2 - x1) + x1 * (y2 - y1) * (y2 - y1)
        Dim t As Integer
        t = (y2 - y1) * (y2 - y1) + (x2 - x1) * (x2 - x1)
        ' tx is x1 + ((x3-x1)dx + (y3-y1)dy)dx / (dx²+dy²) collected over one denominator, then
        ' rounded.
        tx = s / t
        ' ty is read off the line's own equation at x = tx.
        s = (y2 - y1) * (tx - x1) + y1 * (x2 - x1)
        t = x2 - x1
        ty = s / t
        ans(1) = tx
        ans(2) = ty
        Return ans
    End Function

    ''' <summary>
    ''' Draws a right-angle mark at (fx2, fy2). It takes two points rr pixels along the rays toward
    ''' (fx1, fy1) and (fx3, fy3) and joins each to the fourth corner of the parallelogram they span
    ''' with the vertex.
    ''' </summary>
    Sub Prkaku3(ByVal fx1 As Integer, ByVal fy1 As Integer, ByVal fx2 As Integer, ByVal fy2 As Integer, ByVal fx3 As Integer, ByVal fy3 As Integer)
        Dim rr As Integer = 20
        Dim kakudeg1, kakudeg2 As Integer
        ' The angles are Integer, so each ray direction is rounded to a whole degree before it is
        ' used.
        kakudeg1 = Math.Atan2(fy1 - fy2, fx1 - fx2) * 180 / Math.PI
        kakudeg2 = Math.Atan2(fy3 - fy2, fx3 - fx2) * 180 / Math.PI
        Dim gx1, gx2, gx3, gy1, gy2, gy3 As Integer
        gx1 = fx2 + rr * Math.Cos(kakudeg1 / 180 * Math.PI)
        gy1 = fy2 + rr * Math.Sin(kakudeg1 / 180 * Math.PI)
        gx2 = fx2 + rr * Math.Cos(kakudeg2 / 180 * Math.PI)
        gy2 = fy2 + rr * Math.Sin(kakudeg2 / 180 * Math.PI)
        ' g1 + g2 - vertex completes the parallelogram, which is a 20-pixel square when the rays
        ' are perpendicular.
        gx3 = gx1 + gx2 - fx2
        gy3 = gy1 + gy2 - fy2
        pg.DrawLine(pen1b, gx1, gy1, gx3, gy3)
        pg.DrawLine(pen1b, gx2, gy2, gx3, gy3)
    End Sub

    ''' <summary>
    ''' Rotates (xx, yy, zz) by an degrees about the axis parallel to z through (xx0, yy0, zz0). z
    ''' is copied unchanged, and the results are rounded into elements 1 to 3.
    ''' </summary>
    Function zturn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer, ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer, ByVal an As Integer) As Integer()
        Dim tx, ty, tz As Integer
        Dim ans(3) As Integer
        tx = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) - (yy - yy0) * Math.Sin(an * Math.PI / 180)
        ty = yy0 + (xx - xx0) * Math.Sin(an * Math.PI / 180) + (yy - yy0) * Math.Cos(an * Math.PI / 180)
        tz = zz
        ans(1) = tx
        ans(2) = ty
        ans(3) = tz
        Return ans
    End Function

    ''' <summary>
    ''' Same rotation about the axis parallel to x: y and z turn and x is copied.
    ''' </summary>
    Function xturn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer, ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer, ByVal an As Integer) As Integer()
        Dim tx, ty, tz As Integer
        Dim ans(3) As Integer
        ty = yy0 + (yy - yy0) * Math.Cos(an * Math.PI / 180) - (zz - zz0) * Math.Sin(an * Math.PI / 180)
        tz = zz0 + (yy - yy0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        tx = xx
        ans(1) = tx
        ans(2) = ty
        ans(3) = tz
        Return ans
    End Function

    ''' <summary>
    ''' Rotation about the axis parallel to y, using x' = x0 + dx·cos + dz·sin and z' = z0 - dx·sin
    ''' + dz·cos. ty holds the new x and tx the unchanged y, but the array still returns x, y, z.
    ''' </summary>
    Function yturn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer, ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer, ByVal an As Integer) As Integer()
        Dim tx, ty, tz As Integer
        Dim ans(3) As Integer
        ty = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) + (zz - zz0) * Math.Sin(an * Math.PI / 180)
        tz = zz0 - (xx - xx0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        tx = yy
        ans(1) = ty
        ans(2) = tx
        ans(3) = tz
        Return ans
    End Function

    ''' <summary>
    ''' Applies the z rotation by a3, then the x rotation by a1, then the y rotation by a2.
    ''' Rotations do not commute, so this order is part of the result, and rounding at each step
    ''' lets errors add up.
    ''' </summary>
    Function Turn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer, ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer, ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer) As Integer()
        Dim qx(3), ax(3), bx(3) As Integer
        qx = zturn(xx0, yy0, zz0, xx, yy, zz, a3)
        ax = xturn(xx0, yy0, zz0, qx(1), qx(2), qx(3), a1)
        bx = yturn(xx0, yy0, zz0, ax(1), ax(2), ax(3), a2)
        Return bx
    End Function

    ''' <summary>
    ''' Returns a second point on the line through (cx, cy) perpendicular to the line through the
    ''' two given points. A vertical given line yields (cx + 100, cy). Otherwise it uses the x of
    ''' whichever given point differs from cx and gets y from the slope (x1 - x2)/(y2 - y1), which
    ''' needs y1 &lt;&gt; y2.
    ''' </summary>
    Function Suisen(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal cx As Integer, ByVal cy As Integer) As Integer()
        Dim tx, ty As Integer
        Dim ans(2) As Integer
        If x1 = x2 Then
            tx = cx + 100
            ty = cy
        Else
            If x1 = cx Then
                tx = x2
                ty = (x1 - x2) * (x2 - cx) / (y2 - y1) + cy
            Else
                tx = x1
                ty = (x1 - x2) * (x1 - cx) / (y2 - y1) + cy
            End If
        End If
        ans(1) = tx
        ans(2) = ty
        Return ans
    End Function

    Sub GKoEkigo(ByVal cx As Integer, ByVal cy As Integer, ByVal rr As Integer, ByVal an1 As Single, ByVal an2 As Single)
        Dim x1(4), y1(4), x2(4), y2(4) As Integer
        Dim zz(2) As Integer
        x1(1) = cx + rr - 8
        x1(2) = cx + rr + 8
        x1(3) = cx + rr - 8
        x1(4) = cx + rr + 8
        y1(1) = cy - 3
        y1(2) = cy - 3
        y1(3) = cy + 3
        y1(4) = cy + 3
        For i = 1 To 4
            zz = Tenkaiten(cx, cy, x1(i), y1(i), (an1 + an2) / 2)
            x2(i) = zz(1)
            y2(i) = zz(2)
        Next i
        pg.DrawLine(pen2b, x2(1), y2(1), x2(2), y2(2))
        pg.DrawLine(pen2b, x2(3), y2(3), x2(4), y2(4))
    End Sub

    ''' <summary>
    ''' Rotates (xx, yy) about (cx, cy) by an degrees and rounds the result. Screen y grows
    ''' downward, so a positive angle turns clockwise: (cx + 10, cy) at 90 degrees becomes (cx, cy +
    ''' 10).
    ''' </summary>
    Function Tenkaiten(ByVal cx As Integer, ByVal cy As Integer, ByVal xx As Integer, ByVal yy As Integer, ByVal an As Single) As Integer()
        Dim ans(2) As Integer
        Dim rad As Single
        Dim dx, dy, tx, ty As Integer
        rad = an / 180 * Math.PI
        dx = xx - cx
        dy = yy - cy
        tx = cx + dx * Math.Cos(rad) - dy * Math.Sin(rad)
        ty = cy + dx * Math.Sin(rad) + dy * Math.Cos(rad)
        ans(1) = tx
        ans(2) = ty
        Return ans
    End Function

    ''' <summary>
    ''' Builds a problem on triangle ABC. AB and AC are each cut in the ratio d1:d2:d3, at D, E and
    ''' at F, G. The figure adds lines down to BC at H and I, and the text asks for a similarity
    ''' proof and two follow-up questions.
    ''' </summary>
    Sub mon1()
        syoki()
        Button9.Show()
        Dim ox(20) As String
        monnum = 1

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)


        Dim d1, d2, d3 As Integer
        Dim x(10), y(10) As Integer
        Dim zz(2) As Integer

        ' B is fixed at (100,500), and C lies on the same line with x from 400 to 499. A sits on y
        ' = 100 with x from 100 to 499.
        x(1) = 100
        y(1) = 500
        x(2) = rnd.Next(400, 500)
        y(2) = 500
        x(3) = rnd.Next(100, 500)
        y(3) = 100
        ' Each part is 1 to 4, and dividing by the largest common divisor found by trial reduces
        ' 2:4:2 to 1:2:1. Since that divisor is at most 4, trying up to 5 suffices.
        d1 = rnd.Next(1, 5)
        d2 = rnd.Next(1, 5)
        d3 = rnd.Next(1, 5)
        Dim p, i As Integer
        p = 1
        For i = 1 To 5
            If d1 Mod i = 0 And d2 Mod i = 0 And d3 Mod i = 0 Then
                p = i
            End If
        Next i
        d1 = d1 / p
        d2 = d2 / p
        d3 = d3 / p
        ' D and E lie d1/sum and (d1+d2)/sum of the way from A to B, and F and G the same
        ' fractions from A to C. Because B and C share y = 500, DF and EG come out horizontal.
        x(4) = x(3) - (x(3) - x(1)) * d1 / (d1 + d2 + d3)
        y(4) = y(3) + (y(1) - y(3)) * d1 / (d1 + d2 + d3)
        x(5) = x(3) - (x(3) - x(1)) * (d1 + d2) / (d1 + d2 + d3)
        y(5) = y(3) + (y(1) - y(3)) * (d1 + d2) / (d1 + d2 + d3)
        x(6) = x(3) - (x(3) - x(2)) * d1 / (d1 + d2 + d3)
        y(6) = y(3) + (y(2) - y(3)) * d1 / (d1 + d2 + d3)
        x(7) = x(3) - (x(3) - x(2)) * (d1 + d2) / (d1 + d2 + d3)
        y(7) = y(3) + (y(2) - y(3)) * (d1 + d2) / (d1 + d2 + d3)

        x(8) = x(1) + x(6) - x(4)
        y(8) = 500
        x(9) = x(1) + x(7) - x(5)
        y(9) = 500
        ' Kouten's result for E, G and F, H becomes J, the point the text calls the intersection
        ' of EG and FH.
        zz = Kouten(x(5), y(5), x(7), y(7), x(6), y(6), x(8), y(8))
        x(10) = zz(1)
        y(10) = zz(2)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(2), y(2), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(4), y(4), x(6), y(6))
        pg.DrawLine(pen2b, x(5), y(5), x(7), y(7))
        pg.DrawLine(pen2b, x(6), y(6), x(8), y(8))
        pg.DrawLine(pen2b, x(7), y(7), x(9), y(9))

        pg.DrawString("A", fntc, Brushes.Black, x(3) - 22, y(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, x(1) - 45, y(1) + 5)
        pg.DrawString("C", fntc, Brushes.Black, x(2) + 5, y(2) + 5)
        pg.DrawString("D", fntc, Brushes.Black, x(4) - 45, y(4) - 22)
        pg.DrawString("E", fntc, Brushes.Black, x(5) - 45, y(5) - 22)
        pg.DrawString("F", fntc, Brushes.Black, x(6) + 5, y(6) - 22)
        pg.DrawString("G", fntc, Brushes.Black, x(7) + 5, y(7) - 22)
        pg.DrawString("H", fntc, Brushes.Black, x(8) - 22, y(8) + 5)
        pg.DrawString("I", fntc, Brushes.Black, x(9) - 22, y(9) + 5)
        pg.DrawString("J", fntc, Brushes.Black, x(10) - 22, y(10) - 45)

        Dim b, c, p1, p2, p3 As Integer
        ' b:c is AD:AB in lowest terms. c is at most 12, so trying divisors up to 20 finds the
        ' largest.
        b = d1
        c = d1 + d2 + d3
        p = 1
        For i = 1 To 20
            If b Mod i = 0 And c Mod i = 0 Then
                p = i
            End If
        Next i
        b = b / p
        c = c / p
        ' Areas go as the square of the side ratio: ADF as d1², FHC as (d2+d3)², and DBHF takes
        ' the rest of (d1+d2+d3)². For 1:2:1 this gives 1, 9 and 16 - 1 - 9 = 6, reported as
        ' 1:6:9, and p1 ≤ 16 keeps every common divisor within the trial range.
        p1 = d1 * d1
        p2 = (d2 + d3) * (d2 + d3)
        p3 = (d1 + d2 + d3) * (d1 + d2 + d3) - p1 - p2
        p = 1
        For i = 1 To 20
            If p1 Mod i = 0 And p2 Mod i = 0 And p3 Mod i = 0 Then
                p = i
            End If
        Next i
        p1 = p1 / p
        p2 = p2 / p
        p3 = p3 / p
        ' ox holds the question with numbered blanks, and ox(20) states the same task as a full
        ' proof. stkota holds the worked answer line by line, and mkota holds the answer to each
        ' blank under that blank's number.
        ox(1) = "　下の文は，△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" + d1.ToString + ":" + d2.ToString + ":" + d3.ToString + "のとき，EGとFHの交点をJとし△ABCと△ADFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        ox(20) = "　△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" + d1.ToString + ":" + d2.ToString + ":" + d3.ToString + "のとき，EGとFHの交点をJとし△ABCと△ADFが相似であることを証明しなさい。"

        stkota(1) = "　下の文は，△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" + d1.ToString + ":" + d2.ToString + ":" + d3.ToString + "のとき，EGとFHの交点をJとし△ABCと△ADFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        ox(2) = "△ABCと( 1 )で"
        ox(3) = "  AD:DE:EB=AF:FG:GC=" + d1.ToString + ":" + d2.ToString + ":" + d3.ToString + "より"
        ox(4) = "　  AD:AB=( 2 )・・・・①"
        ox(5) = "  　AF:AC=( 3 )・・・・②"
        ox(6) = "  (1)(2)より，( 4 )・・・・③"
        ox(7) = "　共通な角より，( 5 )・・・・④"
        ox(8) = "③,④より，( 6 )が等しいから"
        ox(9) = "　( 7 )"

        stkota(2) = "△ABCと△ADFで"
        stkota(3) = "  AD:DE:EB=AF:FG:GC=" + d1.ToString + ":" + d2.ToString + ":" + d3.ToString + "より"
        stkota(4) = "　  AD:AB=" + b.ToString + ":" + c.ToString + "・・・・①"
        stkota(5) = "  　AF:AC=" + b.ToString + ":" + c.ToString + "・・・・②"
        stkota(6) = "  (1)(2)より，AD:AB=AF:AC・・・・③"
        stkota(7) = "　共通な角より，∠A=∠A・・・・④"
        stkota(8) = "③,④より，２組の辺の比が等しく,その間の角が等しいから"
        stkota(9) = "　△ABC∽△ADF"

        mkota(1) = "△ADF"
        mkota(2) = b.ToString + ":" + c.ToString
        mkota(3) = b.ToString + ":" + c.ToString
        mkota(4) = "AD:AB=AF:AC"
        mkota(5) = "∠A=∠A"
        mkota(6) = "２組の辺の比が等しく,その間の角"
        mkota(7) = "△ABC∽△ADF"

        ox(10) = "問1　△ABCと相似な三角形をすべて答えなさい。"
        ox(11) = "  "
        ox(12) = "問2　△ADF:四角形DBHF:△FHCの面積を比を答えなさい。"

        stkota(10) = "問1　△ABCと相似な三角形をすべて答えなさい。"
        stkota(11) = "          △ADF,△AEG,△FJG,△FHC,△GIC"
        stkota(12) = "問2　△ADF:四角形DBHF:△FHCの面積を比を答えなさい。"
        stkota(13) = "          △ADF:四角形DBHF:△FHC=" + p1.ToString + ":" + p3.ToString + ":" + p2.ToString

        mkota(8) = "問1 △ADF,△AEG,△FJG,△FHC,△GIC"
        mkota(9) = "問2 △ADF:四角形DBHF:△FHC=" + p1.ToString + ":" + p3.ToString + ":" + p2.ToString


        ' Copies the finished figure to the right side of g.
        g.DrawImage(pic, 800, 30, 500, 500)

        ' The y positions passed to Gyou2 here are repeated in miti(1) to miti(12), so layout
        ' changes must touch both.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, ox(1), 45)
        Gyou2(60, 100, ox(2), 44)
        Gyou2(60, 140, ox(3), 44)
        Gyou2(60, 180, ox(4), 44)
        Gyou2(60, 220, ox(5), 44)
        Gyou2(60, 260, ox(6), 44)
        Gyou2(60, 300, ox(7), 44)
        Gyou2(60, 340, ox(8), 44)
        Gyou2(60, 380, ox(9), 44)
        Gyou2(60, 420, ox(10), 44)
        Gyou2(60, 460, ox(11), 44)
        Gyou2(60, 500, ox(12), 44)

        itist(1) = 0
        itist(2) = 170
        itist(3) = 340
        itist(4) = 490
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1550
        itist(8) = 2000
        itist(9) = 2550

        ' monst receives all 20 slots of ox, including slots 13 to 19, which this method never
        ' fills.
        For i = 1 To 20
            monst(i) = ox(i)
        Next i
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
        miti(11) = 460
        miti(12) = 500
        miti(13) = 540
        ' miti(17) to miti(20) hold the same 500, 800, 30 and 44 used for the picture and the
        ' Gyou2 calls above.
        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30
        miti(20) = 44

        PictureBox1.Image = img
    End Sub

End Class

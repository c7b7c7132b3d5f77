' Builds geometry exercises for this form: random triangles whose side lengths sit on fixed
' integer grids, and two fixed proof problems about equilateral triangles ABC and ADE that share
' vertex A. Souji2 returns one array that describes a random triangle and a scaled, similar copy,
' both recentred on (300,300). mon1 and mon2 each build the same randomly tilted figure and draw
' it with pg. They then fill the shared arrays monst, stkota, mkota, itist and miti, set monnum,
' and lay out the question lines through Gyou2. zturn, xturn and yturn each rotate a point about
' an axis through a centre, and Turn chains them. Tkten, Suisen and Prkaku3 are helpers for
' perpendicular feet, perpendicular lines and angle marks. All coordinates are Integer, so every
' computed point is rounded.
Partial Public Class Form31
    Inherits Form

    ''' <summary>
    ''' mon1 and mon2 draw it scaled into the 500-pixel square at (800,30) on g.
    ''' </summary>
    Public pic As Bitmap
    ''' <summary>
    ''' Font for the vertex letters A to F; DrawString in mon1 and mon2 needs it set before either
    ''' runs.
    ''' </summary>
    Dim fntc As Font
    ''' <summary>
    ''' Number of the problem last shown: mon1 sets 1, mon2 sets 2.
    ''' </summary>
    Public monnum As Integer


    ''' <summary>
    ''' Returns an array used from index 1. Slots 1 to 6 hold the first triangle's points: third
    ''' vertex, left base end, right base end. Slots 7 to 9 hold its lengths divided by bai, 10 to
    ''' 15 the scaled triangle's points in the same order, 16 to 18 its lengths divided by bai, and
    ''' 19 to 21 the three Kakudeg results. seigen caps each length and must be at least 400, or
    ''' case 0 can never find three distinct lengths and its loops never end.
    ''' </summary>
    Public Function Souji2(ByVal seigen As Integer, ByVal bai As Integer) As Integer()
        ' Target centre: both triangles are shifted so their bounding-box centre lands here.
        Const x0 As Integer = 300
        Const y0 As Integer = 300
        Dim x(4) As Integer
        Dim y(4) As Integer
        Dim ix2 As Integer
        Dim iy2 As Integer
        Dim ix3 As Integer
        Dim enkt(4) As Integer
        Dim smx As Integer
        Dim smn As Integer
        Dim smy As Integer
        Dim smyn As Integer
        Dim hazin As Integer
        Dim hazim As Integer
        Dim result() As Integer
        ReDim result(21)
        ' The first vertex is fixed at (60,500), and the base runs right along y = 500 for ix3
        ' pixels.
        x(1) = 60
        y(1) = 500


        Dim muki1 As Integer
        Dim muki2 As Integer
        Dim muki3 As Integer
        Dim ix1 As Integer
        Dim ixn As Integer
        Dim ibai As Integer
        ' Each case fixes a start ix1 and a step ixn, giving lengths ix1 + k·ixn. ibai records the
        ' case so the scaling step can pick ratios that keep those lengths whole.
        Select Case rnd.Next(0, 5)
            Case 0
                ix1 = 240
                ixn = 80
                ibai = 0
                ' Redraws the base until it fits under seigen; case 0 offers 240, 320, 400, 480 or
                ' 560.
                Do
                    ix3 = ix1 + rnd.Next(0, 5) * ixn
                Loop While ix3 > seigen
                x(2) = x(1) + ix3
                y(2) = 500
                ' The other two sides must differ from each other and from the base, fit under
                ' seigen, and sum to more than the base; `= False` repeats the draw until all six
                ' conditions hold.
                Do
                    ix2 = ix1 + rnd.Next(0, 5) * ixn
                    iy2 = ix1 + rnd.Next(0, 5) * ixn
                Loop While (ix2 <> iy2 And ix2 <> ix3 And iy2 <> ix3 And ix2 <= seigen And iy2 <= seigen And ix3 < ix2 + iy2) = False
            Case 1
                ix1 = 240
                ixn = 40
                ibai = 1
                Do
                    ' Step 40 with seven choices gives bases from 240 to 480.
                    ix3 = ix1 + rnd.Next(0, 7) * ixn
                Loop While ix3 > seigen
                x(2) = x(1) + ix3
                y(2) = 500
                Do
                    ix2 = ix1 + rnd.Next(0, 7) * ixn
                    iy2 = ix1 + rnd.Next(0, 7) * ixn
                Loop While (ix2 <> iy2 And ix2 <> ix3 And iy2 <> ix3 And ix2 <= seigen And iy2 <= seigen And ix3 < ix2 + iy2) = False
            Case 2
                ix1 = 240
                ixn = 60
                ibai = 2
                Do
                    ix3 = ix1 + rnd.Next(0, 5) * ixn
                Loop While ix3 > seigen
                x(2) = x(1) + ix3
                y(2) = 500
                Do
                    ix2 = ix1 + rnd.Next(0, 5) * ixn
                    iy2 = ix1 + rnd.Next(0, 5) * ixn
                Loop While (ix2 <> iy2 And ix2 <> ix3 And iy2 <> ix3 And ix2 <= seigen And iy2 <= seigen And ix3 < ix2 + iy2) = False
            Case 3
                ' Case 3 starts at 250 with step 50; the base reaches 450, while the other two
                ' sides reach 500.
                ix1 = 250
                ixn = 50
                ibai = 3
                Do
                    ix3 = ix1 + rnd.Next(0, 5) * ixn
                Loop While ix3 > seigen
                x(2) = x(1) + ix3
                y(2) = 500
                Do
                    ix2 = ix1 + rnd.Next(0, 6) * ixn
                    iy2 = ix1 + rnd.Next(0, 6) * ixn
                Loop While (ix2 <> iy2 And ix2 <> ix3 And iy2 <> ix3 And ix2 <= seigen And iy2 <= seigen And ix3 < ix2 + iy2) = False
            Case 4
                ix1 = 240
                ixn = 60
                ibai = 4
                Do
                    ix3 = ix1 + rnd.Next(0, 5) * ixn
                Loop While ix3 > seigen
                x(2) = x(1) + ix3
                y(2) = 500
                Do
                    ix2 = ix1 + rnd.Next(0, 6) * ixn
                    iy2 = ix1 + rnd.Next(0, 6) * ixn
                Loop While (ix2 <> iy2 And ix2 <> ix3 And iy2 <> ix3 And ix2 <= seigen And iy2 <= seigen And ix3 < ix2 + iy2) = False
        End Select


        ' Enkouten gets both base ends with lengths ix2 and iy2; its elements 3 and 4 become the
        ' third vertex.
        enkt = Enkouten(x(1), y(1), ix2, x(2), y(2), iy2)
        x(3) = enkt(3)
        y(3) = enkt(4)

        ' Bounding box of the three vertices: smx and smn are the largest and smallest x, smy and
        ' smyn the largest and smallest y.
        smx = x(1)
        smn = x(1)
        smy = y(1)
        smyn = y(1)
        For i = 2 To 3
            If smx < x(i) Then
                smx = x(i)
            End If
            If smn > x(i) Then
                smn = x(i)
            End If
            If smy < y(i) Then
                smy = y(i)
            End If
            If smyn > y(i) Then
                smyn = y(i)
            End If
        Next i

        ' Each quotient is rounded to the nearest integer when assigned, so 320 / 80 gives 4; a
        ' zero bai makes that conversion throw.
        result(7) = ix2 / bai
        result(8) = iy2 / bai
        result(9) = ix3 / bai
        ' Taken from the first triangle before its shift; the scaled copy gets no Kakudeg values
        ' of its own.
        muki1 = Kakudeg(x(1), y(1), x(3), y(3), x(2), y(2), 1, "60", False)
        muki2 = Kakudeg(x(3), y(3), x(1), y(1), x(2), y(2), 1, "60", False)
        muki3 = Kakudeg(x(1), y(1), x(2), y(2), x(3), y(3), 1, "60", False)
        ' Centre of the box, then the offset onto (x0, y0). For example, an x range of 60 to 460
        ' gives centre 260 and offset −40, moving every x right by 40.
        x(0) = (smx + smn) / 2
        y(0) = (smy + smyn) / 2
        hazin = x(0) - x0
        hazim = y(0) - y0
        For i = 1 To 3
            x(i) = x(i) - hazin
            y(i) = y(i) - hazim
        Next

        result(1) = x(3)
        result(2) = y(3)
        result(3) = x(1)
        result(4) = y(1)
        result(5) = x(2)
        result(6) = y(2)

        ' Each ratio matches its case's step so the results stay whole. Case 0 maps 240+80k to
        ' 180+60k, 150+50k or 210+70k, and case 1 maps 240+40k to 180+30k. Cases 2 and 4 map
        ' 240+60k to 160+40k, and case 3 maps 250+50k to 150+30k or 200+40k.
        Select Case ibai
            Case 0
                Select Case rnd.Next(0, 3)
                    Case 0
                        ix3 = ix3 * 3 / 4
                        iy2 = iy2 * 3 / 4
                        ix2 = ix2 * 3 / 4
                    Case 1
                        ix3 = ix3 * 5 / 8
                        iy2 = iy2 * 5 / 8
                        ix2 = ix2 * 5 / 8
                    Case 2
                        ix3 = ix3 * 7 / 8
                        iy2 = iy2 * 7 / 8
                        ix2 = ix2 * 7 / 8
                End Select
            Case 1
                ix3 = ix3 * 3 / 4
                iy2 = iy2 * 3 / 4
                ix2 = ix2 * 3 / 4
            Case 2
                ix3 = ix3 * 2 / 3
                iy2 = iy2 * 2 / 3
                ix2 = ix2 * 2 / 3
            Case 3
                Select Case rnd.Next(0, 2)
                    Case 0
                        ix3 = ix3 * 3 / 5
                        iy2 = iy2 * 3 / 5
                        ix2 = ix2 * 3 / 5
                    Case 1
                        ix3 = ix3 * 4 / 5
                        iy2 = iy2 * 4 / 5
                        ix2 = ix2 * 4 / 5
                End Select
            Case 4
                ix3 = ix3 * 2 / 3
                iy2 = iy2 * 2 / 3
                ix2 = ix2 * 2 / 3
        End Select

        ' Rebuilt from the same start point and base line with all three sides scaled by one
        ' ratio, so the copy is similar to the first triangle with matching vertex order.
        x(1) = 60
        y(1) = 500
        x(2) = x(1) + ix3
        y(2) = 500
        enkt = Enkouten(x(1), y(1), ix2, x(2), y(2), iy2)
        x(3) = enkt(3)
        y(3) = enkt(4)

        smx = x(1)
        smn = x(1)
        smy = y(1)
        smyn = y(1)
        For i = 2 To 3
            If smx < x(i) Then
                smx = x(i)
            End If
            If smn > x(i) Then
                smn = x(i)
            End If
            If smy < y(i) Then
                smy = y(i)
            End If
            If smyn > y(i) Then
                smyn = y(i)
            End If
        Next i
        x(0) = (smx + smn) / 2
        y(0) = (smy + smyn) / 2
        hazin = x(0) - x0
        hazim = y(0) - x0
        For i = 1 To 3
            x(i) = x(i) - hazin
            y(i) = y(i) - hazim
        Next


        ' Same vertex order as slots 1 to 6.
        result(10) = x(3)
        result(11) = y(3)
        result(12) = x(1)
        result(13) = y(1)
        result(14) = x(2)
        result(15) = y(2)
        result(16) = ix2 / bai
        result(17) = iy2 / bai
        result(18) = ix3 / bai
        result(19) = muki1
        result(20) = muki2
        result(21) = muki3

        Return result

    End Function
    ''' <summary>
    ''' Returns, in elements 1 and 2, the foot of the perpendicular from (x3, y3) to the line
    ''' through (x1, y1) and (x2, y2). x is the projection along (x2−x1, y2−y1) over its squared
    ''' length, and y is read off the line at that rounded x. For line (0,0)–(10,0) and point (3,5):
    ''' kotae = 300, hasu = 100, so x = 3, then y = 0.
    ''' </summary>
    Public Function Tkten(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer) As Integer()
        Dim result() As Integer
        Dim kotae As Integer
        Dim hasu As Integer
        ReDim result(2)
        kotae = (y3 - y1) * (x2 - x1) * (y2 - y1) + x3 * (x2 - x1) * (x2 - x1) + x1 * (y2 - y1) * (y2 - y1)
        hasu = (y2 - y1) * (y2 - y1) + (x2 - x1) * (x2 - x1)

        result(1) = kotae / hasu
        kotae = (y2 - y1) * (result(1) - x1) + y1 * (x2 - x1)
        ' The y step divides by x2 − x1, so a vertical line is outside this method's range: the
        ' infinite quotient cannot convert to Integer and throws.
        hasu = x2 - x1
        result(2) = kotae / hasu
        Return result

    End Function
    ''' <summary>
    ''' Draws an angle mark at (fx2, fy2) between the rays toward (fx1, fy1) and (fx3, fy3). It
    ''' steps rx pixels along each ray and joins both points to the fourth corner of their
    ''' parallelogram, so the mark is square only at 90°. For vertex (100,100) with rays to
    ''' (200,100) and (100,0): angles 0° and −90°, points (120,100) and (100,80), corner (120,80).
    ''' </summary>
    Public Sub Prkaku3(ByVal fx1 As Integer, ByVal fy1 As Integer, ByVal fx2 As Integer, ByVal fy2 As Integer, ByVal fx3 As Integer, ByVal fy3 As Integer)
        Const rx As Integer = 20

        Dim ataru As Integer
        Dim ki1 As Integer
        ' Directions are stored as whole degrees, so each ray of the mark can be off by up to half
        ' a degree.
        ataru = Math.Atan2(fy1 - fy2, fx1 - fx2) * 180 / Math.PI
        ki1 = Math.Atan2(fy3 - fy2, fx3 - fx2) * 180 / Math.PI
        Dim muki1rad As Integer
        Dim muki1rad2 As Integer
        Dim ppx1 As Integer
        Dim ppy1 As Integer
        Dim ppx2 As Integer
        Dim ppy2 As Integer
        muki1rad = ataru
        ppx1 = fx2 + rx * Math.Cos(muki1rad / 180 * Math.PI)
        ppy1 = fy2 + rx * Math.Sin(muki1rad / 180 * Math.PI)
        muki1rad2 = ki1
        ppx2 = fx2 + rx * Math.Cos(muki1rad2 / 180 * Math.PI)
        ppy2 = fy2 + rx * Math.Sin(muki1rad2 / 180 * Math.PI)

        Dim px4 As Integer
        Dim py4 As Integer
        ' Opposite corner = first point + second point − vertex.
        px4 = ppx1 + ppx2 - fx2
        py4 = ppy1 + ppy2 - fy2
        pg.DrawLine(pen1b, ppx1, ppy1, px4, py4)
        pg.DrawLine(pen1b, ppx2, ppy2, px4, py4)
    End Sub
    ''' <summary>
    ''' Rotates (xx, yy) by an degrees about (xx0, yy0), leaving z unchanged; results go in elements
    ''' 1 to 3. With screen y pointing down, a positive an turns clockwise on screen.
    ''' </summary>
    Function zturn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer,
                   ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer,
                   ByVal an As Integer) As Integer()


        Dim result() As Integer
        ReDim result(3)
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        x = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) - (yy - yy0) * Math.Sin(an * Math.PI / 180)
        y = yy0 + (xx - xx0) * Math.Sin(an * Math.PI / 180) + (yy - yy0) * Math.Cos(an * Math.PI / 180)
        z = zz
        result(1) = x
        result(2) = y
        result(3) = z
        Return result
    End Function
    ''' <summary>
    ''' Rotates in the y–z plane by an degrees about (yy0, zz0), leaving x unchanged.
    ''' </summary>
    Function xturn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer,
                   ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer,
                   ByVal an As Integer) As Integer()

        Dim result() As Integer
        ReDim result(3)
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        y = yy0 + (yy - yy0) * Math.Cos(an * Math.PI / 180) - (zz - zz0) * Math.Sin(an * Math.PI / 180)
        z = zz0 + (yy - yy0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        x = xx
        result(1) = x
        result(2) = y
        result(3) = z
        Return result
    End Function
    ''' <summary>
    ''' Rotates in the x–z plane by an degrees about (xx0, zz0), leaving y unchanged; the sine signs
    ''' are the reverse of zturn and xturn, the usual form for a turn about y.
    ''' </summary>
    Function yturn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer,
                   ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer,
                   ByVal an As Integer) As Integer()

        Dim result() As Integer
        ReDim result(3)
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        x = xx0 + (xx - xx0) * Math.Cos(an * Math.PI / 180) + (zz - zz0) * Math.Sin(an * Math.PI / 180)
        z = zz0 - (xx - xx0) * Math.Sin(an * Math.PI / 180) + (zz - zz0) * Math.Cos(an * Math.PI / 180)
        y = yy
        result(1) = x
        result(2) = y
        result(3) = z
        Return result
    End Function
    ''' <summary>
    ''' Applies a3 about z first, then a1 about x, then a2 about y, all about (xx0, yy0, zz0);
    ''' rotations do not commute, so this order matters. Each step rounds to Integer, so error can
    ''' build up. With a1 = a2 = 0, as in mon1 and mon2, only the z turn moves the point.
    ''' </summary>
    Function Turn(ByVal xx0 As Integer, ByVal yy0 As Integer, ByVal zz0 As Integer,
                   ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer,
                  ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer) As Integer()
        Dim result(3) As Integer
        Dim kx(3) As Integer
        Dim ky(3) As Integer

        kx = zturn(xx0, yy0, zz0, xx, yy, zz, a3)
        ky = xturn(xx0, yy0, zz0, kx(1), kx(2), kx(3), a1)
        result = yturn(xx0, yy0, zz0, ky(1), ky(2), ky(3), a2)
        Return result

    End Function
    ''' <summary>
    ''' Returns, in elements 1 and 2, a second point on the line through (cx, cy) perpendicular to
    ''' segment (x1, y1)–(x2, y2). A vertical segment yields the point 100 pixels to the right.
    ''' Otherwise sx differs from cx, and sy follows the slope −(x2−x1)/(y2−y1). For (0,0)–(10,10)
    ''' with centre (5,5): sx = 0, sy = (−10)(−5)/10 + 5 = 10.
    ''' </summary>
    Public Function Suisen(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer,
                           ByVal cx As Integer, ByVal cy As Integer) As Integer()
        Dim sx As Integer
        Dim sy As Integer
        Dim result(2) As Integer
        If x1 = x2 Then
            sx = cx + 100
            sy = cy
        Else
            ' Picks x2 when x1 equals cx so the two points never coincide; a horizontal segment
            ' (y1 = y2) divides by zero here and the conversion throws.
            If x1 = cx Then
                sx = x2
                sy = (x1 - x2) * (x2 - cx) / (y2 - y1) + cy
            Else
                sx = x1
                sy = (x1 - x2) * (x1 - cx) / (y2 - y1) + cy
            End If
        End If
        result(1) = sx
        result(2) = sy
        Return result



    End Function
    ''' <summary>
    ''' Shows problem 1, proving △ABD ∽ △AEF on a randomly tilted figure. The question with blanks
    ''' goes to monst, the full answer to stkota and each blank's answer to mkota. Layout values go
    ''' to itist and miti. mon(20) holds the same task worded without blanks.
    ''' </summary>
    Public Sub mon1()
        syoki()
        Button9.Show()
        Dim mon(20) As String
        Dim kaitotmp As Integer
        monnum = 1
        ' g covers the 1300×600 canvas and pg the 600×600 figure; both are whitened first.
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x1(10) As Integer
        Dim y1(10) As Integer
        Dim kaiten(2) As Integer
        ' Points 1 to 3 start as D, E and A of an equilateral triangle with side 250 on y = 350;
        ' A's height of 125√3 ≈ 216.5 is rounded on assignment.
        x1(1) = 100
        y1(1) = 350
        x1(2) = 350
        y1(2) = 350
        x1(3) = 225
        y1(3) = 350 - 125 * Math.Sqrt(3)
        Dim kt As Integer
        ' Tilts ADE by −kt degrees, with kt from 10 to 49, about (300,300); only a3 is set, so the
        ' turn stays in the screen plane.
        kt = rnd.Next(10, 50)
        For i = 1 To 3
            kaiten = Turn(300, 300, 0, x1(i), y1(i), 0, 0, 0, -1 * kt)
            x1(i) = kaiten(1)
            y1(i) = kaiten(2)
        Next
        ' B and C lie on the horizontal through D, symmetric about A. A half-width of h/√3 for
        ' height h = y1(1) − y1(3) makes ABC equilateral with D on line BC.
        x1(4) = x1(3) - (y1(1) - y1(3)) / Math.Sqrt(3)
        y1(4) = y1(1)
        x1(5) = x1(4) + 2 * (y1(1) - y1(3)) / Math.Sqrt(3)
        y1(5) = y1(1)
        ' Kouten receives D, E, A and C, the two lines whose crossing the text calls F.
        kaiten = Kouten(x1(1), y1(1), x1(2), y1(2), x1(3), y1(3), x1(5), y1(5))
        x1(6) = kaiten(1)
        y1(6) = kaiten(2)
        ' Shifts all six points horizontally by 300 − (E.x − B.x)/2 after the construction, so
        ' their relative positions are kept; y is untouched.
        kaitotmp = 300 - (x1(2) - x1(4)) / 2
        For i = 1 To 6
            x1(i) = x1(i) + kaitotmp
        Next
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        pg.DrawLine(pen2b, x1(1), y1(1), x1(2), y1(2))
        pg.DrawLine(pen2b, x1(1), y1(1), x1(3), y1(3))
        pg.DrawLine(pen2b, x1(3), y1(3), x1(2), y1(2))
        pg.DrawLine(pen2b, x1(3), y1(3), x1(4), y1(4))
        pg.DrawLine(pen2b, x1(4), y1(4), x1(5), y1(5))
        pg.DrawLine(pen2b, x1(3), y1(3), x1(5), y1(5))
        ' Letters follow point numbering: 1 D, 2 E, 3 A, 4 B, 5 C, 6 F.
        pg.DrawString("B", fntc, Brushes.Black, x1(4) - 45, y1(4) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x1(5) - 22, y1(5) + 5)
        pg.DrawString("A", fntc, Brushes.Black, x1(3) - 22, y1(3) - 45)
        pg.DrawString("D", fntc, Brushes.Black, x1(1) - 22, y1(1) + 5)
        pg.DrawString("E", fntc, Brushes.Black, x1(2) + 5, y1(2) - 22)
        pg.DrawString("F", fntc, Brushes.Black, x1(6) - 10, y1(6) - 45)
        ' Blanks ( 1 ) to ( 10 ) map to mkota(1) to mkota(10), and stkota repeats each line filled
        ' in, so the three arrays must be edited together.
        mon(1) = "　下の文は，頂点Aが共通の正三角形ABCと正三角形ADEで，辺BC上に頂点Dがあり辺ACとDEの交点をFとしたとき，△ABDと△AEFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　頂点Aが共通の正三角形ABCと正三角形ADEで，辺BC上に頂点Dがあり辺ACとDEの交点をFとしたとき，△ABDと△AEFが相似であることを証明しなさい。"
        mon(2) = "△ABDと( 1 )で，"
        mon(3) = "　( 2 )の3つの角は等しいので，1つの内角は( 3 )°だから"
        mon(4) = "　　∠ABD=( 4 )・・・・①"
        mon(5) = "　　∠BAC=( 5 )・・・・②"
        mon(6) = "　②より，∠BAD=∠BAE-( 6 )=∠BAE-( 7 )=( 8 )・・③"
        mon(7) = "①,③より，( 9 )等しいから"
        mon(8) = "　　( 10 )"

        stkota(1) = "　下の文は，頂点Aが共通の正三角形ABCと正三角形ADEで，辺BC上に頂点Dがあり辺ACとDEの交点をFとしたとき，△ABDと△AEFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        stkota(2) = "△ABDと△AEFで，"
        stkota(3) = "　正三角形の3つの角は等しいので，1つの内角は60°だから"
        stkota(4) = "　　∠ABD=∠AEF・・・・①"
        stkota(5) = "　　∠BAC=∠DAE・・・・②"
        stkota(6) = "　②より，∠BAD=∠BAE-∠DAE=∠BAE-∠BAC=∠EAF・・③"
        stkota(7) = "①,③より，２組の角がそれぞれ等しいから"
        stkota(8) = "　　△ABD∽△AEF"

        mkota(1) = "△AEF"
        mkota(2) = "正三角形"
        mkota(3) = "60"
        mkota(4) = "∠AEF"
        mkota(5) = "∠DAE"
        mkota(6) = "∠DAE"
        mkota(7) = "∠BAC"
        mkota(8) = "∠EAF"
        mkota(9) = "2組の角がそれぞれ"
        mkota(10) = "△ABD∽△AEF"
        g.DrawImage(pic, 800, 30, 500, 500)


        ' The second Gyou2 argument matches miti(1) to miti(8), and 44 is the value also stored in
        ' miti(20).
        Call Gyou2(0, 0, "問", 5)
        Call Gyou2(20, 0, mon(1), 45)
        Call Gyou2(60, 100, mon(2), 44)
        Call Gyou2(60, 140, mon(3), 44)
        Call Gyou2(60, 180, mon(4), 44)
        Call Gyou2(60, 220, mon(5), 44)
        Call Gyou2(60, 260, mon(6), 44)
        Call Gyou2(60, 300, mon(7), 44)
        Call Gyou2(60, 340, mon(8), 44)


        ' One itist entry per blank, ten here for ten blanks, 250 apart except a final gap of 500.
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 1500
        itist(8) = 1750
        itist(9) = 2000
        itist(10) = 2500

        For i = 1 To 20
            monst(i) = mon(i)
        Next
        ' miti(1) to miti(8) repeat the Gyou2 positions. miti(17) to miti(19) repeat the picture's
        ' size 500 and position (800, 30), and miti(20) repeats the 44 passed to Gyou2.
        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300
        miti(8) = 340
        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30
        miti(20) = 44
        Me.PictureBox1.Image = img


    End Sub
    ''' <summary>
    ''' Shows problem 2, proving △AEF ∽ △DCF through vertical angles, on the same construction as
    ''' mon1; a change to the figure must be made in both methods.
    ''' </summary>
    Public Sub mon2()
        syoki()
        Button9.Show()
        Dim mon(20) As String
        Dim kaitotmp As Integer
        monnum = 2
        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Dim x1(10) As Integer
        Dim y1(10) As Integer
        Dim kaiten(2) As Integer
        x1(1) = 100
        y1(1) = 350
        x1(2) = 350
        y1(2) = 350
        x1(3) = 225
        y1(3) = 350 - 125 * Math.Sqrt(3)
        Dim kt As Integer
        kt = rnd.Next(10, 50)
        For i = 1 To 3
            kaiten = Turn(300, 300, 0, x1(i), y1(i), 0, 0, 0, -1 * kt)
            x1(i) = kaiten(1)
            y1(i) = kaiten(2)
        Next
        x1(4) = x1(3) - (y1(1) - y1(3)) / Math.Sqrt(3)
        y1(4) = y1(1)
        x1(5) = x1(4) + 2 * (y1(1) - y1(3)) / Math.Sqrt(3)
        y1(5) = y1(1)
        kaiten = Kouten(x1(1), y1(1), x1(2), y1(2), x1(3), y1(3), x1(5), y1(5))
        x1(6) = kaiten(1)
        y1(6) = kaiten(2)
        kaitotmp = 300 - (x1(2) - x1(4)) / 2
        For i = 1 To 6
            x1(i) = x1(i) + kaitotmp
        Next
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        pg.DrawLine(pen2b, x1(1), y1(1), x1(2), y1(2))
        pg.DrawLine(pen2b, x1(1), y1(1), x1(3), y1(3))
        pg.DrawLine(pen2b, x1(3), y1(3), x1(2), y1(2))
        pg.DrawLine(pen2b, x1(3), y1(3), x1(4), y1(4))
        pg.DrawLine(pen2b, x1(4), y1(4), x1(5), y1(5))
        pg.DrawLine(pen2b, x1(3), y1(3), x1(5), y1(5))
        pg.DrawString("B", fntc, Brushes.Black, x1(4) - 45, y1(4) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x1(5) - 22, y1(5) + 5)
        pg.DrawString("A", fntc, Brushes.Black, x1(3) - 22, y1(3) - 45)
        pg.DrawString("D", fntc, Brushes.Black, x1(1) - 22, y1(1) + 5)
        pg.DrawString("E", fntc, Brushes.Black, x1(2) + 5, y1(2) - 22)
        pg.DrawString("F", fntc, Brushes.Black, x1(6) - 10, y1(6) - 45)
        ' Nine blanks, ( 1 ) to ( 9 ), matched by mkota(1) to mkota(9) and by the filled-in lines
        ' stkota(2) to stkota(7).
        mon(1) = "　下の文は，頂点Aが共通の正三角形ABCと正三角形ADEで，辺BC上に頂点Dがあり辺ACとDEの交点をFとしたとき，△AEFと△DCFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　頂点Aが共通の正三角形ABCと正三角形ADEで，辺BC上に頂点Dがあり辺ACとDEの交点をFとしたとき，△AEFと△DCFが相似であることを証明しなさい。"
        mon(2) = "△AEFと( 1 )で，"
        mon(3) = "  ( 2 )の3つの角は等しいので，1つの内角は( 3 )°だから"
        mon(4) = "　  ∠AEF=( 4 )・・・・①"
        mon(5) = "　( 5 )は等しいから，∠AFE=( 6 )・・・・②"
        mon(6) = "①,②より，( 7 )が( 8 )等しいから"
        mon(7) = "　　( 9 )"


        stkota(1) = "　下の文は，頂点Aが共通の正三角形ABCと正三角形ADEで，辺BC上に頂点Dがあり辺ACとDEの交点をFとしたとき，△AEFと△DCFが相似であることを証明したものである。(　　)に適語を入れなさい。"
        stkota(2) = "△AEFと△DCFで，"
        stkota(3) = "  正三角形の3つの角は等しいので，1つの内角は60°だから"
        stkota(4) = "　  ∠AEF=∠DCF・・・・①"
        stkota(5) = "　対頂角は等しいから，∠AFE=∠DFC・・・・②"
        stkota(6) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(7) = "　　△AEF∽△DCF"

        mkota(1) = "△DCF"
        mkota(2) = "正三角形"
        mkota(3) = "60"
        mkota(4) = "∠DCF"
        mkota(5) = "対頂角"
        mkota(6) = "∠DFC"
        mkota(7) = "２組の角"
        mkota(8) = "それぞれ"
        mkota(9) = "△AEF∽△DCF"

        g.DrawImage(pic, 800, 30, 500, 500)


        Call Gyou2(0, 0, "問", 5)
        Call Gyou2(20, 0, mon(1), 45)
        Call Gyou2(60, 100, mon(2), 44)
        Call Gyou2(60, 140, mon(3), 44)
        Call Gyou2(60, 180, mon(4), 44)
        Call Gyou2(60, 220, mon(5), 44)
        Call Gyou2(60, 260, mon(6), 44)
        Call Gyou2(60, 300, mon(7), 44)


        ' Only itist(1) to itist(9) are assigned, one per blank; itist(10) is not touched here.
        itist(1) = 0
        itist(2) = 250
        itist(3) = 500
        itist(4) = 750
        itist(5) = 1000
        itist(6) = 1250
        itist(7) = 1500
        itist(8) = 1750
        itist(9) = 2000


        For i = 1 To 20
            monst(i) = mon(i)
        Next
        miti(1) = 0
        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300
        miti(8) = 340
        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30
        miti(20) = 44
        Me.PictureBox1.Image = img
    End Sub

End Class

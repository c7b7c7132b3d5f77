Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing.Drawing2D
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    Dim img22 As Bitmap
    Dim g22 As Graphics
    ''' <summary>
    ''' Draws a dimension arc along the segment (x1,y1)-(x2,y2) on the side away from (x3,y3),
    ''' centres st on the arc's peak turned to the segment's direction, and returns the segment
    ''' length in pixels, rounded. With write False nothing is drawn on g2, but the label is still
    ''' measured.
    ''' </summary>
    Public Function SenNum2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Dim deg1 As Single
        Dim x, y, tx, ty, hankei, harf, tyouhou, keisuu, ke, hh As Integer
        Dim tenx(3600), teny(3600), tpx(3600), tpy(3600), t1, t2, t3 As Integer
        Dim tenkanri, tenkanri2 As Single
        Dim wx1, wy1, wx2, wy2, wx3, wy3 As Single

        Dim fon As Font = New Font("MSゴシック", size)
        Dim fon2 As Font = New Font("Times New Roman", size, FontStyle.Italic)
        Dim fon3 As Font = New Font("ＭＳ 明朝", size)
        Dim fon4 As Font

        Dim img, img2 As Bitmap
        Dim g, g3 As Graphics
        Dim Width2, Height2 As Integer
        Dim seq_height, tate As Single
        Dim px1, py1, px2, py2, px3, py3 As Single
        Dim center_x, center_y As Integer
        Dim imgPos() As PointF
        '-------------------------------------

        Select Case us
            ' "true" keeps the endpoint order and "false" always swaps. "auto" swaps when x2 <=
            ' x1, so a non-vertical segment runs left to right and its text is not upside down.
            ' Other values keep the order.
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


        deg1 = CSng(Atan2((y2 - y1), (x2 - x1)) * 180 / PI)
        hankei = CInt(Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)))
        harf = CInt(hankei / 2)

        Select Case fs
            Case "MS"
                fon4 = fon
            Case "Rom"
                fon4 = fon2
            Case "real1"
                fon4 = fon
                ' bai must not be 0, or CInt overflows on the infinite quotient. CInt rounds half
                ' to even: 125 px at bai 50 gives 2.5, shown as "2cm".
                ke = CInt(hankei / bai)
                st = ke.ToString + "cm"
            Case "real2"
                fon4 = fon
                ke = CInt(hankei / bai)
                st = ke.ToString
            Case Else
                fon4 = fon3
        End Select

        x = CInt((x1 + x2) / 2)
        y = CInt((y1 + y2) / 2)
        hh = 30
        ' px1 and px2 lie harf from the midpoint on either perpendicular. The arc bulges toward
        ' whichever is farther from (x3,y3). Equal distances take the Else branch.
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

        If tenkanri > tenkanri2 Then
            ' Indices are tenths of a degree. From 30° to 150° the x term runs from +harf to
            ' -harf, so the ends land on the endpoints. The y term rises from 0 to hh at 90°.
            ' Example: harf 100 gives an arc from local (100,0) to (-100,0) peaking at (0,30).
            ' Segments under 2 px give harf 0, and the y term then divides 0 by 0.
            For tyouhou = 300 To 1500
                tpx(tyouhou) = CInt((harf * Cos(tyouhou / 1800 * PI) * 2) / Sqrt(3))
                tpy(tyouhou) = CInt(((harf * Sin(tyouhou / 1800 * PI) * 2 * hh) / harf) - hh)
                ' deg1*10/1800*PI is deg1 in radians; this rotates onto the segment and moves to
                ' its midpoint.
                tenx(tyouhou) = CInt((tpx(tyouhou)) * Cos((deg1 * 10) / 1800 * PI) - (tpy(tyouhou)) * Sin((deg1 * 10) / 1800 * PI) + x)
                teny(tyouhou) = CInt((tpx(tyouhou)) * Sin((deg1 * 10) / 1800 * PI) + (tpy(tyouhou)) * Cos((deg1 * 10) / 1800 * PI) + y)
                If write = True Then
                    g2.FillRectangle(Brushes.Black, tenx(tyouhou), teny(tyouhou), 1, 1)
                End If
            Next tyouhou

            ' Index 900, at 90°, is the peak where the label is centred.
            tx = tenx(900)
            ty = teny(900)
            tenkanri = CSng(Sqrt((x3 - tx) * (x3 - tx) + (y3 - ty) * (y3 - ty)))
        Else
            ' Mirror of the branch above: 210° to 330° gives the same ends with the peak at -hh,
            ' on the other side.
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

        '’֕t•¶Žš--------------------------
        img = New Bitmap(1, 1)
        g = Graphics.FromImage(img)
        ' Measuring needs a Graphics before the label bitmap's size is known, so a 1x1 bitmap
        ' supplies one.
        Width2 = CInt(g.MeasureString(st, fon4).Width)
        Height2 = CInt(fon4.GetHeight(g))
        img2 = New Bitmap(Width2, Height2)
        g3 = Graphics.FromImage(img2)

        g3.FillRectangle(Brushes.White, 0, 0, img2.Width, img2.Height)
        g3.DrawString(st, fon4, Brushes.Black, 0, 0)
        ' DrawImage with three points maps the bitmap's top-left, top-right and bottom-left
        ' corners. px2 runs along the segment and px3 perpendicular to it, which turns the label
        ' by deg1.
        px1 = tx
        py1 = ty
        px2 = px1 + img2.Width * CSng(Cos(deg1 / 180 * PI))
        py2 = py1 + img2.Width * CSng(Sin(deg1 / 180 * PI))
        px3 = px1 - img2.Height * CSng(Sin(deg1 / 180 * PI))
        py3 = py1 + img2.Height * CSng(Cos(deg1 / 180 * PI))
        ' The midpoint of the px2-px3 diagonal is the label's centre. Shifting all three points by
        ' its offset from (tx,ty) centres the label on the arc peak.
        center_x = CInt((px2 + px3) / 2)
        center_y = CInt((py2 + py3) / 2)

        '’I“_
        center_x = center_x - tx
        center_y = center_y - ty

        imgPos = {New PointF(px1 - center_x, py1 - center_y), _
                                 New PointF(px2 - center_x, py2 - center_y), _
                                 New PointF(px3 - center_x, py3 - center_y)}
        If write = True Then
            g2.DrawImage(img2, imgPos)
        End If
        fon4.Dispose()
        g.Dispose()
        img.Dispose()
        img2.Dispose()
        g3.Dispose()
        fon4.Dispose()
        fon.Dispose()
        fon2.Dispose()
        fon3.Dispose()

        Return hankei
    End Function


    ''' <summary>
    ''' Measures the angle at (x2,y2) between the rays to (x1,y1) and (x3,y3) and returns it rounded
    ''' half to even to whole degrees. With kei False nothing is drawn. hyouji below 0 draws
    ''' nothing, 0 the arc only, 1 the arc with the measured degrees, 2 the arc with st, 3 the arc
    ''' with st in italic. At 90, 1 and 2 draw a right-angle mark instead.
    ''' </summary>
    Public Function Kakudeg22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Dim deg1, deg2, deg3, deg4, deg5, dd As Single
        Dim tate As String
        Dim kakukei As Integer
        Dim kx1, ky1, kx2, ky2, kx3, ky3 As Integer
        Dim X11, Y11, sen, haba, speace, tspeace As Integer
        Dim pen As Pen = New Pen(Color.Black, 2)
        Dim fon As Font = New Font("ＭＳ Ｐゴシック", size)
        Dim fon2 As Font = New Font("times New Roman", 24, FontStyle.Italic)
        Dim kankakuy, kankakux As Integer

        ' Size 24 gives arc radius 46 and text offsets 21 and 12.
        If size <= 20 Then
            sen = 40
            kankakuy = 9
            kankakux = 15
        Else
            sen = 40 + (size - 18)
            kankakuy = CInt(size / 2)
            kankakux = 15 + size - 18
        End If

        ' With y pointing down, Atan2 bearings run clockwise like DrawArc angles, so they pass on
        ' unchanged.
        deg2 = CSng(Atan2((y1 - y2), (x1 - x2)) * 180 / PI)
        deg3 = CSng(Atan2((y3 - y2), (x3 - x2)) * 180 / PI)
        If deg2 < 0 Then deg2 = 360 + deg2
        If deg3 < 0 Then deg3 = 360 + deg3
        If deg3 > deg2 Then
            deg1 = deg3 - deg2
            deg4 = deg2
            deg5 = deg3
        Else
            deg1 = deg2 - deg3
            deg4 = deg3
            deg5 = deg2
        End If
        ' The interior angle is the smaller sweep. Example: bearings 350 and 10 differ by 340, so
        ' deg1 becomes 20, starting at -10.
        If deg1 > 180 Then
            deg1 = 360 - deg1
            deg4 = 0
            deg4 = deg5 - 360
            deg5 = 0
        End If

        If kei = True Then
            tate = st

            Select Case hyouji
                Case Is < 0

                Case 0

                    ' Narrow angles get a larger arc and wide ones a smaller: at size 24, 61, 41
                    ' or 28 px. Case order puts exactly 30 in the first band and exactly 50 in the
                    ' second.
                    Select Case Abs(deg1)

                        Case Is <= 30 '30“x“à
                            sen = CInt(sen * 4 / 3)
                            g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                        Case 30 To 50 '30`50“x
                            sen = sen - 5
                            g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                        Case Is >= 50 '50“x`
                            sen = CInt(sen * 3 / 5)
                            g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                    End Select

                Case 1
                    tate = System.Math.Round(Abs(deg1)).ToString
                    ' Rounding half to even makes 89.5 through 90.5 read "90" and get the square
                    ' mark.
                    If tate = "90" Then
                        sen = CInt(sen / 2)
                        X11 = CInt(x2 + sen * Cos(deg4 / 180 * Math.PI))
                        Y11 = CInt(y2 + sen * Sin(deg4 / 180 * Math.PI))
                        ' 1.42 is about √2, so the corner on the bisector at deg4+45 closes a
                        ' square of side sen between the two rays.
                        kx1 = CInt(x2 + sen * 1.42 * Cos((deg4 + 45) / 180 * Math.PI))
                        ky1 = CInt(y2 + sen * 1.42 * Sin((deg4 + 45) / 180 * Math.PI))
                        kx2 = CInt(x2 + sen * Cos((deg4 + deg1) / 180 * Math.PI))
                        ky2 = CInt(y2 + sen * Sin((deg4 + deg1) / 180 * Math.PI))


                        g22.DrawLine(pen, X11, Y11, kx1, ky1)
                        g22.DrawLine(pen, kx2, ky2, kx1, ky1)
                    Else
                        Select Case Abs(deg1)
                            Case Is <= 30 '30“x“à
                                sen = CInt(sen * 4 / 3)
                                If Abs(deg3 - deg2) < 20 Then
                                    haba = sen + 40
                                Else
                                    haba = sen + 20 + (size - 18) * 2 '’Ç‰Á
                                End If
                                g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                            Case 30 To 50 '30`50“x
                                sen = sen - 5
                                g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                                haba = sen + 20 + (size - 18) * 2 '’Ç‰Á
                            Case Is >= 50 '50“x`
                                sen = CInt(sen * 3 / 5)
                                g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                                haba = sen + 20 + (size - 18) * 2 '’Ç‰Á
                        End Select
                        ' The label sits on the bisector, haba from the vertex. Subtracting
                        ' kankakux and kankakuy moves DrawString's top-left corner back toward
                        ' that point.
                        X11 = CInt(x2 + haba * Cos((deg4 + deg1 / 2) / 180 * Math.PI))
                        Y11 = CInt(y2 + haba * Sin((deg4 + deg1 / 2) / 180 * Math.PI))
                        g22.DrawString(tate + "°", fon, Brushes.Black, X11 - kankakux, Y11 - kankakuy)
                    End If

                Case 2
                    tate = st
                    ' Only the exact text "90°" gets the square mark.
                    If tate = "90°" Then
                        sen = CInt(sen / 2)
                        X11 = CInt(x2 + sen * Cos(deg4 / 180 * Math.PI))
                        Y11 = CInt(y2 + sen * Sin(deg4 / 180 * Math.PI))
                        kx1 = CInt(x2 + sen * 1.42 * Cos((deg4 + 45) / 180 * Math.PI))
                        ky1 = CInt(y2 + sen * 1.42 * Sin((deg4 + 45) / 180 * Math.PI))
                        kx2 = CInt(x2 + sen * Cos((deg4 + deg1) / 180 * Math.PI))
                        ky2 = CInt(y2 + sen * Sin((deg4 + deg1) / 180 * Math.PI))
                        g22.DrawLine(pen, X11, Y11, kx1, ky1)
                        g22.DrawLine(pen, kx2, ky2, kx1, ky1)

                    Else
                        Select Case Abs(deg1)
                            Case Is <= 30 '30“x“à
                                sen = CInt(sen * 4 / 3)
                                If Abs(deg3 - deg2) < 20 Then
                                    haba = sen + 40
                                Else
                                    haba = sen + 20 + (size - 18) * 2 '’Ç‰Á
                                End If
                                g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                            Case 30 To 50 '30`50“x
                                sen = sen - 5
                                g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                                haba = sen + 20 + (size - 18) * 2 '’Ç‰Á
                            Case Is >= 50 '50“x`
                                sen = CInt(sen * 3 / 5)
                                g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                                haba = sen + 20 + (size - 18) * 2 '’Ç‰Á
                        End Select
                        X11 = CInt(x2 + haba * Cos((deg4 + deg1 / 2) / 180 * Math.PI))
                        Y11 = CInt(y2 + haba * Sin((deg4 + deg1 / 2) / 180 * Math.PI))
                        g22.DrawString(tate, fon, Brushes.Black, X11 - kankakux, Y11 - kankakuy)
                    End If
                Case 3
                    Select Case Abs(deg1)
                        Case Is <= 30 '30“x“à
                            sen = CInt(sen * 4 / 3)
                            If Abs(deg3 - deg2) < 20 Then
                                haba = sen + 40
                            Else
                                haba = sen + 20
                            End If
                            g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                        Case 30 To 50 '30`50“x
                            sen = sen - 5
                            g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                            haba = sen + 20
                        Case Is >= 50 '50“x`
                            sen = CInt(sen * 3 / 5)
                            g22.DrawArc(pen, x2 - sen, y2 - sen, sen * 2, sen * 2, deg4, deg1)
                            haba = sen + 20
                    End Select
                    tate = st
                    X11 = CInt(x2 + (haba - 5) * Cos((deg4 + deg1 / 2) / 180 * Math.PI))

                    Y11 = CInt(y2 + (haba - 5) * Sin((deg4 + deg1 / 2) / 180 * Math.PI))
                    g22.DrawString(tate, fon2, Brushes.Black, X11 - 10, Y11 - 20)

            End Select
        End If
        pen.Dispose()
        fon.Dispose()
        fon2.Dispose()

        dd = CSng(Round(Abs(deg1)))
        Return CInt(dd)

    End Function

    ''' <summary>
    ''' Writes st 20 px from the vertex (x2,y2), on the side opposite the angle's bisector.
    ''' </summary>
    Public Function KakudegKigo22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal st As String) As Integer
        Dim deg1, deg2, deg3, deg4, deg5, dd As Single
        Dim tate As String
        Dim kakukei As Integer
        Dim X11, Y11 As Integer

        Dim fon As Font = New Font("Times New Roman", 24)


        deg2 = CSng(Atan2((y1 - y2), (x1 - x2)) * 180 / PI)
        deg3 = CSng(Atan2((y3 - y2), (x3 - x2)) * 180 / PI)

        ' Adding 360 to either bearing moves their mean by 180°, so bearings more than 180 apart
        ' still average to the interior bisector. Example: -170 and 170 become 190 and 170, mean
        ' 180.
        If Abs(deg3 - deg2) > 180 Then
            deg2 = 360 + deg2
        End If
        If deg2 > deg3 Then
            deg1 = deg2 - deg3
            deg4 = deg3
            deg5 = deg2
        Else
            deg1 = deg3 - deg2
            deg4 = deg2
            deg5 = deg3
        End If

        X11 = CInt(x2 - 20 * Cos((deg4 + deg5) / 2 / 180 * Math.PI))
        Y11 = CInt(y2 - 20 * Sin((deg4 + deg5) / 2 / 180 * Math.PI))
        g22.DrawString(st, fon, Brushes.Black, X11 - 15, Y11 - 15)
        fon.Dispose()

        dd = CSng(Round(Abs(deg1)))
        Return CInt(dd)

    End Function

    ''' <summary>
    ''' Draws the triangle on the 600x600 g22 canvas: centred, rotated by an degrees, centred again,
    ''' then sides, vertex labels, the angles flagged by h1 to h3 and the sides flagged by nh1 to
    ''' nh3. Side nhK is opposite vertex K.
    ''' </summary>
    Public Function Sankaku2W(ByVal xx1 As Integer, ByVal yy1 As Integer, ByVal xx2 As Integer, ByVal yy2 As Integer, ByVal xx3 As Integer, ByVal yy3 As Integer, ByVal st1 As String, ByVal st2 As String, ByVal st3 As String, ByVal h1 As Integer, ByVal h2 As Integer, ByVal h3 As Integer, ByVal bai As Integer, ByVal nh1 As Integer, ByVal nh2 As Integer, ByVal nh3 As Integer, ByVal sen As Integer, ByVal an As Integer, ByVal kai As Boolean) As Image
        Dim kyori(3) As Integer
        Dim x1, x2, x3, y1, y2, y3 As Integer
        Dim ke As Integer
        Dim x, y, max_x, min_x, max_y, min_y, center_x, center_y As Integer
        Dim tate As Integer
        Dim x11, y11, x22, y22, x33, y33 As Integer ' •âê³Œã
        Dim haba, strha As Integer
        Dim tx, ty As Integer

        Dim senhombun As String


        x1 = xx1 : x2 = xx2 : x3 = xx3
        y1 = yy1 : y2 = yy2 : y3 = yy3

        '’†S‚ð{600>600}‚Ì”¼•ª300‚Ì“_‚ki”j‰¼’è‚·‚é(ŽOŠpŒ`‚Ì•’Ê—p)
        tate = 300

        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)
        ' ŠO•«‹éŒ`
        max_x = x1 : If max_x < x2 Then max_x = x2
        If max_x < x3 Then max_x = x3
        min_x = x1 : If min_x > x2 Then min_x = x2
        If min_x > x3 Then min_x = x3
        max_y = y1 : If max_y < y2 Then max_y = y2
        If max_y < y3 Then max_y = y3
        min_y = y1 : If min_y > y2 Then min_y = y2
        If min_y > y3 Then min_y = y3

        '’†S“_
        center_x = CInt((max_x - min_x) / 2)
        center_y = CInt((max_y - min_y) / 2)
        x1 = tate + x1 - center_x - min_x
        x2 = tate + x2 - center_x - min_x
        x3 = tate + x3 - center_x - min_x
        y1 = tate + y1 - center_y - min_y
        y2 = tate + y2 - center_y - min_y
        y3 = tate + y3 - center_y - min_y

        Dim attenx(6) As Integer
        '------‰æ“™‚Ì–‚ð‰ñ“]‚³‚ê‚é-----------
        tate = 300
        ' kai True rotates by an degrees about (300,300), clockwise on screen. kai False reflects
        ' across a line through the centre at an/2 degrees; with an 0 the figure flips vertically.
        If kai Then
            x11 = CInt(tate + ((x1 - tate) * Cos((an * PI) / 180)) - ((y1 - tate) * Sin((an * PI) / 180)))
            y11 = CInt(tate + ((x1 - tate) * Sin((an * PI) / 180)) + ((y1 - tate) * Cos((an * PI) / 180)))
            x22 = CInt(tate + ((x2 - tate) * Cos((an * PI) / 180)) - ((y2 - tate) * Sin((an * PI) / 180)))
            y22 = CInt(tate + ((x2 - tate) * Sin((an * PI) / 180)) + ((y2 - tate) * Cos((an * PI) / 180)))
            x33 = CInt(tate + ((x3 - tate) * Cos((an * PI) / 180)) - ((y3 - tate) * Sin((an * PI) / 180)))
            y33 = CInt(tate + ((x3 - tate) * Sin((an * PI) / 180)) + ((y3 - tate) * Cos((an * PI) / 180)))
        Else
            x11 = CInt(tate + ((x1 - tate) * Cos((an * PI) / 180)) + ((y1 - tate) * Sin((an * PI) / 180)))
            y11 = CInt(tate + ((x1 - tate) * Sin((an * PI) / 180)) - ((y1 - tate) * Cos((an * PI) / 180)))
            x22 = CInt(tate + ((x2 - tate) * Cos((an * PI) / 180)) + ((y2 - tate) * Sin((an * PI) / 180)))
            y22 = CInt(tate + ((x2 - tate) * Sin((an * PI) / 180)) - ((y2 - tate) * Cos((an * PI) / 180)))
            x33 = CInt(tate + ((x3 - tate) * Cos((an * PI) / 180)) + ((y3 - tate) * Sin((an * PI) / 180)))
            y33 = CInt(tate + ((x3 - tate) * Sin((an * PI) / 180)) - ((y3 - tate) * Cos((an * PI) / 180)))
        End If

        x1 = x11
        y1 = y11
        x2 = x22
        y2 = y22
        x3 = x33
        y3 = y33

        '--------------¬•ªü--------------
        senhombun = ""
        If sen = 0 Then
            senhombun = "real2"
        Else
            senhombun = "real1"
        End If

        '%%%%%%%%%´°‚©‚ç%%%%%%%%%%%%%%%%
        tate = 300
        ' Rotation moves the bounding box, so the points are centred again before drawing.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)
        ' ŠO•«‹éŒ`
        max_x = x1 : If max_x < x2 Then max_x = x2
        If max_x < x3 Then max_x = x3
        min_x = x1 : If min_x > x2 Then min_x = x2
        If min_x > x3 Then min_x = x3
        max_y = y1 : If max_y < y2 Then max_y = y2
        If max_y < y3 Then max_y = y3
        min_y = y1 : If min_y > y2 Then min_y = y2
        If min_y > y3 Then min_y = y3

        '’†S“_
        center_x = CInt((max_x - min_x) / 2)
        center_y = CInt((max_y - min_y) / 2)
        x1 = tate + x1 - center_x - min_x
        x2 = tate + x2 - center_x - min_x
        x3 = tate + x3 - center_x - min_x
        y1 = tate + y1 - center_y - min_y
        y2 = tate + y2 - center_y - min_y
        y3 = tate + y3 - center_y - min_y


        g22.DrawLine(pen2b, x1, y1, x2, y2)
        g22.DrawLine(pen2b, x1, y1, x3, y3)
        g22.DrawLine(pen2b, x2, y2, x3, y3)

        ke = CInt(Math.Sqrt((x3 - x2) ^ 2 + (y3 - y2) ^ 2))
        ke = CInt(Math.Sqrt((x3 - x1) ^ 2 + (y3 - y1) ^ 2))
        ke = CInt(Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2))

        'Šp‚É•‚ð•t‚¯‚é
        KakudegKigo22(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo22(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo22(x2, y2, x3, y3, x1, y1, st3)

        'ŠpŒvŽZ
        kyori(2) = Kakudeg22(x1, y1, x2, y2, x3, y3, 1, kyori(2).ToString + "°", 24, False)
        kyori(1) = Kakudeg22(x3, y3, x1, y1, x2, y2, 1, kyori(1).ToString + "°", 24, False)
        kyori(3) = Kakudeg22(x1, y1, x3, y3, x2, y2, 1, kyori(3).ToString + "°", 24, False)
        ' Vertex 3 is drawn from the geometry and shows the square mark. Vertex 1 shows 180 minus
        ' the other two, so the labels total 180. Example: 90.4°, 44.3° and 45.3° round to 90, 44
        ' and 45, and vertex 1 reads 46.
        If kyori(3) = 90 Then
            If h2 = 1 Then kyori(2) = Kakudeg22(x1, y1, x2, y2, x3, y3, 1, kyori(2).ToString + "°", 24, True)
            If h3 = 1 Then kyori(3) = Kakudeg22(x2, y2, x3, y3, x1, y1, 1, kyori(3).ToString + "°", 24, True)
            If h1 = 1 Then
                kyori(1) = 180 - kyori(3) - kyori(2)
                kyori(1) = Kakudeg22(x3, y3, x1, y1, x2, y2, 2, kyori(1).ToString + "°", 24, True)
            End If
        Else

            ' With hyouji 1 st is not displayed; the label comes from the measured angle. Vertex 3
            ' gets the derived value, and a derived "90°" draws the square mark.
            If h2 = 1 Then kyori(2) = Kakudeg22(x1, y1, x2, y2, x3, y3, 1, kyori(1).ToString + "°", 24, True)
            If h1 = 1 Then kyori(1) = Kakudeg22(x3, y3, x1, y1, x2, y2, 1, kyori(2).ToString + "°", 24, True)
            If h3 = 1 Then
                kyori(3) = 180 - kyori(1) - kyori(2)
                Kakudeg22(x2, y2, x3, y3, x1, y1, 2, kyori(3).ToString + "°", 24, True)
            End If

        End If

        Dim nai(3) As Integer
        nai = Naisin(x1, y1, x2, y2, x3, y3)
        Dim tyousa As Integer

        ' The first call passes False as its last argument. Its result divided by 10 becomes the
        ' label: 57 gives "5.7cm", 60 gives "6cm", with the current culture's decimal separator.
        If nh3 = 1 Then
            tyousa = SenNum22(x2, y2, x1, y1, nai(1), nai(2), False, "20", "MS", 24, bai, False)
            SenNum22(x2, y2, x1, y1, nai(1), nai(2), "auto", (tyousa / 10).ToString + "cm", senhombun, 24, bai, True)
        End If
        If nh2 = 1 Then
            tyousa = SenNum22(x1, y1, x3, y3, nai(1), nai(2), False, "20", "MS", 24, bai, False)
            SenNum22(x1, y1, x3, y3, nai(1), nai(2), "auto", (tyousa / 10).ToString + "cm", senhombun, 24, bai, True)
        End If
        If nh1 = 1 Then
            tyousa = SenNum22(x2, y2, x3, y3, nai(1), nai(2), False, "20", "MS", 24, bai, False)
            SenNum22(x2, y2, x3, y3, nai(1), nai(2), "auto", (tyousa / 10).ToString + "cm", senhombun, 24, bai, True)
        End If

        Return img22
    End Function


End Class

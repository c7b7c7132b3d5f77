' Draws triangle figures with angle marks and side labels, and supplies the geometry behind them.
' The two WToData functions centre three vertices on (300,300) in a 600×600 area, rotate or mirror
' them, draw the edges and labels through helper routines, and return the bounding box of the
' result. They differ in the drawing surface and helpers they call, and in whether side lengths
' are divided by bai. rightangle returns random right-triangle vertices as six coordinates in the
' same x,y order those functions take, Enkouten intersects two circles, and Kakudeg marks an angle
' at a vertex and returns its rounded size. syoki blanks both picture boxes, clears indices 1 to
' 20 of the public arrays and hides four buttons.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Math
Imports System.Drawing.Printing
Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' syoki hides Button9, Button17, Button18 and Button19.
    ''' </summary>
    Friend WithEvents Button17 As Button
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Button9 As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Button18 As Button
    Friend WithEvents Button19 As Button

    ''' <summary>
    ''' syoki assigns img to PictureBox1 and img3 to PictureBox3.
    ''' </summary>
    Dim img As Bitmap
    Dim img3 As Bitmap
    ''' <summary>
    ''' Both WToData functions draw the three triangle edges with this pen, so it must be assigned
    ''' before either one runs.
    ''' </summary>
    Dim pen2b As Pen
    ''' <summary>
    ''' syoki clears indices 1 to 20 of these five arrays and leaves index 0 alone, so each array
    ''' needs an upper bound of at least 20.
    ''' </summary>
    Public mkota() As String
    Public monst() As String
    Public stkota() As String
    Public itist() As Integer
    Public miti() As Integer

    ''' <summary>
    ''' Works on g22 and calls the "22" helpers. It centres, turns and re-centres the vertices, then
    ''' draws the edges, vertex symbols and the flagged angle and length labels. It returns memori,
    ''' where index 0 is unused, indices 1 and 2 hold the minimum x and y of the drawn vertices, and
    ''' indices 3 and 4 hold the width and height.
    ''' </summary>
    Function Sankaku2WToData(ByVal xx1 As Integer, ByVal yy1 As Integer, ByVal xx2 As Integer, ByVal yy2 As Integer, ByVal xx3 As Integer, ByVal yy3 As Integer, ByVal s1 As Integer, ByVal s2 As Integer, ByVal s3 As Integer, ByVal k1 As Integer, ByVal k2 As Integer, ByVal k3 As Integer, ByVal st1 As String, ByVal st2 As String, ByVal st3 As String, ByVal h1 As Integer, ByVal h2 As Integer, ByVal h3 As Integer, ByVal bai As Integer, ByVal nh1 As Integer, ByVal nh2 As Integer, ByVal nh3 As Integer, ByVal sen As String, ByVal an As Integer, ByVal kai As Boolean) As Integer()

        Dim x1, y1, x2, y2, x3, y3, h, x, y, xa, ya, xb, xc As Integer
        Dim naka(3), memori(4) As Integer

        x1 = xx1
        x2 = xx2
        x3 = xx3

        y1 = yy1
        y2 = yy2
        y3 = yy3

        ' h is the centre of the 600×600 area on both axes, and the rotation below pivots on
        ' (h,h).
        h = 300

        ' The surface is cleared again once the rotated vertices are known, before anything is
        ' drawn.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)

        ' x and y become the largest coordinates, and xx1 and yy1 are reused to hold the smallest
        ' ones.
        x = x1
        If x < x2 Then x = x2
        If x < x3 Then x = x3

        xx1 = x1
        If xx1 > x2 Then xx1 = x2
        If xx1 > x3 Then xx1 = x3

        y = y1
        If y < y2 Then y = y2
        If y < y3 Then y = y3

        yy1 = y1
        If yy1 > y2 Then yy1 = y2
        If yy1 > y3 Then yy1 = y3


        ' The / gives a Double, which is rounded into the Integer. Example: vertices (0,0),
        ' (200,0), (0,100) give xa=100 and ya=50 and move to (200,250), (400,250), (200,350), a
        ' box centred on (300,300).
        xa = (x - xx1) / 2
        ya = (y - yy1) / 2
        x1 = h + x1 - xa - xx1
        x2 = h + x2 - xa - xx1
        x3 = h + x3 - xa - xx1


        y1 = h + y1 - ya - yy1
        y2 = h + y2 - ya - yy1
        y3 = h + y3 - ya - yy1

        Dim xr1, xr2, xr3, yr1, yr2, yr3 As Integer
        Dim rad(6) As Integer

        h = 300

        ' When kai is True this is an ordinary rotation by an degrees about (h,h). Otherwise the
        ' matrix [cos sin; sin −cos] mirrors the triangle across a line through (h,h) at an/2
        ' degrees. Each result is rounded into an Integer.
        If kai = True Then

            xr1 = h + (x1 - h) * Cos(an * PI / 180) - (y1 - h) * Sin(an * PI / 180)
            yr1 = h + (x1 - h) * Sin(an * PI / 180) + (y1 - h) * Cos(an * PI / 180)
            xr2 = h + (x2 - h) * Cos(an * PI / 180) - (y2 - h) * Sin(an * PI / 180)
            yr2 = h + (x2 - h) * Sin(an * PI / 180) + (y2 - h) * Cos(an * PI / 180)
            xr3 = h + (x3 - h) * Cos(an * PI / 180) - (y3 - h) * Sin(an * PI / 180)
            yr3 = h + (x3 - h) * Sin(an * PI / 180) + (y3 - h) * Cos(an * PI / 180)
        Else

            xr1 = h + (x1 - h) * Cos(an * PI / 180) + (y1 - h) * Sin(an * PI / 180)
            yr1 = h + (x1 - h) * Sin(an * PI / 180) - (y1 - h) * Cos(an * PI / 180)
            xr2 = h + (x2 - h) * Cos(an * PI / 180) + (y2 - h) * Sin(an * PI / 180)
            yr2 = h + (x2 - h) * Sin(an * PI / 180) - (y2 - h) * Cos(an * PI / 180)
            xr3 = h + (x3 - h) * Cos(an * PI / 180) + (y3 - h) * Sin(an * PI / 180)
            yr3 = h + (x3 - h) * Sin(an * PI / 180) - (y3 - h) * Cos(an * PI / 180)
        End If

        ' Turning about (300,300) moves the bounding box off centre, so the same centring is
        ' repeated on the turned points.
        x1 = xr1
        y1 = yr1
        x2 = xr2
        y2 = yr2
        x3 = xr3
        y3 = yr3
        h = 300

        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)

        x = x1
        If x < x2 Then x = x2
        If x < x3 Then x = x3

        xx1 = x1
        If xx1 > x2 Then xx1 = x2
        If xx1 > x3 Then xx1 = x3

        y = y1
        If y < y2 Then y = y2
        If y < y3 Then y = y3

        yy1 = y1
        If yy1 > y2 Then yy1 = y2
        If yy1 > y3 Then yy1 = y3


        xa = (x - xx1) / 2
        ya = (y - yy1) / 2
        x1 = h + x1 - xa - xx1
        x2 = h + x2 - xa - xx1
        x3 = h + x3 - xa - xx1


        y1 = h + y1 - ya - yy1
        y2 = h + y2 - ya - yy1
        y3 = h + y3 - ya - yy1

        g22.DrawLine(pen2b, x1, y1, x2, y2)
        g22.DrawLine(pen2b, x1, y1, x3, y3)
        g22.DrawLine(pen2b, x2, y2, x3, y3)

        ' In each call the middle vertex is 2, then 1, then 3, paired with st2/k2, st1/k1 and
        ' st3/k3. The angle labels on the next lines use the same order and are drawn only for
        ' flags equal to 1.
        KakudegKigo22(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo22(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo22(x2, y2, x3, y3, x1, y1, st3)
        '角度記入
        If h2 = 1 Then Kakudeg22(x1, y1, x2, y2, x3, y3, 2, CStr(k2) & "°", 24, True)
        If h1 = 1 Then Kakudeg22(x3, y3, x1, y1, x2, y2, 2, CStr(k1) & "°", 24, True)
        If h3 = 1 Then Kakudeg22(x2, y2, x3, y3, x1, y1, 2, CStr(k3) & "°", 24, True)

        ' Only naka(1) and naka(2) are used, as a point passed to every side label.
        naka = Naisin(x1, y1, x2, y2, x3, y3)

        ' Side 2–1 carries s1 under flag nh3, side 1–3 carries s2 under nh2, and side 2–3 carries
        ' s3 under nh1. The lengths are printed exactly as passed.
        If nh3 = 1 Then SenNum22(x2, y2, x1, y1, naka(1), naka(2), "auto", s1 & "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum22(x1, y1, x3, y3, naka(1), naka(2), "auto", s2 & "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum22(x2, y2, x3, y3, naka(1), naka(2), "auto", s3 & "cm", sen, 24, bai, True)
        '最小/最大xy
        xa = x1

        ' These names are reused: xa becomes the maximum x, xb the minimum x, xc the maximum y and
        ' ya the minimum y of the final vertices.
        xb = x1
        xc = y1
        ya = y1

        If xa < x2 Then xa = x2
        If xc < y2 Then xc = y2

        If xa < x3 Then xa = x3
        If xc < y3 Then xc = y3


        If xb > x2 Then xb = x2
        If ya > y2 Then ya = y2

        If xb > x3 Then xb = x3
        If ya > y3 Then ya = y3


        ' Width and height are max minus min, so a degenerate triangle with all vertices on one
        ' vertical line gives a width of 0.
        memori(1) = xb
        memori(2) = ya
        memori(3) = xa - xb
        memori(4) = xc - ya
        Return memori
    End Function
    ''' <summary>
    ''' Returns cn with indices 1 to 6 holding vertex 1, vertex 2 and vertex 3 as x,y pairs, and
    ''' index 0 left at 0. The legs are multiples of 10 from 250 to 360, and mh selects the layout.
    ''' Any mh outside 1 to 4 returns all zeros.
    ''' </summary>
    Function rightangle(ByVal mh As Integer, ByVal bai As Integer) As Integer()
        Dim ki1x, ki1y, ki2x, ki2y, ki3x, ki3y As Integer
        Dim sx1, sx2 As Integer
        Dim cn(6) As Integer


        ' Case 1 puts the right angle at vertex 3 (a,b), and case 2 puts it at vertex 2 (0,b).
        ' Both keep drawing until the legs a and b give different scaled values.
        Select Case mh
            Case 1
                Do
                    ' rnd.Next(0, 12) yields 0 to 11, so the coordinate is 250 to 360.
                    ki1x = 250 + rnd.Next(0, 12) * 10
                    ki1y = 0
                    ki2x = 0
                    ki2y = 250 + rnd.Next(0, 12) * 10
                    ki3x = ki1x
                    ki3y = ki2y

                    ' Each quotient is rounded into an Integer before the values are compared.
                    ' With bai=100, a=260 and b=270 both give 3 and the loop draws again, while
                    ' a=250 and b=260 give 2 and 3 and the loop stops. A bai of 0 makes the
                    ' quotient infinite, and the conversion throws OverflowException.
                    sx1 = ki1x / bai
                    sx2 = (ki3y - ki1y) / bai

                Loop Until sx1 <> sx2
            Case 2
                Do
                    ki1x = 0
                    ki1y = 0
                    ki2x = 0
                    ki2y = 250 + rnd.Next(0, 12) * 10
                    ki3x = 250 + rnd.Next(0, 12) * 10
                    ki3y = ki2y

                    sx1 = ki3x / bai
                    sx2 = (ki3y - ki1y) / bai

                Loop Until sx1 <> sx2
            ' Case 3 gives an isosceles right triangle (a,0), (0,a), (a,a) with the right angle at
            ' vertex 3. It does not retry.
            Case 3
                ki1x = 250 + rnd.Next(0, 12) * 10
                ki1y = 0
                ki2x = 0
                ki2y = ki1x
                ki3x = ki1x
                ki3y = ki1x
            ' Case 4 gives an isosceles right triangle (0,0), (0,b), (b,b) with the right angle at
            ' vertex 2.
            Case 4
                ki1x = 0
                ki1y = 0
                ki2x = 0
                ki2y = 250 + rnd.Next(0, 12) * 10
                ki3x = ki2y
                ki3y = ki2y

        End Select
        cn(1) = ki1x
        cn(2) = ki1y
        cn(3) = ki2x
        cn(4) = ki2y
        cn(5) = ki3x
        cn(6) = ki3y

        Return cn
    End Function

    ''' <summary>
    ''' Fills g and g3 white over the sizes of PictureBox1 and PictureBox3 before assigning the
    ''' bitmaps, then resets the public arrays and hides the four buttons.
    ''' </summary>
    Sub syoki()

        g.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = img
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3

        ' Only indices 1 to 20 are reset. A shorter array makes these loops throw
        ' IndexOutOfRangeException.
        For i = 1 To 20
            monst(i) = ""
        Next i

        For i = 1 To 20
            mkota(i) = ""
            stkota(i) = ""
        Next i
        For i = 1 To 20
            itist(i) = 0
            miti(i) = 0
        Next i
        Button9.Hide()
        Button17.Hide()
        Button18.Hide()
        Button19.Hide()
    End Sub
    ''' <summary>
    ''' Same steps as Sankaku2WToData, but it draws on g2 through the "2" helpers and prints each
    ''' side length divided by bai. A bai of 0 leaves each divided length infinite or undefined.
    ''' </summary>
    Function SankakuWToData(ByVal xx1 As Integer, ByVal yy1 As Integer, ByVal xx2 As Integer, ByVal yy2 As Integer, ByVal xx3 As Integer, ByVal yy3 As Integer, ByVal s1 As Integer, ByVal s2 As Integer, ByVal s3 As Integer, ByVal k1 As Integer, ByVal k2 As Integer, ByVal k3 As Integer, ByVal st1 As String, ByVal st2 As String, ByVal st3 As String, ByVal h1 As Integer, ByVal h2 As Integer, ByVal h3 As Integer, ByVal bai As Integer, ByVal nh1 As Integer, ByVal nh2 As Integer, ByVal nh3 As Integer, ByVal sen As String, ByVal an As Integer, ByVal kai As Boolean) As Integer()
        Dim x1, y1, x2, y2, x3, y3, h, x, y, xa, ya, xb, xc As Integer
        Dim naka(3), memori(4) As Integer

        x1 = xx1
        x2 = xx2
        x3 = xx3

        y1 = yy1
        y2 = yy2
        y3 = yy3

        h = 300

        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)

        x = x1
        If x < x2 Then x = x2
        If x < x3 Then x = x3

        xx1 = x1
        If xx1 > x2 Then xx1 = x2
        If xx1 > x3 Then xx1 = x3

        y = y1
        If y < y2 Then y = y2
        If y < y3 Then y = y3

        yy1 = y1
        If yy1 > y2 Then yy1 = y2
        If yy1 > y3 Then yy1 = y3


        xa = (x - xx1) / 2
        ya = (y - yy1) / 2
        x1 = h + x1 - xa - xx1
        x2 = h + x2 - xa - xx1
        x3 = h + x3 - xa - xx1


        y1 = h + y1 - ya - yy1
        y2 = h + y2 - ya - yy1
        y3 = h + y3 - ya - yy1

        Dim xr1, xr2, xr3, yr1, yr2, yr3 As Integer
        Dim rad(6) As Integer

        h = 300

        If kai = True Then

            xr1 = h + (x1 - h) * Cos(an * PI / 180) - (y1 - h) * Sin(an * PI / 180)
            yr1 = h + (x1 - h) * Sin(an * PI / 180) + (y1 - h) * Cos(an * PI / 180)
            xr2 = h + (x2 - h) * Cos(an * PI / 180) - (y2 - h) * Sin(an * PI / 180)
            yr2 = h + (x2 - h) * Sin(an * PI / 180) + (y2 - h) * Cos(an * PI / 180)
            xr3 = h + (x3 - h) * Cos(an * PI / 180) - (y3 - h) * Sin(an * PI / 180)
            yr3 = h + (x3 - h) * Sin(an * PI / 180) + (y3 - h) * Cos(an * PI / 180)
        Else

            xr1 = h + (x1 - h) * Cos(an * PI / 180) + (y1 - h) * Sin(an * PI / 180)
            yr1 = h + (x1 - h) * Sin(an * PI / 180) - (y1 - h) * Cos(an * PI / 180)
            xr2 = h + (x2 - h) * Cos(an * PI / 180) + (y2 - h) * Sin(an * PI / 180)
            yr2 = h + (x2 - h) * Sin(an * PI / 180) - (y2 - h) * Cos(an * PI / 180)
            xr3 = h + (x3 - h) * Cos(an * PI / 180) + (y3 - h) * Sin(an * PI / 180)
            yr3 = h + (x3 - h) * Sin(an * PI / 180) - (y3 - h) * Cos(an * PI / 180)
        End If

        x1 = xr1
        y1 = yr1
        x2 = xr2
        y2 = yr2
        x3 = xr3
        y3 = yr3
        h = 300

        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)

        x = x1
        If x < x2 Then x = x2
        If x < x3 Then x = x3

        xx1 = x1
        If xx1 > x2 Then xx1 = x2
        If xx1 > x3 Then xx1 = x3

        y = y1
        If y < y2 Then y = y2
        If y < y3 Then y = y3

        yy1 = y1
        If yy1 > y2 Then yy1 = y2
        If yy1 > y3 Then yy1 = y3


        xa = (x - xx1) / 2
        ya = (y - yy1) / 2
        x1 = h + x1 - xa - xx1
        x2 = h + x2 - xa - xx1
        x3 = h + x3 - xa - xx1


        y1 = h + y1 - ya - yy1
        y2 = h + y2 - ya - yy1
        y3 = h + y3 - ya - yy1

        g2.DrawLine(pen2b, x1, y1, x2, y2)
        g2.DrawLine(pen2b, x1, y1, x3, y3)
        g2.DrawLine(pen2b, x2, y2, x3, y3)

        KakudegKigo2(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo2(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo2(x2, y2, x3, y3, x1, y1, st3)
        '角度記入
        If h2 = 1 Then Kakudeg2(x1, y1, x2, y2, x3, y3, 2, CStr(k2) & "°", 24, True)
        If h1 = 1 Then Kakudeg2(x3, y3, x1, y1, x2, y2, 2, CStr(k1) & "°", 24, True)
        If h3 = 1 Then Kakudeg2(x2, y2, x3, y3, x1, y1, 2, CStr(k3) & "°", 24, True)

        naka = Naisin(x1, y1, x2, y2, x3, y3)

        ' Example: s1=250 and bai=50 print "5cm", while s1=255 prints "5.1cm", because / on
        ' Integers gives a Double.
        If nh3 = 1 Then SenNum2(x2, y2, x1, y1, naka(1), naka(2), "auto", CStr(s1 / bai) & "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum2(x1, y1, x3, y3, naka(1), naka(2), "auto", CStr(s2 / bai) & "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum2(x2, y2, x3, y3, naka(1), naka(2), "auto", CStr(s3 / bai) & "cm", sen, 24, bai, True)
        '最小/最大xy
        xa = x1

        xb = x1
        xc = y1
        ya = y1

        If xa < x2 Then xa = x2
        If xc < y2 Then xc = y2

        If xa < x3 Then xa = x3
        If xc < y3 Then xc = y3


        If xb > x2 Then xb = x2
        If ya > y2 Then ya = y2

        If xb > x3 Then xb = x3
        If ya > y3 Then ya = y3


        ' Same layout as the other function: index 0 is unused, indices 1 and 2 are the minimum x
        ' and y, and indices 3 and 4 are the width and height.
        memori(1) = xb
        memori(2) = ya
        memori(3) = xa - xb
        memori(4) = xc - ya
        Return memori
    End Function
    ''' <summary>
    ''' Intersects the circle at (x0,y0) with radius r0 and the circle at (x1,y1) with radius r1.
    ''' The two points come back as (mits(1),mits(2)) and (mits(3),mits(4)), with index 0 unused. If
    ''' the circles do not meet, the square root is NaN and the Integer conversion throws
    ''' OverflowException. Equal centres divide by zero in every branch.
    ''' </summary>
    Function Enkouten(ByVal x0 As Integer, ByVal y0 As Integer, ByVal r0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal r1 As Integer) As Integer()

        Dim f0, f1, f2, f3, f4, f5 As Single
        Dim mits(4) As Integer

        ' When the centres share an x, subtracting the circle equations leaves 2y(y1−y0) =
        ' r0²−r1²+y1²−y0². That gives one shared y, and the two x values lie at x0 ±
        ' √(r0²−(y−y0)²). Example: (0,0) r5 and (0,6) r5 give y=3 and the points (4,3) and (−4,3).
        If x0 = x1 Then
            f0 = (r0 * r0 - r1 * r1 + y1 * y1 - y0 * y0)
            mits(2) = CInt(f0 / 2 / (y1 - y0))
            mits(4) = mits(2)
            ' f0 is reused here to hold the vertical offset of the chord from centre 0.
            f0 = f0 / 2 / (y1 - y0) - y0
            f3 = r0 * r0 - f0 * f0
            f3 = Math.Sqrt(f3)
            mits(1) = CInt(x0 + f3)
            mits(3) = CInt(x0 - f3)

        Else
            ' This is the mirror of the branch above, with one shared x. Example: (0,0) r5 and
            ' (6,0) r5 give x=36/2/6=3 and f3=√(25−9)=4, so the points are (3,4) and (3,−4).
            If y0 = y1 Then
                f0 = (r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0)
                mits(1) = CInt((f0 / 2 / (x1 - x0)))
                mits(3) = mits(1)
                f0 = f0 / 2 / (x1 - x0) - x0
                f3 = r0 * r0 - f0 * f0
                f3 = Math.Sqrt(f3)
                mits(2) = CInt(y0 + f3)
                mits(4) = CInt(y0 - f3)

            Else
                ' The difference of the circle equations gives the line x = f0 − f1·y. Putting it
                ' into circle 0 with f2 = f0 − x0 gives (f1²+1)y² − 2(f1·f2+y0)y + (f2²+y0²−r0²) =
                ' 0.
                f0 = CSng((r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0 + y1 * y1 - y0 * y0) / 2 / (x1 - x0))
                f1 = CSng((y1 - y0) / (x1 - x0))
                f2 = f0 - x0
                ' f3 is the discriminant of that quadratic. Its root gives the two y values by the
                ' quadratic formula.
                f3 = 4 * (f1 * f2 + y0) * (f1 * f2 + y0) - 4 * (f1 * f1 + 1) * (f2 * f2 + y0 * y0 - r0 * r0)
                f3 = Math.Sqrt(f3)
                f4 = 2 * (f1 * f2 + y0) + f3
                f4 = f4 / 2 / (f1 * f1 + 1)
                ' mits(2) takes the + root and mits(4) the − root. Each x is computed from the y
                ' after rounding, so a point can sit slightly off the exact line.
                mits(2) = f4
                mits(1) = CInt(f0 - f1 * mits(2))
                f5 = 2 * (f1 * f2 + y0) - f3
                f5 = f5 / 2 / (f1 * f1 + 1)
                mits(4) = CInt(f5)
                mits(3) = CInt(f0 - f1 * mits(4))
            End If
        End If

        Enkouten = mits
    End Function
    ''' <summary>
    ''' Measures the angle at vertex (x2,y2) between the rays to (x1,y1) and (x3,y3), and returns it
    ''' rounded to whole degrees as at most 180. It draws on g only when kei is True. hyouji then
    ''' selects the mark: below 0 draws nothing, 0 draws the arc only, and 1 adds the computed
    ''' degrees. 2 adds st, and 3 adds st in italics.
    ''' </summary>
    Function Kakudeg(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal kei As Boolean) As Integer

        Dim arcPen As New Pen(Color.Black, 2)
        Dim labelFont As New Font("ＭＳ Ｐゴシック", 18)
        Dim italicFont As New Font("times New Roman", 24, FontStyle.Italic)
        Dim houkou1, houkou2 As Single
        Dim kakudo, kaishi, shuuryou As Single
        Dim st1 As String
        Dim xx, yyy, yy0, hankei As Integer
        Dim kx1, ky1, kx2, ky2 As Integer
        Dim k As Single

        ' The base arc radius is 40 pixels, and the branches below scale it by the size of the
        ' angle.
        hankei = 40
        ' Atan2 on screen coordinates, where y grows downward, measures the angle clockwise. This
        ' matches the clockwise sweep of DrawArc, so kaishi and kakudo can go straight into
        ' DrawArc.
        houkou1 = CSng(Atan2(y1 - y2, x1 - x2) * 180 / PI)
        houkou2 = CSng(Atan2(y3 - y2, x3 - x2) * 180 / PI)

        '２元で大きい方が基準
        If houkou1 < 0 Then
            houkou1 = 360 + houkou1
        End If
        If houkou2 < 0 Then
            houkou2 = 360 + houkou2
        End If

        ' The arc starts at the smaller direction and sweeps the difference.
        If houkou2 > houkou1 Then
            kakudo = houkou2 - houkou1 : kaishi = houkou1 : shuuryou = houkou2
        Else
            kakudo = houkou1 - houkou2 : kaishi = houkou2 : shuuryou = houkou1
        End If


        ' Everything after Then on this line runs only for a reflex result. The sweep becomes 360
        ' - kakudo and the arc starts at the larger direction minus 360. Example: directions 10 and
        ' 350 give kakudo 340, which becomes a 20° sweep starting at -10.
        If kakudo > 180 Then kakudo = 360 - kakudo : kaishi = shuuryou - 360
        If kei = True Then
            st1 = st
            Select Case hyouji
                Case Is < 0
                Case Is = 0
                    ' Select Case takes the first match, so exactly 30 uses 53 (40*4/3 rounded
                    ' into the Integer) and exactly 50 uses 35. Anything larger uses 24.
                    Select Case Math.Abs(kakudo)
                        Case Is <= 30
                            hankei = hankei * 4 / 3
                            g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                        Case 30 To 50
                            hankei = hankei - 5
                            g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                        Case Is >= 50
                            hankei = hankei * 3 / 5
                            g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                    End Select
                Case Is = 1
                    ' The label is the rounded size of the angle. Example: 89.6 becomes "90",
                    ' which draws the square mark instead of an arc.
                    st1 = Math.Round(Math.Abs(kakudo)).ToString()
                    ' The square mark uses a radius of 20. Its corner sits 20·1.42 along
                    ' kaishi+45, near the diagonal of a 20-pixel square, and is joined to the
                    ' points 20 pixels out on each ray.
                    If st1 = "90" Then
                        hankei = hankei / 2
                        xx = CInt(x2 + hankei * Math.Cos(kaishi / 180 * Math.PI))
                        yyy = CInt(y2 + hankei * Math.Sin(kaishi / 180 * Math.PI))
                        kx1 = CInt(x2 + hankei * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI))
                        ky1 = CInt(y2 + hankei * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI))
                        kx2 = CInt(x2 + hankei * Math.Cos((kaishi + kakudo) / 180 * Math.PI))
                        ky2 = CInt(y2 + hankei * Math.Sin((kaishi + kakudo) / 180 * Math.PI))

                        g.DrawLine(arcPen, xx, yyy, kx1, ky1)
                        g.DrawLine(arcPen, kx2, ky2, kx1, ky1)
                    Else
                        Select Case Math.Abs(kakudo)
                            Case Is <= 30
                                hankei = hankei * 4 / 3
                                ' yy0 is how far from the vertex the label sits. Angles under 20
                                ' push it to 93 pixels so the text clears the narrow wedge, and
                                ' angles from 20 to 30 put it at 73.
                                If Math.Abs(kakudo) < 20 Then yy0 = hankei + 40 Else yy0 = hankei + 20
                                g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                            Case 30 To 50
                                hankei = hankei - 5
                                g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                                yy0 = hankei + 20
                            Case Is >= 50
                                hankei = hankei * 3 / 5
                                g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                                yy0 = hankei + 20
                        End Select

                        ' The label sits on the bisector kaishi + kakudo/2, and the −15/−9 shift
                        ' in DrawString roughly centres the text on that point.
                        xx = CInt(x2 + yy0 * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI))
                        yyy = CInt(y2 + yy0 * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI))

                        g.DrawString(st1 & "°", labelFont, Brushes.Black, xx - 15, yyy - 9)

                    End If

                Case Is = 2
                    st1 = st
                    ' The square mark here depends on the caller's text being exactly "90", not on
                    ' the measured angle.
                    If st1 = "90" Then
                        hankei = hankei / 2
                        xx = CInt(x2 + hankei * Math.Cos(kaishi / 180 * Math.PI))
                        yyy = CInt(y2 + hankei * Math.Sin(kaishi / 180 * Math.PI))
                        kx1 = CInt(x2 + hankei * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI))
                        ky1 = CInt(y2 + hankei * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI))
                        kx2 = CInt(x2 + hankei * Math.Cos((kaishi + kakudo) / 180 * Math.PI))
                        ky2 = CInt(y2 + hankei * Math.Sin((kaishi + kakudo) / 180 * Math.PI))

                        g.DrawLine(arcPen, xx, yyy, kx1, ky1)
                        g.DrawLine(arcPen, kx2, ky2, kx1, ky1)
                    Else
                        Select Case Math.Abs(kakudo)
                            Case Is <= 30
                                hankei = hankei * 4 / 3
                                If Math.Abs(kakudo) < 20 Then yy0 = hankei + 40 Else yy0 = hankei + 20
                                g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                            Case 30 To 50
                                hankei = hankei - 5
                                g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                                yy0 = hankei + 20
                            Case Is >= 50
                                hankei = hankei * 3 / 5
                                g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                                yy0 = hankei + 20
                        End Select

                        xx = CInt(x2 + yy0 * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI))
                        yyy = CInt(y2 + yy0 * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI))

                        g.DrawString(st1, labelFont, Brushes.Black, xx - 15, yyy - 9)

                    End If
                ' This mark draws the arc and places st in the 24-point italic font 5 pixels
                ' closer than yy0, shifted by −10/−20.
                Case Is = 3
                    Select Case Math.Abs(kakudo)
                        Case Is <= 30
                            hankei = hankei * 4 / 3
                            If Math.Abs(kakudo) < 20 Then yy0 = hankei + 40 Else yy0 = hankei + 20
                            g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                        Case 30 To 50
                            hankei = hankei - 5
                            g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                            yy0 = hankei + 20
                        Case Is >= 50
                            hankei = hankei * 3 / 5
                            g.DrawArc(arcPen, x2 - hankei, y2 - hankei, hankei * 2, hankei * 2, kaishi, kakudo)
                            yy0 = hankei + 20
                    End Select
                    st1 = st
                    xx = CInt(x2 + (yy0 - 5) * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI))
                    yyy = CInt(y2 + (yy0 - 5) * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI))
                    g.DrawString(st1, italicFont, Brushes.Black, xx - 10, yyy - 20)
            End Select

        End If
        arcPen.Dispose()
        labelFont.Dispose()
        italicFont.Dispose()
        ' The result is computed even when kei is False. Math.Round uses banker's rounding, so an
        ' angle of exactly 44.5 returns 44.
        k = Math.Round(Math.Abs(kakudo))
        Return CInt(k)
    End Function

End Class

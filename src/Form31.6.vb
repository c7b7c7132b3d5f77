' Builds and draws triangle figures for the form. rightangle produces six vertex coordinates for
' one of four right-triangle layouts. SankakuWToData or Sankaku2WToData takes such coordinates,
' centers the triangle's bounding box on (300,300), rotates or mirrors it, centers it again, draws
' the outline with vertex, angle and side labels, and returns the final bounding box. Kakudeg
' measures the angle at a vertex, marks it on g and returns it in whole degrees, and Enkouten
' returns the two intersection points of two circles. syoki resets both picture boxes, the public
' tables and two buttons.
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown in PictureBox1 by syoki.
    ''' </summary>
    Dim img As Bitmap
    ''' <summary>
    ''' Shown in PictureBox3 by syoki.
    ''' </summary>
    Dim img3 As Bitmap
    ''' <summary>
    ''' Source of the random leg lengths in rightangle; it must hold a Random instance before that
    ''' method is called.
    ''' </summary>
    Dim rnd As Random
    ''' <summary>
    ''' These public tables are used from index 1; syoki resets indices 1 through 20, so each array
    ''' needs an upper bound of at least 20, and index 0 is never touched here.
    ''' </summary>
    Public mkota() As String
    Public monst() As String
    Public stkota() As String
    Public itist() As Integer
    Public miti() As Integer
    ''' <summary>
    ''' Draws the triangle on g22 and returns fd(1)=left, fd(2)=top, fd(3)=width, fd(4)=height of
    ''' the drawn triangle, with fd(0) unused. For point n, stn is its vertex text, kn its degree
    ''' value and hn=1 switches the degree label on. an is an angle in degrees and kai picks
    ''' rotation (True) or mirroring (False). Side labels print sn unchanged with "cm" appended.
    ''' </summary>
    Function Sankaku2WToData(ByVal xx1 As Integer, ByVal yy1 As Integer, ByVal xx2 As Integer, ByVal yy2 As Integer, ByVal xx3 As Integer, ByVal yy3 As Integer, ByVal s1 As Integer, ByVal s2 As Integer, ByVal s3 As Integer, ByVal k1 As Integer, ByVal k2 As Integer, ByVal k3 As Integer, ByVal st1 As String, ByVal st2 As String, ByVal st3 As String, ByVal h1 As Integer, ByVal h2 As Integer, ByVal h3 As Integer, ByVal bai As Integer, ByVal nh1 As Integer, ByVal nh2 As Integer, ByVal nh3 As Integer, ByVal sen As String, ByVal an As Integer, ByVal kai As Boolean) As Integer()
        Dim xmax, xmin, ymax, ymin, so, dx, dy, x1, x2, x3, y1, y2, y3, centerx, centery As Integer
        Dim sw(3), fd(4) As Integer
        x1 = xx1
        x2 = xx2
        x3 = xx3
        y1 = yy1
        y2 = yy2
        y3 = yy3
        ' so is the canvas center on both axes, matching the 600 by 600 area that is filled white.
        so = 300
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)
        'X最大.X最小.Y最大,Y最小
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
        dx = xmax - xmin
        dy = ymax - ymin
        '中心をAの中央へ移動
        centerx = dx / 2
        centery = dy / 2
        ' Each coordinate becomes 300 plus its offset from xmin minus half the width, which puts
        ' the middle of the box on so. Example: x values 0, 370, 370 give xmin 0 and centerx 185,
        ' so x1 = 115 and x2 = x3 = 485.
        x1 = so + x1 - centerx - xmin
        x2 = so + x2 - centerx - xmin
        x3 = so + x3 - centerx - xmin
        y1 = so + y1 - centery - ymin
        y2 = so + y2 - centery - ymin
        y3 = so + y3 - centery - ymin
        '中心周りに回転
        Dim tenArray(6) As Integer
        so = 300
        Dim kx1, kx2, kx3, ky1, ky2, ky3 As Integer
        ' kai True is the standard rotation about (300,300), which on screen, with y growing
        ' downward, turns clockwise for positive an. The Else branch uses the matrix [cos, sin;
        ' sin, -cos], whose determinant is -1, so it mirrors across the line through the center at
        ' an/2 degrees instead; with an = 0 it flips vertically, turning y = 350 into 250. Every
        ' result is rounded into an Integer.
        If kai = True Then
            kx1 = so + (x1 - so) * System.Math.Cos(an * System.Math.PI / 180) - (y1 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky1 = so + (x1 - so) * System.Math.Sin(an * System.Math.PI / 180) + (y1 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx2 = so + (x2 - so) * System.Math.Cos(an * System.Math.PI / 180) - (y2 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky2 = so + (x2 - so) * System.Math.Sin(an * System.Math.PI / 180) + (y2 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx3 = so + (x3 - so) * System.Math.Cos(an * System.Math.PI / 180) - (y3 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky3 = so + (x3 - so) * System.Math.Sin(an * System.Math.PI / 180) + (y3 - so) * System.Math.Cos(an * System.Math.PI / 180)
        Else
            kx1 = so + (x1 - so) * System.Math.Cos(an * System.Math.PI / 180) + (y1 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky1 = so + (x1 - so) * System.Math.Sin(an * System.Math.PI / 180) - (y1 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx2 = so + (x2 - so) * System.Math.Cos(an * System.Math.PI / 180) + (y2 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky2 = so + (x2 - so) * System.Math.Sin(an * System.Math.PI / 180) - (y2 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx3 = so + (x3 - so) * System.Math.Cos(an * System.Math.PI / 180) + (y3 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky3 = so + (x3 - so) * System.Math.Sin(an * System.Math.PI / 180) - (y3 - so) * System.Math.Cos(an * System.Math.PI / 180)
        End If
        ' From here on only the turned or mirrored coordinates are used.
        x1 = kx1
        y1 = ky1
        x2 = kx2
        y2 = ky2
        x3 = kx3
        y3 = ky3
        '中心をAの中央へ移動
        so = 300
        ' Turning about so can move the box off center, so the same bounding-box centering is
        ' repeated on the new points after clearing the canvas again.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)
        'X最大.X最小.Y最大,Y最小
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
        dx = xmax - xmin
        dy = ymax - ymin
        '中心をAの中央へ移動
        centerx = dx / 2
        centery = dy / 2
        x1 = so + x1 - centerx - xmin
        x2 = so + x2 - centerx - xmin
        x3 = so + x3 - centerx - xmin
        y1 = so + y1 - centery - ymin
        y2 = so + y2 - centery - ymin
        y3 = so + y3 - centery - ymin
        ' The outline and all labels are drawn only after the second centering, so they share the
        ' final coordinates.
        g22.DrawLine(pen2b, x1, y1, x2, y2)
        g22.DrawLine(pen2b, x1, y1, x3, y3)
        g22.DrawLine(pen2b, x2, y2, x3, y3)
        ' Each call lists the three points with a different one in the middle position, paired
        ' with that point's text: point 2 with st2, point 1 with st1, point 3 with st3. In Kakudeg
        ' below, the middle point is the vertex being marked.
        KakudegKigo22(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo22(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo22(x2, y2, x3, y3, x1, y1, st3)
        ' Degree labels use the same pairing as the vertex texts and appear only when their hn
        ' flag is exactly 1.
        If h2 = 1 Then Kakudeg22(x1, y1, x2, y2, x3, y3, 2, k2.ToString + "°", 24, True)
        If h1 = 1 Then Kakudeg22(x3, y3, x1, y1, x2, y2, 2, k1.ToString + "°", 24, True)
        If h3 = 1 Then Kakudeg22(x2, y2, x3, y3, x1, y1, 2, k3.ToString + "°", 24, True)
        ' Only sw(1) and sw(2) of the Naisin result are used; every side-label call receives them
        ' as the same reference point.
        sw = Naisin(x1, y1, x2, y2, x3, y3)
        ' nh3 gates side point 2 to point 1 with s1, nh2 gates side point 1 to point 3 with s2,
        ' and nh1 gates side point 2 to point 3 with s3, so each nhN controls the side opposite
        ' point N.
        If nh3 = 1 Then SenNum22(x2, y2, x1, y1, sw(1), sw(2), "auto", s1.ToString + "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum22(x1, y1, x3, y3, sw(1), sw(2), "auto", s2.ToString + "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum22(x2, y2, x3, y3, sw(1), sw(2), "auto", s3.ToString + "cm", sen, 24, bai, True)
        ' The returned box is taken from the final vertices only; labels drawn outside the
        ' triangle do not widen it.
        xmax = x1
        xmin = x1
        ymax = y1
        ymin = y1
        If xmax < x2 Then xmax = x2
        If ymax < y2 Then ymax = y2
        If xmax < x3 Then xmax = x3
        If ymax < y3 Then ymax = y3
        If xmin > x2 Then xmin = x2
        If ymin > y2 Then ymin = y2
        If xmin > x3 Then xmin = x3
        If ymin > y3 Then ymin = y3
        fd(1) = xmin
        fd(2) = ymin
        fd(3) = xmax - xmin
        fd(4) = ymax - ymin
        Return fd
    End Function
    ''' <summary>
    ''' Returns xd(1..6) = x1, y1, x2, y2, x3, y3, with xd(0) unused and every coordinate 0 when mh
    ''' is not 1 to 4. A random leg is 250 + 10*k for k from 0 to 11, so it runs from 250 to 360 in
    ''' steps of 10.
    ''' </summary>
    Function rightangle(ByVal mh As Integer, ByVal bai As Integer) As Integer()
        Dim x1, y1, x2, y2, x3, y3 As Integer
        Dim xd(6), kx, mx As Integer
        Select Case mh
            Case 1
                ' Layout 1 uses points (x1,0), (0,y2), (x1,y2), with the right angle at point 3
                ' and legs x1 and y2. The loop repeats until the legs divided by bai round to
                ' different values: with bai = 10, legs of 300 and 300 give 30 and 30 and repeat,
                ' while 300 and 310 give 30 and 31 and stop. bai must be nonzero and small enough
                ' for the quotients to differ.
                Do
                    x1 = 250 + rnd.Next(0, 12) * 10
                    y1 = 0
                    x2 = 0
                    y2 = 250 + rnd.Next(0, 12) * 10
                    x3 = x1
                    y3 = y2
                    kx = x1 / bai
                    mx = (y3 - y1) / bai
                Loop Until kx <> mx
            Case 2
                ' Layout 2 uses points (0,0), (0,y2), (x3,y2), with the right angle at point 2,
                ' legs y2 and x3, and the same unequal-leg test.
                Do
                    x1 = 0
                    y1 = 0
                    x2 = 0
                    y2 = 250 + rnd.Next(0, 12) * 10
                    x3 = 250 + rnd.Next(0, 12) * 10
                    y3 = y2
                    kx = x3 / bai
                    mx = (y3 - y1) / bai
                Loop Until kx <> mx
            Case 3
                ' Layout 3 has no test: one random value serves as both legs, which gives an
                ' isosceles right triangle with the right angle at point 3.
                x1 = 250 + rnd.Next(0, 12) * 10
                y1 = 0
                x2 = 0
                y2 = x1
                x3 = x1
                y3 = x1
            Case 4
                ' Layout 4 is isosceles as well, with the right angle at point 2 and both legs
                ' equal to y2.
                x1 = 0
                y1 = 0
                x2 = 0
                y2 = 250 + rnd.Next(0, 12) * 10
                x3 = y2
                y3 = y2
        End Select
        xd(1) = x1
        xd(2) = y1
        xd(3) = x2
        xd(4) = y2
        xd(5) = x3
        xd(6) = y3
        Return xd
    End Function
    ''' <summary>
    ''' Fills both drawing surfaces white over the current picture box sizes, shows img and img3,
    ''' and empties or zeroes indices 1 to 20 of the five tables.
    ''' </summary>
    Sub syoki()
        g.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = img
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3
        Dim i As Integer
        For i = 1 To 20
            monst(i) = ""
        Next
        For i = 1 To 20
            mkota(i) = ""
            stkota(i) = ""
        Next
        For i = 1 To 20
            itist(i) = 0
            miti(i) = 0
        Next
        Button9.Hide()
        Button17.Hide()
    End Sub

    ''' <summary>
    ''' Follows the same steps as Sankaku2WToData but draws on g2 with the KakudegKigo2, Kakudeg2
    ''' and SenNum2 helpers, and writes each side value divided by bai. The box is returned in the
    ''' same fd(1..4) layout.
    ''' </summary>
    Function SankakuWToData(ByVal xx1 As Integer, ByVal yy1 As Integer, ByVal xx2 As Integer, ByVal yy2 As Integer, ByVal xx3 As Integer, ByVal yy3 As Integer, ByVal s1 As Integer, ByVal s2 As Integer, ByVal s3 As Integer, ByVal k1 As Integer, ByVal k2 As Integer, ByVal k3 As Integer, ByVal st1 As String, ByVal st2 As String, ByVal st3 As String, ByVal h1 As Integer, ByVal h2 As Integer, ByVal h3 As Integer, ByVal bai As Integer, ByVal nh1 As Integer, ByVal nh2 As Integer, ByVal nh3 As Integer, ByVal sen As String, ByVal an As Integer, ByVal kai As Boolean) As Integer()
        Dim xmax, xmin, ymax, ymin, so, dx, dy, x1, x2, x3, y1, y2, y3, centerx, centery As Integer
        Dim sw(3), fd(4) As Integer
        x1 = xx1
        x2 = xx2
        x3 = xx3
        y1 = yy1
        y2 = yy2
        y3 = yy3
        so = 300
        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)
        'X最大.X最小.Y最大,Y最小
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
        dx = xmax - xmin
        dy = ymax - ymin
        '中心をAの中央へ移動
        centerx = dx / 2
        centery = dy / 2
        x1 = so + x1 - centerx - xmin
        x2 = so + x2 - centerx - xmin
        x3 = so + x3 - centerx - xmin
        y1 = so + y1 - centery - ymin
        y2 = so + y2 - centery - ymin
        y3 = so + y3 - centery - ymin
        '中心周りに回転
        Dim tenArray(6) As Integer
        so = 300
        Dim kx1, kx2, kx3, ky1, ky2, ky3 As Integer
        If kai = True Then
            kx1 = so + (x1 - so) * System.Math.Cos(an * System.Math.PI / 180) - (y1 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky1 = so + (x1 - so) * System.Math.Sin(an * System.Math.PI / 180) + (y1 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx2 = so + (x2 - so) * System.Math.Cos(an * System.Math.PI / 180) - (y2 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky2 = so + (x2 - so) * System.Math.Sin(an * System.Math.PI / 180) + (y2 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx3 = so + (x3 - so) * System.Math.Cos(an * System.Math.PI / 180) - (y3 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky3 = so + (x3 - so) * System.Math.Sin(an * System.Math.PI / 180) + (y3 - so) * System.Math.Cos(an * System.Math.PI / 180)
        Else
            kx1 = so + (x1 - so) * System.Math.Cos(an * System.Math.PI / 180) + (y1 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky1 = so + (x1 - so) * System.Math.Sin(an * System.Math.PI / 180) - (y1 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx2 = so + (x2 - so) * System.Math.Cos(an * System.Math.PI / 180) + (y2 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky2 = so + (x2 - so) * System.Math.Sin(an * System.Math.PI / 180) - (y2 - so) * System.Math.Cos(an * System.Math.PI / 180)
            kx3 = so + (x3 - so) * System.Math.Cos(an * System.Math.PI / 180) + (y3 - so) * System.Math.Sin(an * System.Math.PI / 180)
            ky3 = so + (x3 - so) * System.Math.Sin(an * System.Math.PI / 180) - (y3 - so) * System.Math.Cos(an * System.Math.PI / 180)
        End If
        x1 = kx1
        y1 = ky1
        x2 = kx2
        y2 = ky2
        x3 = kx3
        y3 = ky3
        '中心をAの中央へ移動
        so = 300
        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)
        'X最大.X最小.Y最大,Y最小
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
        dx = xmax - xmin
        dy = ymax - ymin
        '中心をAの中央へ移動
        centerx = dx / 2
        centery = dy / 2
        x1 = so + x1 - centerx - xmin
        x2 = so + x2 - centerx - xmin
        x3 = so + x3 - centerx - xmin
        y1 = so + y1 - centery - ymin
        y2 = so + y2 - centery - ymin
        y3 = so + y3 - centery - ymin
        g2.DrawLine(pen2b, x1, y1, x2, y2)
        g2.DrawLine(pen2b, x1, y1, x3, y3)
        g2.DrawLine(pen2b, x2, y2, x3, y3)
        KakudegKigo2(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo2(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo2(x2, y2, x3, y3, x1, y1, st3)
        If h2 = 1 Then Kakudeg2(x1, y1, x2, y2, x3, y3, 2, k2.ToString + "°", 24, True)
        If h1 = 1 Then Kakudeg2(x3, y3, x1, y1, x2, y2, 2, k1.ToString + "°", 24, True)
        If h3 = 1 Then Kakudeg2(x2, y2, x3, y3, x1, y1, 2, k3.ToString + "°", 24, True)
        sw = Naisin(x1, y1, x2, y2, x3, y3)
        ' s1 / bai is a Double division, so the label can show a fraction: s1 = 45 with bai = 10
        ' prints "4.5cm".
        If nh3 = 1 Then SenNum2(x2, y2, x1, y1, sw(1), sw(2), "auto", (s1 / bai).ToString + "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum2(x1, y1, x3, y3, sw(1), sw(2), "auto", (s2 / bai).ToString + "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum2(x2, y2, x3, y3, sw(1), sw(2), "auto", (s3 / bai).ToString + "cm", sen, 24, bai, True)
        xmax = x1
        xmin = x1
        ymax = y1
        ymin = y1
        If xmax < x2 Then xmax = x2
        If ymax < y2 Then ymax = y2
        If xmax < x3 Then xmax = x3
        If ymax < y3 Then ymax = y3
        If xmin > x2 Then xmin = x2
        If ymin > y2 Then ymin = y2
        If xmin > x3 Then xmin = x3
        If ymin > y3 Then ymin = y3
        fd(1) = xmin
        fd(2) = ymin
        fd(3) = xmax - xmin
        fd(4) = ymax - ymin
        Return fd
    End Function

    ''' <summary>
    ''' Returns the intersection points of the circle at (x0,y0) with radius r0 and the circle at
    ''' (x1,y1) with radius r1 as en(1),en(2) and en(3),en(4), with en(0) unused. Subtracting the
    ''' two circle equations gives the straight line through both points, which is then solved
    ''' together with the first circle.
    ''' </summary>
    Function Enkouten(x0 As Integer, y0 As Integer, r0 As Integer, x1 As Integer, y1 As Integer, r1 As Integer) As Integer()
        ' The ! suffix makes these Single; the squared terms are computed in Integer arithmetic
        ' before they are stored here.
        Dim d!, e!, f!, h!, i!, j!
        Dim en(4) As Integer
        ' When the centers share an x, the common line is horizontal at y = d/2/(y1 - y0), and x
        ' is x0 plus or minus the half-chord i. Equal centers divide by zero, and the infinite or
        ' NaN result cannot be stored in the Integer array, so the assignment throws.
        If x0 = x1 Then
            d = r0 * r0 - r1 * r1 + y1 * y1 - y0 * y0
            en(2) = d / 2 / (y1 - y0)
            en(4) = en(2)
            d = d / 2 / (y1 - y0) - y0
            ' When the circles do not meet, i is negative, Math.Sqrt returns NaN and storing it in
            ' en throws; tangent circles give i = 0 and two equal points.
            i = (r0 * r0) - d * d
            i = Math.Sqrt(i)
            en(1) = x0 + i
            en(3) = x0 - i
        Else
            ' When the centers share a y, the roles of x and y swap. Example: (0,0) with r 5 and
            ' (6,0) with r 5 give d = 36, en(1) = en(3) = 3 and i = sqrt(25 - 9) = 4, so the
            ' points are (3,4) and (3,-4).
            If y0 = y1 Then
                d = r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0
                en(1) = d / 2 / (x1 - x0)
                en(3) = en(1)
                d = d / 2 / (x1 - x0) - x0
                i = r0 * r0 - d * d
                i = Math.Sqrt(i)
                en(2) = y0 + i
                en(4) = y0 - i
            Else
                ' The common line is x = d - e*y. Putting it into circle 0 with f = d - x0 gives
                ' (e*e+1)y^2 - 2(e*f+y0)y + (f*f + y0*y0 - r0*r0) = 0, and h is the discriminant
                ' of that quadratic.
                d = (r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0 + y1 * y1 - y0 * y0) / 2 / (x1 - x0)
                e = (y1 - y0) / (x1 - x0)
                f = d - x0
                h = 4 * (e * f + y0) * (e * f + y0) - 4 * (e * e + 1) * (f * f + y0 * y0 - r0 * r0)
                h = Math.Sqrt(h)
                ' The plus root goes to en(2) and the minus root to en(4), and each x follows from
                ' the line equation.
                j = 2 * (e * f + y0) + h
                j = j / 2 / (e * e + 1)
                en(2) = j
                en(1) = d - e * en(2)
                i = 2 * (e * f + y0) - h
                i = i / 2 / (e * e + 1)
                en(4) = i
                en(3) = d - e * en(4)
            End If
        End If
        Return en
    End Function
    ''' <summary>
    ''' Measures the angle at vertex (x2,y2) between the rays to (x1,y1) and (x3,y3). When kei is
    ''' True it draws a mark on g in the style hyouji selects, and hyouji below 0 or above 3 draws
    ''' nothing. The return value is the angle rounded to whole degrees, from 0 to 180, whatever the
    ''' style.
    ''' </summary>
    Function Kakudeg(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, hyouji As Integer, st As String, kei As Boolean) As Integer
        Dim houkou1!, houkou2!, kakudo!, kaishi!, shuuryou!
        Dim yp1 As Integer
        Dim yp2 As Integer
        Dim yp3 As Integer
        Dim yp4 As Integer
        Dim yp5 As Integer
        Dim yp6 As Integer
        Dim p3 As Integer
        Dim sto As String
        Dim joug As Integer
        Dim arcPen As New Pen(Color.Black, 2)
        ' The pen and both fonts are created on every call and disposed before the return.
        Dim labelFont As New Font("ＭＳ Ｐゴシック", 18)
        Dim italicFont As New Font("times New Roman", 24, FontStyle.Italic)
        joug = 40
        ' With y growing downward, Atan2 directions increase clockwise on screen, the same sense
        ' in which DrawArc sweeps, so kaishi and kakudo go to DrawArc without conversion.
        houkou1 = Math.Atan2(y1 - y2, x1 - x2) * 180 / Math.PI
        houkou2 = Math.Atan2(y3 - y2, x3 - x2) * 180 / Math.PI
        ' Directions are moved into 0 to 360 so that the subtraction below compares two
        ' nonnegative headings.
        If houkou1 < 0 Then houkou1 = 360 + houkou1
        If houkou2 < 0 Then houkou2 = 360 + houkou2
        ' kaishi becomes the smaller heading and kakudo the sweep from it to the larger one.
        If houkou2 > houkou1 Then
            kakudo = houkou2 - houkou1
            kaishi = houkou1
            shuuryou = houkou2
        Else
            kakudo = houkou1 - houkou2
            kaishi = houkou2
            shuuryou = houkou1
        End If
        ' Keeps the smaller of the two angles. Example: houkou1 = 350 and houkou2 = 10 give kakudo = 340, so
        ' kakudo becomes 20 and the arc starts at kaishi = -10, covering 350 to 10 across 0.
        If kakudo > 180 Then
            kakudo = 360 - kakudo
            kaishi = shuuryou - 360
        End If
        If kei = True Then
            sto = st
            Select Case hyouji
                Case < 0
                Case 0
                    '記号のみ表記１
                    Select Case Math.Abs(kakudo)
                        Case <= 30
                            joug = joug * 4 / 3
                            g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                        Case 30 To 50
                            joug = joug - 5
                            g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                        Case >= 50
                            joug = joug * 3 / 5
                            g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                    End Select
                Case 1
                    '記号+度数表記 
                    '10度刻みの90度付近の時特別表記
                    sto = Math.Round(Math.Abs(kakudo)).ToString
                    ' Right angles get a square corner instead of an arc. Two points lie 20 px
                    ' along the rays at kaishi and kaishi+kakudo, and the corner lies 20*1.42, about 20*√2,
                    ' along kaishi+45. That direction is the bisector only when kakudo is near 90.
                    If sto = "90" Then
                        joug = joug / 2
                        yp1 = x2 + joug * Math.Cos(kaishi / 180 * Math.PI)
                        yp2 = y2 + joug * Math.Sin(kaishi / 180 * Math.PI)
                        yp3 = x2 + joug * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI)
                        yp4 = y2 + joug * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI)
                        yp5 = x2 + joug * Math.Cos((kaishi + kakudo) / 180 * Math.PI)
                        yp6 = y2 + joug * Math.Sin((kaishi + kakudo) / 180 * Math.PI)
                        g.DrawLine(arcPen, yp1, yp2, yp3, yp4)
                        g.DrawLine(arcPen, yp5, yp6, yp3, yp4)
                    Else
                        Select Case Math.Abs(kakudo)
                            Case <= 30
                                joug = joug * 4 / 3
                                ' p3 grows for narrow angles so the label clears the rays: 93
                                ' below 20 degrees, 73 from 20 to 30, 55 from 30 to 50 and 44
                                ' above.
                                If Math.Abs(kakudo) < 20 Then
                                    p3 = joug + 40
                                Else
                                    p3 = joug + 20
                                End If
                                g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                            Case 30 To 50
                                joug = joug - 5
                                g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                                p3 = joug + 20
                            Case >= 50
                                joug = joug * 3 / 5
                                g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                                p3 = joug + 20
                        End Select
                        ' The label goes on the bisector kaishi + kakudo/2 at distance p3 from the
                        ' vertex. The -15 and -9 shift the text's top-left corner so the string
                        ' sits near that point.
                        yp1 = x2 + p3 * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI)
                        yp2 = y2 + p3 * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI)
                        g.DrawString(sto + "°", labelFont, Brushes.Black, yp1 - 15, yp2 - 9)
                    End If
                Case 2
                    '文字+度数表記
                    sto = st
                    ' Here the square corner depends on the caller's text rather than the measured
                    ' angle; it is drawn only when st is exactly "90".
                    If sto = "90" Then
                        joug = joug / 2
                        yp1 = x2 + joug * Math.Cos(kaishi / 180 * Math.PI)
                        yp2 = y2 + joug * Math.Sin(kaishi / 180 * Math.PI)
                        yp3 = x2 + joug * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI)
                        yp4 = y2 + joug * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI)
                        yp5 = x2 + joug * Math.Cos((kaishi + kakudo) / 180 * Math.PI)
                        yp6 = y2 + joug * Math.Sin((kaishi + kakudo) / 180 * Math.PI)
                        g.DrawLine(arcPen, yp1, yp2, yp3, yp4)
                        g.DrawLine(arcPen, yp5, yp6, yp3, yp4)
                    Else
                        Select Case Math.Abs(kakudo)
                            Case <= 30
                                joug = joug * 4 / 3
                                If Math.Abs(kakudo) < 20 Then
                                    p3 = joug + 40
                                Else
                                    p3 = joug + 20
                                End If
                                g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                            Case 30 To 50
                                joug = joug - 5
                                g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                                p3 = joug + 20
                            Case >= 50
                                joug = joug * 3 / 5
                                g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                                p3 = joug + 20
                        End Select
                        yp1 = x2 + p3 * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI)
                        yp2 = y2 + p3 * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI)
                        ' st is drawn as given, with no degree sign added.
                        g.DrawString(sto, labelFont, Brushes.Black, yp1 - 15, yp2 - 9)
                    End If
                ' Style 3 always draws an arc, even at 90 degrees, and places st in italic 5 px
                ' nearer the vertex than p3, shifted 10 left and 20 up.
                Case 3
                    Select Case Math.Abs(kakudo)
                        Case <= 30
                            joug = joug * 4 / 3
                            If Math.Abs(kakudo) < 20 Then
                                p3 = joug + 40
                            Else
                                p3 = joug + 20
                            End If
                            g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                        Case 30 To 50
                            joug = joug - 5
                            g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                            p3 = joug + 20
                        Case >= 50
                            joug = joug * 3 / 5
                            g.DrawArc(arcPen, x2 - joug, y2 - joug, joug * 2, joug * 2, kaishi, kakudo)
                            p3 = joug + 20
                    End Select
                    sto = st
                    yp1 = x2 + (p3 - 5) * Math.Cos((kaishi + kakudo / 2) / 180 * Math.PI)
                    yp2 = y2 + (p3 - 5) * Math.Sin((kaishi + kakudo / 2) / 180 * Math.PI)
                    g.DrawString(sto, italicFont, Brushes.Black, yp1 - 10, yp2 - 20)
            End Select
        End If
        arcPen.Dispose()
        labelFont.Dispose()
        italicFont.Dispose()
        ' Math.Round returns a Double, which is converted to the Integer result.
        Return Math.Round(Math.Abs(kakudo))
    End Function

End Class

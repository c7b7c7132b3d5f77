' Builds and draws triangle figures for geometry problem cards. The two triangle routines take
' three vertex points and move the figure so its bounding box is centred on (300,300). They then
' turn it about that point by an angle, centre it again, and draw its sides, vertex labels, angle
' marks and side-length labels. They return the final bounding box for placing later content.
' rightangle supplies random vertex sets, Enkouten intersects two circles, and Kakudeg measures
' the angle at a middle vertex and can mark it. syoki clears both picture boxes and resets the
' shared answer arrays, which must already be allocated.
Partial Public Class Form21
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button17 As Button
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Button9 As Button
    Friend WithEvents PictureBox1 As PictureBox

    ''' <summary>
    ''' syoki assigns img to PictureBox1 and img3 to PictureBox3 after clearing them.
    ''' </summary>
    Dim img As Bitmap
    ''' <summary>
    ''' Sankaku2WToData clears and draws on this Graphics within a 600 by 600 area, so the area's
    ''' centre is the 300 used as ki there.
    ''' </summary>
    Dim g22 As Graphics
    Dim img3 As Bitmap
    ''' <summary>
    ''' Declared without New, so it must be created before rightangle is called, because every
    ''' branch of that function calls rnd.Next.
    ''' </summary>
    Dim rnd As Random
#Region "共有変数（関数を複数組み合わせた、より複雑な問題を作る問題）"
    ''' <summary>
    ''' syoki writes indexes 1 to 20 of these arrays, so each must be allocated with an upper bound
    ''' of at least 20 first. Index 0 is never touched there.
    ''' </summary>
    Public mkota(), stkota(), monst() As String
    Public miti(), itist() As Integer
#End Region
    ''' <summary>
    ''' Same steps as SankakuWToData, but it draws on g22 through the 22-suffixed helpers and prints
    ''' s1 to s3 as given rather than divided by bai. The h flags control angle text and the nh
    ''' flags control side text; each shows only when it equals 1. an is the turn in degrees and kai
    ''' picks between the two transforms. The returned array holds left, top, width and height in
    ''' indexes 1 to 4.
    ''' </summary>
    Function Sankaku2WToData(xx1 As Integer, yy1 As Integer, xx2 As Integer, yy2 As Integer, xx3 As Integer,
                             yy3 As Integer, s1 As Integer, s2 As Integer, s3 As Integer, k1 As Integer, k2 As Integer, k3 As Integer,
                             st1 As String, st2 As String, st3 As String, h1 As Integer, h2 As Integer, h3 As Integer,
                             bai As Integer, nh1 As Integer, nh2 As Integer, nh3 As Integer, sen As String, an As Integer, kai As Boolean) As Integer()

        '画面の中央にズームアップ（Ｘ、Ｙ座標を外接した四角の中央に移動）
        Dim x1, x2, x3, y1, y2, y3, i1, i2, ki As Integer
        '最小値、最大値の座標
        Dim p1, p2, q1, q2, kagk(3), okr(4) As Integer

        x1 = xx1 : x2 = xx2 : x3 = xx3 : y1 = yy1 : y2 = yy2 : y3 = yy3
        '四角を中央に移動
        ki = 300
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)
        '外接する四角の中央に図を移動
        p1 = x1
        ' After these comparisons p1 is the largest x and p2 the smallest; q1 and q2 hold the
        ' largest and smallest y.
        If p1 < x2 Then p1 = x2
        If p1 < x3 Then p1 = x3
        p2 = x1
        If p2 > x2 Then p2 = x2
        If p2 > x3 Then p2 = x3
        q1 = y1
        If q1 < y2 Then q1 = y2
        If q1 < y3 Then q1 = y3
        q2 = y1
        If q2 > y2 Then q2 = y2
        If q2 > y3 Then q2 = y3
        ' Half the box width and height. The Double result of / is rounded when it is stored in an
        ' Integer.
        i1 = ((p1 - p2) / 2)
        i2 = ((q1 - q2) / 2)
        ' Moves the box midpoint (p2 + i1) onto ki. Example: x values 0, 250 and 250 give p2 = 0
        ' and i1 = 125, so each x shifts by 175 and the box spans 175 to 425, centred on 300.
        x1 = ki + x1 - (i1 + p2)
        x2 = ki + x2 - (i1 + p2)
        x3 = ki + x3 - (i1 + p2)
        y1 = ki + y1 - (i2 + q2)
        y2 = ki + y2 - (i2 + q2)
        y3 = ki + y3 - (i2 + q2)

        'カードなので傾けるだけに変更する
        Dim okx1, okx2, okx3, oky1, oky2, oky3 As Integer
        Dim rotate(6) As Integer
        ki = 300

        ' Both branches turn about (300,300), and the Integer targets round the results. With kai
        ' True this is a plain rotation, which moves clockwise on screen for positive an because y
        ' grows downward. The False matrix has determinant -1, so it mirrors the figure across a
        ' line through the centre at an/2 degrees. With an = 0, each x stays and each y becomes
        ' 600 - y.
        If kai = True Then
            '底辺を傾けるが時計回りだから座標にマイナス
            okx1 = ki + (x1 - ki) * Math.Cos(an * Math.PI / 180) - (y1 - ki) * Math.Sin(an * Math.PI / 180)
            oky1 = ki + (x1 - ki) * Math.Sin(an * Math.PI / 180) + (y1 - ki) * Math.Cos(an * Math.PI / 180)
            okx2 = ki + (x2 - ki) * Math.Cos(an * Math.PI / 180) - (y2 - ki) * Math.Sin(an * Math.PI / 180)
            oky2 = ki + (x2 - ki) * Math.Sin(an * Math.PI / 180) + (y2 - ki) * Math.Cos(an * Math.PI / 180)
            okx3 = ki + (x3 - ki) * Math.Cos(an * Math.PI / 180) - (y3 - ki) * Math.Sin(an * Math.PI / 180)
            oky3 = ki + (x3 - ki) * Math.Sin(an * Math.PI / 180) + (y3 - ki) * Math.Cos(an * Math.PI / 180)
        Else
            '傾ける
            okx1 = ki + (x1 - ki) * Math.Cos(an * Math.PI / 180) + (y1 - ki) * Math.Sin(an * Math.PI / 180)
            oky1 = ki + (x1 - ki) * Math.Sin(an * Math.PI / 180) - (y1 - ki) * Math.Cos(an * Math.PI / 180)
            okx2 = ki + (x2 - ki) * Math.Cos(an * Math.PI / 180) + (y2 - ki) * Math.Sin(an * Math.PI / 180)
            oky2 = ki + (x2 - ki) * Math.Sin(an * Math.PI / 180) - (y2 - ki) * Math.Cos(an * Math.PI / 180)
            okx3 = ki + (x3 - ki) * Math.Cos(an * Math.PI / 180) + (y3 - ki) * Math.Sin(an * Math.PI / 180)
            oky3 = ki + (x3 - ki) * Math.Sin(an * Math.PI / 180) - (y3 - ki) * Math.Cos(an * Math.PI / 180)
        End If
        ' Writes the turned points back so the second centring below measures the turned figure,
        ' not the original.
        x1 = okx1 : x2 = okx2 : x3 = okx3 : y1 = oky1 : y2 = oky2 : y3 = oky3

        '再び移動
        ki = 300
        ' The turn shifts the bounding box away from the centre, so the same clear-and-centre
        ' steps run again on the new points.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)
        '外接する四角の中央に図を移動
        p1 = x1
        If p1 < x2 Then p1 = x2
        If p1 < x3 Then p1 = x3
        p2 = x1
        If p2 > x2 Then p2 = x2
        If p2 > x3 Then p2 = x3
        q1 = y1
        If q1 < y2 Then q1 = y2
        If q1 < y3 Then q1 = y3
        q2 = y1
        If q2 > y2 Then q2 = y2
        If q2 > y3 Then q2 = y3
        i1 = ((p1 - p2) / 2)
        i2 = ((q1 - q2) / 2)
        x1 = ki + x1 - (i1 + p2)
        x2 = ki + x2 - (i1 + p2)
        x3 = ki + x3 - (i1 + p2)
        y1 = ki + y1 - (i2 + q2)
        y2 = ki + y2 - (i2 + q2)
        y3 = ki + y3 - (i2 + q2)

        ' The sides are drawn only after the final centring, so the lines and labels share the
        ' coordinates that are returned.
        g22.DrawLine(pen2b, x1, y1, x2, y2)
        g22.DrawLine(pen2b, x1, y1, x3, y3)
        g22.DrawLine(pen2b, x2, y2, x3, y3)

        '角度と線分を記述(毎回呼ばなくてもよかった、あと、最後）
        KakudegKigo22(x1, y1, x2, y2, x3, y3, st2)
        ' In every call the vertex being marked is the middle point pair. So st1 and k1 go with
        ' vertex 1, st2 and k2 with vertex 2, and st3 and k3 with vertex 3.
        KakudegKigo22(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo22(x2, y2, x3, y3, x1, y1, st3)
        ' Angle text is the given k value with a degree sign added. It is not measured from the
        ' drawn figure, and it appears only when the matching h flag is exactly 1.
        If h2 = 1 Then Kakudeg22(x1, y1, x2, y2, x3, y3, 2, k2.ToString & "°", 24, True)
        If h1 = 1 Then Kakudeg22(x3, y3, x1, y1, x2, y2, 2, k1.ToString & "°", 24, True)
        If h3 = 1 Then Kakudeg22(x2, y2, x3, y3, x1, y1, 2, k3.ToString & "°", 24, True)
        ' The point in kagk(1), kagk(2) is passed with every side, so all three length labels are
        ' placed against the same reference point.
        kagk = Naisin(x1, y1, x2, y2, x3, y3)
        ' The flags pair with the sides as follows: nh3 puts s1 on side 2–1, nh2 puts s2 on side
        ' 1–3, and nh1 puts s3 on side 2–3. Keep this pairing if parameters are reordered.
        If nh3 = 1 Then SenNum22(x2, y2, x1, y1, kagk(1), kagk(2), "auto", s1.ToString & "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum22(x1, y1, x3, y3, kagk(1), kagk(2), "auto", s2.ToString & "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum22(x2, y2, x3, y3, kagk(1), kagk(2), "auto", s3.ToString & "cm", sen, 24, bai, True)
        '傾けたあとの座標を書く
        p1 = x1
        ' The bounding box is measured again after drawing. okr(1) and okr(2) are the top-left
        ' corner, okr(3) and okr(4) are the width and height, and okr(0) stays 0.
        p2 = x1
        q1 = y1
        q2 = y1
        If p1 < x2 Then p1 = x2
        If q1 < y2 Then q1 = y2
        If p1 < x3 Then p1 = x3
        If q1 < y3 Then q1 = y3
        If p2 > x2 Then p2 = x2
        If q2 > y2 Then q2 = y2
        If p2 > x3 Then p2 = x3
        If q2 > y3 Then q2 = y3
        okr(1) = p2 : okr(2) = q2 : okr(3) = p1 - p2 : okr(4) = q1 - q2
        Return okr
    End Function
    ''' <summary>
    ''' Returns three vertices in r(1)..r(6) as x,y pairs, with r(0) unused. Coordinates are 0 or a
    ''' multiple of 10 from 250 to 360. Any mh outside 1 to 4 returns all zeros. bai must not be
    ''' zero, because every triangle case divides by it.
    ''' </summary>
    Function rightangle(ByVal mh As Integer, ByVal bai As Integer) As Integer()
        'mh  1：直角三角形 2：直角二等辺三角形　3：長方形 4：正方形
        Dim px1, py1, px2, py2, px3, py3 As Integer
        Dim r(6) As Integer
        Dim kx As Integer
        Dim ky As Integer
        Select Case mh
            Case 1
                Do
                    ' rnd.Next(0, 12) yields 0 to 11, so this gives 250, 260, … 360.
                    px1 = 250 + rnd.Next(0, 12) * 10
                    py1 = 0
                    px2 = 0
                    py2 = 250 + rnd.Next(0, 12) * 10
                    px3 = px1
                    py3 = py2
                    ' The legs are divided by bai and rounded to whole units. The loop draws again
                    ' while the two unit lengths are equal. Example: legs of 300 and 300 with bai
                    ' 50 give 6 and 6, so a new pair is drawn.
                    kx = px1 / bai
                    ky = (py3 - py1) / bai
                Loop While kx = ky
            ' Vertices (0,0), (0,py2) and (px3,py2) put the right angle at the second vertex. The
            ' same loop keeps the unit legs unequal.
            Case 2
                Do
                    px1 = 0
                    py1 = 0
                    px2 = 0
                    py2 = 250 + rnd.Next(0, 12) * 10
                    px3 = 250 + rnd.Next(0, 12) * 10
                    py3 = py2
                    kx = px3 / bai
                    ky = (py3 - py1) / bai
                Loop While kx = ky
            ' Three corners of a square of side px1, with the right angle at the third vertex. No
            ' loop runs here, so the legs are always equal.
            Case 3
                px1 = 250 + rnd.Next(0, 12) * 10
                py1 = 0
                px2 = 0
                py2 = px1
                px3 = px1
                py3 = px1
            ' Three corners of a square of side py2, with the right angle at the second vertex.
            Case 4
                px1 = 0
                py1 = 0
                px2 = 0
                py2 = 250 + rnd.Next(0, 12) * 10
                px3 = py2
                py3 = py2
        End Select
        r(1) = px1
        r(2) = py1
        r(3) = px2
        r(4) = py2
        r(5) = px3
        r(6) = py3
        Return r
    End Function

#Region "画面作り"
    ''' <summary>
    ''' Clears both picture boxes to white and shows their bitmaps, resets the shared arrays, and
    ''' hides Button9 and Button17. Run it before building a new problem so old answers do not
    ''' remain.
    ''' </summary>
    Sub syoki()
        g.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = img
        g3.FillRectangle(Brushes.White, 0, 0, PictureBox3.Width, PictureBox3.Height)
        PictureBox3.Image = img3
        '配列の初期化
        Dim i As Integer
        ' Only indexes 1 to 20 are reset. Unallocated arrays make these loops fail.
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
#End Region

#Region "3辺と内角の問題"

    ''' <summary>
    ''' Draws on g2 with the 2-suffixed helpers and otherwise follows the same steps as
    ''' Sankaku2WToData. The one difference is that side text is each s value divided by bai. The
    ''' return is the same left, top, width and height array.
    ''' </summary>
    Function SankakuWToData(xx1 As Integer, yy1 As Integer, xx2 As Integer, yy2 As Integer, xx3 As Integer,
                            yy3 As Integer, s1 As Integer, s2 As Integer, s3 As Integer, k1 As Integer, k2 As Integer, k3 As Integer,
                            st1 As String, st2 As String, st3 As String, h1 As Integer, h2 As Integer, h3 As Integer,
                            bai As Integer, nh1 As Integer, nh2 As Integer, nh3 As Integer, sen As String, an As Integer, kai As Boolean) As Integer()

        '画面の中央にズームアップ（Ｘ、Ｙ座標を外接した四角の中央に移動）
        Dim x1, x2, x3, y1, y2, y3, i1, i2, ki As Integer
        '最小値、最大値の座標
        Dim p1, p2, q1, q2, kagk(3), okr(4) As Integer

        x1 = xx1 : x2 = xx2 : x3 = xx3 : y1 = yy1 : y2 = yy2 : y3 = yy3
        '四角を中央に移動
        ki = 300
        ' Clears the 600 by 600 area whose centre is the ki value of 300.
        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)
        '外接する四角の中央に図を移動
        p1 = x1
        If p1 < x2 Then p1 = x2
        If p1 < x3 Then p1 = x3
        p2 = x1
        If p2 > x2 Then p2 = x2
        If p2 > x3 Then p2 = x3
        q1 = y1
        If q1 < y2 Then q1 = y2
        If q1 < y3 Then q1 = y3
        q2 = y1
        If q2 > y2 Then q2 = y2
        If q2 > y3 Then q2 = y3
        i1 = ((p1 - p2) / 2)
        i2 = ((q1 - q2) / 2)
        x1 = ki + x1 - (i1 + p2)
        x2 = ki + x2 - (i1 + p2)
        x3 = ki + x3 - (i1 + p2)
        y1 = ki + y1 - (i2 + q2)
        y2 = ki + y2 - (i2 + q2)
        y3 = ki + y3 - (i2 + q2)

        'カードなので傾けるだけに変更する
        Dim okx1, okx2, okx3, oky1, oky2, oky3 As Integer
        Dim rotate(6) As Integer
        ki = 300

        If kai = True Then
            '底辺を傾けるが時計回りだから座標にマイナス
            okx1 = ki + (x1 - ki) * Math.Cos(an * Math.PI / 180) - (y1 - ki) * Math.Sin(an * Math.PI / 180)
            oky1 = ki + (x1 - ki) * Math.Sin(an * Math.PI / 180) + (y1 - ki) * Math.Cos(an * Math.PI / 180)
            okx2 = ki + (x2 - ki) * Math.Cos(an * Math.PI / 180) - (y2 - ki) * Math.Sin(an * Math.PI / 180)
            oky2 = ki + (x2 - ki) * Math.Sin(an * Math.PI / 180) + (y2 - ki) * Math.Cos(an * Math.PI / 180)
            okx3 = ki + (x3 - ki) * Math.Cos(an * Math.PI / 180) - (y3 - ki) * Math.Sin(an * Math.PI / 180)
            oky3 = ki + (x3 - ki) * Math.Sin(an * Math.PI / 180) + (y3 - ki) * Math.Cos(an * Math.PI / 180)
        Else
            '傾ける
            okx1 = ki + (x1 - ki) * Math.Cos(an * Math.PI / 180) + (y1 - ki) * Math.Sin(an * Math.PI / 180)
            oky1 = ki + (x1 - ki) * Math.Sin(an * Math.PI / 180) - (y1 - ki) * Math.Cos(an * Math.PI / 180)
            okx2 = ki + (x2 - ki) * Math.Cos(an * Math.PI / 180) + (y2 - ki) * Math.Sin(an * Math.PI / 180)
            oky2 = ki + (x2 - ki) * Math.Sin(an * Math.PI / 180) - (y2 - ki) * Math.Cos(an * Math.PI / 180)
            okx3 = ki + (x3 - ki) * Math.Cos(an * Math.PI / 180) + (y3 - ki) * Math.Sin(an * Math.PI / 180)
            oky3 = ki + (x3 - ki) * Math.Sin(an * Math.PI / 180) - (y3 - ki) * Math.Cos(an * Math.PI / 180)
        End If
        ' Writes the turned points back so the second centring works on them.
        x1 = okx1 : x2 = okx2 : x3 = okx3 : y1 = oky1 : y2 = oky2 : y3 = oky3

        '再び移動
        ki = 300
        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)
        '外接する四角の中央に図を移動
        p1 = x1
        If p1 < x2 Then p1 = x2
        If p1 < x3 Then p1 = x3
        p2 = x1
        If p2 > x2 Then p2 = x2
        If p2 > x3 Then p2 = x3
        q1 = y1
        If q1 < y2 Then q1 = y2
        If q1 < y3 Then q1 = y3
        q2 = y1
        If q2 > y2 Then q2 = y2
        If q2 > y3 Then q2 = y3
        i1 = ((p1 - p2) / 2)
        i2 = ((q1 - q2) / 2)
        x1 = ki + x1 - (i1 + p2)
        x2 = ki + x2 - (i1 + p2)
        x3 = ki + x3 - (i1 + p2)
        y1 = ki + y1 - (i2 + q2)
        y2 = ki + y2 - (i2 + q2)
        y3 = ki + y3 - (i2 + q2)

        g2.DrawLine(pen2b, x1, y1, x2, y2)
        g2.DrawLine(pen2b, x1, y1, x3, y3)
        g2.DrawLine(pen2b, x2, y2, x3, y3)

        '角度と線分を記述(毎回呼ばなくてもよかった、あと、最後）
        KakudegKigo2(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo2(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo2(x2, y2, x3, y3, x1, y1, st3)
        If h2 = 1 Then Kakudeg2(x1, y1, x2, y2, x3, y3, 2, k2.ToString & "°", 24, True)
        If h1 = 1 Then Kakudeg2(x3, y3, x1, y1, x2, y2, 2, k1.ToString & "°", 24, True)
        If h3 = 1 Then Kakudeg2(x2, y2, x3, y3, x1, y1, 2, k3.ToString & "°", 24, True)

        kagk = Naisin(x1, y1, x2, y2, x3, y3)
        ' / gives a Double here, so the text can carry decimals. Example: s1 = 300 with bai = 60
        ' prints "5cm".
        If nh3 = 1 Then SenNum2(x2, y2, x1, y1, kagk(1), kagk(2), "auto", (s1 / bai).ToString & "cm", sen, 24, bai, True)
        If nh2 = 1 Then SenNum2(x1, y1, x3, y3, kagk(1), kagk(2), "auto", (s2 / bai).ToString & "cm", sen, 24, bai, True)
        If nh1 = 1 Then SenNum2(x2, y2, x3, y3, kagk(1), kagk(2), "auto", (s3 / bai).ToString & "cm", sen, 24, bai, True)

        '傾けたあとの座標を書く
        p1 = x1
        p2 = x1
        q1 = y1
        q2 = y1
        If p1 < x2 Then p1 = x2
        If q1 < y2 Then q1 = y2
        If p1 < x3 Then p1 = x3
        If q1 < y3 Then q1 = y3
        If p2 > x2 Then p2 = x2
        If q2 > y2 Then q2 = y2
        If p2 > x3 Then p2 = x3
        If q2 > y3 Then q2 = y3
        okr(1) = p2 : okr(2) = q2 : okr(3) = p1 - p2 : okr(4) = q1 - q2
        Return okr
    End Function
#End Region
#Region "内分点補助（円）"
    ''' <summary>
    ''' Finds where two circles cross, given their centres and radii. haku(1),haku(2) hold one point
    ''' and haku(3),haku(4) the other, with index 0 unused. The circles must meet and have different
    ''' centres; otherwise a divisor is zero or Math.Sqrt gets a negative value and returns NaN.
    ''' </summary>
    Function Enkouten(ByVal x0 As Integer, ByVal y0 As Integer, ByVal r0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal r1 As Integer) As Integer()
        Dim haku(4) As Integer
        Dim u, t, rr, ax, bx, cy, ay As Single
        '2つの円の半径,中心のＸＹ座標がわかっているとき、二つの交点を求める
        If x0 = x1 Then
            ' Centres on one vertical line: subtracting the two circle equations gives the shared
            ' y directly. t is the half-chord. Example: centres (0,0) and (0,8), both radius 5,
            ' give u = 64, y = 4, t = 3, so the points are (3,4) and (-3,4).
            u = r0 * r0 - r1 * r1 + y1 * y1 - y0 * y0
            haku(2) = u / 2 / (y1 - y0)
            haku(4) = haku(2)
            u = u / 2 / (y1 - y0) - y0
            t = r0 * r0
            t = t - u * u
            t = Math.Sqrt(t)
            haku(1) = x0 + t
            haku(3) = x0 - t
        ElseIf y0 = y1 Then
            ' The mirror case for a shared y. The common x comes from the subtraction and the
            ' half-chord is added to and subtracted from y0.
            u = r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0
            haku(1) = u / 2 / (x1 - x0)
            haku(3) = haku(1)
            u = u / 2 / (x1 - x0) - x0
            t = r0 * r0
            t = t - u * u
            t = Math.Sqrt(t)
            haku(2) = y0 + t
            haku(4) = y0 - t
        Else
            ' Subtracting the circles gives the line x = u - rr·y. Putting it into the first
            ' circle gives (rr²+1)y² - 2(rr·ax + y0)y + ax² + y0² - r0² = 0, and bx is that
            ' quadratic's discriminant.
            u = (r0 * r0 - r1 * r1 + x1 * x1 - x0 * x0 + y1 * y1 - y0 * y0) / 2 / (x1 - x0)
            rr = (y1 - y0) / (x1 - x0)
            ax = u - x0
            bx = 4 * (rr * ax + y0) * (rr * ax + y0) - 4 * (rr * rr + 1) * (ax * ax + y0 * y0 - r0 * r0)
            bx = Math.Sqrt(bx)
            ' The + root gives the first y and the - root below gives the second. Each x then
            ' comes back from x = u - rr·y.
            cy = 2 * (rr * ax + y0) + bx
            cy = cy / 2 / (rr * rr + 1)
            haku(2) = cy
            haku(1) = u - rr * haku(2)
            ay = 2 * (rr * ax + y0) - bx
            ay = ay / 2 / (rr * rr + 1)
            haku(4) = ay
            haku(3) = u - rr * haku(4)
        End If
        Return haku        '2つの交点)
    End Function
#End Region
#Region "３点A、B(BからAの角度)　　C"
    ''' <summary>
    ''' Measures the angle at (x2,y2) between the rays to (x1,y1) and (x3,y3), and returns it
    ''' rounded to whole degrees from 0 to 180. It draws on g only when kei is True. hyouji below 0
    ''' draws nothing, 0 draws an arc, 1 writes the measured value, 2 writes st, and 3 writes st in
    ''' italics as a symbol.
    ''' </summary>
    Function Kakudeg(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer,
                     hyouji As Integer, st As String, kei As Boolean) As Integer
        '64行目まで内角を求める。65行目から角度線分記述
        Dim arcPen As New Pen(Color.Black, 2)
        Dim labelFont As New Font("ＭＳ Ｐゴシック", 18)
        Dim italicFont As New Font("times New Roman", 24, FontStyle.Italic)

        Dim houkou1, houkou2, kaishi, shuuryou, kakudo As Single
        Dim ax, ay, c2 As Integer
        Dim tbai, bai As Integer
        tbai = 1
        kaishi = 0
        shuuryou = 0
        kakudo = 0
        bai = 40
        ' Atan2 uses screen coordinates with y pointing down. That matches DrawArc's clockwise
        ' angles, so an arc from the smaller direction sweeping kakudo lies between the two rays.
        houkou1 = Math.Atan2(y1 - y2, x1 - x2) * 180 / Math.PI
        houkou2 = Math.Atan2(y3 - y2, x3 - x2) * 180 / Math.PI
        ' Shifts both directions into 0 to 360 so they can be compared directly.
        If houkou1 < 0 Then
            houkou1 = 360 + houkou1
        End If
        If houkou2 < 0 Then
            houkou2 = 360 + houkou2
        End If
        ' The arc starts at the smaller direction and sweeps the difference.
        If houkou2 > houkou1 Then
            kakudo = houkou2 - houkou1
            kaishi = houkou1
            shuuryou = houkou2
        Else
            kakudo = houkou1 - houkou2
            kaishi = houkou2
            shuuryou = houkou1
        End If
        ' Keeps the sweep under 180 so the arc marks the inner angle. Example: directions 350 and
        ' 10 give kakudo 340, which becomes 20 with kaishi = -10, so the arc runs from -10 through 0 to
        ' 10.
        If kakudo > 180 Then
            kakudo = 360 - kakudo
            kaishi = shuuryou - 360
        End If
        If kei = True Then
            Select Case hyouji
                Case < 0
                Case 0 '角度の弧を描く
                    ' The base radius is 40. Angles up to 30 get 53, 30 to 50 get 35, and larger
                    ' angles get 24. The cases overlap at 30 and 50, and the first matching case
                    ' wins, so 30 takes the large radius and 50 takes 35.
                    Select Case Math.Abs(kakudo)
                        Case <= 30
                            bai = bai * 4 / 3
                            g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                        Case 30 To 50
                            bai = bai - 5
                            g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                        Case >= 50
                            bai = bai * 3 / 5
                            g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                    End Select
                Case 1 '大きさを記述（文字列を90のときは斜辺とする）
                    ' Mode 1 ignores the st passed in and replaces it with the measured angle.
                    ' Example: 89.6 rounds to "90" and gets the square mark instead of an arc.
                    st = Math.Round(Math.Abs(kakudo)).ToString 'Math　Math.Abs(int)の整数を表示するとき
                    Dim bx, by, ex, ey As Integer
                    ' The rounded text "90" selects the square corner mark. 1.42 is close to the
                    ' square root of 2, so with bai = 20 the corner lies about 28 pixels out along
                    ' kaishi + 45, and the two strokes close a 20-pixel square.
                    If st = "90" Then
                        bai = bai / 2
                        ax = x2 + bai * Math.Cos(kaishi / 180 * Math.PI)
                        ay = y2 + bai * Math.Sin(kaishi / 180 * Math.PI)
                        bx = x2 + bai * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI)
                        by = y2 + bai * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI)
                        ex = x2 + bai * Math.Cos((kaishi + kakudo) / 180 * Math.PI)
                        ey = y2 + bai * Math.Sin((kaishi + kakudo) / 180 * Math.PI)
                        g.DrawLine(arcPen, ax, ay, bx, by)
                        g.DrawLine(arcPen, ex, ey, bx, by)
                    Else
                        Select Case Math.Abs(kakudo)
                            Case <= 30
                                bai = bai * 4 / 3
                                ' When the angle is under 20 degrees, the label moves 40 pixels
                                ' past the arc instead of 20, so it stays clear of the sides.
                                If Math.Abs(kakudo) < 20 Then
                                    c2 = bai + 40
                                Else
                                    c2 = bai + 20
                                End If
                                g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                            Case 30 To 50
                                bai = bai - 5
                                g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                                c2 = bai + 20
                            Case >= 50
                                bai = bai * 3 / 5
                                g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                                c2 = bai + 20
                        End Select
                        ' The label sits at distance c2 along the bisector kaishi + kakudo/2,
                        ' shifted to roughly centre the text. Example: kaishi 0 and kakudo 60 give
                        ' a radius of 24 and c2 = 44, so the point is about (x2+38, y2+22).
                        ax = x2 + c2 * Math.Cos(((kaishi + kakudo / 2) / 180 * Math.PI))
                        ay = y2 + c2 * Math.Sin(((kaishi + kakudo / 2) / 180 * Math.PI))
                        g.DrawString(st & "°", labelFont, Brushes.Black, ax - 15, ay - 9)
                    End If
                Case 2 '大きさを記述（与えられた文字列のまま書く）
                    Dim bx, by, ex, ey As Integer
                    ' Mode 2 draws the square mark only when st is exactly "90". Text such as
                    ' "90°" gets an arc and a written label instead.
                    If st = "90" Then
                        bai = bai / 2
                        ax = x2 + bai * Math.Cos(kaishi / 180 * Math.PI)
                        ay = y2 + bai * Math.Sin(kaishi / 180 * Math.PI)
                        bx = x2 + bai * 1.42 * Math.Cos((kaishi + 45) / 180 * Math.PI)
                        by = y2 + bai * 1.42 * Math.Sin((kaishi + 45) / 180 * Math.PI)
                        ex = x2 + bai * Math.Cos((kaishi + kakudo) / 180 * Math.PI)
                        ey = y2 + bai * Math.Sin((kaishi + kakudo) / 180 * Math.PI)
                        g.DrawLine(arcPen, ax, ay, bx, by)
                        g.DrawLine(arcPen, ex, ey, bx, by)
                    Else
                        Select Case Math.Abs(kakudo)
                            Case <= 30
                                bai = bai * 4 / 3
                                If Math.Abs(kakudo) < 20 Then
                                    c2 = bai + 40
                                Else
                                    c2 = bai + 20
                                End If
                                g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                            Case 30 To 50
                                bai = bai - 5
                                g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                                c2 = bai + 20
                            Case >= 50
                                bai = bai * 3 / 5
                                g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                                c2 = bai + 20
                        End Select
                        ax = x2 + c2 * Math.Cos(((kaishi + kakudo / 2) / 180 * Math.PI))
                        ay = y2 + c2 * Math.Sin(((kaishi + kakudo / 2) / 180 * Math.PI))
                        g.DrawString(st, labelFont, Brushes.Black, ax - 15, ay - 9)
                    End If
                ' Uses the same arc radii as the labelled modes. The symbol is pulled 5 pixels
                ' closer and shifted up for the larger italic font.
                Case 3 '記号向け（小さい弧を描く）
                    Select Case Math.Abs(kakudo)
                        Case <= 30
                            bai = bai * 4 / 3
                            If Math.Abs(kakudo) < 20 Then
                                c2 = bai + 40
                            Else
                                c2 = bai + 20
                            End If
                            g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                        Case 30 To 50
                            bai = bai - 5
                            g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                            c2 = bai + 20
                        Case >= 50
                            bai = bai * 3 / 5
                            g.DrawArc(arcPen, x2 - bai, y2 - bai, bai * 2, bai * 2, kaishi, kakudo)
                            c2 = bai + 20
                    End Select
                    ax = x2 + (c2 - 5) * Math.Cos(((kaishi + kakudo / 2) / 180 * Math.PI))
                    ay = y2 + (c2 - 5) * Math.Sin(((kaishi + kakudo / 2) / 180 * Math.PI))
                    g.DrawString(st, italicFont, Brushes.Black, ax - 10, ay - 20)
            End Select
        End If

        ' The pen and fonts are created on each call, so they are disposed here whichever mode
        ' ran.
        arcPen.Dispose()
        labelFont.Dispose()
        italicFont.Dispose()
        ' The value is returned even when kei is False, so callers can measure an angle without
        ' drawing anything.
        Return Math.Round(Math.Abs(kakudo))
    End Function
#End Region

End Class

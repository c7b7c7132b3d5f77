' Draws a labelled triangle from three input points into a 600 by 600 white image. The points are
' shifted so their bounding box is centred on (300,300), turned about that centre by an degrees,
' recentred, and then the three sides are drawn. Vertex, angle and side-length labels are added
' through KakudegKigo22, Kakudeg22 and SenNum22, and the h and nh flags pick which labels appear.
' All drawing goes through the shared g22, and the painted img22 is returned, so both must be
' assigned before Sankaku2W is called.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing.Drawing2D
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared with the rest of Form31; Sankaku2W paints through g22 and returns this same img22
    ''' object.
    ''' </summary>
    Dim img22 As Bitmap
    Dim g22 As Graphics




    Public Function Sankaku2W(ByVal xx1 As Integer, ByVal yy1 As Integer, ByVal xx2 As Integer, ByVal yy2 As Integer, ByVal xx3 As Integer, ByVal yy3 As Integer, ByVal st1 As String, ByVal st2 As String, ByVal st3 As String, ByVal h1 As Integer, ByVal h2 As Integer, ByVal h3 As Integer, ByVal bai As Integer, ByVal nh1 As Integer, ByVal nh2 As Integer, ByVal nh3 As Integer, ByVal sen As Integer, ByVal an As Integer, ByVal kai As Boolean) As Image
        Dim kyori(3) As Integer
        Dim x1, x2, x3, y1, y2, y3 As Integer
        Dim ke As Integer
        Dim max_x, min_x, max_y, min_y, center_x, center_y As Integer
        Dim tate As Integer
        Dim x11, y11, x22, y22, x33, y33 As Integer ' 補正後

        Dim senhombun As String


        x1 = xx1 : x2 = xx2 : x3 = xx3
        y1 = yy1 : y2 = yy2 : y3 = yy3

        '中心を600×600の半分、300の点と仮定する(三角形の普通用)
        tate = 300

        ' Clears the whole 600 by 600 area before any drawing so earlier figures do not show
        ' through.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)
        ' 外接矩形
        max_x = x1 : If max_x < x2 Then max_x = x2
        If max_x < x3 Then max_x = x3
        min_x = x1 : If min_x > x2 Then min_x = x2
        If min_x > x3 Then min_x = x3
        max_y = y1 : If max_y < y2 Then max_y = y2
        If max_y < y3 Then max_y = y3
        min_y = y1 : If min_y > y2 Then min_y = y2
        If min_y > y3 Then min_y = y3

        '中心点
        center_x = CInt((max_x - min_x) / 2)
        center_y = CInt((max_y - min_y) / 2)
        ' Moves the bounding box centre to (300,300). For example, points (0,0), (100,0) and
        ' (0,50) give center_x 50 and center_y 25, so x becomes 250 or 350 and y becomes 275 or
        ' 325.
        x1 = tate + x1 - center_x - min_x
        x2 = tate + x2 - center_x - min_x
        x3 = tate + x3 - center_x - min_x
        y1 = tate + y1 - center_y - min_y
        y2 = tate + y2 - center_y - min_y
        y3 = tate + y3 - center_y - min_y

        Dim attenx(6) As Integer
        '------点を回転させる-----------
        tate = 300
        ' With kai set, this is a plain rotation by an degrees about (300,300). With an = 90,
        ' point (300,400) moves to (200,300).
        If kai Then
            x11 = CInt(tate + ((x1 - tate) * Cos((an * PI) / 180)) - ((y1 - tate) * Sin((an * PI) / 180)))
            y11 = CInt(tate + ((x1 - tate) * Sin((an * PI) / 180)) + ((y1 - tate) * Cos((an * PI) / 180)))
            x22 = CInt(tate + ((x2 - tate) * Cos((an * PI) / 180)) - ((y2 - tate) * Sin((an * PI) / 180)))
            y22 = CInt(tate + ((x2 - tate) * Sin((an * PI) / 180)) + ((y2 - tate) * Cos((an * PI) / 180)))
            x33 = CInt(tate + ((x3 - tate) * Cos((an * PI) / 180)) - ((y3 - tate) * Sin((an * PI) / 180)))
            y33 = CInt(tate + ((x3 - tate) * Sin((an * PI) / 180)) + ((y3 - tate) * Cos((an * PI) / 180)))
        Else
            ' This form flips the sign of the y offset, so it mirrors as well as rotates. With an
            ' = 90, point (300,400) goes to (400,300) instead of (200,300), and with an = 0 the
            ' figure is flipped top to bottom.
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

        '--------------線分--------------
        senhombun = ""
        ' The chosen string is passed to SenNum22 when the length labels are drawn.
        If sen = 0 Then
            senhombun = "real2"
        Else
            senhombun = "real1"
        End If

        '%%%%%%%%%描画%%%%%%%%%%%%%%%%
        tate = 300
        ' Rotation moves the bounding box off centre, so the same centring is done again on the
        ' turned points.
        g22.FillRectangle(Brushes.White, 0, 0, 600, 600)
        ' 外接矩形
        max_x = x1 : If max_x < x2 Then max_x = x2
        If max_x < x3 Then max_x = x3
        min_x = x1 : If min_x > x2 Then min_x = x2
        If min_x > x3 Then min_x = x3
        max_y = y1 : If max_y < y2 Then max_y = y2
        If max_y < y3 Then max_y = y3
        min_y = y1 : If min_y > y2 Then min_y = y2
        If min_y > y3 Then min_y = y3

        '中心点
        center_x = CInt((max_x - min_x) / 2)
        center_y = CInt((max_y - min_y) / 2)
        x1 = tate + x1 - center_x - min_x
        x2 = tate + x2 - center_x - min_x
        x3 = tate + x3 - center_x - min_x
        y1 = tate + y1 - center_y - min_y
        y2 = tate + y2 - center_y - min_y
        y3 = tate + y3 - center_y - min_y


        ' pen2b is not declared in this function and must already exist on the form.
        g22.DrawLine(pen2b, x1, y1, x2, y2)
        g22.DrawLine(pen2b, x1, y1, x3, y3)
        g22.DrawLine(pen2b, x2, y2, x3, y3)

        ke = CInt(Math.Sqrt((x3 - x2) ^ 2 + (y3 - y2) ^ 2))
        ke = CInt(Math.Sqrt((x3 - x1) ^ 2 + (y3 - y1) ^ 2))
        ke = CInt(Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2))

        '角に記号を付ける
        KakudegKigo22(x1, y1, x2, y2, x3, y3, st2)
        KakudegKigo22(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo22(x2, y2, x3, y3, x1, y1, st3)

        '角計算
        kyori(2) = Kakudeg22(x1, y1, x2, y2, x3, y3, 1, kyori(2).ToString + "°", 24, False)
        kyori(1) = Kakudeg22(x3, y3, x1, y1, x2, y2, 1, kyori(1).ToString + "°", 24, False)
        kyori(3) = Kakudeg22(x1, y1, x3, y3, x2, y2, 1, kyori(3).ToString + "°", 24, False)
        ' This compares the integer value returned for the third angle, so only an exact 90 takes
        ' this branch.
        If kyori(3) = 90 Then
            If h2 = 1 Then kyori(2) = Kakudeg22(x1, y1, x2, y2, x3, y3, 1, kyori(2).ToString + "°", 24, True)
            If h3 = 1 Then kyori(3) = Kakudeg22(x2, y2, x3, y3, x1, y1, 1, kyori(3).ToString + "°", 24, True)
            If h1 = 1 Then
                ' The last angle comes from the angle sum rather than being measured. For example,
                ' 90 and 35 leave 180 - 90 - 35 = 55.
                kyori(1) = 180 - kyori(3) - kyori(2)
                kyori(1) = Kakudeg22(x3, y3, x1, y1, x2, y2, 2, kyori(1).ToString + "°", 24, True)
            End If
        Else

            If h2 = 1 Then kyori(2) = Kakudeg22(x1, y1, x2, y2, x3, y3, 1, kyori(1).ToString + "°", 24, True)
            If h1 = 1 Then kyori(1) = Kakudeg22(x3, y3, x1, y1, x2, y2, 1, kyori(2).ToString + "°", 24, True)
            If h3 = 1 Then
                kyori(3) = 180 - kyori(1) - kyori(2)
                Kakudeg22(x2, y2, x3, y3, x1, y1, 2, kyori(3).ToString + "°", 24, True)
            End If

        End If

        Dim nai(3) As Integer
        ' Elements 1 and 2 of the returned array are passed to every SenNum22 call as a reference
        ' point, and element 0 is not used here.
        nai = Naisin(x1, y1, x2, y2, x3, y3)
        Dim tyousa As Integer

        ' SenNum22 runs twice for each side. The first call passes False and only returns a value,
        ' and the second draws the label. A returned 57 becomes the text "5.7cm", and bai is
        ' passed unchanged to both calls.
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

        ' The caller gets the form's shared bitmap, so the next call to Sankaku2W paints over it.
        Return img22
    End Function


End Class

' Generates random triangle coordinates on a 10-pixel grid, and hands angle and side-label drawing
' to Zukei on one of two Graphics surfaces. okisa draws every coordinate from the shared rnd as a
' multiple of 10 between 0 and 490. It retries until the spacing and side-length rules hold, then
' returns the points in a 1-based array. The other functions add no logic: each passes its
' arguments, plus g2 or g22, to the Zukei routine of the same name.
Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    'Form defined resources
    Dim g2, g22 As Graphics
    ''' <summary>
    ''' okisa calls rnd.Next directly, so rnd must be assigned before its first call.
    ''' </summary>
    Dim rnd As Random






    ''' <summary>
    ''' tii and dai bound the vertical gap from apex to second vertex and the horizontal gap between
    ''' the two base vertices. bai divides the side lengths before they are compared. The loops only
    ''' finish if tii &lt;= dai and that range holds some reachable multiple of 10.
    ''' </summary>
    Public Function okisa(ByVal tii As Integer, ByVal dai As Integer, ByVal bai As Integer) As Integer()

        'x1,y1が頂角　x2,y2,x3,y3は底角
        Dim x1, y1, x2, y2, x3, y3, senc, senb, sena, final As Integer
        x1 = rnd.Next(0, 50) * 10
        y1 = 0


        Do

            Do

                Do
                    ' x2 is redrawn until it is at or left of the apex.
                    x2 = rnd.Next(0, 50) * 10
                Loop Until x2 <= x1
                y2 = rnd.Next(0, 50) * 10

            Loop Until (Math.Abs(y1 - y2) >= tii) And (Math.Abs(y1 - y2) <= dai)

            x3 = rnd.Next(0, 50) * 10
        Loop Until (Math.Abs(x2 - x3) >= tii) And (Math.Abs(x2 - x3) <= dai)

        ' final counts the y3 attempts for the current x1..x3. After more than 50 attempts the
        ' other points are redrawn, in case no y3 can satisfy the exit test.
        final = 0
        Do
            If final > 50 Then
                x1 = rnd.Next(0, 50) * 10
                y1 = 0


                Do

                    Do

                        Do
                            x2 = rnd.Next(0, 50) * 10
                        Loop Until x2 <= x1
                        y2 = rnd.Next(0, 50) * 10

                    Loop Until (Math.Abs(y1 - y2) >= tii) And (Math.Abs(y1 - y2) <= dai)

                    x3 = rnd.Next(0, 50) * 10
                Loop Until (Math.Abs(x2 - x3) >= tii) And (Math.Abs(x2 - x3) <= dai)


                final = 0

            End If

            y3 = rnd.Next(0, 50) * 10

            ' CInt rounds to nearest, ties to even. With bai=10 and points (200,0), (100,300),
            ' (400,300), the sides are 300, 360.6 and 316.2. They scale to 30, 36 and 32, which
            ' are distinct, so y3=300 is accepted.
            senc = CInt(Math.Sqrt((Math.Pow((x2 - x3), 2) + Math.Pow((y2 - y3), 2))) / bai)
            senb = CInt(Math.Sqrt((Math.Pow((x1 - x3), 2) + Math.Pow((y1 - y3), 2))) / bai)
            sena = CInt(Math.Sqrt((Math.Pow((x1 - x2), 2) + Math.Pow((y1 - y2), 2))) / bai)
            final = final + 1

        Loop Until ((Math.Abs(y1 - y3) >= 250) And (Math.Abs(y1 - y3) <= 350)) And (senc <> senb) And (senc <> sena) And (senb <> sena)



        ' ans(0) is never set and stays 0.
        Dim ans(6) As Integer
        ans(1) = x1
        ans(2) = y1
        ans(3) = x2
        ans(4) = y2
        ans(5) = x3
        ans(6) = y3


        Return ans


    End Function



    ' Members of the shared drawing routines in Zukei, on this form's own surfaces.
    Function Kakudeg2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Return Zukei.Kakudeg2(g2, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    Function Kakudeg22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Return Zukei.Kakudeg22(g22, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    Function KakudegKigo2(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, st As String) As Integer
        Return Zukei.KakudegKigo2(g2, x1, y1, x2, y2, x3, y3, st)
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

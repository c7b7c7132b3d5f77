' Draws a string with embedded markup onto the shared g3 surface, starting at (xx, yy) and
' wrapping onto new lines. Gyou23 consumes st from the front, one character per loop pass. Marker
' characters draw special glyphs: small digits, tall brackets, plus-minus, a root with an
' overline, or a stacked fraction. Spans closed by a second marker ($, &, @, ¢, #…/…#) are drawn
' and removed from st in a single pass. Two counters, the pixel offset WW and the character count
' cc, decide when the output wraps down to the next line.
Partial Public Class Form41
    Inherits Form

    ''' <summary>
    ''' Target surface for nearly every DrawString, DrawLine and DrawImage call in Gyou23; it must
    ''' hold a live Graphics before Gyou23 is called, because the method never assigns it.
    ''' </summary>
    Dim g3 As Graphics


    ''' <summary>
    ''' su sets the line length: a line breaks once cc reaches su*2 or WW passes 27*su. For example,
    ''' su = 10 breaks at 20 counted units or beyond 270 px, whichever comes first. yy is shifted
    ''' down 12 px before any drawing.
    ''' </summary>
    Sub Gyou23(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        'Graphicsクラスのインスタンスを作成する
        Dim btm As Bitmap = New Bitmap(50, 100)
        Dim gb As Graphics = Graphics.FromImage(btm)
        Dim h As Integer, i As Integer, w As Integer, fw As Integer
        Dim s1 As String, s2 As String
        Dim WW As Integer, cc As Integer, bunsiX As Integer
        Dim yc As Integer, ruutoHaba As Integer, www As Integer, imax As Integer
        Dim sk As String, hk As String
        Dim pxx As Integer, bouHajime As Integer, bouOwari As Integer, bunboZure As Integer


        ' Line pitch: each wrap moves yy down by this many pixels (40).
        w = 40
        yy = 12 + yy '印字Y位置の全体の調整
        WW = 0 '印字X位置
        cc = 0 '行内の文字数カウント
        ' waru starts False. Þ sets it and Ý clears it; ß or á inside a denominator also set it,
        ' and it stays set for the rest of the call. While True, plain denominator characters are
        ' drawn 4 px lower.
        Dim waru As Boolean

        ' The upper bound is read once, so the loop runs exactly as many passes as st had
        ' characters at the start. Spans consume several characters in one pass, so they append
        ' spaces to keep st long enough for the remaining passes. Those spaces are later drawn as
        ' ordinary narrow characters.
        For i = 1 To st.Length
            If Strings.Left(st, 1) = "Þ" Then
                waru = True
            ElseIf Strings.Left(st, 1) = "Ý" Then
                waru = False
            ElseIf Strings.Left(st, 1) >= "a" And Strings.Left(st, i) < "{" Then

                ' Lowercase letters are drawn with fntcc, 4 px above the baseline; m and w advance
                ' 22 px and every other letter advances 15 px.
                g3.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + WW, yy - 6 + 2)
                '小文字の場合
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then WW = WW + 22 Else WW = WW + 15
                cc = cc + 1
            ElseIf Strings.Left(st, 1) = "$" Then
                '半角文字の出力
                st = st.Remove(0, 1) + "   "
                ' The span is cut out in three steps. First the opening $ is removed and three
                ' spaces are added; then sk takes the text up to the closing $; then that text is
                ' removed and sk.Length+2 more spaces are added. Trace for "$ab$c": sk = "ab", and
                ' st becomes "$c" followed by spaces. The closing $ is then dropped at the end of
                ' the pass. A missing closing marker makes IndexOf return -1, and Strings.Left
                ' throws ArgumentException.
                h = st.IndexOf("$")
                sk = Strings.Left(st, h)
                hk = ""
                For imax = 1 To sk.Length + 2
                    hk = hk & " "
                Next
                st = st.Remove(0, h) + hk
                g.DrawString(sk, fnti, Brushes.Black, xx + WW + 3, yy)
                ' Each character of the span advances 32 px and adds 1 to cc, whatever its width.
                WW = WW + sk.Length * 32
                cc = cc + sk.Length
            ElseIf Strings.Left(st, 1) = "~" Then
                ' ~ and ¡ draw a small 3 or 4 in fntt on the baseline; each advances 12 px.
                g3.DrawString("3", fntt, Brushes.Black, xx + WW + 3, yy)
                WW = WW + 12
                cc = cc + 1


            ElseIf Strings.Left(st, 1) = "¡" Then
                g3.DrawString("4", fntt, Brushes.Black, xx + WW + 3, yy)
                WW = WW + 12
                cc = cc + 1

            ElseIf Strings.Left(st, 1) = "Í" Then
                ' The bracket is drawn a few pixels left of the bitmap's origin; only the part
                ' that falls inside the 50x100 bitmap survives.
                gb.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gb.DrawString("(", fnt, Brushes.Black, -4 - 3, 0)
                ' The bitmap is stretched into a 50x200 target, so the bracket comes out twice as
                ' tall. Because the bitmap is filled with opaque white, this also whites out
                ' anything already drawn in that rectangle.
                g3.DrawImage(btm, xx + WW + 5, yy - 12, 50, 200)
                WW = WW + 14 - 3
                cc = cc + 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                gb.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gb.DrawString(")", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(btm, xx + WW + 3, yy - 12, 50, 200)
                WW = WW + 14 - 5 + 3
                cc = cc + 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                gb.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gb.DrawString("{", fnt, Brushes.Black, -4 - 3, 0)
                g3.DrawImage(btm, xx + WW + 5, yy - 12, 50, 200)
                WW = WW + 14 - 3
                cc = cc + 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                gb.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gb.DrawString("}", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(btm, xx + WW + 3, yy - 12, 50, 200)
                WW = WW + 14 - 5 + 3
                cc = cc + 1

            ElseIf Strings.Left(st, 1) = "&" Then
                'ルート
                st = st.Remove(0, 1) + "   "
                h = st.IndexOf("&")
                sk = Strings.Left(st, h) 'ルート部部抜き出し
                hk = ""
                For imax = 1 To sk.Length + 2
                    hk = hk & " "
                Next
                st = st.Remove(0, h) + hk
                ' The root sign is followed by a 22 px advance (11-3+14); the radicand starts at
                ' that point.
                g3.DrawString("√", fnt, Brushes.Black, xx + WW + 3, yy)
                WW = WW + 11 - 3 + 14
                ' pxx keeps the radicand's starting offset, so the overline can span exactly the
                ' characters drawn inside the loop below.
                pxx = WW
                For www = 1 To sk.Length
                    If Strings.Left(sk, 1) >= "a" And Strings.Left(sk, i) < "{" Then
                        g3.DrawString(Strings.Left(sk, 1), fntcc, Brushes.Black, xx + WW, yy - 6 + 2)
                        '小文字の場合
                        If Strings.Left(sk, 1) = "m" Or Strings.Left(sk, 1) = "w" Then WW = WW + 22 Else WW = WW + 15
                        cc = cc + 1
                    ElseIf Strings.Left(sk, 1) = "^" Then
                        ' Inside a root, ^ draws a small 2. Other non-letters are drawn in fnt and
                        ' advance 14 or 28 px depending on the range test on the next line.
                        g3.DrawString("2", fntt, Brushes.Black, xx + WW + 3, yy)
                        WW = WW + 12
                        cc = cc + 1
                    Else
                        g3.DrawString(Strings.Left(sk, 1), fnt, Brushes.Black, xx + WW, yy)
                        If Strings.Left(sk, 1) >= "(" And Strings.Left(sk, i) < ":" Then WW = WW + 14 : cc = cc + 1 Else WW = WW + 14 + 14 : cc = cc + 1

                    End If
                    sk = sk.Remove(0, 1)
                Next
                ' The overline sits 1 px below yy and runs from the radicand start to the final
                ' WW.
                g3.DrawLine(pen1b, xx + pxx, yy + 1, xx + WW, yy + 1)

            ElseIf Strings.Left(st, 1) = "@" Then
                '大きいカッコの出力
                st = st.Remove(0, 1) + "   "
                h = st.IndexOf("@")
                sk = Strings.Left(st, h)
                hk = ""
                For imax = 1 To sk.Length + 2
                    hk = hk & " "
                Next
                st = st.Remove(0, h) + hk
                g3.DrawString(sk, fnt, Brushes.Black, xx + WW + 3, yy)
                ' Here every character advances 16 px, half the width used for $ spans.
                WW = WW + sk.Length * 16
                cc = cc + sk.Length
            ElseIf Strings.Left(st, 1) = "¢" Then
                '大きい線の出力
                st = st.Remove(0, 1) + "   "
                h = st.IndexOf("¢")
                sk = Strings.Left(st, h)
                hk = ""
                For imax = 1 To sk.Length + 2
                    hk = hk & " "
                Next
                st = st.Remove(0, h) + hk
                g3.DrawString(sk, fnt, Brushes.Black, xx + WW + 3, yy)
                ' GDI+ measures angles clockwise, so sweeping 170° from 185° traces the upper half
                ' of a 24x10 ellipse above the first part of the span.
                g3.DrawArc(pen1b, xx + WW + 8, yy - 2, 24, 10, 185, 170)
                WW = WW + sk.Length * 16
                cc = cc + sk.Length
            ElseIf Strings.Left(st, 1) = "Æ" Then
                ' Æ stacks + over -: the + is raised 2 px and the - lowered 8 px. Together they
                ' advance 17 px.
                g3.DrawString("+", fnt, Brushes.Black, xx + WW + 3, yy - 2)
                g3.DrawString("-", fnt, Brushes.Black, xx + WW + 3, yy + 8)
                WW = WW + 17
                cc = cc + 1
            ElseIf Strings.Left(st, 1) = "^" Then
                g3.DrawString("2", fntt, Brushes.Black, xx + WW + 3, yy)
                WW = WW + 12
                cc = cc + 1
            ElseIf Strings.Left(st, 1) = "Ò" Then
                ' Ò and Ó draw a small 2 or 3 raised 12 px, unlike ^, which draws the 2 on the
                ' baseline.
                g3.DrawString("2", fntt, Brushes.Black, xx + WW + 3, yy - 12)
                WW = WW + 12
                cc = cc + 1
            ElseIf Strings.Left(st, 1) = "Ó" Then
                g3.DrawString("3", fntt, Brushes.Black, xx + WW + 3, yy - 12)
                WW = WW + 12
                cc = cc + 1


            ElseIf Strings.Left(st, 1) = "#" Then '分数
                ' Parsing "#12/3#": s1 becomes "12", s2 becomes "3", and st is left starting at
                ' the closing #, which the end of the pass drops. The long padding covers the
                ' passes that the consumed characters no longer supply.
                st = st.Remove(0, 1) + "  "
                '分子の部分を抜き出す。
                h = st.IndexOf("/")
                s1 = Strings.Left(st, h)
                st = st.Remove(0, h + 1) + "                                       　  "
                h = st.IndexOf("#")
                s2 = Strings.Left(st, h)
                st = st.Remove(0, h) + "                                    　 "
                WW = WW + 2

                ' A numerator of exactly "0" is drawn as a single 0. A denominator of exactly "1"
                ' draws the numerator inline at 15 px per character. Neither case draws a bar.
                If s1 = "0" Then
                    g3.DrawString("0", fnt, Brushes.Black, xx + WW, yy)
                    WW = WW + 15
                    cc = cc + 1
                ElseIf s2 = "1" Then
                    g3.DrawString(s1, fnt, Brushes.Black, xx + WW, yy)
                    WW = WW + s1.Length * 15
                    cc = cc + s1.Length
                Else
                    '<分子のオフセットをする>
                    If s1.Length < s2.Length Then

                        '- 中の文字の印字 -
                        yc = (s2.Length - s1.Length) * 7
                        ' bunsiX is the absolute x of the next numerator glyph. Every glyph is
                        ' shifted by yc, which is 7 px per character the numerator is shorter.
                        ' Example: 1 over 123 gives yc = 14.
                        bunsiX = xx + WW + 5
                        ruutoHaba = 0
                        bouOwari = 0
                        pxx = 0
                        bouHajime = 0
                        bunboZure = 0
                        For www = 0 To s1.Length - 1
                            If s1.Substring(www, 1) = "√" Then
                                g3.DrawString("√", fnt, Brushes.Black, bunsiX + yc, yy - 12)
                                ' bouHajime is the x where the root overline starts, and ruutoHaba = 6 widens
                                ' the bar when a root is present. bunboZure shifts the denominator 2 px.
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2
                                ruutoHaba = 6
                                bunboZure = 2
                            ElseIf s1.Substring(www, 1) = "Æ" Then
                                g3.DrawString("+", fnt, Brushes.Black, bunsiX + yc, yy - 12 - 2)
                                g3.DrawString("-", fnt, Brushes.Black, bunsiX + yc, yy - 12 + 8)
                                bunsiX = bunsiX + 14
                            ElseIf s1.Substring(www, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, bunsiX + yc + 4, yy - 12 + 2)
                                bunsiX = bunsiX + 10

                            ElseIf s1.Substring(www, 1) >= "a" And s1.Substring(www, 1) <= "z" Then
                                g3.DrawString(s1.Substring(www, 1), fntcc, Brushes.Black, bunsiX + yc, yy - 12 - 5 + 2)
                                bunsiX = bunsiX + 14
                            Else
                                g3.DrawString(s1.Substring(www, 1), fnt, Brushes.Black, bunsiX + yc, yy - 12)
                                bunsiX = bunsiX + 14
                            End If
                            If ruutoHaba = 6 Then
                                ' After a √, a + or - moves bouOwari back to where that sign
                                ' began, so the overline stops before it. When several signs
                                ' follow, the last one wins.
                                If s1.Substring(www, 1) = "+" Or s1.Substring(www, 1) = "-" Then bouOwari = bunsiX + 5 - 14
                            End If
                        Next
                        If ruutoHaba = 6 Then
                            ' With no sign after the root, the overline runs to 5 px past the last
                            ' numerator glyph.
                            If bouOwari = 0 Then bouOwari = bunsiX + 5
                            g3.DrawLine(pen1b, bouHajime + yc, yy - 11, bouOwari + yc, yy - 11)
                        End If
                        '下書かれる文字を書く
                        For www = 0 To s2.Length - 1
                            ' Denominator characters sit on a fixed 15 px grid starting at
                            ' xx+WW+5, 23 px below the numerator row. Letters use fntcc and are
                            ' raised 3 px.
                            If s2.Substring(www, 1) >= "a" And s2.Substring(www, 1) <= "z" Then
                                g3.DrawString(s2.Substring(www, 1), fntcc, Brushes.Black, xx + WW + 5 + 0 + 15 * www, 23 + yy - 12 - 5 + 2)
                            ElseIf s2.Substring(www, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, xx + WW + 5 + 0 + 15 * www, 23 + yy - 12 + 2)
                            ElseIf s2.Substring(www, 1) = "ß" Then
                                g3.DrawString("√", fnt, Brushes.Black, xx + WW + 5 + 0 + 15 * www, 23 + yy - 8)
                                waru = True
                                ' ß and á draw a root sign plus a short overline starting one grid
                                ' cell later. ß's overline is 10 px long and á's is 25 px.
                                g3.DrawLine(pen1b, xx + WW + 15 + 15 * (www + 1), 25 + yy - 9, xx + WW + 15 + 15 * (www + 1) + 10, 25 + yy - 9)
                            ElseIf s2.Substring(www, 1) = "á" Then
                                g3.DrawString("√", fnt, Brushes.Black, xx + WW + 5 + 0 + 15 * www, 23 + yy - 8)
                                waru = True
                                g3.DrawLine(pen1b, xx + WW + 15 + 15 * (www + 1), 25 + yy - 9, xx + WW + 15 + 15 * (www + 1) + 25, 25 + yy - 9)
                            Else
                                If waru = False Then
                                    ' Unlike the second branch, this branch draws a plain
                                    ' character twice at the same spot when waru is False.
                                    g3.DrawString(s2.Substring(www, 1), fnt, Brushes.Black, xx + WW + 5 + 0 + 15 * www, 23 + yy - 12)
                                    g3.DrawString(s2.Substring(www, 1), fnt, Brushes.Black, xx + WW + 5 + 0 + 15 * www, 23 + yy - 12)
                                Else
                                    g3.DrawString(s2.Substring(www, 1), fnt, Brushes.Black, xx + WW + 5 + 0 + 15 * www, 23 + yy - 8)
                                End If
                            End If
                        Next
                        '1段目の横線を書く
                        fw = s2.Length * 13 + 5
                        ' The bar is sized from the longer denominator. For s2 = "123": fw = 44,
                        ' the bar runs from xx+WW+5 to xx+WW+57, and WW then advances by 56.
                        g3.DrawLine(pen1b, xx + WW + 5, 25 + yy - 12, xx + WW + fw + 13, 25 + yy - 12)
                        WW = WW + fw + 7 + 5
                        ' The whole fraction adds the denominator length plus 1 to cc.
                        cc = cc + s2.Length + 1
                    Else
                        '<分母のオフセットをする>
                        yc = (s1.Length - s2.Length) * 7
                        ' In this branch the numerator is at least as long, so yc shifts the
                        ' denominator instead. Example: 12 over 3 gives yc = 7.
                        bunsiX = xx + WW + 5
                        ruutoHaba = 0
                        bouOwari = 0
                        pxx = 0
                        bouHajime = 0
                        bunboZure = 0
                        For www = 0 To s1.Length - 1
                            If s1.Substring(www, 1) = "√" Then
                                g3.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2
                                ruutoHaba = 6
                                bunboZure = 2
                            ElseIf s1.Substring(www, 1) = "Æ" Then
                                g3.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 12 - 2)
                                g3.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 12 + 8)
                                bunsiX = bunsiX + 14
                            ElseIf s1.Substring(www, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)
                                bunsiX = bunsiX + 10

                            ElseIf s1.Substring(www, 1) >= "a" And s1.Substring(www, 1) <= "z" Then
                                g3.DrawString(s1.Substring(www, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5 + 2)
                                bunsiX = bunsiX + 14

                            Else
                                g3.DrawString(s1.Substring(www, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                                bunsiX = bunsiX + 14
                            End If
                            If ruutoHaba = 6 Then
                                If s1.Substring(www, 1) = "+" Or s1.Substring(www, 1) = "-" Then bouOwari = bunsiX + 5 - 14
                            End If
                        Next
                        If ruutoHaba = 6 Then
                            pxx = bunsiX + 5
                            ' The overline stops at bouOwari only when a sign set it to a point
                            ' before the end; otherwise it runs to 5 px past the last glyph.
                            If pxx > bouOwari And bouOwari > 0 Then g3.DrawLine(pen1b, bouHajime, yy - 12 + 1, bouOwari, yy - 12 + 1) Else g3.DrawLine(pen1b, bouHajime, yy - 12 + 1, pxx, yy - 12 + 1)
                        End If
                        '下に書かれる文字を書く
                        For www = 0 To s2.Length - 1
                            If s2.Substring(www, 1) >= "a" And s2.Substring(www, 1) <= "z" Then
                                ' bunboZure moves the denominator 2 px further right when the
                                ' numerator contains a root.
                                g3.DrawString(s2.Substring(www, 1), fntcc, Brushes.Black, xx + WW + 5 + 0 + yc + bunboZure + 15 * www, 23 + yy - 12 - 5 + 2)
                            ElseIf s2.Substring(www, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, xx + WW + 5 + 0 + yc + bunboZure + 15 * www, 23 + yy - 12 + 2)
                            ElseIf s2.Substring(www, 1) = "ß" Then
                                g3.DrawString("√", fnt, Brushes.Black, xx + WW + 5 + 0 + yc + bunboZure + 15 * www, 23 + yy - 8)
                                waru = True
                                g3.DrawLine(pen1b, xx + WW + 15 + yc + bunboZure + 15 * (www + 1), 25 + yy - 9, xx + WW + 15 + yc + bunboZure + 15 * (www + 1) + 10, 25 + yy - 9)
                            ElseIf s2.Substring(www, 1) = "á" Then
                                g3.DrawString("√", fnt, Brushes.Black, xx + WW + 5 + 0 + yc + bunboZure + 15 * www, 23 + yy - 8)
                                waru = True
                                g3.DrawLine(pen1b, xx + WW + 15 + yc + bunboZure + 15 * (www + 1), 25 + yy - 9, xx + WW + 15 + yc + bunboZure + 15 * (www + 1) + 25, 25 + yy - 9)
                            Else
                                If waru = False Then
                                    g3.DrawString(s2.Substring(www, 1), fnt, Brushes.Black, xx + WW + 5 + 0 + yc + bunboZure + 15 * www, 23 + yy - 12)
                                Else
                                    g3.DrawString(s2.Substring(www, 1), fnt, Brushes.Black, xx + WW + 5 + 0 + yc + bunboZure + 15 * www, 23 + yy - 8)
                                End If
                            End If
                        Next
                        '1段目の横線を書く
                        fw = s1.Length * 14 + 5
                        ' When there is no root, "12" over "3" gives fw = 33, a bar from xx+WW+5
                        ' to xx+WW+40, and WW += 40. A root makes both the bar and the advance 6
                        ' px (ruutoHaba) longer.
                        g3.DrawLine(pen1b, xx + WW + 5, 25 + yy - 12, xx + WW + fw + 7 + ruutoHaba, 25 + yy - 12)
                        WW = WW + fw + 7 + 5 + ruutoHaba - 5
                        cc = cc + s1.Length + 1
                    End If
                End If
            Else
                'SJISじゃないもの、普通の文字
                g3.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + WW, yy)
                '部首は日本語として
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    ' A character whose Length equals its LenB advances 14 px and counts 1. Any
                    ' other character counts 2 toward the su*2 limit and advances 28 px, except °,
                    ' which advances 12.
                    WW = WW + 14
                    cc = cc + 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        WW = WW + 12
                    Else
                        WW = WW + 28
                    End If

                    cc = cc + 2
                End If
            End If

            ' The check runs after each pass's drawing, so the character that crosses the limit
            ' stays on the current line.
            If (cc >= su * 2 Or WW > 27 * su) Then
                ' Mid(st, 2, 1) is the next character, because the current one is still at index
                ' 0. A trailing 。, ，, comma or ｡ is drawn at the end of this line instead of
                ' starting the next one.
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    '最後の文字が句読点ならば次の行に行かさない
                    g3.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + WW, yy)

                    ' Appending a space and then removing index 0 drops the current character; the
                    ' removal at the end of the pass then drops the punctuation. This leaves st
                    ' one character longer than before the wrap.
                    st = st + " "
                    st = st.Remove(0, 1)
                End If
                h = WW
                cc = 0
                ' Starting a new line resets the x offset and the count and moves yy down by one
                ' line pitch.
                yy = yy + w
                WW = 0
            End If
            ' Every pass ends by dropping the first character. For a span, that character is its
            ' closing marker.
            st = st.Remove(0, 1)
        Next i

        ' Only the scratch bitmap and its Graphics are disposed here; g3 stays open.
        gb.Dispose() : btm.Dispose()
    End Sub
End Class

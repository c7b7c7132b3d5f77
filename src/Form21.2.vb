' Draws a marked-up string onto the Graphics in g3 as wrapped lines that fit a column. Gyou23
' keeps a pixel offset a and a width counter x for the current line. Each loop step looks at the
' first character of st, draws that character or the span it opens, advances a and x, and then
' removes one character from the front. The paired markers $, &, @, ¢ and # take a whole span in a
' single step, and the spaces they append keep st long enough for the loop count, which is fixed
' at the start. g3 must be assigned before Gyou23 runs.
Partial Public Class Form21
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Target surface for almost every draw call in Gyou23; it is read here but never assigned, so
    ''' the caller must set it first.
    ''' </summary>
    Dim g3 As Graphics
    ''' <summary>
    ''' xx and yy give the top-left of the first line, st is the marked-up text, and su is the
    ''' column size used by the wrap test near the end of the loop.
    ''' </summary>
    Sub Gyou23(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        'データグリッド一列の中で折り返す（＊でなし、改行変更あり）
        Dim a, x, ixm, cx, h As Integer
        Dim ssl, sss, sbk As String
        ' Scratch bitmap for the stretched bracket glyphs. Each bracket branch clears it to white,
        ' draws one glyph into it and copies it onto g3, so bm1 and g1 are reused and disposed
        ' once after the loop.
        Dim bm1 As New Bitmap(50, 100)
        Dim g1 As Graphics = Graphics.FromImage(bm1)
        ' Vertical distance in pixels between wrapped lines; each wrap adds it to yy.
        Dim gyousa As Integer = 40
        ' Moves the baseline down 12 px. The raised glyphs and fraction numerators are drawn at yy
        ' - 12, so they land back near the given top edge.
        yy = 12 + yy
        a = 0
        x = 0
        Dim c2 As Boolean
        Dim i As Integer
        ' The bound is st.Length at loop entry and is not re-read. Span branches consume several
        ' characters in one step, so they pad st with spaces to keep the Remove(0, 1) at the
        ' bottom of the loop from running past the end of the string.
        For i = 1 To st.Length
            ' c2 persists across steps. Later fraction denominators read it to choose a drawing
            ' height of yy - 8 instead of yy - 12.
            If (Strings.Left(st, 1) = "Þ") Then '明朝
                c2 = True
            ElseIf (Strings.Left(st, 1) = "Ý") Then 'ゴシック
                c2 = False
            ElseIf (Strings.Left(st, 1) >= "a" And Strings.Left(st, i) < "{") Then
                '1文字づつ繰り返し
                g3.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + a, yy - 6 + 2)
                ' Wide lowercase letters get 22 px and other lowercase letters 15 px, but each one
                ' adds only 1 to x.
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    a += 22
                Else
                    a += 15
                End If
                x = x + 1
            ElseIf Strings.Left(st, 1) = "$" Then '（上揃え）
                ' For a span "$text$", the opening marker is dropped and sss takes the text up to
                ' the closing marker. st is then cut so that it starts at that closing marker,
                ' which the loop-end Remove consumes.
                st = st.Remove(0, 1) & "   "
                ixm = st.IndexOf("$")
                sss = Strings.Left(st, ixm)
                sbk = ""
                ' Adds sss.Length + 2 spaces, enough to make up for the characters this single
                ' step swallowed.
                For ii = 1 To sss.Length + 2
                    sbk = sbk & " "
                Next
                st = st.Remove(0, ixm) & sbk
                ' The whole span is drawn in one call with fnti, and a advances 32 px per
                ' character.
                g.DrawString(sss, fnti, Brushes.Black, xx + a + 3, yy)
                a = a + sss.Length * 32
                x = x + sss.Length
            ElseIf Strings.Left(st, 1) = "~" Then '～
                ' These two markers draw the digit characters "3" and "4" in fntt, advancing 12 px
                ' and one unit of x.
                g3.DrawString("3", fntt, Brushes.Black, xx + a + 3, yy)
                a = a + 12
                x = x + 1
            ElseIf Strings.Left(st, 1) = "¡" Then
                g3.DrawString("4", fntt, Brushes.Black, xx + a + 3, yy)
                a = a + 12
                x = x + 1
            ElseIf Strings.Left(st, 1) = "Í" Then
                ' g1 draws into a 50×100 bitmap that is then copied at 50×200, so the bracket
                ' appears twice as tall. The -7 and -4 x offsets shift the glyph within the
                ' bitmap, and the draw position is moved 12 px up to centre the taller glyph on
                ' the line.
                g1.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g1.DrawString("(", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(bm1, xx + a + 5, yy - 12, 50, 200)
                a = a + 14 - 3
                x = x + 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                g1.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g1.DrawString(")", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(bm1, xx + a + 3, yy - 12, 50, 200)
                a = a + 14 - 5 + 3
                x = x + 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                g1.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g1.DrawString("{", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(bm1, xx + a + 5, yy - 12, 50, 200)
                a = a + 14 - 3
                x = x + 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                g1.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g1.DrawString("}", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(bm1, xx + a + 3, yy - 12, 50, 200)
                a = a + 14 - 5 + 3
                x = x + 1
            ElseIf Strings.Left(st, 1) = "&" Then '√式 図形問題
                ' "&text&" draws a square root sign followed by the radicand. The span is cut out
                ' and padded in the same way as in the $ branch.
                st = st.Remove(0, 1) & "   "
                ixm = st.IndexOf("&")
                sss = Strings.Left(st, ixm)
                sbk = ""
                For iii = 1 To sss.Length + 2
                    sbk = sbk & " "
                Next
                st = st.Remove(0, ixm) & sbk
                g3.DrawString("√", fnt, Brushes.Black, xx + a + 3, yy)
                a = a + 14 + 8
                ' cx records where the radicand starts, just past the √ glyph, so the overline at
                ' the end of this branch covers only the radicand.
                cx = a
                ' Each radicand character is measured like the main text. Lowercase letters use
                ' fntcc, "^" becomes a small "2", and characters from "(" to "9" advance 14 px.
                ' All other characters advance 28 px.
                For ii = 1 To sss.Length
                    If Strings.Left(sss, 1) >= "a" And Strings.Left(sss, i) < "{" Then
                        '1文字づつ繰り返し
                        g3.DrawString(Strings.Left(sss, 1), fntcc, Brushes.Black, xx + a, yy - 6 + 2)
                        If Strings.Left(sss, 1) = "m" Or Strings.Left(sss, 1) = "w" Then
                            a += 22
                        Else
                            a += 15
                        End If
                        x = x + 1
                    ElseIf Strings.Left(sss, 1) = "^" Then '一乗、二乗文字
                        g3.DrawString("2", fntt, Brushes.Black, xx + a + 3, yy)
                        a = a + 12
                        x = x + 1
                    Else
                        g3.DrawString(Strings.Left(sss, 1), fnt, Brushes.Black, xx + a, yy)
                        If Strings.Left(sss, 1) >= "(" And Strings.Left(sss, i) < ":" Then
                            a = a + 14
                            x = x + 1
                        Else
                            a = a + 28
                            x = x + 1
                        End If
                    End If
                    sss = sss.Remove(0, 1)
                Next
                ' The overline runs from the radicand start to the final a, along yy + 1 at the
                ' top of the text.
                g3.DrawLine(pen1b, xx + cx, yy + 1, xx + a, yy + 1)

            ElseIf Strings.Left(st, 1) = "@" Then '「⊿ABC」などの文字
                st = st.Remove(0, 1) & "   "
                ixm = st.IndexOf("@")
                sss = Strings.Left(st, ixm)
                sbk = ""
                For ii = 1 To sss.Length + 2
                    sbk = sbk & " "
                Next
                st = st.Remove(0, ixm) & sbk
                g3.DrawString(sss, fnt, Brushes.Black, xx + a + 3, yy)
                ' The span is drawn in one call but advances a at 16 px per character, half the
                ' spacing of the $ branch.
                a = a + sss.Length * 16
                x = x + sss.Length
            ElseIf Strings.Left(st, 1) = "¢" Then ' 下線付き文字
                st = st.Remove(0, 1) & "   "
                ixm = st.IndexOf("¢")
                sss = Strings.Left(st, ixm)
                sbk = ""
                For ii = 1 To sss.Length + 2
                    sbk = sbk & " "
                Next
                st = st.Remove(0, ixm) & sbk
                g3.DrawString(sss, fnt, Brushes.Black, xx + a + 3, yy)
                a = a + sss.Length * 16
                x = x + sss.Length
                ' Draws an arc over the span on the upper half of a 24×10 ellipse: start angle
                ' 185, sweep 170. Because a has just advanced 16 px per character, a - sss.Length
                ' * 8 is the span's midpoint. With sss = "AB" the ellipse's left edge is 24 px
                ' left of the new a.
                g3.DrawArc(pen1b, xx + a - sss.Length * 8 - 8, yy - 2, 24, 10, 185, 170)

            ElseIf Strings.Left(st, 1) = "Æ" Then
                ' Stacks "+" above "-" in one 17 px cell.
                g3.DrawString("+", fnt, Brushes.Black, xx + a + 3, yy - 2)
                g3.DrawString("-", fnt, Brushes.Black, xx + a + 3, yy + 8)
                a = a + 17
                x = x + 1
            ElseIf Strings.Left(st, 1) = "^" Then '一乗、二乗文字
                g3.DrawString("2", fntt, Brushes.Black, xx + a + 3, yy - 0)
                a = a + 12
                x = x + 1
            ElseIf Strings.Left(st, 1) = "Ò" Then
                ' Same small "2" as "^", but raised 12 px. The next marker raises a "3" in the
                ' same way.
                g3.DrawString("2", fntt, Brushes.Black, xx + a + 3, yy - 12)
                a = a + 12
                x = x + 1
            ElseIf Strings.Left(st, 1) = "Ó" Then
                g3.DrawString("3", fntt, Brushes.Black, xx + a + 3, yy - 12)
                a = a + 12
                x = x + 1
            ElseIf Strings.Left(st, 1) = "#" Then '分数
                ' Fractions are written "#numerator/denominator#". ssl takes the text before "/",
                ' and sss the text after it up to the second "#".
                st = st.Remove(0, 1) & "  "
                ixm = st.IndexOf("/")
                ssl = Strings.Left(st, ixm)
                ' The long padding after each cut keeps st from running short, since one step
                ' consumes the whole fraction.
                st = st.Remove(0, ixm + 1) & "                                       　" & "  "
                ixm = st.IndexOf("#")
                sss = Strings.Left(st, ixm)
                st = st.Remove(0, ixm) & "                                    　" & " "
                Dim dd, kk As Integer
                Dim bunsiX, ruutoHaba, bouHajime, bunboZure, bouOwari, bunsiOwari As Integer

                ' Leaves 2 px before the fraction. A numerator of "0" draws a single 0, and a
                ' denominator of "1" draws only the numerator, 15 px per character, with no bar.
                a += 2
                If ssl = "0" Then
                    g3.DrawString("0", fnt, Brushes.Black, xx + a, yy)
                    a = a + 15
                    x = x + 1
                ElseIf sss = "1" Then
                    g3.DrawString(ssl, fnt, Brushes.Black, xx + a, yy)
                    a = a + ssl.Length * 15
                    x = x + ssl.Length
                Else
                    ' A numerator shorter than its denominator is centred above it. dd is 7 px per
                    ' character of length difference, so a 1-character numerator over a
                    ' 3-character denominator moves 14 px right.
                    If ssl.Length < sss.Length Then
                        dd = (sss.Length - ssl.Length) * 7
                        bunsiX = xx + a + 5
                        ruutoHaba = 0
                        bouHajime = 0
                        bunsiOwari = 0
                        bunboZure = 0
                        bouOwari = 0
                        ' Numerator glyphs sit at yy - 12 and move right along bunsiX. A "√" here
                        ' draws a root sign, and its overline starts 20 px after the sign.
                        For ii = 0 To ssl.Length - 1
                            If ssl.Substring(ii, 1) = "√" Then
                                g3.DrawString("√", fnt, Brushes.Black, bunsiX + dd, yy - 12)
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2
                                ' ruutoHaba = 6 marks a root in the numerator. It widens the bar and
                                ' the advance by 6 px, and bunboZure moves the denominator 2 px right.
                                ruutoHaba = 6
                                bunboZure = 2
                            ElseIf ssl.Substring(ii, 1) = "Æ" Then
                                g3.DrawString("+", fnt, Brushes.Black, bunsiX + dd, yy - 14)
                                g3.DrawString("-", fnt, Brushes.Black, bunsiX + dd, yy - 4)
                                bunsiX = bunsiX + 14
                            ElseIf ssl.Substring(ii, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, bunsiX + dd + 4, yy - 12 + 2)
                                bunsiX = bunsiX + 10
                            ElseIf ssl.Substring(ii, 1) >= "a" And ssl.Substring(ii, 1) <= "z" Then
                                g3.DrawString(ssl.Substring(ii, 1), fntcc, Brushes.Black, bunsiX + dd, yy - 12 - 5 + 2)
                                bunsiX = bunsiX + 14
                            Else
                                g3.DrawString(ssl.Substring(ii, 1), fnt, Brushes.Black, bunsiX + dd, yy - 12)
                                bunsiX = bunsiX + 14
                            End If
                            If ruutoHaba = 6 Then
                                If ssl.Substring(ii, 1) = "+" Or ssl.Substring(ii, 1) = "-" Then
                                    bouOwari = bunsiX + 5 - 14
                                End If
                            End If
                        Next
                        ' With a root in the numerator, the overline ends at the last "+" or "-"
                        ' if one was seen, or otherwise 5 px past the numerator. The line shifts
                        ' by dd like the glyphs.
                        If ruutoHaba = 6 Then
                            If bouOwari = 0 Then bouOwari = bunsiX + 5
                            g3.DrawLine(pen1b, bouHajime + dd, yy - 11, bouOwari + dd, yy - 11)
                        End If
                        ' Denominator glyphs sit on a 15 px grid, 23 px below the numerator row.
                        ' After ß or á sets c2, plain glyphs drop 4 px lower.
                        For ii = 0 To sss.Length - 1
                            If sss.Substring(ii, 1) >= "a" And sss.Substring(ii, 1) <= "z" Then
                                g3.DrawString(sss.Substring(ii, 1), fntcc, Brushes.Black, xx + a + 5 + 15 * ii, 23 + yy - 12 - 5 + 2)
                            Else
                                If sss.Substring(ii, 1) = "^" Then
                                    g3.DrawString("2", fntt, Brushes.Black, xx + a + 5 + 15 * ii, 23 + yy - 12 + 2)
                                Else
                                    If sss.Substring(ii, 1) = "ß" Then
                                        ' ß and á draw a root sign in the denominator. Its
                                        ' overline starts one cell later and is 10 px long for ß
                                        ' and 25 px for á.
                                        g3.DrawString("√", fnt, Brushes.Black, xx + a + 5 + 15 * ii, 23 + yy - 8)
                                        c2 = True
                                        g3.DrawLine(pen1b, xx + a + 15 + 15 * (ii + 1), 25 + yy - 9, xx + a + 15 + 15 * (ii + 1) + 10, 25 + yy - 9)
                                    Else
                                        If sss.Substring(ii, 1) = "á" Then
                                            g3.DrawString("√", fnt, Brushes.Black, xx + a + 5 + 15 * ii, 23 + yy - 8)
                                            c2 = True
                                            g3.DrawLine(pen1b, xx + a + 15 + 15 * (ii + 1), 25 + yy - 9, xx + a + 15 + 15 * (ii + 1) + 25, 25 + yy - 9)

                                        Else
                                            If c2 = False Then
                                                g3.DrawString(sss.Substring(ii, 1), fnt, Brushes.Black, xx + a + 5 + 15 * ii, 23 + yy - 12)
                                                g3.DrawString(sss.Substring(ii, 1), fnt, Brushes.Black, xx + a + 5 + 15 * ii, 23 + yy - 12)
                                            Else
                                                g3.DrawString(sss.Substring(ii, 1), fnt, Brushes.Black, xx + a + 5 + 15 * ii, 23 + yy - 8)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' The bar is sized from the denominator, sss.Length * 13 + 5 + 8 px. For
                        ' example, with "12" as denominator the bar spans 39 px and a advances 43
                        ' px.
                        kk = sss.Length * 13 + 5
                        g3.DrawLine(pen1b, xx + a + 5, 25 + yy - 12, xx + a + kk + 13, 25 + yy - 12)
                        a = a + kk + 7 + 5
                        x = x + sss.Length + 1
                    Else
                        ' A numerator at least as long as its denominator keeps dd for the
                        ' denominator instead. bunboZure adds another 2 px when the numerator
                        ' holds a root.
                        dd = (ssl.Length - sss.Length) * 7
                        bunsiX = xx + a + 5
                        ruutoHaba = 0
                        bouHajime = 0
                        bunsiOwari = 0
                        bunboZure = 0
                        bouOwari = 0
                        For ii = 0 To ssl.Length - 1
                            If ssl.Substring(ii, 1) = "√" Then
                                g3.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2
                                ruutoHaba = 6
                                bunboZure = 2
                            Else
                                If ssl.Substring(ii, 1) = "Æ" Then
                                    g3.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 14)
                                    g3.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 4)
                                    bunsiX = bunsiX + 14
                                Else
                                    If ssl.Substring(ii, 1) = "^" Then
                                        g3.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)
                                        bunsiX = bunsiX + 10
                                    Else
                                        If ssl.Substring(ii, 1) >= "a" And ssl.Substring(ii, 1) <= "z" Then

                                            g3.DrawString(ssl.Substring(ii, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5 + 2)
                                        Else
                                            g3.DrawString(ssl.Substring(ii, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                                        End If
                                        bunsiX = bunsiX + 14
                                    End If
                                End If
                            End If
                            ' bouOwari ends the root's overline at the last + or - sign, 5 px into
                            ' that sign's cell.
                            If ruutoHaba = 6 Then
                                If ssl.Substring(ii, 1) = "+" Or ssl.Substring(ii, 1) = "-" Then
                                    bouOwari = bunsiX + 5 - 14
                                End If
                            End If
                        Next
                        If ruutoHaba = 6 Then
                            bunsiOwari = bunsiX + 5
                            ' For example, "√3+1" starting at s puts bouHajime at s+20, bouOwari at s+36
                            ' and bunsiOwari at s+64. The overline therefore covers only "3", from s+20
                            ' to s+36.
                            If bunsiOwari > bouOwari And bouOwari > 0 Then
                                g3.DrawLine(pen1b, bouHajime, yy - 11, bouOwari, yy - 11)
                            Else
                                g3.DrawLine(pen1b, bouHajime, yy - 11, bunsiOwari, yy - 11)
                            End If
                        End If
                        For ii = 0 To sss.Length - 1
                            If sss.Substring(ii, 1) >= "a" And sss.Substring(ii, 1) <= "z" Then
                                g3.DrawString(sss.Substring(ii, 1), fntcc, Brushes.Black, xx + a + 5 + dd + bunboZure + 15 * ii, 23 + yy - 12 - 5 + 2)

                            Else
                                If sss.Substring(ii, 1) = "^" Then
                                    g3.DrawString("2", fntt, Brushes.Black, xx + a + 5 + dd + bunboZure + 15 * ii, 23 + yy - 12 + 2)
                                Else
                                    If sss.Substring(ii, 1) = "ß" Then
                                        g3.DrawString("√", fnt, Brushes.Black, xx + a + 5 + dd + bunboZure + 15 * ii, 23 + yy - 8)
                                        c2 = True
                                        g3.DrawLine(pen1b, xx + a + 15 + dd + bunboZure + 15 * (ii + 1), 25 + yy - 9, xx + a + 15 + dd + bunboZure + 15 * (ii + 1) + 10, 25 + yy - 9)

                                    Else
                                        If sss.Substring(ii, 1) = "á" Then
                                            g3.DrawString("√", fnt, Brushes.Black, xx + a + 5 + dd + bunboZure + 15 * ii, 23 + yy - 8)
                                            c2 = True
                                            g3.DrawLine(pen1b, xx + a + 15 + dd + bunboZure + 15 * (ii + 1), 25 + yy - 9, xx + a + 15 + dd + bunboZure + 15 * (ii + 1) + 25, 25 + yy - 9)
                                        Else
                                            If c2 = False Then
                                                g3.DrawString(sss.Substring(ii, 1), fnt, Brushes.Black, xx + a + 5 + dd + bunboZure + 15 * ii, 23 + yy - 12)

                                            Else
                                                g3.DrawString(sss.Substring(ii, 1), fnt, Brushes.Black, xx + a + 5 + dd + bunboZure + 15 * ii, 23 + yy - 8)

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' The bar follows the numerator, widened by ruutoHaba. For example, with
                        ' "√3+1" over "2", kk is 61, the bar runs from a + 5 to a + 74, a advances
                        ' 74 px and x grows by 5.
                        kk = ssl.Length * 14 + 5
                        g3.DrawLine(pen1b, xx + a + 5, 25 + yy - 12, xx + a + kk + 7 + ruutoHaba, 25 + yy - 12)
                        a = a + kk + 7 + 5 + ruutoHaba - 5
                        x = x + ssl.Length + 1
                    End If
                End If
            Else
                ' Any other character is drawn in fnt. When LenB of the character equals its
                ' Length it counts as one unit of x and advances 14 px; otherwise it counts two
                ' units and advances 28 px, except "°", which advances 12 px.
                g3.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + a, yy)
                If Strings.Left(st, 1).Length = LenB((Strings.Left(st, 1))) Then
                    a = a + 14
                    x = x + 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        a = a + 12
                    Else
                        a = a + 28
                    End If
                    x = x + 2
                End If
            End If


            ' Wraps when x reaches 2 * su or a passes 27 * su px. With su = 10, that happens at 20
            ' units or beyond 270 px.
            If x >= su * 2 Or a > 27 * su Then
                ' A following 。，,｡ is drawn at the end of this line rather than starting the next
                ' one. The appended space and the Remove here, together with the one at the bottom
                ' of the loop, consume both characters without shortening st.
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g3.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + a, yy)
                    st = st & " "
                    st = st.Remove(0, 1)
                End If
                h = a
                x = 0
                yy = yy + gyousa
                a = 0

            End If
            ' Consumes the character just handled. In span branches this is the closing marker.
            st = st.Remove(0, 1)
        Next

        ' Releases the scratch bitmap and its Graphics. g3 is left to the caller.
        g1.Dispose() : bm1.Dispose()
    End Sub

End Class

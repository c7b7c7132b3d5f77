' Lays out a line of marked-up text with inline maths and draws it onto the Graphics held in g3,
' wrapping it into rows. Gyou23 reads st one leading character per pass. Single marker characters
' draw a fixed symbol, such as a small digit, a stacked plus-minus or a stretched bracket. Paired
' markers ($, &, @, ¢ and #…/…#) enclose a segment that is drawn whole in one pass. The x offset
' sum and the unit count nn grow with each glyph and together decide where a row breaks. The only
' shared state is g3, which must already be assigned before Gyou23 is called.
Partial Public Class Form31
    Inherits Form

    ''' <summary>
    ''' Nothing in this file assigns g3, so it must be set before Gyou23 runs or the first
    ''' DrawString throws NullReferenceException.
    ''' </summary>
    Dim g3 As Graphics

    ''' <summary>
    ''' xx and yy place the first row, st is the marked-up text, and su is the row capacity in
    ''' full-width characters, which means su*2 half-width units or 27*su pixels.
    ''' </summary>
    Public Sub Gyou23(xx As Integer, yy As Integer, st As String, su As Integer)
        Dim nn As Integer
        Dim sum As Integer
        Dim itti As Integer
        Dim mo As String
        Dim wa As String
        ' This scratch bitmap serves only the four bracket markers; each one redraws its glyph
        ' here and then stretches it onto g3.
        Dim bm As New Bitmap(50, 100)
        Dim G2 As Graphics = Graphics.FromImage(bm)
        Dim moji As Integer, zz As Integer
        Dim bouHajime As Integer
        Dim bunsiOwari As Integer
        Dim w5 As Integer
        Dim i As Integer
        Dim mx As Integer
        Dim juu As Boolean
        Dim ruutoHaba As Integer
        Dim bouOwari As Integer
        Dim bunsiX As Integer
        Dim itt As Integer
        Dim sum1 As Integer
        Dim memo As String
        ' moji is the row pitch: each wrap moves yy down 40 px.
        moji = 40
        ' Numerators are drawn at yy-12, so this shift makes a fraction's top row start at the
        ' caller's y.
        yy = 12 + yy
        sum = 0
        nn = 0
        ' The loop bound is fixed from the starting length of st, and each pass removes one
        ' leading character at the end. Segment branches consume several characters in one pass,
        ' so they append spaces to keep st from running out; those spaces are later drawn as blank
        ' 14 px advances.
        For i = 1 To st.Length
            ' Þ and Ý only toggle juu; in fraction denominators juu drops ordinary glyphs 4 px
            ' (23+yy-8 instead of 23+yy-12).
            If Strings.Left(st, 1) = "Þ" Then
                juu = True
                '↑
            ElseIf Strings.Left(st, 1) = "Ý" Then
                juu = False
                '↓
            ElseIf Strings.Left(st, 1) >= "a" And Strings.Left(st, i) < "{" Then
                ' Letters are drawn in fntcc 4 px above the row baseline (yy-6+2) and advance 22
                ' px for m and w, otherwise 15 px, counting one unit each.
                g3.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + sum, yy - 6 + 2)
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then sum = sum + 22 Else sum = sum + 15 'm w
                nn = nn + 1
            Else
                If Strings.Left(st, 1) = "$" Then
                    ' Segment parsing: with st = "$ab$c", removing the marker and padding gives
                    ' "ab$c   ", itt = 2 and wa = "ab"; st becomes "$c" plus 5 spaces, leaving the
                    ' closing $ in front for the removal at the end of the pass.
                    st = st.Remove(0, 1) & "   "
                    itt = st.IndexOf("$")
                    ' A closing $ is required: without it IndexOf returns -1, and Strings.Left
                    ' with a negative length throws ArgumentException. The same holds for &, @, ¢
                    ' and both delimiters of #.
                    wa = Strings.Left(st, itt)
                    memo = ""
                    For zz = 1 To wa.Length + 2
                        memo = memo & " "
                    Next
                    st = st.Remove(0, itt) & memo
                    ' This is the only branch that draws through g rather than g3; it uses fnti
                    ' and allows 32 px and one unit per character.
                    g.DrawString(wa, fnti, Brushes.Black, xx + sum + 3, yy)
                    sum = sum + wa.Length * 32
                    nn = nn + wa.Length
                ElseIf Strings.Left(st, 1) = "~" Then
                    ' ~ and ¡ draw the digits 3 and 4 in fntt on the baseline, each 12 px wide.
                    g3.DrawString("3", fntt, Brushes.Black, xx + sum + 3, yy)
                    sum = sum + 12
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "¡" Then
                    g3.DrawString("4", fntt, Brushes.Black, xx + sum + 3, yy)
                    sum = sum + 12
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "Í" Then
                    ' Clearing the bitmap to white first erases the previous bracket glyph, since
                    ' the same bitmap is reused.
                    G2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                    G2.DrawString("(", fnt, Brushes.Black, -7, 0)
                    ' The 50×100 bitmap is stretched to 50×200, doubling the bracket's height so
                    ' it reaches down past the row. The image is opaque, so the whole 50×200 area
                    ' on g3 turns white, and only glyphs drawn after it appear on top.
                    g3.DrawImage(bm, xx + sum + 5, yy - 12, 50, 200)
                    sum = sum + 11
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "Ì" Then
                    G2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                    G2.DrawString(")", fnt, Brushes.Black, -4, 0)
                    g3.DrawImage(bm, xx + sum + 3, yy - 12, 50, 200)
                    ' The closing bracket advances 12 px (14-5+3) against 11 px for the opening
                    ' one.
                    sum = sum + 14 - 5 + 3
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "Ú" Then
                    G2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                    G2.DrawString("{", fnt, Brushes.Black, -7, 0)
                    g3.DrawImage(bm, xx + sum + 5, yy - 12, 50, 200)
                    sum = sum + 11
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "Ù" Then
                    G2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                    G2.DrawString("}", fnt, Brushes.Black, -4, 0)
                    g3.DrawImage(bm, xx + sum + 3, yy - 12, 50, 200)
                    sum = sum + 14 - 5 + 3
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "&" Then
                    st = st.Remove(0, 1) & "   "
                    itt = st.IndexOf("&")
                    wa = Strings.Left(st, itt)
                    memo = ""
                    For zz = 1 To wa.Length + 2
                        memo = memo & " "
                    Next
                    st = st.Remove(0, itt) & memo
                    ' The root sign takes 22 px; the radicand is drawn after it, one character per
                    ' inner pass.
                    g3.DrawString("√", fnt, Brushes.Black, xx + sum + 3, yy) 'ルート記号
                    sum = sum + 22
                    ' w5 keeps the offset where the radicand starts, so the overline at the end of
                    ' this branch spans exactly the radicand.
                    w5 = sum
                    For mx = 1 To wa.Length
                        If Strings.Left(wa, 1) >= "a" And Strings.Left(wa, i) < "{" Then
                            g3.DrawString(Strings.Left(wa, 1), fntcc, Brushes.Black, xx + sum, yy - 6 + 2)
                            If Strings.Left(wa, 1) = "m" Or Strings.Left(wa, 1) = "w" Then sum = sum + 22 Else sum = sum + 15 'm w
                            nn = nn + 1
                        ElseIf Strings.Left(wa, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, xx + sum + 3, yy)
                            sum = sum + 12
                            nn = nn + 1
                        Else
                            g3.DrawString(Strings.Left(wa, 1), fnt, Brushes.Black, xx + sum, yy)
                            ' Characters sorting from "(" up to "9" advance 14 px; any others
                            ' advance 28 px.
                            If Strings.Left(wa, 1) >= "(" And Strings.Left(wa, i) < ":" Then
                                sum = sum + 14
                                nn = nn + 1
                            Else
                                sum = sum + 28
                                nn = nn + 1
                            End If
                        End If
                        ' Removing the leading character makes Strings.Left(wa, 1) the next
                        ' radicand character on the following inner pass.
                        wa = wa.Remove(0, 1) '文字列を削る
                    Next
                    ' The overline sits at yy+1, from the first radicand character to the final
                    ' value of sum.
                    g3.DrawLine(pen1b, xx + w5, yy + 1, xx + sum, yy + 1)
                ElseIf Strings.Left(st, 1) = "@" Then
                    st = st.Remove(0, 1) & "   "
                    itt = st.IndexOf("@")
                    wa = Strings.Left(st, itt)
                    memo = ""
                    For zz = 1 To wa.Length + 2
                        memo = memo & " "
                    Next
                    st = st.Remove(0, itt) & memo
                    ' An @ segment is drawn as one string in fnt, allowing 16 px and one unit per
                    ' character.
                    g3.DrawString(wa, fnt, Brushes.Black, xx + sum + 3, yy)
                    sum = sum + wa.Length * 16
                    nn = nn + wa.Length
                ElseIf Strings.Left(st, 1) = "¢" Then
                    st = st.Remove(0, 1) & "   "
                    itt = st.IndexOf("¢")
                    wa = Strings.Left(st, itt)
                    memo = ""
                    For zz = 1 To wa.Length + 2
                        memo = memo & " "
                    Next
                    st = st.Remove(0, itt) & memo
                    g3.DrawString(wa, fnt, Brushes.Black, xx + sum + 3, yy)
                    sum = sum + wa.Length * 16
                    nn = nn + wa.Length
                    ' The arc is centred over the segment text: for wa = "AB" starting at offset
                    ' s, sum becomes s+32 and the box runs from s+8 to s+32. Angles 185° to 355°
                    ' trace its upper half.
                    g3.DrawArc(pen1b, xx + sum - wa.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
                ElseIf Strings.Left(st, 1) = "Æ" Then
                    ' Plus at yy-2 and minus at yy+8 stack into a single 17 px plus-minus sign.
                    g3.DrawString("+", fnt, Brushes.Black, xx + sum + 3, yy - 2)
                    g3.DrawString("-", fnt, Brushes.Black, xx + sum + 3, yy + 8)
                    sum = sum + 17
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "^" Then
                    ' ^ draws a small 2 on the baseline, while Ò and Ó draw 2 and 3 raised 12 px.
                    g3.DrawString("2", fntt, Brushes.Black, xx + sum + 3, yy)
                    sum = sum + 12
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "Ò" Then
                    g3.DrawString("2", fntt, Brushes.Black, xx + sum + 3, yy - 12)
                    sum = sum + 12
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "Ó" Then
                    g3.DrawString("3", fntt, Brushes.Black, xx + sum + 3, yy - 12)
                    sum = sum + 12
                    nn = nn + 1
                ElseIf Strings.Left(st, 1) = "#" Then
                    ' Fraction parsing: for "#1/23#x", mo = "1" (the part before the slash) and wa
                    ' = "23" (the part up to the closing #). st is left as "#x" plus padding, so
                    ' the # is removed at the end of the pass.
                    st = st.Remove(0, 1) & "  "
                    itt = st.IndexOf("/")
                    mo = Strings.Left(st, itt)
                    st = st.Remove(0, itt + 1) & "                                       　  "
                    itt = st.IndexOf("#")
                    wa = Strings.Left(st, itt)
                    st = st.Remove(0, itt) & "                                    　 "
                    ' Every fraction form starts with a 2 px gap.
                    sum = sum + 2
                    ' A numerator of "0" draws just 0, and a denominator of "1" draws the
                    ' numerator inline as plain text, so neither draws a bar.
                    If mo = "0" Then
                        g3.DrawString("0", fnt, Brushes.Black, xx + sum, yy)
                        sum = sum + 15
                        nn = nn + 1
                    ElseIf wa = "1" Then
                        g3.DrawString(mo, fnt, Brushes.Black, xx + sum, yy)
                        sum = sum + mo.Length * 15
                        nn = nn + mo.Length
                    Else
                        If mo.Length < wa.Length Then
                            ' Each character slot is about 14 px, so 7 px per extra denominator
                            ' character centres the shorter numerator. For example, mo = "1" and
                            ' wa = "123" give itti = 14.
                            itti = (wa.Length - mo.Length) * 7
                            bunsiX = xx + sum + 5
                            ruutoHaba = 0
                            bouHajime = 0
                            bunsiOwari = 0
                            w5 = 0
                            bouOwari = 0
                            For zz = 0 To mo.Length - 1
                                If mo.Substring(zz, 1) = "√" Then
                                    g3.DrawString("√", fnt, Brushes.Black, bunsiX + itti, yy - 12)
                                    ' The root's overline starts 20 px right of the √, while later
                                    ' numerator glyphs start 17 px right of it.
                                    bouHajime = bunsiX + 15 + 5
                                    bunsiX = bunsiX + 15 + 2
                                    ' ruutoHaba = 6 marks that a root was seen, and bouHajime is where its
                                    ' overline starts.
                                    ruutoHaba = 6
                                    w5 = 2
                                ElseIf mo.Substring(zz, 1) = "Æ" Then
                                    g3.DrawString("+", fnt, Brushes.Black, bunsiX + itti, yy - 14)
                                    g3.DrawString("-", fnt, Brushes.Black, bunsiX + itti, yy - 4)
                                    bunsiX = bunsiX + 14
                                ElseIf mo.Substring(zz, 1) = "^" Then
                                    ' In the numerator, ^ draws a small 2 at +4 px and advances
                                    ' only 10 px.
                                    g3.DrawString("2", fntt, Brushes.Black, bunsiX + itti + 4, yy - 12 + 2)
                                    bunsiX = bunsiX + 10
                                Else
                                    If mo.Substring(zz, 1) >= "a" And mo.Substring(zz, 1) <= "z" Then
                                        g3.DrawString(mo.Substring(zz, 1), fntcc, Brushes.Black, bunsiX + itti, yy - 12 - 5 + 2)
                                    Else
                                        g3.DrawString(mo.Substring(zz, 1), fnt, Brushes.Black, bunsiX + itti, yy - 12)
                                    End If
                                    bunsiX = bunsiX + 14
                                End If
                                ' bouOwari is overwritten at each + or - after the √. The overline
                                ' therefore ends at the last sign, so in "√3+1" it covers only the
                                ' 3.
                                If ruutoHaba = 6 Then
                                    If mo.Substring(zz, 1) = "+" Or mo.Substring(zz, 1) = "-" Then
                                        bouOwari = bunsiX + 5 - 14
                                    End If
                                End If
                            Next
                            If ruutoHaba = 6 Then
                                ' If no sign followed the root, the overline runs to 5 px past the
                                ' last numerator glyph.
                                If bouOwari = 0 Then bouOwari = bunsiX + 5
                                g3.DrawLine(pen1b, bouHajime + itti, yy - 11, bouOwari + itti, yy - 11)
                            End If

                            ' Denominator glyphs sit on a fixed 15 px grid starting at xx+sum+5,
                            ' one row below the numerator (23+yy-12).
                            For zz = 0 To wa.Length - 1
                                If wa.Substring(zz, 1) >= "a" And wa.Substring(zz, 1) <= "z" Then
                                    g3.DrawString(wa.Substring(zz, 1), fntcc, Brushes.Black, xx + sum + 5 + 15 * zz, 23 + yy - 12 - 5 + 2)
                                ElseIf wa.Substring(zz, 1) = "^" Then
                                    g3.DrawString("2", fntt, Brushes.Black, xx + sum + 5 + 15 * zz, 23 + yy - 12 + 2)
                                ElseIf wa.Substring(zz, 1) = "ß" Then
                                    g3.DrawString("√", fnt, Brushes.Black, xx + sum + 5 + 15 * zz, 23 + yy - 8)
                                    ' ß and á draw a root whose overline is 10 px or 25 px long.
                                    ' They set juu so the following glyphs drop under the root,
                                    ' and juu stays True for later fractions until a Ý arrives.
                                    juu = True
                                    g3.DrawLine(pen1b, xx + sum + 15 + 15 * (zz + 1), 25 + yy - 9, xx + sum + 15 + 15 * (zz + 1) + 10, 25 + yy - 9)
                                ElseIf wa.Substring(zz, 1) = "á" Then
                                    g3.DrawString("√", fnt, Brushes.Black, xx + sum + 5 + 15 * zz, 23 + yy - 8)
                                    juu = True
                                    g3.DrawLine(pen1b, xx + sum + 15 + 15 * (zz + 1), 25 + yy - 9, xx + sum + 15 + 15 * (zz + 1) + 25, 25 + yy - 9)
                                Else
                                    If juu = False Then
                                        g3.DrawString(wa.Substring(zz, 1), fnt, Brushes.Black, xx + sum + 5 + 15 * zz, 23 + yy - 12)
                                        g3.DrawString(wa.Substring(zz, 1), fnt, Brushes.Black, xx + sum + 5 + 15 * zz, 23 + yy - 12)
                                    Else
                                        g3.DrawString(wa.Substring(zz, 1), fnt, Brushes.Black, xx + sum + 5 + 15 * zz, 23 + yy - 8)
                                    End If
                                End If
                            Next
                            ' The bar scales with the denominator. For wa = "123", sum1 = 44, so
                            ' the bar runs from sum+5 to sum+57 and sum advances by 56.
                            sum1 = wa.Length * 13 + 5
                            g3.DrawLine(pen1b, xx + sum + 5, 25 + yy - 12, xx + sum + sum1 + 13, 25 + yy - 12)
                            sum = sum + sum1 + 7 + 5
                            ' A fraction counts as its denominator length plus one unit for
                            ' wrapping.
                            nn = nn + wa.Length + 1
                        Else
                            ' With a numerator at least as long as the denominator, itti now
                            ' shifts the denominator right to centre it under the numerator.
                            itti = (mo.Length - wa.Length) * 7
                            bunsiX = xx + sum + 5

                            ruutoHaba = 0 'wの計算
                            bouHajime = 0
                            bunsiOwari = 0
                            w5 = 0
                            bouOwari = 0

                            For zz = 0 To mo.Length - 1
                                If mo.Substring(zz, 1) = "√" Then
                                    g3.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                                    bouHajime = bunsiX + 15 + 5
                                    bunsiX = bunsiX + 15 + 2
                                    ruutoHaba = 6
                                    ' w5 = 2 nudges the denominator 2 px right when the numerator
                                    ' holds a root.
                                    w5 = 2
                                ElseIf mo.Substring(zz, 1) = "Æ" Then
                                    g3.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 14)
                                    g3.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 4)
                                    bunsiX = bunsiX + 14
                                ElseIf mo.Substring(zz, 1) = "^" Then
                                    g3.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)
                                    bunsiX = bunsiX + 10
                                Else
                                    If mo.Substring(zz, 1) >= "a" And mo.Substring(zz, 1) <= "z" Then
                                        g3.DrawString(mo.Substring(zz, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5 + 2)
                                    Else
                                        g3.DrawString(mo.Substring(zz, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                                    End If
                                    bunsiX = bunsiX + 14
                                End If
                                If ruutoHaba = 6 Then
                                    If mo.Substring(zz, 1) = "+" Or mo.Substring(zz, 1) = "-" Then
                                        bouOwari = bunsiX + 5 - 14
                                    End If
                                End If
                            Next

                            ' The radical overline is drawn only when the numerator held a √. It
                            ' stops at bouOwari when a sign followed the root, or else at the
                            ' numerator's end.
                            If ruutoHaba = 6 Then
                                ' bunsiOwari is the numerator's right end, 5 px past the last
                                ' glyph.
                                bunsiOwari = bunsiX + 5
                                If bunsiOwari > bouOwari And bouOwari > 0 Then
                                    g3.DrawLine(pen1b, bouHajime, yy - 11, bouOwari, yy - 11)
                                Else
                                    g3.DrawLine(pen1b, bouHajime, yy - 11, bunsiOwari, yy - 11)
                                End If
                            End If
                            '-----
                            For zz = 0 To wa.Length - 1 '手前
                                If wa.Substring(zz, 1) >= "a" And wa.Substring(zz, 1) <= "z" Then
                                    g3.DrawString(wa.Substring(zz, 1), fntcc, Brushes.Black, xx + sum + 5 + itti + w5 + 15 * zz, 23 + yy - 12 - 5 + 2)
                                ElseIf wa.Substring(zz, 1) = "^" Then
                                    g3.DrawString("2", fntt, Brushes.Black, xx + sum + 5 + itti + w5 + 15 * zz, 23 + yy - 12 + 2)
                                ElseIf wa.Substring(zz, 1) = "ß" Then
                                    g3.DrawString("√", fnt, Brushes.Black, xx + sum + 5 + itti + w5 + 15 * zz, 23 + yy - 8)
                                    juu = True
                                    g3.DrawLine(pen1b, xx + sum + 15 + itti + w5 + 15 * (zz + 1), 25 + yy - 9, xx + sum + 15 + itti + w5 + 15 * (zz + 1) + 10, 25 + yy - 9)
                                ElseIf wa.Substring(zz, 1) = "á" Then
                                    g3.DrawString("√", fnt, Brushes.Black, xx + sum + 5 + itti + w5 + 15 * zz, 23 + yy - 8)
                                    juu = True
                                    g3.DrawLine(pen1b, xx + sum + 15 + itti + w5 + 15 * (zz + 1), 25 + yy - 9, xx + sum + 15 + itti + w5 + 15 * (zz + 1) + 25, 25 + yy - 9)
                                Else
                                    If juu = False Then
                                        g3.DrawString(wa.Substring(zz, 1), fnt, Brushes.Black, xx + sum + 5 + itti + w5 + 15 * zz, 23 + yy - 12)
                                    Else
                                        g3.DrawString(wa.Substring(zz, 1), fnt, Brushes.Black, xx + sum + 5 + itti + w5 + 15 * zz, 23 + yy - 8)
                                    End If
                                End If
                            Next
                            ' For mo = "√3" and wa = "2", sum1 = 33, so the bar ends at sum+46
                            ' (33+7+6) and sum also advances by 46.
                            sum1 = mo.Length * 14 + 5
                            ' ruutoHaba adds 6 px to the bar when the numerator has a root.
                            g3.DrawLine(pen1b, xx + sum + 5, 25 + yy - 12, xx + sum + sum1 + 7 + ruutoHaba, 25 + yy - 12)
                            sum = sum + sum1 + 7 + 5 + ruutoHaba - 5
                            ' This branch counts the numerator length plus one unit.
                            nn = nn + mo.Length + 1
                        End If
                    End If
                Else
                    ' Any other character, including the padding spaces, is drawn in fnt on the
                    ' baseline.
                    g3.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + sum, yy)
                    ' When LenB matches the character's Length, the character is treated as
                    ' half-width (14 px, one unit); otherwise it counts two units.
                    If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                        sum = sum + 14
                        nn = nn + 1
                    Else
                        ' The degree sign counts two units but advances only 12 px, against 28 px
                        ' for other wide characters.
                        If (Strings.Left(st, 1)) = "°" Then
                            sum = sum + 12
                        Else
                            sum = sum + 28
                        End If
                        nn = nn + 2
                    End If
                End If
            End If
            ' A row ends when either the unit count or the pixel width is spent. With su = 20,
            ' that is at 40 units or beyond 540 px.
            If nn >= su * 2 Or sum > 27 * su Then

                ' One of these punctuation marks directly following the break point is drawn at
                ' the end of the current row, not at the start of the next.
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g3.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + sum, yy)
                    ' The appended space keeps the length constant, because this removal drops the
                    ' current character and the removal at the end of the pass drops the
                    ' punctuation mark.
                    st += " "
                    st = st.Remove(0, 1)

                End If
                itti = sum

                nn = 0
                ' Wrapping resets the x offset and unit count and moves down one 40 px row pitch.
                yy += moji
                sum = 0

            End If
            ' Dropping the leading character makes Strings.Left(st, 1) the next token on the
            ' following pass.
            st = st.Remove(0, 1)  '文字列を削る
        Next
        ' The scratch bitmap and its Graphics are released once all passes finish.
        G2.Dispose() : bm.Dispose()
    End Sub

End Class

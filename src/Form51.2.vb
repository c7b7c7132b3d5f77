Partial Public Class Form51
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Target for almost all drawing in Gyou23, so it must be set before Gyou23 runs.
    ''' </summary>
    Dim g3 As Graphics
    ''' <summary>
    ''' xx and yy are the top-left origin, st is the marked-up text, and su is the line width in
    ''' wide characters. A line holds su*2 narrow units or about 27*su pixels.
    ''' </summary>
    Sub Gyou23(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        'aは通常文字幅
        'mは文字幅大
        Dim aa, rr, i, lenge, sp, bb, ddd As Integer
        Dim mozi1, mozi2, ko As String
        ' Scratch image for bracket glyphs. Each bracket is drawn into it and then stretched to
        ' twice its height on g3, so it spans a two-row fraction.
        Dim matome As Bitmap = New Bitmap(50, 100)
        Dim gmatome As Graphics = Graphics.FromImage(matome)
        ' Line height: every wrap adds 40 to yy.
        Dim hh As Integer = 40
        ' f5 is switched on by Þ or by a root in a denominator, and switched off only by Ý. While
        ' it is on, plain denominator characters sit 4 px lower (yy-8 instead of yy-12).
        Dim f5 As Boolean
        ' Moves the baseline down 12 px. Superscripts and fraction numerators, drawn at yy-12,
        ' then land at the caller's original y.
        yy = 12 + yy
        aa = 0
        lenge = 0
        For i = 1 To st.Length
            If Microsoft.VisualBasic.Left(st, 1) = "Þ" Then
                f5 = True
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ý" Then
                f5 = False
            ElseIf Microsoft.VisualBasic.Left(st, 1) >= "a" And Microsoft.VisualBasic.Left$(st, i) < "{" Then
                g3.DrawString(Microsoft.VisualBasic.Left(st, 1), fntcc, Brushes.Black, xx + aa, yy - 6 + 2)
                If Microsoft.VisualBasic.Left(st, 1) = "m" Or Microsoft.VisualBasic.Left(st, 1) = "w" Then
                    aa = aa + 22
                Else
                    aa = aa + 15
                End If
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "$" Then
                st = st.Remove(0, 1) + "   "
                ddd = st.IndexOf("$")
                mozi1 = Microsoft.VisualBasic.Left(st, ddd)
                ko = ""
                For j = 1 To mozi1.Length + 2
                    ko = ko + " "
                Next
                st = st.Remove(0, ddd) + ko
                ' The $ group advances 32 px per character, twice the 16 px used by the @ group.
                g.DrawString(mozi1, fnti, Brushes.Black, xx + aa + 3, yy)
                aa = aa + mozi1.Length * 32
                lenge = lenge + mozi1.Length
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "~" Then
                ' Draws 3 (for ~) or 4 (for ¡) in fntt on the baseline with a 12 px advance.
                ' Compare Ò and Ó below, which are raised 12 px.
                g3.DrawString("3", fntt, Brushes.Black, xx + aa + 3, yy)
                aa = aa + 12
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "¡" Then
                g3.DrawString("4", fntt, Brushes.Black, xx + aa + 3, yy)
                aa = aa + 12
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Í" Then
                ' The bitmap is cleared before each bracket, so the previous glyph never shows
                ' through. The draw offsets of -7 and -4 pull the glyph to the left edge of the
                ' bitmap.
                gmatome.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gmatome.DrawString("(", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(matome, xx + aa + 5, yy - 12, 50, 200)
                aa = aa + 11
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ì" Then
                gmatome.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gmatome.DrawString(")", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(matome, xx + aa + 3, yy - 12, 50, 200)
                ' Closing brackets advance 12 px (14-5+3), one more than the 11 px of opening
                ' brackets.
                aa = aa + 14 - 5 + 3
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ú" Then
                gmatome.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gmatome.DrawString("{", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(matome, xx + aa + 5, yy - 12, 50, 200)
                aa = aa + 11
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ù" Then
                gmatome.FillRectangle(Brushes.White, 0, 0, 50, 100)
                gmatome.DrawString("}", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(matome, xx + aa + 3, yy - 12, 50, 200)
                aa = aa + 14 - 5 + 3
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "&" Then
                ' &text& draws √ and then the text inside it character by character. An overline
                ' runs over that text from rr to the final aa.
                st = st.Remove(0, 1) + "   "
                ddd = st.IndexOf("&")
                mozi1 = Microsoft.VisualBasic.Left(st, ddd)
                ko = ""
                For j = 1 To mozi1.Length + 2
                    ko = ko + " "
                Next
                st = st.Remove(0, ddd) + ko
                g3.DrawString("√", fnt, Brushes.Black, xx + aa + 3, yy)
                aa = aa + 22
                rr = aa
                For j = 1 To mozi1.Length
                    If Microsoft.VisualBasic.Left(mozi1, 1) >= "a" And Microsoft.VisualBasic.Left(mozi1, i) < "{" Then
                        g3.DrawString(Microsoft.VisualBasic.Left(mozi1, 1), fntcc, Brushes.Black, xx + aa, yy - 6 + 2)
                        If Microsoft.VisualBasic.Left(mozi1, 1) = "m" Or Microsoft.VisualBasic.Left(mozi1, 1) = "w" Then
                            aa = aa + 22
                        Else
                            aa = aa + 15
                        End If
                        lenge = lenge + 1
                    ElseIf Microsoft.VisualBasic.Left(mozi1, 1) = "^" Then
                        g3.DrawString("2", fntt, Brushes.Black, xx + aa + 3, yy)
                        aa = aa + 12
                        lenge = lenge + 1
                    Else
                        g3.DrawString(Microsoft.VisualBasic.Left(mozi1, 1), fnt, Brushes.Black, xx + aa, yy)
                        ' Characters that pass this range test (parentheses, operators and digits
                        ' fall in it) take 14 px and one unit. Other characters take 28 px.
                        If Microsoft.VisualBasic.Left(mozi1, 1) >= "(" And Microsoft.VisualBasic.Left(mozi1, i) < ":" Then
                            aa = aa + 14
                            lenge = lenge + 1
                        Else
                            aa = aa + 28
                            lenge = lenge + 1
                        End If
                    End If
                    mozi1 = mozi1.Remove(0, 1)
                Next
                ' The overline sits 1 px below yy, which is the top of the root and its text.
                g3.DrawLine(pen1b, xx + rr, yy + 1, xx + aa, yy + 1)
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "@" Then
                ' @text@ draws the enclosed text as one run in fnt. It advances 16 px and one unit
                ' per character.
                st = st.Remove(0, 1) + "   "
                ddd = st.IndexOf("@")
                mozi1 = Microsoft.VisualBasic.Left(st, ddd)
                ko = ""
                For j = 1 To mozi1.Length + 2
                    ko = ko + " "
                Next
                st = st.Remove(0, ddd) + ko
                g3.DrawString(mozi1, fnt, Brushes.Black, xx + aa + 3, yy)
                aa = aa + mozi1.Length * 16
                lenge = lenge + mozi1.Length
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "¢" Then
                ' ¢text¢ draws the text with an arc above it. The arc covers angles 185 to 355,
                ' the upper part of a flat ellipse.
                st = st.Remove(0, 1) + "   "
                ddd = st.IndexOf("¢")
                mozi1 = Microsoft.VisualBasic.Left(st, ddd)
                ko = ""
                For j = 1 To mozi1.Length + 2
                    ko = ko + " "
                Next
                st = st.Remove(0, ddd) + ko
                g3.DrawString(mozi1, fnt, Brushes.Black, xx + aa + 3, yy)

                ' A 2-character text gets a 24 px arc. Any other length gets 36 px, while the
                ' advance below still grows by 16 px per character.
                If mozi1.Length = 2 Then
                    g3.DrawArc(pen1b, xx + aa + 8, yy - 2, 24, 10, 185, 170)
                Else
                    g3.DrawArc(pen1b, xx + aa + 8, yy - 2, 36, 10, 185, 170)
                End If
                aa += mozi1.Length * 16
                lenge += mozi1.Length
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Æ" Then
                ' Plus-minus: a + drawn 2 px high with a - drawn 10 px below it, using a 17 px
                ' advance.
                g3.DrawString("+", fnt, Brushes.Black, xx + aa + 3, yy - 2)
                g3.DrawString("-", fnt, Brushes.Black, xx + aa + 3, yy + 8)
                aa = aa + 17
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "^" Then
                g3.DrawString("2", fntt, Brushes.Black, xx + aa + 3, yy)
                aa = aa + 12
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ò" Then
                ' Ò and Ó draw 2 and 3 raised 12 px, at the numerator height of a fraction.
                g3.DrawString("2", fntt, Brushes.Black, xx + aa + 3, yy - 12)
                aa = aa + 12
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ó" Then
                g3.DrawString("3", fntt, Brushes.Black, xx + aa + 3, yy - 12)
                aa = aa + 12
                lenge = lenge + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "#" Then
                ' Fraction syntax is #numerator/denominator#, and both / and the closing # are
                ' required. The pass removes len1+len2+3 characters in total, and the padding
                ' appended here is longer than that.
                st = st.Remove(0, 1) + "  "
                ddd = st.IndexOf("/")
                mozi1 = Microsoft.VisualBasic.Left(st, ddd)
                st = st.Remove(0, ddd + 1) + "                                       　  "
                ddd = st.IndexOf("#")
                mozi2 = Microsoft.VisualBasic.Left(st, ddd)
                st = st.Remove(0, ddd) + "                                    　 "

                Dim bunsiX As Integer
                aa = aa + 2
                ' A numerator of 0 draws just 0. A denominator of 1 draws the numerator alone with
                ' no bar.
                If mozi1 = "0" Then
                    g3.DrawString("0", fnt, Brushes.Black, xx + aa, yy)
                    aa = aa + 15
                    lenge = lenge + 1
                ElseIf mozi2 = "1" Then
                    g3.DrawString(mozi1, fnt, Brushes.Black, xx + aa, yy)
                    aa = aa + mozi1.Length * 15
                    lenge = lenge + mozi1.Length
                ElseIf mozi1.Length < mozi2.Length Then
                    sp = (mozi2.Length - mozi1.Length) * 7
                    bunsiX = xx + aa + 5
                    Dim ruutoHaba As Integer = 0
                    Dim bouHajime As Integer = 0
                    Dim bunsiOwari As Integer = 0
                    Dim bunboZure As Integer = 0
                    Dim bouOwari As Integer = 0
                    For j = 0 To mozi1.Length - 1
                        If mozi1.Substring(j, 1) = "√" Then
                            g3.DrawString("√", fnt, Brushes.Black, bunsiX + sp, yy - 12)
                            bouHajime = bunsiX + 15 + 5
                            bunsiX = bunsiX + 15 + 2
                            ruutoHaba = 6
                            bunboZure = 2
                        ElseIf mozi1.Substring(j, 1) = "Æ" Then
                            g3.DrawString("+", fnt, Brushes.Black, bunsiX + sp, yy - 12 - 2)
                            g3.DrawString("-", fnt, Brushes.Black, bunsiX + sp, yy - 4)
                            bunsiX = bunsiX + 14
                        ElseIf mozi1.Substring(j, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, bunsiX + sp + 4, yy - 12 + 2)
                            bunsiX = bunsiX + 10
                        ElseIf mozi1.Substring(j, 1) >= "a" And mozi1.Substring(j, 1) <= "z" Then
                            g3.DrawString(mozi1.Substring(j, 1), fntcc, Brushes.Black, bunsiX + sp, yy - 12 - 5 + 2)
                            bunsiX = bunsiX + 14
                        Else
                            g3.DrawString(mozi1.Substring(j, 1), fnt, Brushes.Black, bunsiX + sp, yy - 12)
                            bunsiX = bunsiX + 14
                        End If
                        If ruutoHaba = 6 Then
                            If mozi1.Substring(j, 1) = "+" Or mozi1.Substring(j, 1) = "-" Then
                                bouOwari = bunsiX + 5 - 14
                            End If
                        End If
                    Next
                    If ruutoHaba = 6 Then
                        ' If no + or - followed the root, the overline runs to 5 px past the last
                        ' numerator character. In this branch the overline is also shifted by sp.
                        If bouOwari = 0 Then bouOwari = bunsiX + 5
                        g3.DrawLine(pen1b, bouHajime + sp, yy - 11, bouOwari + sp, yy - 11)
                    End If

                    ' Denominator characters sit in fixed 15 px cells, 23 px below the numerator
                    ' row, starting at xx+aa+5.
                    For j = 0 To mozi2.Length - 1
                        If mozi2.Substring(j, 1) >= "a" And mozi2.Substring(j, 1) <= "z" Then
                            g3.DrawString(mozi2.Substring(j, 1), fntcc, Brushes.Black, xx + aa + 5 + 15 * j, 23 + yy - 12 - 5 + 2)
                        ElseIf mozi2.Substring(j, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, xx + aa + 5 + 15 * j, 23 + yy - 12 + 2)
                        ElseIf mozi2.Substring(j, 1) = "ß" Then
                            g3.DrawString("√", fnt, Brushes.Black, xx + aa + 5 + 15 * j, 23 + yy - 8)
                            f5 = True
                            g3.DrawLine(pen1b, xx + aa + 15 + 15 * (j + 1), 25 + yy - 9, xx + aa + 15 + 15 * (j + 1) + 10, 25 + yy - 9)
                        ElseIf mozi2.Substring(j, 1) = "á" Then
                            g3.DrawString("√", fnt, Brushes.Black, xx + aa + 5 + 15 * j, 23 + yy - 8)
                            f5 = True
                            g3.DrawLine(pen1b, xx + aa + 15 + 15 * (j + 1), 25 + yy - 9, xx + aa + 15 + 15 * (j + 1) + 25, 25 + yy - 9)
                        Else
                            If Not (f5) Then
                                g3.DrawString(mozi2.Substring(j, 1), fnt, Brushes.Black, xx + aa + 5 + 15 * j, 23 + yy - 12)
                                g3.DrawString(mozi2.Substring(j, 1), fnt, Brushes.Black, xx + aa + 5 + 15 * j, 23 + yy - 12)
                            Else
                                g3.DrawString(mozi2.Substring(j, 1), fnt, Brushes.Black, xx + aa + 5 + 15 * j, 23 + yy - 8)
                            End If
                        End If
                    Next j

                    ' Bar length follows the denominator. For #3/12#, bb is 31, the bar spans
                    ' xx+aa+5 to xx+aa+44, and aa grows by 43 while lenge grows by 3.
                    bb = mozi2.Length * 13 + 5
                    g3.DrawLine(pen1b, xx + aa + 5, 25 + yy - 12, xx + aa + bb + 13, 25 + yy - 12)
                    aa = aa + bb + 7 + 5
                    lenge = lenge + mozi2.Length + 1

                Else
                    ' Numerator at least as long as the denominator: the denominator is centered
                    ' instead. For #√3+1/2#, sp is 21. The overline runs from bunsiX+20 to
                    ' bunsiX+36, and the 2 is drawn at xx+aa+28.
                    sp = (mozi1.Length - mozi2.Length) * 7
                    bunsiX = xx + aa + 5
                    Dim ruutoHaba As Integer = 0
                    Dim bouHajime As Integer = 0
                    Dim bunsiOwari As Integer = 0
                    Dim bunboZure As Integer = 0
                    Dim bouOwari As Integer = 0
                    For j = 0 To mozi1.Length - 1
                        ' After a root sign, bouHajime is where its overline starts. ruutoHaba widens the bar
                        ' and the advance by 6, and bunboZure moves the denominator 2 px right.
                        If mozi1.Substring(j, 1) = "√" Then
                            g3.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                            bouHajime = bunsiX + 15 + 5
                            bunsiX = bunsiX + 15 + 2
                            ruutoHaba = 6
                            bunboZure = 2
                        ElseIf mozi1.Substring(j, 1) = "Æ" Then
                            g3.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 14)
                            g3.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 4)
                            bunsiX = bunsiX + 14
                        ElseIf mozi1.Substring(j, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)
                            bunsiX = bunsiX + 10
                        ElseIf mozi1.Substring(j, 1) >= "a" And mozi1.Substring(j, 1) <= "z" Then
                            g3.DrawString(mozi1.Substring(j, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5 + 2)
                            bunsiX = bunsiX + 14
                        Else
                            g3.DrawString(mozi1.Substring(j, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                            bunsiX = bunsiX + 14
                        End If
                        If ruutoHaba = 6 Then
                            If mozi1.Substring(j, 1) = "+" Or mozi1.Substring(j, 1) = "-" Then
                                ' bouOwari ends the overline just before the last + or - that follows
                                ' the root, so only the term under the root is covered.
                                bouOwari = bunsiX + 5 - 14
                            End If
                        End If
                    Next

                    If ruutoHaba = 6 Then
                        bunsiOwari = bunsiX + 5
                        ' When no + or - followed the root, bouOwari is still 0 and the overline runs
                        ' to the end of the numerator.
                        If bunsiOwari > bouOwari And bouOwari > 0 Then
                            g3.DrawLine(pen1b, bouHajime, yy - 11, bouOwari, yy - 11)
                        Else
                            g3.DrawLine(pen1b, bouHajime, yy - 11, bunsiOwari, yy - 11)
                        End If
                    End If

                    ' Unlike the first branch, this loop adds sp and bunboZure, so the denominator
                    ' shifts right under a rooted numerator.
                    For j = 0 To mozi2.Length - 1
                        If mozi2.Substring(j, 1) >= "a" And mozi2.Substring(j, 1) <= "z" Then
                            g3.DrawString(mozi2.Substring(j, 1), fntcc, Brushes.Black, xx + aa + 5 + sp + bunboZure + 15 * j, 23 + yy - 12 - 5 + 2)
                        ElseIf mozi2.Substring(j, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, xx + aa + 5 + sp + bunboZure + 15 * j, 23 + yy - 12 + 2)
                        ElseIf mozi2.Substring(j, 1) = "ß" Then
                            g3.DrawString("√", fnt, Brushes.Black, xx + aa + 5 + sp + bunboZure + 15 * j, 23 + yy - 8)
                            f5 = True
                            g3.DrawLine(pen1b, xx + aa + 15 + sp + bunboZure + 15 * (j + 1), 25 + yy - 9, xx + aa + 15 + sp + bunboZure + 15 * (j + 1) + 10, 25 + yy - 9)
                        ElseIf mozi2.Substring(j, 1) = "á" Then
                            g3.DrawString("√", fnt, Brushes.Black, xx + aa + 5 + sp + bunboZure + 15 * j, 23 + yy - 8)
                            f5 = True
                            g3.DrawLine(pen1b, xx + aa + 15 + sp + bunboZure + 15 * (j + 1), 25 + yy - 9, xx + aa + 15 + sp + bunboZure + 15 * (j + 1) + 25, 25 + yy - 9)
                        Else
                            If Not (f5) Then
                                g3.DrawString(mozi2.Substring(j, 1), fnt, Brushes.Black, xx + aa + 5 + sp + bunboZure + 15 * j, 23 + yy - 12)
                            Else
                                g3.DrawString(mozi2.Substring(j, 1), fnt, Brushes.Black, xx + aa + 5 + sp + bunboZure + 15 * j, 23 + yy - 8)
                            End If
                        End If
                    Next j

                    ' For #√3+1/2#, bb is 61 and ruutoHaba is 6. The bar ends at xx+aa+74, and aa
                    ' grows by 74 (61+7+5+6-5).
                    bb = mozi1.Length * 14 + 5
                    g3.DrawLine(pen1b, xx + aa + 5, 25 + yy - 12, xx + aa + bb + 7 + ruutoHaba, 25 + yy - 12)
                    aa = aa + bb + 7 + 5 + ruutoHaba - 5
                    lenge = lenge + mozi1.Length + 1
                End If

            Else
                ' Ordinary characters use fnt. When LenB gives the same value as Length, the
                ' character takes 14 px and one unit. Otherwise it takes 28 px (12 px for °) and
                ' two units.
                g3.DrawString(Microsoft.VisualBasic.Left(st, 1), fnt, Brushes.Black, xx + aa, yy)
                If Microsoft.VisualBasic.Left(st, 1).Length = LenB(Microsoft.VisualBasic.Left(st, 1)) Then
                    aa = aa + 14
                    lenge = lenge + 1
                Else
                    If Microsoft.VisualBasic.Left(st, 1) = "°" Then
                        aa = aa + 12
                    Else
                        aa = aa + 28
                    End If
                    lenge = lenge + 2
                End If
            End If
            ' Wrap test after each character. With su=20, a new line starts once 40 units are used
            ' or aa passes 540 px.
            If lenge >= su * 2 Or aa > 27 * su Then
                If Microsoft.VisualBasic.Mid(st, 2, 1) = "。" Or Microsoft.VisualBasic.Mid(st, 2, 1) = "，" Or Microsoft.VisualBasic.Mid(st, 2, 1) = "," Or Microsoft.VisualBasic.Mid(st, 2, 1) = "｡" Then
                    g3.DrawString(Microsoft.VisualBasic.Mid(st, 2, 1), fnt, Brushes.Black, xx + aa, yy)
                    st = st + " "
                    st = st.Remove(0, 1)
                End If
                ' rr is overwritten before any later use, so this value is not read again.
                rr = aa
                lenge = 0
                yy = yy + hh
                aa = 0
            End If
            ' Drops the character just handled. Every marker branch leaves its closing marker
            ' first so that this single removal discards it.
            st = st.Remove(0, 1)
        Next
        ' Both the scratch graphics and the bitmap are created on every call, so both are released
        ' here.
        gmatome.Dispose() : matome.Dispose()
    End Sub
End Class

' Renders marked-up math text (fractions, roots, superscripts, tall brackets) onto a shared
' Graphics surface for a form whose fields hold its controls, fonts, pen and target surface.
' Form51_Load creates the fonts, pen, surfaces and arrays before anything draws. Gyou2 then
' consumes a string from the front, one plain character or one bracketed marker run per step,
' drawing with the matching font and advancing a pixel cursor until the line fills and it wraps 40
' px lower. Gkakko draws a vertically stretched brace on the same surface. SheetGyou reuses the
' renderer for a print sheet by pointing g, g3 and fnt at the sheet for one call and then
' restoring them.
Partial Public Class Form51
    Inherits Form

    Friend WithEvents Button16 As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioButton39 As RadioButton
    Friend WithEvents RadioButton40 As RadioButton
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents RadioButton38 As RadioButton
    Friend WithEvents RadioButton37 As RadioButton
    Friend WithEvents RadioButton32 As RadioButton
    Friend WithEvents RadioButton33 As RadioButton
    Friend WithEvents RadioButton34 As RadioButton
    Friend WithEvents RadioButton35 As RadioButton
    Friend WithEvents RadioButton36 As RadioButton
    Friend WithEvents RadioButton31 As RadioButton
    Friend WithEvents RadioButton30 As RadioButton
    Friend WithEvents RadioButton29 As RadioButton
    Friend WithEvents RadioButton28 As RadioButton
    Friend WithEvents RadioButton27 As RadioButton
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents RadioButton26 As RadioButton
    Friend WithEvents RadioButton25 As RadioButton
    Friend WithEvents RadioButton20 As RadioButton
    Friend WithEvents RadioButton21 As RadioButton
    Friend WithEvents RadioButton22 As RadioButton
    Friend WithEvents RadioButton23 As RadioButton
    Friend WithEvents RadioButton24 As RadioButton
    Friend WithEvents RadioButton19 As RadioButton
    Friend WithEvents RadioButton18 As RadioButton
    Friend WithEvents RadioButton17 As RadioButton
    Friend WithEvents RadioButton16 As RadioButton
    Friend WithEvents RadioButton15 As RadioButton
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButton14 As RadioButton
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton

    ''' <summary>
    ''' Target surface for Gyou2 and Gkakko. SheetGyou swaps it temporarily, so it is read at call
    ''' time, not cached.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' Main font for ordinary characters, brackets, roots, fraction digits and "@" and "¢" runs.
    ''' </summary>
    Dim fnt As Font
    ''' <summary>
    ''' Font for "$...$" runs only.
    ''' </summary>
    Dim fnti As Font
    ''' <summary>
    ''' Font for the "{" that Gkakko stretches.
    ''' </summary>
    Dim fntc As Font
    ''' <summary>
    ''' Font for lowercase letters, which are drawn a few pixels higher than fnt text.
    ''' </summary>
    Dim fntcc As Font
    ''' <summary>
    ''' Font for the small superscript digits 2, 3 and 4.
    ''' </summary>
    Dim fntt As Font
    ''' <summary>
    ''' Pen for root overlines, fraction bars and the arc over "¢" runs.
    ''' </summary>
    Dim pen1b As Pen
    ''' <summary>
    ''' Renders "{" into a white 30×60 bitmap, then stretches it to 30 wide by bai tall at (xx - 10,
    ''' yy - 13), so bai sets the brace height. With bai = 120 it is drawn at twice its natural
    ''' height.
    ''' </summary>
    Public Sub Gkakko(ByVal xx As Integer, ByVal yy As Integer, ByVal bai As Integer)
        Dim b As New Bitmap(30, 60)
        Dim g2 As Graphics = Graphics.FromImage(b)
        g2.FillRectangle(Brushes.White, 0, 0, 30, 60)
        g2.DrawString("{", fntc, Brushes.Black, 0, 0)
        g.DrawImage(b, xx - 10, yy - 13, 30, bai)
        g2.Dispose() : b.Dispose()
    End Sub
    ''' <summary>
    ''' Draws st starting at (xx, yy), wrapping after su full-width columns. sp is the pixel offset
    ''' within the current line and su2 the column count. Characters that take 28 px count 2
    ''' columns, which is why wrapping compares su2 with su * 2.
    ''' </summary>
    Public Sub Gyou2(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        Dim b As New Bitmap(50, 100)
        Dim g2 As Graphics = Graphics.FromImage(b)
        Dim sp As Integer
        Dim su2 As Integer
        Dim fG As Boolean = False
        Dim s As String, t As String, u As String, v As String
        Dim ix As Integer
        Dim k As Integer
        Dim f As Integer
        Dim h As Integer
        Dim i As Integer
        Dim j As Integer, l As Integer
        Dim bunsiX As Integer, ruutoHaba As Integer, bouHajime As Integer, bouOwari As Integer, bunsiOwari As Integer, bunboZure As Integer
        Dim x As Integer, y As Integer
        ' Line height in pixels added to yy at each wrap.
        f = 40
        ' Fraction numerators are drawn at yy - 12, so this shift puts them at the caller's yy and
        ' the denominators 23 px lower.
        yy = 12 + yy
        sp = 0
        su2 = 0
        Dim x1 As Integer
        ' The bound is fixed from the starting length, and each pass removes st's first character.
        ' Marker runs cut out more text and append spaces, so st never runs short before the loop
        ' ends. Those spaces are later drawn as ordinary 14 px characters.
        For i = 1 To st.Length
            ' fG only changes how denominators are drawn. While it is set, their plain characters
            ' sit 4 px lower. "Þ" sets it, "Ý" clears it, and a root in a denominator sets it too.
            If CStr(Strings.Left(st, 1)) = "Þ" Then
                fG = True
            ElseIf CStr(Strings.Left(st, 1)) = "Ý" Then
                fG = False
            ElseIf CStr(Strings.Left(st, 1)) >= "a" And Strings.Left(st, i) < "{" Then

                g.DrawString(CStr(Strings.Left(st, 1)), fntcc, Brushes.Black, xx + sp, yy - 6 + 2)


                If CStr(Strings.Left(st, 1)) = "m" Or CStr(Strings.Left(st, 1)) = "w" Then
                    sp = sp + 22
                Else
                    sp = sp + 15
                End If
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "$" Then
                ' For st = "$ab$cd": after the first removal st is "ab$cd   ", ix = 2 and u =
                ' "ab". Cutting u and adding four spaces leaves "$cd" followed by spaces. The
                ' closing "$" is dropped by the removal at the end of the pass.
                st = st.Remove(0, 1) & "   "
                ix = st.IndexOf("$")
                u = Strings.Left(st, ix)
                v = ""
                For j = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, ix) & v
                g.DrawString(u, fnti, Brushes.Black, xx + sp + 3, yy)
                ' Each character of a "$" run advances 32 px.
                sp = sp + u.Length * 32
                su2 = su2 + u.Length
            ElseIf CStr(Strings.Left(st, 1)) = "~" Then
                ' "~" and "¡" put a superscript 3 or 4 on the baseline row. "Ò" and "Ó" raise
                ' theirs by 12 px.
                g.DrawString("3", fntt, Brushes.Black, xx + sp + 3, yy)
                sp = sp + 12
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "¡" Then
                g.DrawString("4", fntt, Brushes.Black, xx + sp + 3, yy)
                sp = sp + 12
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "Í" Then
                ' The bitmap is cleared to white so an earlier glyph cannot show through. It is
                ' then drawn at 50×200 from 50×100, making the bracket twice as tall, and raised
                ' 12 px to centre it on the line.
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString("(", fnt, Brushes.Black, -7, 0)

                g.DrawImage(b, xx + sp + 5, yy - 12, 50, 200)
                sp = sp + 11
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "Ì" Then
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString(")", fnt, Brushes.Black, -4, 0)
                g.DrawImage(b, xx + sp + 3, yy - 12, 50, 200)
                ' A closing bracket advances 12 px and an opening one 11.
                sp = sp + 14 - 5 + 3
                su2 = su2 + 1


            ElseIf CStr(Strings.Left(st, 1)) = "Ú" Then
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString("{", fnt, Brushes.Black, -7, 0)

                g.DrawImage(b, xx + sp + 5, yy - 12, 50, 200)
                sp = sp + 11
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "Ù" Then
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString("}", fnt, Brushes.Black, -4, 0)
                g.DrawImage(b, xx + sp + 3, yy - 12, 50, 200)
                sp = sp + 14 - 5 + 3
                su2 = su2 + 1

            ElseIf CStr(Strings.Left(st, 1)) = "&" Then


                ' "&...&" marks a square root. The run is cut out as for "$", then drawn behind a
                ' √ with an overline across it.
                st = st.Remove(0, 1) & "   "
                ix = st.IndexOf("&")
                u = Strings.Left(st, ix)
                v = ""
                For j = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, ix) & v
                g.DrawString("√", fnt, Brushes.Black, xx + sp + 3, yy)
                sp = sp + 22
                ' Start of the overline, just past the 22 px the √ takes.
                x1 = sp

                For j = 1 To u.Length
                    ' Consumes u one character at a time. Letters follow the outer letter rule,
                    ' "^" gives a superscript 2, and anything else uses fnt.
                    If Strings.Left(u, 1) >= "a" And Strings.Left(u, i) < "{" Then
                        g.DrawString(Strings.Left(u, 1), fntcc, Brushes.Black, xx + sp, yy - 6 + 2)
                        If Strings.Left(u, 1) = "m" Or Strings.Left(u, 1) = "w" Then
                            sp = sp + 22
                        Else
                            sp = sp + 15
                        End If
                        su2 = su2 + 1

                    ElseIf CStr(Strings.Left(u, 1)) = "^" Then
                        g.DrawString("2", fntt, Brushes.Black, xx + sp + 3, yy)
                        sp = sp + 12
                        su2 = su2 + 1
                    Else
                        g.DrawString(Strings.Left(u, 1), fnt, Brushes.Black, xx + sp, yy)
                        ' Characters from "(" up to before ":" (digits and most ASCII punctuation)
                        ' advance 14 px. Other characters advance 28.
                        If Strings.Left(u, 1) >= "(" And Strings.Left(u, i) < ":" Then
                            sp = sp + 14
                            su2 = su2 + 1
                        Else
                            sp = sp + 28
                            su2 = su2 + 1
                        End If

                    End If

                    u = u.Remove(0, 1)
                Next
                ' The overline runs 1 px below the text origin, from just after the √ to the
                ' cursor. For "&x^&" it spans 15 + 12 = 27 px.
                g.DrawLine(pen1b, xx + x1, yy + 1, xx + sp, yy + 1)

            ElseIf CStr(Strings.Left(st, 1)) = "@" Then


                st = st.Remove(0, 1) & "   "
                ix = st.IndexOf("@")
                u = Strings.Left(st, ix)
                v = ""
                For j = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, ix) & v
                ' "@...@" draws its text as one string in fnt and advances 16 px per character.
                g.DrawString(u, fnt, Brushes.Black, xx + sp + 3, yy)
                sp = sp + u.Length * 16
                su2 = su2 + u.Length
            ElseIf CStr(Strings.Left(st, 1)) = "¢" Then


                st = st.Remove(0, 1) & "   "
                ix = st.IndexOf("¢")
                u = Strings.Left(st, ix)
                v = ""
                For j = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, ix) & v
                g.DrawString(u, fnt, Brushes.Black, xx + sp + 3, yy)
                ' The arc over a "¢" run is 24 px wide for two characters and 36 px otherwise.
                If u.Length = 2 Then

                    g.DrawArc(pen1b, xx + sp + 8, yy - 2, 24, 10, 185, 170)
                Else
                    g.DrawArc(pen1b, xx + sp + 8, yy - 2, 36, 10, 185, 170)
                End If
                sp = sp + u.Length * 16
                su2 = su2 + u.Length
            ElseIf CStr(Strings.Left(st, 1)) = "Æ" Then
                ' "Æ" stacks "+" above "-" to form ±.
                g.DrawString("+", fnt, Brushes.Black, xx + sp + 3, yy - 2)
                g.DrawString("-", fnt, Brushes.Black, xx + sp + 3, yy + 8)
                sp = sp + 17
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "^" Then
                g.DrawString("2", fntt, Brushes.Black, xx + sp + 3, yy)
                sp = sp + 12
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "Ò" Then
                g.DrawString("2", fntt, Brushes.Black, xx + sp + 3, yy - 12)
                sp = sp + 12
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "Ó" Then
                g.DrawString("3", fntt, Brushes.Black, xx + sp + 3, yy - 12)
                sp = sp + 12
                su2 = su2 + 1
            ElseIf CStr(Strings.Left(st, 1)) = "#" Then
                ' For st = "#12/3#x": s = "12" is taken up to "/", and t = "3" up to the next "#".
                ' The closing "#" is left for the removal at the end of the pass. Both "/" and "#"
                ' must be present.
                st = st.Remove(0, 1) & "  "
                ix = st.IndexOf("/")
                s = Strings.Left(st, ix)
                ' The padding includes an ideographic space, which is later drawn as a 28 px,
                ' two-column character.
                st = st.Remove(0, ix + 1) & "                   　  "
                ix = st.IndexOf("#")
                t = Strings.Left(st, ix)
                st = st.Remove(0, ix) & "                    　 "
                sp = sp + 2
                ' A numerator of "0" draws just "0". A denominator of "1" draws the numerator
                ' alone, with no bar.
                If s = "0" Then
                    g.DrawString("0", fnt, Brushes.Black, xx + sp, yy)
                    sp = sp + 15
                    su2 = su2 + 1
                ElseIf t = "1" Then
                    g.DrawString(s, fnt, Brushes.Black, xx + sp, yy)
                    sp = sp + s.Length * 15
                    su2 += s.Length
                Else
                    ' The shorter part is centred under or over the longer one by k = 7 px per
                    ' character of difference. For s = "1" and t = "123", k = 14.
                    If s.Length < t.Length Then
                        k = (t.Length - s.Length) * 7
                        bunsiX = xx + sp + 5
                        ruutoHaba = 0
                        bouHajime = 0
                        bunboZure = 0
                        bunsiOwari = 0
                        bouOwari = 0
                        For j = 0 To s.Length - 1
                            ' A numerator root records where its overline starts (x) and how many
                            ' characters, √ included, it covers (y).
                            If CStr(s.Substring(j, 1)) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, bunsiX + k, yy - 12)
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2

                                ruutoHaba = 6
                                bunboZure = 2
                                x = bunsiX
                                ' For s = "√3", y = 2, so the overline drawn after the loop is 15
                                ' * 2 - 7 = 23 px long.
                                y = s.Length - s.IndexOf("√")
                            ElseIf CStr(s.Substring(j, 1)) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, bunsiX + k, yy - 14)
                                g.DrawString("-", fnt, Brushes.Black, bunsiX + k, yy - 4)
                                bunsiX = bunsiX + 14
                            ElseIf CStr(s.Substring(j, 1)) = "^" Then

                                g.DrawString("2", fntt, Brushes.Black, bunsiX + k + 4, yy - 12)

                                bunsiX = bunsiX + 10
                            ElseIf CStr(s.Substring(j, 1)) >= "a" And s.Substring(j, 1).ToString <= "z" Then
                                g.DrawString(s.Substring(j, 1), fntcc, Brushes.Black, bunsiX + k, yy - 12 - 5 + 2)
                                bunsiX = bunsiX + 14
                            Else
                                g.DrawString(s.Substring(j, 1), fnt, Brushes.Black, bunsiX + k, yy - 12)
                                bunsiX = bunsiX + 14
                            End If
                            ' bouOwari records where a "+" or "-" following a √ starts, plus 5 px.
                            If ruutoHaba = 6 Then
                                If s.Substring(j, 1) = "+" Or s.Substring(j, 1) = "-" Then
                                    bouOwari = bunsiX + 5 - 14
                                End If
                            End If
                        Next
                        ' A non-negative IndexOf means s holds a √.
                        If 0 <= s.IndexOf("√") Then
                            g.DrawLine(pen1b, x + k, yy - 11, x + k + 15 * y - 7, yy - 11)
                        End If

                        ' Denominator characters sit on a 15 px grid, 23 px below the numerator.
                        For j = 0 To t.Length - 1
                            If CStr(t.Substring(j, 1)) >= "a" And t.Substring(j, 1).ToString <= "z" Then
                                g.DrawString(t.Substring(j, 1), fntcc, Brushes.Black, xx + sp + 5 + 15 * j, 23 + yy - 12 - 5 + 2)
                            ElseIf CStr(t.Substring(j, 1)) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + sp + 5 + 15 * j, 23 + yy - 12 + 2)
                            ElseIf CStr(t.Substring(j, 1)) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + sp + 5 + 15 * j, 23 + yy - 8)
                                fG = True
                                g.DrawLine(pen1b, xx + sp + 15 + 15 * (j + 1), 25 + yy - 9, xx + sp + 15 + 15 * (j + 1) + 10, 25 + yy - 9)
                            ElseIf CStr(t.Substring(j, 1)) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + sp + 5 + 15 * j, 23 + yy - 8)
                                fG = True
                                g.DrawLine(pen1b, xx + sp + 15 + 15 * (j + 1), 25 + yy - 9, xx + sp + 15 + 15 * (j + 1) + 25, 25 + yy - 9)
                            Else
                                If fG = False Then
                                    g.DrawString(t.Substring(j, 1), fnt, Brushes.Black, xx + sp + 5 + 15 * j, 23 + yy - 12)
                                    g.DrawString(t.Substring(j, 1), fnt, Brushes.Black, xx + sp + 5 + 15 * j, 23 + yy - 12)
                                Else
                                    g.DrawString(t.Substring(j, 1), fnt, Brushes.Black, xx + sp + 5 + 15 * j, 23 + yy - 8)
                                End If
                            End If
                        Next
                        ' For t = "123": l = 44, the bar runs from sp + 5 to sp + 57, sp advances
                        ' 56 and su2 advances 4.
                        l = t.Length * 13 + 5
                        g.DrawLine(pen1b, xx + sp + 5, 25 + yy - 12, xx + sp + l + 13, 25 + yy - 12)
                        sp = sp + l + 7 + 5
                        su2 += t.Length + 1
                    Else
                        ' Here the numerator is at least as long, so k shifts the denominator
                        ' instead, and the numerator starts at the left edge.
                        k = (s.Length - t.Length) * 7
                        bunsiX = xx + sp + 5
                        ruutoHaba = 0
                        bouHajime = 0
                        bunboZure = 0
                        bunsiOwari = 0
                        bouOwari = 0
                        For j = 0 To s.Length - 1
                            If CStr(s.Substring(j, 1)) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2

                                ruutoHaba = 6
                                bunboZure = 2
                            ElseIf CStr(s.Substring(j, 1)) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 14)
                                g.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 4)
                                bunsiX = bunsiX + 14

                            ElseIf CStr(s.Substring(j, 1)) = "^" Then

                                g.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)

                                bunsiX = bunsiX + 10

                            ElseIf CStr(s.Substring(j, 1)) >= "a" And s.Substring(j, 1).ToString <= "z" Then
                                g.DrawString(s.Substring(j, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5)
                                bunsiX = bunsiX + 14


                            Else
                                g.DrawString(s.Substring(j, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                                bunsiX = bunsiX + 14


                            End If
                            If ruutoHaba = 6 Then
                                If s.Substring(j, 1) = "+" Or s.Substring(j, 1) = "-" Then
                                    bouOwari = bunsiX + 5 - 14
                                End If
                            End If
                        Next
                        ' The root overline starts after the √ at bouHajime. It stops at the last "+" or
                        ' "-" seen after the √ (bouOwari), or at the numerator's end (bunsiOwari) when there was
                        ' none.
                        If ruutoHaba = 6 Then
                            bunsiOwari = bunsiX + 5
                            If bunsiOwari > bouOwari And bouOwari > 0 Then
                                g.DrawLine(pen1b, bouHajime, yy - 11, bouOwari, yy - 11)
                            Else
                                g.DrawLine(pen1b, bouHajime, yy - 11, bunsiOwari, yy - 11)
                            End If
                        End If
                        For j = 0 To t.Length - 1
                            If CStr(t.Substring(j, 1)) >= "a" And t.Substring(j, 1).ToString <= "z" Then
                                ' bunboZure adds 2 px when the numerator holds a root, matching the 2 px
                                ' the √ takes beyond 15.
                                g.DrawString(t.Substring(j, 1), fntcc, Brushes.Black, xx + sp + 5 + k + bunboZure + 15 * j, 23 + yy - 12 - 5 + 2)

                            ElseIf CStr(t.Substring(j, 1)) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + sp + 5 + k + bunboZure + 15 * j, 23 + yy - 12 + 2)

                            ElseIf CStr(t.Substring(j, 1)) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + sp + 5 + k + bunboZure + 15 * j, 23 + yy - 8)
                                fG = True
                                g.DrawLine(pen1b, xx + sp + 15 + k + bunboZure + 15 * (j + 1), 25 + yy - 9, xx + sp + 15 + k + bunboZure + 15 * (j + 1) + 10, 25 + yy - 9)
                            ElseIf CStr(t.Substring(j, 1)) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + sp + 5 + k + bunboZure + 15 * j, 23 + yy - 8)
                                fG = True
                                g.DrawLine(pen1b, xx + sp + 15 + k + bunboZure + 15 * (j + 1), 25 + yy - 9, xx + sp + 15 + k + bunboZure + 15 * (j + 1) + 25, 25 + yy - 9)
                            Else
                                If fG = False Then
                                    g.DrawString(t.Substring(j, 1), fnt, Brushes.Black, xx + sp + 5 + k + bunboZure + 15 * j, 23 + yy - 12)
                                ElseIf fG = True Then
                                    g.DrawString(t.Substring(j, 1), fnt, Brushes.Black, xx + sp + 5 + k + bunboZure + 15 * j, 23 + yy - 8)

                                End If
                            End If
                        Next
                        ' With s = "12" and no root, l = 33, the bar ends at sp + 40, and sp
                        ' advances 40. A root (ruutoHaba = 6) lengthens both by 6.
                        l = s.Length * 14 + 5
                        g.DrawLine(pen1b, xx + sp + 5, 25 + yy - 12, xx + sp + l + 7 + ruutoHaba, 25 + yy - 12)
                        sp = sp + l + 7 + 5 + ruutoHaba - 5
                        su2 += s.Length + 1
                    End If
                End If
            Else
                ' Characters with no marker are drawn in fnt at the cursor.
                g.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + sp, yy)

                ' Where Length equals LenB, the character takes 14 px and one column. Otherwise it
                ' takes 28 px and two columns, except "°", which takes 12 px.
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    sp = sp + 14
                    su2 = su2 + 1
                Else
                    If CStr(Strings.Left(st, 1)) = "°" Then
                        sp = sp + 12
                    Else
                        sp = sp + 28
                    End If
                    su2 = su2 + 2
                End If
            End If
            ' With su = 15, the line wraps once su2 reaches 30 or sp exceeds 405 px.
            If su2 >= su * 2 Or sp > 27 * su Then
                ' If the next character is one of these punctuation marks, it is drawn at the end
                ' of this line. st gains a space and loses its head, so the removal at the end of
                ' the pass drops the punctuation and it does not start the next line.
                If Strings.Mid(st, 2, 1) = "。" Or Strings.Mid(st, 2, 1) = "，" Or Strings.Mid(st, 2, 1) = "," Or Strings.Mid(st, 2, 1) = "｡" Then
                    g.DrawString(Strings.Mid(st, 2, 1), fnt, Brushes.Black, xx + sp, yy)
                    st = st & " "
                    st = st.Remove(0, 1)
                End If
                h = sp
                su2 = 0
                yy = yy + f
                sp = 0
            End If
            ' Drops the character or closing marker just handled, so the next pass sees the
            ' following one.
            st = st.Remove(0, 1)
        Next
        ' The scratch bitmap is shared by all bracket cases, so it is released only once the loop
        ' is done.
        g2.Dispose() : b.Dispose()
    End Sub

    ''' <summary>
    ''' Creates what the mon routines, syoki, Gyou2, Gyou23 and 3題印刷 draw with and fill.
    ''' </summary>
    Private Sub Form51_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A new Random each time the form loads.
        rnd = New Random()
        ' The fonts and pens must exist before any drawing routine runs.
        Shotai(fnt, fnti, fntcc, fntt, fntc, pen1b, pen2b)
        ' g, the surface Gyou2 and Gkakko draw on, is passed to Gamen with img's 1300×600 size.
        img = Gamen(1300, 600, g)
        pic = Gamen(600, 600, pg)
        img3 = Gamen(PictureBox3.Width, PictureBox3.Height, g3)
        Gamen(600, 600, g2)
        Gamen(600, 600, g22)
        img4 = Gamen(600, 600, g4)
        img5 = Gamen(1300, 600, g5)
        ' Waku is called once for each of slots 1, 2 and 3, each with its own set of surfaces.
        Waku(1, img4c, img4k, img5n, g4c1, g4k1, g51)
        Waku(2, img4c, img4k, img5n, g4c2, g4k2, g52)
        Waku(3, img4c, img4k, img5n, g4c3, g4k3, g53)
        ' ReDim gives indices 0 to 20 and 0 to 60 and discards any earlier contents.
        ReDim monst(20), mkota(20), stkota(20), miti(20), itist(20)
        ReDim mondai(60), monstkota(60), monkotas(60), moniti(60)
        ' syoki runs last, once every surface and array above exists.
        syoki()
    End Sub

    ''' <summary>
    ''' Draws st with this form's own renderer, Gyou2, or Gyou23 when kotae, onto a sheet of 3題印刷
    ''' in font f instead of onto PictureBox1 or PictureBox3.
    ''' </summary>
    Public Sub SheetGyou(sheet As Graphics, f As Font, xx As Integer, yy As Integer, st As String, su As Integer, kotae As Boolean)
        ' Saves the form's own targets so they can be put back after this one call.
        Dim g0 As Graphics = g, g30 As Graphics = g3, f0 As Font = fnt
        ' Only fnt is replaced. Letters, superscripts and "$" runs still use the form's fntcc,
        ' fntt and fnti.
        g = sheet : g3 = sheet : fnt = f
        If kotae Then Gyou23(xx, yy, st, su) Else Gyou2(xx, yy, st, su)
        ' Restoring the fields sends later drawing back to the form's own surfaces.
        g = g0 : g3 = g30 : fnt = f0
    End Sub
End Class

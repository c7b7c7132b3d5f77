' Draws lines of formula text, written in a compact markup of marker characters, onto a shared
' Graphics surface. Gyou2 consumes its input string one leading character per pass and picks a
' drawing rule for each marker: letters, small digits, stretched brackets, roots, stacked
' fractions or a stacked plus-minus. As it goes it advances a pixel cursor and a character count,
' and it starts a new row when either passes the limit set by su. Gkakko draws a single stretched
' brace in the same way the bracket markers do. Both draw through the field g with the font fields
' and pen1b. SheetGyou points g, g3 and fnt at another surface for one call and then restores
' them, and the Load handler passes these fields to its setup routines before calling syoki.
Partial Public Class Form41
    Inherits Form

    Friend WithEvents Button16 As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioButton39 As RadioButton
    Friend WithEvents RadioButton40 As RadioButton
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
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
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton

    ''' <summary>
    ''' Drawing surface for Gkakko and Gyou2; SheetGyou points it at another Graphics for the length
    ''' of one call.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' fnt draws plain characters, brackets and √; fnti draws $ segments; fntc draws the Gkakko
    ''' brace; fntcc draws lowercase letters a–z; fntt draws the small digits placed by ^, ~, ¡, Ò
    ''' and Ó.
    ''' </summary>
    Dim fnt, fnti, fntc, fntcc, fntt As Font
    ''' <summary>
    ''' Pen for root overlines, fraction bars and the arc over ¢ segments.
    ''' </summary>
    Dim pen1b As Pen

    ''' <summary>
    ''' Renders "{" in fntc on a 30×60 bitmap, then stretches it to 30 px wide and bai px tall on
    ''' Me.g with its corner at (xx − 10, yy − 13); bai = 120, for example, doubles the glyph
    ''' height. The local g shadows the field, which is why the final copy names Me.g.
    ''' </summary>
    Sub Gkakko(xx As Integer, yy As Integer, bai As Integer)

        Dim bmp As New Bitmap(30, 60)
        Dim g As Graphics = Graphics.FromImage(bmp)
        ' A new Bitmap starts fully transparent; the white fill makes the copied box opaque, so it
        ' paints over whatever already lies under it on Me.g.
        g.FillRectangle(Brushes.White, 0, 0, 30, 60)
        g.DrawString("{", fntc, Brushes.Black, 0, 0)
        Me.g.DrawImage(bmp, xx - 10, yy - 13, 30, bai)

        ' Only the local bitmap and its Graphics are disposed; Me.g stays with the form.
        g.Dispose() : bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Draws st from (xx, yy + 12), taking one leading character per pass and removing it at the
    ''' end of that pass, so a marker's rule can consume a whole delimited segment in one pass.
    ''' hasu2 is the pixel offset along the current row and ks a count in which narrow characters
    ''' add 1 and wide ones 2; su sets the row limit. Every glyph lands on g, and g2 only renders
    ''' bracket glyphs into the local 50×100 bitmap.
    ''' </summary>
    Sub Gyou2(xx As Integer, yy As Integer, st As String, su As Integer)

        Dim s, t, u, v As String
        Dim i, k, gosa, hasu1, hasu2, bunboZure, bunsiOwari, h As Integer
        Dim ks, bouHajime, gg, bunsiX, ruutoHaba, bouOwari As Integer
        Dim fflag As Boolean = False
        Dim bmp As New Bitmap(50, 100)
        Dim g2 As Graphics = Graphics.FromImage(bmp)

        ' Rows are 40 px apart; each wrap adds hasu1 to yy.
        hasu1 = 40
        yy = 12 + yy
        ks = 0
        hasu2 = 0
        Dim tt As Integer
        Dim xxx As Integer
        ' The bound is fixed from the starting length, but segment rules remove several characters
        ' in one pass. Each of them pads st with spaces, keeping it long enough that the Remove at
        ' the end of every pass never meets an empty string; the padding is later read as ordinary
        ' characters.
        For k = 1 To st.Length
            ' Þ and Ý only set or clear fflag; they draw nothing and leave hasu2 and ks unchanged.
            ' While fflag is set, plain denominator characters of fractions sit 4 px lower.
            If Microsoft.VisualBasic.Left(st, 1) = "Þ" Then
                fflag = True
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ý" Then
                fflag = False
            ElseIf Microsoft.VisualBasic.Left(st, 1) >= "a" And Microsoft.VisualBasic.Left(st, k) < "{" Then 'a=97,z=122
                g.DrawString(Microsoft.VisualBasic.Left(st, 1), fntcc, Brushes.Black, xx + hasu2, yy - 6 + 2)
                If (Microsoft.VisualBasic.Left(st, 1) = "m") Or (Microsoft.VisualBasic.Left(st, 1) = "w") Then
                    hasu2 = hasu2 + 22
                Else
                    hasu2 = hasu2 + 15
                End If

                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "$" Then
                ' A $ segment runs to the next $, and a missing closing $ makes i = −1, so Left
                ' throws. For "$ab$cd", u = "ab" and st becomes "$cd" plus spaces; the end-of-pass
                ' Remove then drops that closing $.
                st = st.Remove(0, 1) & "   "

                i = st.IndexOf("$")
                u = Microsoft.VisualBasic.Left(st, i)
                v = ""
                For gg = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, i) & v
                g.DrawString(u, fnti, Brushes.Black, xx + hasu2 + 3, yy)
                ' The segment is drawn as one fnti string and advances 32 px per character, so
                ' "ab" moves the cursor 64 px.
                hasu2 = hasu2 + u.Length * 32
                ks = ks + u.Length

            ElseIf Microsoft.VisualBasic.Left(st, 1) = "~" Then
                ' ~ and ¡ draw 3 and 4 in fntt on the baseline, 12 px wide, as ^ does for 2.
                g.DrawString("3", fntt, Brushes.Black, xx + hasu2 + 3, yy)
                hasu2 = hasu2 + 12
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "¡" Then
                g.DrawString("4", fntt, Brushes.Black, xx + hasu2 + 3, yy)
                hasu2 = hasu2 + 12
                ks = ks + 1

            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Í" Then
                ' Bracket markers render one glyph into the 50×100 bitmap and copy it at 50×200,
                ' doubling its height, from 12 px above the row. The bitmap is refilled white
                ' first so an earlier glyph does not show, and the opaque copy covers whatever is
                ' already in that box on g. Opening forms shift the glyph 7 px left and advance 11
                ' px; closing forms shift it 4 px and advance 12 px.
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString("(", fnt, Brushes.Black, 0 - 7, 0)
                Me.g.DrawImage(bmp, xx + hasu2 + 5, yy - 12, 50, 200)
                hasu2 = hasu2 + 11
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ì" Then
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString(")", fnt, Brushes.Black, 0 - 4, 0)
                Me.g.DrawImage(bmp, xx + hasu2 + 3, yy - 12, 50, 200)
                hasu2 = hasu2 + 14 - 5 + 3
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ú" Then
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString("{", fnt, Brushes.Black, 0 - 7, 0)
                Me.g.DrawImage(bmp, xx + hasu2 + 5, yy - 12, 50, 200)
                hasu2 = hasu2 + 11
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ù" Then
                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g2.DrawString("}", fnt, Brushes.Black, 0 - 4, 0)
                Me.g.DrawImage(bmp, xx + hasu2 + 3, yy - 12, 50, 200)
                hasu2 = hasu2 + 14 - 5 + 3
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "&" Then
                ' A & segment is a root: √ in fnt, then the characters up to the closing & drawn
                ' one at a time after a 22 px step, with an overline across them. A missing
                ' closing & makes Left throw, as with $.
                st = st.Remove(0, 1) & "   "
                i = st.IndexOf("&")
                u = Microsoft.VisualBasic.Left(st, i)
                v = ""
                For gg = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, i) & v
                g.DrawString("√", fnt, Brushes.Black, xx + hasu2 + 3, yy)
                hasu2 = hasu2 + 22
                ' xxx keeps the offset where the radicand begins, which is where the overline
                ' starts.
                xxx = hasu2
                For tt = 1 To u.Length
                    If Microsoft.VisualBasic.Left(u, 1) >= "a" And Microsoft.VisualBasic.Left(u, k) < "{" Then 'a=97,z=122
                        g.DrawString(Microsoft.VisualBasic.Left(u, 1), fntcc, Brushes.Black, xx + hasu2, yy - 6 + 2)
                        If (Microsoft.VisualBasic.Left(u, 1) = "m") Or (Microsoft.VisualBasic.Left(u, 1) = "w") Then
                            hasu2 = hasu2 + 22
                        Else
                            hasu2 = hasu2 + 15
                        End If
                        ks = ks + 1
                    ElseIf Microsoft.VisualBasic.Left(u, 1) = "^" Then
                        g.DrawString("2", fntt, Brushes.Black, xx + hasu2 + 3, yy)
                        hasu2 = hasu2 + 12
                        ks = ks + 1
                    Else
                        g.DrawString(Microsoft.VisualBasic.Left(u, 1), fnt, Brushes.Black, xx + hasu2, yy)
                        ' Inside the root, characters from ( through 9 advance 14 px and any other
                        ' character advances 28 px, but each counts only 1 toward ks.
                        If Microsoft.VisualBasic.Left(u, 1) >= "(" And Microsoft.VisualBasic.Left(u, k) < ":" Then
                            hasu2 = hasu2 + 14
                            ks = ks + 1
                        Else

                            hasu2 = hasu2 + 28
                            ks = ks + 1
                        End If
                    End If

                    u = u.Remove(0, 1)
                Next
                ' The overline runs from the radicand start to the final cursor, 1 px below yy;
                ' for "&ab&" it spans 30 px.
                g.DrawLine(pen1b, xx + xxx, yy + 1, xx + hasu2, yy + 1)
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "@" Then
                st = st.Remove(0, 1) & "   "
                i = st.IndexOf("@")
                u = Microsoft.VisualBasic.Left(st, i)
                v = ""
                For gg = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, i) & v
                ' An @ segment is drawn as one fnt string and advances 16 px per character.
                g.DrawString(u, fnt, Brushes.Black, xx + hasu2 + 3, yy)
                hasu2 = hasu2 + u.Length * 16
                ks = ks + u.Length
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "¢" Then
                st = st.Remove(0, 1) & "   "
                i = st.IndexOf("¢")
                u = Microsoft.VisualBasic.Left(st, i)
                v = ""
                For gg = 1 To u.Length + 2
                    v = v & " "
                Next
                st = st.Remove(0, i) & v
                g.DrawString(u, fnt, Brushes.Black, xx + hasu2 + 3, yy)
                ' The arc lies in a 24×10 box starting 8 px into the segment and sweeps 170° from
                ' 185°, covering the upper half of that box whatever the segment's length.
                g.DrawArc(pen1b, xx + hasu2 + 8, yy - 2, 24, 10, 185, 170)
                hasu2 = hasu2 + u.Length * 16
                ks = ks + u.Length
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Æ" Then
                ' Æ stacks + over −, 10 px apart, in a 17 px slot.
                g.DrawString("+", fnt, Brushes.Black, xx + hasu2 + 3, yy - 2)
                g.DrawString("-", fnt, Brushes.Black, xx + hasu2 + 3, yy + 8)
                hasu2 = hasu2 + 17
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "^" Then
                ' ^ draws 2 on the baseline, while Ò and Ó draw 2 and 3 12 px higher; each takes
                ' 12 px and counts 1.
                g.DrawString("2", fntt, Brushes.Black, xx + hasu2 + 3, yy)
                hasu2 = hasu2 + 12
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ò" Then
                g.DrawString("2", fntt, Brushes.Black, xx + hasu2 + 3, yy - 12)
                hasu2 = hasu2 + 12
                ks = ks + 1
            ElseIf Microsoft.VisualBasic.Left(st, 1) = "Ó" Then
                g.DrawString("3", fntt, Brushes.Black, xx + hasu2 + 3, yy - 12)
                hasu2 = hasu2 + 12
                ks = ks + 1

            ElseIf Microsoft.VisualBasic.Left(st, 1) = "#" Then
                ' A fraction is written #s/t#: s is the text before the first /, and t the text up
                ' to the next #. Both Removes append padding, the second including full-width
                ' spaces. For "#1/2#x", s = "1" and t = "2", and the next pass sees x.
                st = st.Remove(0, 1) & "  "
                i = st.IndexOf("/")
                s = Microsoft.VisualBasic.Left(st, i)
                st = st.Remove(0, i + 1) & "                   　  "
                i = st.IndexOf("#")
                t = Microsoft.VisualBasic.Left(st, i)
                st = st.Remove(0, i) & "                    　 "
                hasu2 = hasu2 + 2
                ' s = "0" draws a lone 0 and ignores t.
                If s = "0" Then
                    g.DrawString("0", fnt, Brushes.Black, xx + hasu2, yy)
                    hasu2 = hasu2 + 15
                    ks = ks + 1
                ElseIf t = "1" Then
                    g.DrawString(s, fnt, Brushes.Black, xx + hasu2, yy)
                    hasu2 = hasu2 + s.Length * 15
                    ks = ks + s.Length
                Else
                    ' When the numerator is shorter, gosa shifts s right by 7 px per character of
                    ' difference to centre it over t; for s = "3" and t = "x+1", gosa = 14.
                    If s.Length < t.Length Then
                        gosa = (t.Length - s.Length) * 7
                        bunsiX = xx + hasu2 + 5
                        ruutoHaba = 0
                        bouHajime = 0
                        bouOwari = 0
                        bunboZure = 0
                        bunsiOwari = 0
                        tt = 0
                        For tt = 0 To s.Length - 1
                            If s.Substring(tt, 1) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, bunsiX + gosa, yy - 12)
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2
                                ruutoHaba = 6
                                bunboZure = 2

                                xxx = bunsiX
                                ' gg counts the characters from √ to the end of s; for s = "√3",
                                ' gg = 2 and the overline below is 23 px long.
                                gg = s.Length - s.IndexOf("√")

                            ElseIf s.Substring(tt, 1) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, bunsiX + gosa, yy - 14)
                                g.DrawString("-", fnt, Brushes.Black, bunsiX + gosa, yy - 4)
                                bunsiX = bunsiX + 14
                            ElseIf s.Substring(tt, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, bunsiX + gosa + 4, yy - 12)
                                bunsiX = bunsiX + 10
                            Else
                                If s.Substring(tt, 1) >= "a" And s.Substring(tt, 1) <= "z" Then
                                    g.DrawString(s.Substring(tt, 1), fntcc, Brushes.Black, bunsiX + gosa, yy - 12 - 5 + 2)
                                Else
                                    g.DrawString(s.Substring(tt, 1), fnt, Brushes.Black, bunsiX + gosa, yy - 12)
                                End If
                                bunsiX = bunsiX + 14
                            End If
                            If ruutoHaba = 6 Then
                                If s.Substring(tt, 1) = "+" Or s.Substring(tt, 1) = "-" Then
                                    ' bouOwari marks 5 px past the start of a "+" or "-" after a
                                    ' root. The last such sign wins.
                                    bouOwari = bunsiX + 5 - 14
                                End If
                            End If

                        Next
                        ' The root overline spans 15 px per character from the √ to the end of
                        ' s, minus 7.
                        If s.IndexOf("√") >= 0 Then
                            g.DrawLine(pen1b, xxx + gosa, yy - 11, xxx + gosa + 15 * gg - 7, yy - 11)
                        End If
                        ' The denominator sits 23 px below the numerator, one character every 15
                        ' px.
                        For tt = 0 To t.Length - 1
                            If t.Substring(tt, 1) >= "a" And t.Substring(tt, 1) <= "z" Then
                                g.DrawString(t.Substring(tt, 1), fntcc, Brushes.Black, xx + hasu2 + 5 + 15 * tt, 23 + yy - 12 - 5 + 2)
                            ElseIf t.Substring(tt, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + hasu2 + 5 + 15 * tt, 23 + yy - 12 + 2)
                            ElseIf t.Substring(tt, 1) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + hasu2 + 5 + 15 * tt, 23 + yy - 8)
                                ' fflag stays set after this fraction, so plain characters in
                                ' later denominators of the same call also drop 4 px until Ý
                                ' clears it.
                                fflag = True
                                ' After ß the overline starts 10 px past the next character slot
                                ' and is 10 px long; after á it is 25 px long. With tt = 0, the ß
                                ' line spans hasu2 + 30 to hasu2 + 40 from xx.
                                g.DrawLine(pen1b, xx + hasu2 + 15 + 15 * (tt + 1), 25 + yy - 9, xx + hasu2 + 15 + 15 * (tt + 1) + 10, 25 + yy - 9)
                            ElseIf t.Substring(tt, 1) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + hasu2 + 5 + 15 * tt, 23 + yy - 8)
                                fflag = True
                                g.DrawLine(pen1b, xx + hasu2 + 15 + 15 * (tt + 1), 25 + yy - 9, xx + hasu2 + 15 + 15 * (tt + 1) + 25, 25 + yy - 9)

                            Else
                                If fflag = False Then
                                    g.DrawString(t.Substring(tt, 1), fnt, Brushes.Black, xx + hasu2 + 5 + 15 * tt, 23 + yy - 12)
                                    g.DrawString(t.Substring(tt, 1), fnt, Brushes.Black, xx + hasu2 + 5 + 15 * tt, 23 + yy - 12)
                                Else
                                    g.DrawString(t.Substring(tt, 1), fnt, Brushes.Black, xx + hasu2 + 5 + 15 * tt, 23 + yy - 8)

                                End If
                            End If
                        Next
                        ' Bar width follows t at 13 px per character; for t = "x+1", h = 44, the
                        ' bar spans xx + hasu2 + 5 to xx + hasu2 + 57, and the cursor moves 56 px.
                        h = t.Length * 13 + 5
                        g.DrawLine(pen1b, xx + hasu2 + 5, 25 + yy - 12, xx + hasu2 + h + 13, 25 + yy - 12)

                        hasu2 = hasu2 + h + 7 + 5
                        ' The fraction adds one more than the length of its longer part, here t,
                        ' to ks; the wrap check runs only after the whole fraction.
                        ks = ks + t.Length + 1

                    Else
                        ' With the longer numerator, gosa shifts the denominator instead.
                        ' bunboZure adds 2 px more when the numerator holds a root.
                        gosa = (s.Length - t.Length) * 7
                        bunsiX = xx + hasu2 + 5
                        ruutoHaba = 0
                        bouHajime = 0
                        bouOwari = 0
                        bunboZure = 0
                        bunsiOwari = 0
                        tt = 0
                        ' In this branch the numerator starts at the left edge, and lowercase
                        ' letters sit 2 px higher than in the shorter-numerator branch.
                        For tt = 0 To s.Length - 1
                            If s.Substring(tt, 1) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                                bouHajime = bunsiX + 15 + 5
                                bunsiX = bunsiX + 15 + 2
                                ruutoHaba = 6
                                bunboZure = 2

                            ElseIf s.Substring(tt, 1) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 14)
                                g.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 4)
                                bunsiX = bunsiX + 14
                            ElseIf s.Substring(tt, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)
                                bunsiX = bunsiX + 10
                            Else

                                If s.Substring(tt, 1) >= "a" And s.Substring(tt, 1) <= "z" Then
                                    g.DrawString(s.Substring(tt, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5)
                                Else
                                    g.DrawString(s.Substring(tt, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                                End If
                                bunsiX = bunsiX + 14
                            End If
                            If ruutoHaba = 6 Then
                                If s.Substring(tt, 1) = "+" Or s.Substring(tt, 1) = "-" Then
                                    bouOwari = bunsiX + 5 - 14
                                End If
                            End If

                        Next
                        ' The root overline starts 20 px after the √ and ends either at bouOwari,
                        ' when a + or − followed the root, or 5 px past the end of the numerator.
                        If ruutoHaba = 6 Then
                            bunsiOwari = bunsiX + 5
                            ' For s = "√2+1" starting at X, bouHajime = X + 20, the + is drawn at
                            ' X + 31, bouOwari = X + 36 and the numerator ends at X + 64, so the
                            ' line covers only √2. For s = "1+√2" no sign follows the root,
                            ' bouOwari stays 0, and the line runs from X + 48 to X + 64.
                            If bunsiOwari > bouOwari And bouOwari > 0 Then
                                g.DrawLine(pen1b, bouHajime, yy - 11, bouOwari, yy - 11)
                            Else
                                g.DrawLine(pen1b, bouHajime, yy - 11, bunsiOwari, yy - 11)
                            End If
                        End If
                        For tt = 0 To t.Length - 1
                            If t.Substring(tt, 1) >= "a" And t.Substring(tt, 1) <= "z" Then
                                g.DrawString(t.Substring(tt, 1), fntcc, Brushes.Black, xx + hasu2 + 5 + gosa + bunboZure + 15 * tt, 23 + yy - 12 - 5 + 2)
                            ElseIf t.Substring(tt, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + hasu2 + 5 + gosa + bunboZure + 15 * tt, 23 + yy - 12 + 2)
                            ElseIf t.Substring(tt, 1) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + hasu2 + 5 + gosa + bunboZure + 15 * tt, 23 + yy - 8)
                                fflag = True
                                g.DrawLine(pen1b, xx + hasu2 + 15 + gosa + bunboZure + 15 * (tt + 1), 25 + yy - 9, xx + hasu2 + 15 + gosa + bunboZure + 15 * (tt + 1) + 10, 25 + yy - 9)
                            ElseIf t.Substring(tt, 1) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + hasu2 + 5 + gosa + bunboZure + 15 * tt, 23 + yy - 8)
                                fflag = True
                                g.DrawLine(pen1b, xx + hasu2 + 15 + gosa + bunboZure + 15 * (tt + 1), 25 + yy - 9, xx + hasu2 + 15 + gosa + bunboZure + 15 * (tt + 1) + 25, 25 + yy - 9)
                            Else
                                If fflag = False Then
                                    g.DrawString(t.Substring(tt, 1), fnt, Brushes.Black, xx + hasu2 + 5 + gosa + bunboZure + 15 * tt, 23 + yy - 12)
                                Else
                                    g.DrawString(t.Substring(tt, 1), fnt, Brushes.Black, xx + hasu2 + 5 + gosa + bunboZure + 15 * tt, 23 + yy - 8)
                                End If
                            End If
                        Next
                        ' For s = "√2+1", h = 61 and ruutoHaba = 6, so the bar ends at xx + hasu2
                        ' + 74 and the cursor advances 74 px.
                        h = s.Length * 14 + 5
                        ' ruutoHaba widens the bar by 6 px when the numerator contains a root.
                        g.DrawLine(pen1b, xx + hasu2 + 5, 25 + yy - 12, xx + hasu2 + h + 7 + ruutoHaba, 25 + yy - 12)
                        hasu2 = hasu2 + h + 7 + 5 + ruutoHaba - 5
                        ks = ks + s.Length + 1
                    End If
                End If
            Else
                ' Any other character is drawn in fnt. When its LenB equals its Length it takes 14
                ' px and counts 1; otherwise ° takes 12 px and anything else 28 px, both counting
                ' 2.
                g.DrawString(Microsoft.VisualBasic.Left(st, 1), fnt, Brushes.Black, xx + hasu2, yy)
                If Microsoft.VisualBasic.Left(st, 1).Length = LenB(Microsoft.VisualBasic.Left(st, 1)) Then
                    hasu2 = hasu2 + 14
                    ks = ks + 1
                Else
                    If Microsoft.VisualBasic.Left(st, 1) = "°" Then
                        hasu2 = hasu2 + 12
                    Else
                        hasu2 = hasu2 + 28
                    End If
                    ks = ks + 2
                End If

            End If

            ' Wraps once ks reaches twice su or hasu2 passes 27 px per su; with su = 20, that is a
            ' count of 40 or a cursor beyond 540 px. The check runs after each pass, so a wide
            ' item can end past the limit.
            If ks >= su * 2 Or hasu2 > 27 * su Then
                ' If the next character is one of these commas or full stops, it is drawn at the
                ' end of the current row. The Remove here drops the current character and the
                ' end-of-pass Remove drops the punctuation, so the new row never starts with it;
                ' the added space keeps the length for the remaining passes.
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + hasu2, yy)
                    st = st & " "
                    st = st.Remove(0, 1)
                End If
                h = hasu2
                ks = 0
                yy = yy + hasu1
                hasu2 = 0
            End If
            st = st.Remove(0, 1)
        Next
        ' Only the local bitmap and g2 are disposed; g stays with the form.
        g2.Dispose() : bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Creates what the mon routines, syoki, Gyou2, Gyou23 and 3題印刷 draw with and fill.
    ''' </summary>
    Private Sub Form41_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rnd = New Random()
        Shotai(fnt, fnti, fntcc, fntt, fntc, pen1b, pen2b)
        img = Gamen(1300, 600, g)
        pic = Gamen(600, 600, pg)
        img3 = Gamen(PictureBox3.Width, PictureBox3.Height, g3)
        Gamen(600, 600, g2)
        Gamen(600, 600, g22)
        img4 = Gamen(600, 600, g4)
        img5 = Gamen(1300, 600, g5)
        Waku(1, img4c, img4k, img5n, g4c1, g4k1, g51)
        Waku(2, img4c, img4k, img5n, g4c2, g4k2, g52)
        Waku(3, img4c, img4k, img5n, g4c3, g4k3, g53)
        ' ReDim discards any earlier contents, giving the first five arrays indices 0 to 20 and
        ' the next four 0 to 60 before syoki runs.
        ReDim monst(20), mkota(20), stkota(20), miti(20), itist(20)
        ReDim mondai(60), monstkota(60), monkotas(60), moniti(60)
        syoki()
    End Sub

    ''' <summary>
    ''' Draws st with this form's own renderer, Gyou2, or Gyou23 when kotae, onto a sheet of 3題印刷
    ''' in font f instead of onto PictureBox1 or PictureBox3.
    ''' </summary>
    Public Sub SheetGyou(sheet As Graphics, f As Font, xx As Integer, yy As Integer, st As String, su As Integer, kotae As Boolean)
        ' Only g, g3 and fnt are swapped; fntcc, fnti, fntt, fntc and pen1b stay as they are, so
        ' on the sheet only characters drawn in fnt take f. Restoring the saved values afterwards
        ' lets later drawing on the form's own surfaces continue unchanged.
        Dim g0 As Graphics = g, g30 As Graphics = g3, f0 As Font = fnt
        g = sheet : g3 = sheet : fnt = f
        ' Gyou2 advances by fixed pixel steps whatever the font, so a larger f does not widen the
        ' spacing on the sheet.
        If kotae Then Gyou23(xx, yy, st, su) Else Gyou2(xx, yy, st, su)
        g = g0 : g3 = g30 : fnt = f0
    End Sub
End Class

' Renders one marked-up string onto the surface g, laying it out left to right and wrapping it
' into rows. Gyou2 handles the string one leading character at a time, removing each as it goes.
' Single marker characters choose special glyphs such as small digits, a stacked plus-minus or
' vertically stretched brackets. Paired markers ($, &, @, ¢ and #) enclose a segment that is drawn
' as a unit: in fnti, under a root sign, with an arc, or as a two-row fraction. The fields hold
' the surface, fonts and pen that every branch draws with, so they must be set before Gyou2 runs.
' Two counters, the pixel offset x and the unit count zz, decide when a row is full.
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Surface for every string, line, arc and bitmap that Gyou2 draws. Gyou2 never creates or
    ''' disposes it, so it must already refer to a usable Graphics when Gyou2 is called.
    ''' </summary>
    Private g As Graphics
    ''' <summary>
    ''' Main font: ordinary characters, the √ sign, digits and symbols in fractions, both halves of
    ''' the stacked plus-minus, and the brackets rendered through the scratch bitmap.
    ''' </summary>
    Private fnt As Font
    ''' <summary>
    ''' Used only for the text between a pair of $ markers, each character of which is charged 32
    ''' pixels.
    ''' </summary>
    Private fnti As Font
    ''' <summary>
    ''' Font for lowercase a to z, whether in running text, under a root or in fractions. These
    ''' letters are drawn a few pixels higher than fnt text on the same row.
    ''' </summary>
    Private fntcc As Font
    ''' <summary>
    ''' Small font for the digits 2, 3 and 4 drawn by the ^, Ò, Ó, ~ and ¡ markers and by ^ inside
    ''' roots and fractions.
    ''' </summary>
    Private fntt As Font
    ''' <summary>
    ''' Pen for fraction bars, root overlines, the arc over a ¢ segment, and the short lines after ß
    ''' and á in denominators.
    ''' </summary>
    Private pen1b As Pen

    ''' <summary>
    ''' xx and yy set the top-left origin of the first row, st is the marked-up text, and su sets
    ''' row capacity: a row breaks once zz reaches su * 2 units or x passes 27 * su pixels. The loop
    ''' runs exactly as many times as st had characters on entry. Because of that, every branch that
    ''' consumes a whole segment pads st with spaces, so that Remove(0, 1) at the end of each pass
    ''' never runs past the end of the string.
    ''' </summary>
    Public Sub Gyou2(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        Dim st2, s, t, v As String
        Dim j, bouOwari, bunsiX, ruutoHaba, x, y, zz, h As Integer
        Dim b1 As Boolean
        Dim a, bunboZure As Integer
        ' Scratch 50 by 100 bitmap for the bracket glyphs. It is pasted onto g stretched to 50 by
        ' 200, which doubles the bracket's height on the page. It and g2 are reused for every
        ' bracket in the call.
        Dim bit As Bitmap = New Bitmap(50, 100)
        Dim g2 As Graphics = Graphics.FromImage(bit)
        Dim x3, bunsiOwari, kk2 As Integer
        ' b1 persists across the whole call and is read only when fraction denominators are drawn,
        ' where True lowers plain characters by 4 pixels. Þ and Ý set and clear it, and the ß and
        ' á denominator markers set it.
        b1 = False
        ' Row pitch: each wrap moves yy down by 40 pixels.
        y = 40
        ' Fraction numerators and the raised digits are drawn at yy - 12, which after this shift
        ' falls on the caller's yy.
        yy += 12
        x = 0
        zz = 0
        ' z only counts passes. The character being handled is always the first one of st, which
        ' is removed at the end of each pass.
        For z = 1 To st.Length
            ' Þ and Ý draw nothing, take no width and count no units; they only switch b1.
            If Microsoft.VisualBasic.Left(st, 1) = "Þ" Then
                b1 = True
            Else
                If Microsoft.VisualBasic.Left(st, 1) = "Ý" Then
                    b1 = False
                Else
                    ' Lowercase a to z ({ is the character right after z in character order) are
                    ' drawn in fntcc 4 pixels above the row's text line.
                    If Microsoft.VisualBasic.Left(st, 1) >= "a" And Microsoft.VisualBasic.Left(st, z) < "{" Then
                        g.DrawString(Microsoft.VisualBasic.Left(st, 1), fntcc, Brushes.Black, xx + x, yy - 6 + 2)
                        ' m and w advance 22 pixels and the other lowercase letters 15; each
                        ' counts as one unit.
                        If Microsoft.VisualBasic.Left(st, 1) = "m" Or Microsoft.VisualBasic.Left(st, 1) = "w" Then
                            x += 22
                        Else
                            x += 15
                        End If
                        zz += 1
                    Else
                        If Microsoft.VisualBasic.Left(st, 1) = "$" Then
                            ' Paired $ segment: drop the opening $ and append three spaces, find
                            ' the closing $, and take the text between as st2. Example: "$ab$c"
                            ' gives st2 = "ab", and st becomes "$c" plus seven spaces. The closing
                            ' $ is removed at the end of this pass, and the spaces are later drawn
                            ' as ordinary characters. If there is no closing $, IndexOf returns -1
                            ' and Left raises an exception for the negative length.
                            st = st.Remove(0, 1) & "   "
                            a = st.IndexOf("$")
                            st2 = Microsoft.VisualBasic.Left(st, a)
                            v = ""
                            For mm = 1 To st2.Length + 2
                                v += " "
                            Next
                            ' Cut the segment text out so the closing marker comes first. Then add
                            ' st2.Length + 2 spaces so characters remain for the passes the
                            ' segment's own characters would have used.
                            st = st.Remove(0, a) & v
                            g.DrawString(st2, fnti, Brushes.Black, xx + x + 3, yy)
                            ' Each $ character is charged 32 pixels and one unit, whatever its
                            ' glyph width, so "ab" moves x by 64.
                            x += st2.Length * 32 ''・・・3/2該当
                            zz += st2.Length
                        Else
                            If Microsoft.VisualBasic.Left(st, 1) = "~" Then
                                '欄外頭1
                                g.DrawString("3", fntt, Brushes.Black, xx + x + 3, yy)
                                ' The small digit advances 12 pixels and counts one unit, as do
                                ' the ¡, ^, Ò and Ó marks.
                                x += 12
                                zz += 1
                            Else
                                If Microsoft.VisualBasic.Left(st, 1) = "¡" Then
                                    '欄外頭2
                                    g.DrawString("4", fntt, Brushes.Black, xx + x + 3, yy)
                                    x += 12
                                    zz += 1
                                Else
                                    ' Í and Ì give round brackets, and Ú and Ù curly ones, each
                                    ' rendered through the scratch bitmap rather than drawn on g
                                    ' directly.
                                    If Microsoft.VisualBasic.Left(st, 1) = "Í" Then
                                        ' Clear the bitmap to white before each bracket so that an
                                        ' earlier bracket cannot show through.
                                        g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                                        g2.DrawString("(", fnt, Brushes.Black, -7, 0)
                                        ' Paste 12 pixels above the row at twice the bitmap's
                                        ' height. The negative x offsets used when drawing into
                                        ' the bitmap shift the glyph left within it.
                                        g.DrawImage(bit, xx + x + 5, yy - 12, 50, 200)
                                        x += 11
                                        zz += 1
                                    Else
                                        If Microsoft.VisualBasic.Left(st, 1) = "Ì" Then
                                            g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                                            g2.DrawString(")", fnt, Brushes.Black, -4, 0)
                                            g.DrawImage(bit, xx + x + 3, yy - 12, 50, 200)
                                            ' A closing bracket advances 12 pixels (14 - 5 + 3),
                                            ' one more than an opening bracket.
                                            x += 14 - 5 + 3
                                            zz += 1
                                        Else
                                            If Microsoft.VisualBasic.Left(st, 1) = "Ú" Then
                                                g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                                                g2.DrawString("{", fnt, Brushes.Black, -7, 0)
                                                g.DrawImage(bit, xx + x + 5, yy - 12, 50, 200)
                                                x += 11
                                                zz += 1
                                            Else
                                                If Microsoft.VisualBasic.Left(st, 1) = "Ù" Then
                                                    g2.FillRectangle(Brushes.White, 0, 0, 50, 100)
                                                    g2.DrawString("}", fnt, Brushes.Black, -4, 0)
                                                    g.DrawImage(bit, xx + x + 3, yy - 12, 50, 200)
                                                    x += 14 - 5 + 3
                                                    zz += 1
                                                Else
                                                    If Microsoft.VisualBasic.Left(st, 1) = "&" Then
                                                        '平方根
                                                        st = st.Remove(0, 1) & "   "
                                                        ' Same segment extraction as for $, here ended by
                                                        ' the next &.
                                                        a = st.IndexOf("&")
                                                        st2 = Microsoft.VisualBasic.Left(st, a)
                                                        v = ""
                                                        For mm = 1 To st2.Length + 2
                                                            v += " "
                                                        Next
                                                        st = st.Remove(0, a) & v
                                                        ' The √ sign takes 22 pixels. x3 then marks where
                                                        ' the text under the root begins, which is the left
                                                        ' end of the line drawn after the loop.
                                                        g.DrawString("√", fnt, Brushes.Black, xx + x + 3, yy)
                                                        x += 22     ''・・・3/2該当
                                                        x3 = x
                                                        For mm = 1 To st2.Length
                                                            ' Each character under the root is measured and
                                                            ' drawn separately. Lowercase letters are handled as
                                                            ' in running text, ^ becomes a small 2, and
                                                            ' everything else is drawn in fnt.
                                                            If Microsoft.VisualBasic.Left(st2, 1) >= "a" And Microsoft.VisualBasic.Left(st2, z) < "{" Then
                                                                g.DrawString(Microsoft.VisualBasic.Left(st2, 1), fntcc, Brushes.Black, xx + x, yy - 6 + 2)
                                                                If Microsoft.VisualBasic.Left(st2, 1) = "m" Or Microsoft.VisualBasic.Left(st2, 1) = "w" Then
                                                                    x += 22
                                                                Else
                                                                    x += 15
                                                                End If
                                                                zz += 1
                                                            Else
                                                                If Microsoft.VisualBasic.Left(st2, 1) = "^" Then
                                                                    g.DrawString("2", fntt, Brushes.Black, xx + x + 3, yy)
                                                                    x += 12
                                                                    zz += 1
                                                                Else
                                                                    g.DrawString(Microsoft.VisualBasic.Left(st2, 1), fnt, Brushes.Black, xx + x, yy)
                                                                    ' Characters from ( up to 9 in character order take
                                                                    ' 14 pixels; that range covers ( ) * + , - . / and
                                                                    ' the digits. Anything else takes 28 pixels. Every
                                                                    ' character counts one unit, while the √ itself
                                                                    ' counts none.
                                                                    If Microsoft.VisualBasic.Left(st2, 1) >= "(" And Microsoft.VisualBasic.Left(st2, z) < ":" Then  '',;,（，），/,+は11ｐ単位
                                                                        x += 14
                                                                        zz += 1
                                                                    Else
                                                                        x += 28
                                                                        zz += 1
                                                                    End If
                                                                End If
                                                            End If
                                                            ' Drop the character just handled so that Left(st2,
                                                            ' 1) sees the next one.
                                                            st2 = st2.Remove(0, 1)
                                                        Next
                                                        ' Line at yy + 1 from just after the √ to the last
                                                        ' character's right edge. For "&2x&" it spans 14 +
                                                        ' 15 = 29 pixels.
                                                        g.DrawLine(pen1b, xx + x3, yy + 1, xx + x, yy + 1)
                                                    Else
                                                        If Microsoft.VisualBasic.Left(st, 1) = "@" Then
                                                            '差し替え
                                                            st = st.Remove(0, 1) & "   "
                                                            a = st.IndexOf("@")
                                                            st2 = Microsoft.VisualBasic.Left(st, a)
                                                            v = ""
                                                            For mm = 1 To st2.Length + 2
                                                                v += " "
                                                            Next
                                                            st = st.Remove(0, a) & v
                                                            ' An @ segment is drawn in fnt as one string and
                                                            ' charged 16 pixels and one unit per character.
                                                            g.DrawString(st2, fnt, Brushes.Black, xx + x + 3, yy)
                                                            x += st2.Length * 16
                                                            zz += st2.Length
                                                        Else
                                                            If Microsoft.VisualBasic.Left(st, 1) = "¢" Then
                                                                '追加　（）
                                                                st = st.Remove(0, 1) & "   "
                                                                ' A ¢ segment is extracted and drawn like an @
                                                                ' segment, then gets an arc.
                                                                a = st.IndexOf("¢")
                                                                st2 = Microsoft.VisualBasic.Left(st, a)
                                                                v = ""
                                                                For mm = 1 To st2.Length + 2
                                                                    v += " "
                                                                Next
                                                                st = st.Remove(0, a) & v
                                                                g.DrawString(st2, fnt, Brushes.Black, xx + x + 3, yy)
                                                                x += st2.Length * 16
                                                                zz += st2.Length
                                                                ' x has already moved past the segment, so x -
                                                                ' st2.Length * 8 is the segment's middle, and the 24
                                                                ' by 10 box starts 8 pixels left of that. Sweeping
                                                                ' 170 degrees from 185 draws the upper half of the
                                                                ' ellipse. For two characters the box starts 8
                                                                ' pixels past where the segment began.
                                                                g.DrawArc(pen1b, xx + x - st2.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
                                                            Else
                                                                If Microsoft.VisualBasic.Left(st, 1) = "Æ" Then
                                                                    ' Stacked plus-minus: + is drawn 2 pixels high and -
                                                                    ' 8 pixels low in the same column, taking 17 pixels
                                                                    ' in all.
                                                                    g.DrawString("+", fnt, Brushes.Black, xx + x + 3, yy - 2)
                                                                    g.DrawString("-", fnt, Brushes.Black, xx + x + 3, yy + 8)
                                                                    x += 17
                                                                    zz += 1
                                                                Else
                                                                    ' ^ puts a small 2 on the row's text line, while Ò
                                                                    ' and Ó lift a small 2 or 3 by 12 pixels.
                                                                    If Microsoft.VisualBasic.Left(st, 1) = "^" Then
                                                                        g.DrawString("2", fntt, Brushes.Black, xx + x + 3, yy)
                                                                        x += 12
                                                                        zz += 1
                                                                    Else
                                                                        If Microsoft.VisualBasic.Left(st, 1) = "Ò" Then
                                                                            g.DrawString("2", fntt, Brushes.Black, xx + x + 3, yy - 12)
                                                                            x += 12
                                                                            zz += 1
                                                                        Else
                                                                            If Microsoft.VisualBasic.Left(st, 1) = "Ó" Then
                                                                                g.DrawString("3", fntt, Brushes.Black, xx + x + 3, yy - 12)
                                                                                x += 12
                                                                                zz += 1
                                                                            Else
                                                                                '分数
                                                                                If Microsoft.VisualBasic.Left(st, 1) = "#" Then
                                                                                    ' Fraction #s/t#: cut the numerator s up to the /,
                                                                                    ' then the denominator t up to the closing #. After
                                                                                    ' each cut, spaces are appended so the loop's
                                                                                    ' remaining passes still find characters. Example:
                                                                                    ' "#1/2#" yields s = "1" and t = "2".
                                                                                    st = st.Remove(0, 1) & "  "
                                                                                    a = st.IndexOf("/")
                                                                                    s = Microsoft.VisualBasic.Left(st, a)
                                                                                    st = st.Remove(0, a + 1) & "                   　  "
                                                                                    a = st.IndexOf("#")
                                                                                    t = Microsoft.VisualBasic.Left(st, a)
                                                                                    st = st.Remove(0, a) & "                    　 "
                                                                                    ' Two pixels of space before every fraction.
                                                                                    x += 2
                                                                                    ' A numerator of 0 is drawn as a lone 0, and a
                                                                                    ' denominator of 1 as the numerator alone; neither
                                                                                    ' gets a bar.
                                                                                    If s = "0" Then
                                                                                        g.DrawString("0", fnt, Brushes.Black, xx + x, yy)
                                                                                        x += 15
                                                                                        zz += 1
                                                                                    Else
                                                                                        If t = "1" Then
                                                                                            g.DrawString(s, fnt, Brushes.Black, xx + x, yy)
                                                                                            x += s.Length * 15
                                                                                            zz += s.Length
                                                                                        Else


                                                                                            '分子と分母で長いほうに合わせる
                                                                                            If s.Length < t.Length Then
                                                                                                '分母の方が長い
                                                                                                j = (t.Length - s.Length) * 7 '空白の長さ
                                                                                                ' Numerator glyphs are placed at bunsiX + j. A
                                                                                                ' numerator that is n characters shorter therefore
                                                                                                ' starts 7n pixels further right.
                                                                                                bunsiX = xx + x + 5
                                                                                                ruutoHaba = 0
                                                                                                a = 0
                                                                                                bunsiOwari = 0
                                                                                                bunboZure = 0
                                                                                                bouOwari = 0
                                                                                                ' Numerator characters advance bunsiX by their own
                                                                                                ' widths: 17 for √, 14 for ± and ordinary
                                                                                                ' characters, and 10 for ^. bunsiX already includes xx.
                                                                                                For n = 0 To s.Length - 1
                                                                                                    If s.Substring(n, 1) = "√" Then
                                                                                                        g.DrawString("√", fnt, Brushes.Black, bunsiX + j, yy - 12)
                                                                                                        a = bunsiX + 15 + 5
                                                                                                        bunsiX += 15 + 2
                                                                                                        ruutoHaba = 6
                                                                                                        bunboZure = 2
                                                                                                        ' x3 records where the text under the root starts,
                                                                                                        ' and kk2 counts the characters from the √ to the
                                                                                                        ' numerator's end, √ included. Both size the
                                                                                                        ' overline drawn after the loop.
                                                                                                        x3 = bunsiX
                                                                                                        kk2 = s.Length - s.IndexOf("√")
                                                                                                    Else
                                                                                                        If s.Substring(n, 1) = "Æ" Then
                                                                                                            g.DrawString("+", fnt, Brushes.Black, bunsiX + j, yy - 14)
                                                                                                            g.DrawString("-", fnt, Brushes.Black, bunsiX + j, yy - 4)
                                                                                                            bunsiX += 14
                                                                                                        Else
                                                                                                            ' A ^ in the numerator is a small 2 nudged 4 pixels
                                                                                                            ' right; it takes 10 pixels.
                                                                                                            If s.Substring(n, 1) = "^" Then
                                                                                                                g.DrawString("2", fntt, Brushes.Black, bunsiX + j + 4, yy - 12)
                                                                                                                bunsiX += 10
                                                                                                            Else
                                                                                                                If s.Substring(n, 1) >= "a" And s.Substring(n, 1) <= "z" Then
                                                                                                                    g.DrawString(s.Substring(n, 1), fntcc, Brushes.Black, bunsiX + j, yy - 12 - 5 + 2)
                                                                                                                Else
                                                                                                                    g.DrawString(s.Substring(n, 1), fnt, Brushes.Black, bunsiX + j, yy - 12)
                                                                                                                End If
                                                                                                                bunsiX += 14
                                                                                                            End If
                                                                                                        End If
                                                                                                    End If
                                                                                                    If ruutoHaba = 6 Then
                                                                                                        If s.Substring(n, 1) = "+" Or s.Substring(n, 1) = "-" Then
                                                                                                            bouOwari = bunsiX + 5 - 14
                                                                                                        End If
                                                                                                    End If
                                                                                                Next
                                                                                                ' The overline runs 15 pixels per counted character,
                                                                                                ' minus 7, shifted by j. For s = "√3", kk2 is 2 and
                                                                                                ' the line is 23 pixels long.
                                                                                                If s.IndexOf("√") >= 0 Then
                                                                                                    g.DrawLine(pen1b, x3 + j, yy - 11, x3 + j + (15 * kk2) - 7, yy - 11)
                                                                                                End If

                                                                                                ' Denominator characters sit 15 pixels apart
                                                                                                ' starting at xx + x + 5, with no j shift because
                                                                                                ' the denominator is the longer part. This row lies
                                                                                                ' 23 pixels below the numerator.
                                                                                                For n = 0 To t.Length - 1
                                                                                                    If t.Substring(n, 1) >= "a" And t.Substring(n, 1) <= "z" Then
                                                                                                        g.DrawString(t.Substring(n, 1), fntcc, Brushes.Black, xx + x + 5 + (15 * n), 23 + yy - 12 - 5 + 2)
                                                                                                    Else
                                                                                                        If t.Substring(n, 1) = "^" Then
                                                                                                            g.DrawString("2", fntt, Brushes.Black, xx + x + 5 + (15 * n), 23 + yy - 12 + 2)
                                                                                                        Else
                                                                                                            If t.Substring(n, 1) = "ß" Then
                                                                                                                g.DrawString("√", fnt, Brushes.Black, xx + x + 5 + (15 * n), 23 + yy - 8)
                                                                                                                b1 = True
                                                                                                                ' ß and á draw a √ followed by a 10 or 25 pixel line
                                                                                                                ' that starts 10 pixels right of the next
                                                                                                                ' character's slot. They then set b1, so plain
                                                                                                                ' characters after them drop 4 pixels. b1 stays set
                                                                                                                ' for later fractions until a Ý is met.
                                                                                                                g.DrawLine(pen1b, xx + x + 15 + (15 * (n + 1)), 25 + yy - 9, xx + x + 15 + (15 * (n + 1)) + 10, 25 + yy - 9)
                                                                                                            Else
                                                                                                                If t.Substring(n, 1) = "á" Then
                                                                                                                    g.DrawString("√", fnt, Brushes.Black, xx + x + 5 + (15 * n), 23 + yy - 8)
                                                                                                                    b1 = True
                                                                                                                    g.DrawLine(pen1b, xx + x + 15 + (15 * (n + 1)), 25 + yy - 9, xx + x + 15 + (15 * (n + 1)) + 25, 25 + yy - 9)
                                                                                                                Else
                                                                                                                    If b1 = False Then
                                                                                                                        g.DrawString(t.Substring(n, 1), fnt, Brushes.Black, xx + x + 5 + (15 * n), 23 + yy - 12)
                                                                                                                        g.DrawString(t.Substring(n, 1), fnt, Brushes.Black, xx + x + 5 + (15 * n), 23 + yy - 12)
                                                                                                                    Else
                                                                                                                        g.DrawString(t.Substring(n, 1), fnt, Brushes.Black, xx + x + 5 + (15 * n), 23 + yy - 8)
                                                                                                                    End If
                                                                                                                End If
                                                                                                            End If
                                                                                                        End If
                                                                                                    End If
                                                                                                Next
                                                                                                ' Bar width grows 13 pixels per denominator
                                                                                                ' character. With s = "1" and t = "12" (so j = 7), h
                                                                                                ' is 31, the bar ends at xx + x + 44, x advances 43
                                                                                                ' and three units are counted.
                                                                                                h = t.Length * 13 + 5
                                                                                                g.DrawLine(pen1b, xx + x + 5, 25 + yy - 12, xx + x + h + 13, 25 + yy - 12)
                                                                                                x += h + 7 + 5      ''・・・3/2該当
                                                                                                zz += t.Length + 1
                                                                                            Else
                                                                                                '分子の方が長い
                                                                                                j = (s.Length - t.Length) * 7
                                                                                                ' Numerator at least as long as the denominator: j
                                                                                                ' now shifts the denominator instead, by 7 pixels
                                                                                                ' per extra numerator character, and the numerator
                                                                                                ' starts at xx + x + 5.
                                                                                                bunsiX = xx + x + 5
                                                                                                ruutoHaba = 0
                                                                                                a = 0
                                                                                                bunsiOwari = 0
                                                                                                bunboZure = 0
                                                                                                bouOwari = 0
                                                                                                For n = 0 To s.Length - 1
                                                                                                    If s.Substring(n, 1) = "√" Then
                                                                                                        g.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                                                                                                        ' a is where the overline starts, 20 pixels right of
                                                                                                        ' the √'s left edge.
                                                                                                        a = bunsiX + 15 + 5
                                                                                                        bunsiX += 15 + 2
                                                                                                        ' ruutoHaba = 6 widens the fraction bar and the advance by 6
                                                                                                        ' pixels. bunboZure = 2 shifts the denominator right by 2 to
                                                                                                        ' clear the root sign.
                                                                                                        ruutoHaba = 6
                                                                                                        bunboZure = 2
                                                                                                    Else
                                                                                                        If s.Substring(n, 1) = "Æ" Then
                                                                                                            g.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 14)
                                                                                                            g.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 4)
                                                                                                            bunsiX += 14
                                                                                                        Else
                                                                                                            If s.Substring(n, 1) = "^" Then
                                                                                                                g.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)
                                                                                                                bunsiX += 10
                                                                                                            Else
                                                                                                                If s.Substring(n, 1) >= "a" And s.Substring(n, 1) <= "z" Then
                                                                                                                    ' Lowercase numerator letters are raised 5 pixels
                                                                                                                    ' above the numerator row.
                                                                                                                    g.DrawString(s.Substring(n, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5)
                                                                                                                Else
                                                                                                                    g.DrawString(s.Substring(n, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                                                                                                                End If
                                                                                                                bunsiX += 14
                                                                                                            End If
                                                                                                        End If
                                                                                                    End If
                                                                                                    ' After a √, bouOwari records the left edge of the last +
                                                                                                    ' or - in the numerator, and the overline below
                                                                                                    ' stops there.
                                                                                                    If ruutoHaba = 6 Then
                                                                                                        If s.Substring(n, 1) = "+" Or s.Substring(n, 1) = "-" Then
                                                                                                            bouOwari = bunsiX + 5 - 14
                                                                                                        End If
                                                                                                    End If
                                                                                                Next
                                                                                                If ruutoHaba = 6 Then
                                                                                                    bunsiOwari = bunsiX + 5
                                                                                                    ' bouOwari stays 0 when no + or - follows the root, so the
                                                                                                    ' overline then runs to bunsiOwari, 5 pixels past the last
                                                                                                    ' character.
                                                                                                    If bunsiOwari > bouOwari And bouOwari > 0 Then
                                                                                                        g.DrawLine(pen1b, a, yy - 11, bouOwari, yy - 11)
                                                                                                    Else
                                                                                                        g.DrawLine(pen1b, a, yy - 11, bunsiOwari, yy - 11)
                                                                                                    End If
                                                                                                End If

                                                                                                ' Here the denominator is shifted by j to centre it
                                                                                                ' under the longer numerator. It moves bunboZure pixels
                                                                                                ' further when the numerator holds a root.
                                                                                                For n = 0 To t.Length - 1
                                                                                                    If t.Substring(n, 1) >= "a" And t.Substring(n, 1) <= "z" Then
                                                                                                        g.DrawString(t.Substring(n, 1), fntcc, Brushes.Black, xx + x + 5 + j + bunboZure + (15 * n), 23 + yy - 12 - 5 + 2)
                                                                                                    Else
                                                                                                        If t.Substring(n, 1) = "^" Then
                                                                                                            g.DrawString("2", fntt, Brushes.Black, xx + x + 5 + j + bunboZure + (15 * n), 23 + yy - 12 + 2)
                                                                                                        Else
                                                                                                            If t.Substring(n, 1) = "ß" Then
                                                                                                                g.DrawString("√", fnt, Brushes.Black, xx + x + 5 + j + bunboZure + (15 * n), 23 + yy - 8)
                                                                                                                b1 = True
                                                                                                                g.DrawLine(pen1b, xx + x + 15 + j + bunboZure + (15 * (n + 1)), 25 + yy - 9, xx + x + 15 + j + bunboZure + (15 * (n + 1)) + 10, 25 + yy - 9)
                                                                                                            Else
                                                                                                                If t.Substring(n, 1) = "á" Then
                                                                                                                    g.DrawString("√", fnt, Brushes.Black, xx + x + 5 + j + bunboZure + (15 * n), 23 + yy - 8)
                                                                                                                    b1 = True
                                                                                                                    g.DrawLine(pen1b, xx + x + 15 + j + bunboZure + (15 * (n + 1)), 25 + yy - 9, xx + x + 15 + j + bunboZure + (15 * (n + 1)) + 25, 25 + yy - 9)
                                                                                                                Else
                                                                                                                    If b1 = False Then
                                                                                                                        g.DrawString(t.Substring(n, 1), fnt, Brushes.Black, xx + x + 5 + j + bunboZure + (15 * n), 23 + yy - 12)
                                                                                                                    Else
                                                                                                                        g.DrawString(t.Substring(n, 1), fnt, Brushes.Black, xx + x + 5 + j + bunboZure + (15 * n), 23 + yy - 8)
                                                                                                                    End If
                                                                                                                End If
                                                                                                            End If
                                                                                                        End If
                                                                                                    End If
                                                                                                Next
                                                                                                ' Here the bar is sized by the numerator, at 14
                                                                                                ' pixels per character plus 5. For "#1/2#", h = 19
                                                                                                ' and the bar runs from xx + x + 5 to xx + x + 26 at
                                                                                                ' yy + 13. x advances 26 on top of the 2 added
                                                                                                ' earlier, and two units are counted. A root in the
                                                                                                ' numerator adds 6 to both the bar and the advance.
                                                                                                h = s.Length * 14 + 5
                                                                                                g.DrawLine(pen1b, xx + x + 5, 25 + yy - 12, xx + x + h + 7 + ruutoHaba, 25 + yy - 12)
                                                                                                x += h + 7 + 5 + ruutoHaba - 5          ''・・・3/2該当
                                                                                                zz += s.Length + 1
                                                                                            End If


                                                                                        End If
                                                                                    End If
                                                                                Else
                                                                                    ' Any other character is drawn in fnt as is,
                                                                                    ' including the spaces the segment handlers
                                                                                    ' appended.
                                                                                    g.DrawString(Microsoft.VisualBasic.Left(st, 1), fnt, Brushes.Black, xx + x, yy)
                                                                                    ''欄外数字はmecha全角カナのﾑ
                                                                                    If Microsoft.VisualBasic.Left(st, 1).Length = LenB(Microsoft.VisualBasic.Left(st, 1)) Then
                                                                                        x += 14
                                                                                        zz += 1
                                                                                    Else
                                                                                        If Microsoft.VisualBasic.Left(st, 1) = "°" Then     ''2022.4.9にひらがな「°」追加
                                                                                            x += 12
                                                                                        Else
                                                                                            x += 28
                                                                                        End If
                                                                                        zz += 2
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Row full. With su = 10, twenty units or more than 270 pixels ends the row after the
            ' current character.
            If zz >= su * 2 Or x > 27 * su Then
                ' If the next character is 。, ， , , or ｡, it is drawn at the end of this row
                ' instead of opening the next one, with no width or unit charged. Removing the
                ' current character here, after appending a space to keep the length, lets the
                ' loop's closing Remove drop the punctuation so it is not drawn again.
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + x, yy)
                    st = st & " "
                    st = st.Remove(0, 1)
                End If
                h = x
                ' Start the next row: unit count reset, 40 pixels down, back at the left edge.
                zz = 0
                yy = yy + y
                x = 0
            End If
            ' Consume the handled character; after a segment this removes its closing marker.
            st = st.Remove(0, 1)
        Next
        ' The scratch bitmap and its Graphics belong to this call, while g is left open for the
        ' caller.
        g2.Dispose() : bit.Dispose()
    End Sub

End Class

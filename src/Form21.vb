' Renders a compact markup string of text and math (fractions, roots, small digits, tall brackets
' and marked groups) onto a GDI+ surface, wrapping it into lines. Gyou2 reads the string one
' character at a time and draws onto the form-level g with the fonts and pen held in fields, which
' Form21_Load fills through Shotai. SheetGyou reuses the same renderer for a print sheet. It swaps
' g, g3 and fnt, calls Gyou2 or Gyou23, and then puts the previous values back. Of the fonts only
' fnt is replaced, so fnti, fntcc, fntt and pen1b keep the form's values on the sheet.
Partial Public Class Form21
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
    ''' Target of every Gyou2 draw except the bracket scratch image; SheetGyou points it at a print
    ''' sheet for the length of one call and then restores it.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' fnt draws ordinary characters, fraction parts, √ and brackets; fnti draws the $ groups;
    ''' fntcc draws lowercase letters; fntt draws the small digits 2, 3 and 4.
    ''' </summary>
    Dim fnt As Font
    Dim fnti As Font
    Dim fntcc As Font
    Dim fntt As Font
    ''' <summary>
    ''' The one pen behind every line Gyou2 draws: root overbars, fraction bars, the short bars
    ''' after ß and á, and the ¢ arc.
    ''' </summary>
    Dim pen1b As Pen

    ''' <summary>
    ''' Draws st starting at (xx, yy), eating it from the front so the current character is always
    ''' Strings.Left(st, 1). d is the pixel offset within the line and e the width in half-width
    ''' units, and a line breaks once e reaches su * 2 or d passes 27 * su, so su acts as the line
    ''' length in full-width characters. Paired markers ($, &amp;, @, ¢, #) consume their whole
    ''' group in one pass. st must not be Nothing, since its Length sets the loop count.
    ''' </summary>
    Sub Gyou2(xx As Integer, yy As Integer, st As String, su As Integer)
        Dim s1, s2 As String
        Dim s02, s03 As String
        Dim i As Integer
        Dim c As Integer
        Dim d As Integer = 0
        Dim e As Integer = 0
        Dim dx2 As Integer
        ' Line pitch used at each wrap; a fraction already reaches from the numerator row 12 px
        ' above the text row to the denominator 11 to 15 px below it.
        Dim f As Integer = 40
        Dim h As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim bunboZure As Integer
        Dim bunsiX As Integer
        Dim ruutoHaba As Integer
        Dim bouHajime As Integer
        Dim bunsiOwari As Integer
        Dim bouOwari As Integer
        Dim dx3 As Integer
        Dim dx4 As Integer
        Dim dr As Boolean = False
        Dim bmp As Bitmap
        ' Scratch image for tall brackets: a glyph is drawn here at normal size and then copied
        ' into a 50 x 200 area, doubling its height so it can enclose a fraction.
        bmp = New Bitmap(50, 100)
        Dim g3 As Graphics
        ' Being local, this g3 is the one every g3 inside Gyou2 refers to, so SheetGyou's swap of
        ' the form's g3 does not change where brackets are rendered; only the final DrawImage goes
        ' to g.
        g3 = Graphics.FromImage(bmp)

        ' Moves the text row 12 px down so that fraction numerators, drawn at yy - 12, start at
        ' the caller's yy.
        yy = 12 + yy
        ' The count is fixed from the starting length while st loses one character per pass; every
        ' branch that consumes extra characters appends spaces so the Remove at the bottom never
        ' meets an empty string, and the surplus spaces are laid out as ordinary blanks.
        For c = 1 To st.Length
            ' Þ and Ý switch dr on and off without drawing; dr only affects plain denominator
            ' characters, which it lowers by 4 px.
            If Strings.Left(st, 1) = "Þ" Then
                dr = True
            ElseIf Strings.Left(st, 1) = "Ý" Then
                dr = False
            ElseIf Strings.Left(st, 1) >= "a" And Strings.Left(st, c) < "{" Then                'アルファベットにマッチ
                g.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + d, yy - 6 + 2)
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    d = d + 22
                Else
                    d = d + 15
                End If
                e = e + 1
            ElseIf Strings.Left(st, 1) = "$" Then
                ' A $ group: for st = "$AB$x", s02 becomes "AB", it is drawn at once in fnti, d
                ' grows by 64 (32 px per character) and e by 2. The closing $ stays at the front
                ' for the Remove at the bottom. Without a closing $, IndexOf returns -1 and
                ' Strings.Left throws.
                st = st.Remove(0, 1) + "   "
                i = st.IndexOf("$")
                s02 = Strings.Left(st, i)
                s03 = ""
                ' Pads with s02.Length + 2 spaces, matching the group characters and delimiters
                ' that the fixed loop count still expects to remove.
                For j = 1 To s02.Length + 2
                    s03 = s03 + " "
                Next j
                st = st.Remove(0, i) + s03
                g.DrawString(s02, fnti, Brushes.Black, xx + d + 3, yy)
                d = d + s02.Length * 32
                e = e + s02.Length
            ElseIf Strings.Left(st, 1) = "~" Then
                ' ~, ¡ and ^ each draw one fntt digit (3, 4 and 2) on the text row and advance 12
                ' px.
                g.DrawString("3", fntt, Brushes.Black, xx + d + 3, yy)
                d = d + 12
                e = e + 1
            ElseIf Strings.Left(st, 1) = "¡" Then
                g.DrawString("4", fntt, Brushes.Black, xx + d + 3, yy)
                d = d + 12
                e = e + 1
            ElseIf Strings.Left(st, 1) = "Í" Then
                ' The cleared scratch image receives the glyph, which is then stretched into a 50
                ' x 200 area whose top is 12 px above the row, level with fraction numerators.
                g3.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g3.DrawString("(", fnt, Brushes.Black, -7, 0)
                g.DrawImage(bmp, xx + d + 5, yy - 12, 50, 200)
                d = d + 11
                e = e + 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                g3.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g3.DrawString(")", fnt, Brushes.Black, -4, 0)
                g.DrawImage(bmp, xx + d + 3, yy - 12, 50, 200)
                ' Closing brackets advance 12 px (14 - 5 + 3), opening ones 11.
                d = d + 14 - 5 + 3
                e = e + 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                g3.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g3.DrawString("{", fnt, Brushes.Black, -7, 0)
                g.DrawImage(bmp, xx + d + 5, yy - 12, 50, 200)
                d = d + 11
                e = e + 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                g3.FillRectangle(Brushes.White, 0, 0, 50, 100)
                g3.DrawString("}", fnt, Brushes.Black, -4, 0)
                g.DrawImage(bmp, xx + d + 3, yy - 12, 50, 200)
                d = d + 14 - 5 + 3
                e = e + 1
            ElseIf Strings.Left(st, 1) = "&" Then
                ' A root group &...&, parsed like $. The √ is drawn first, d moves 22 px, and dx4
                ' marks where the radicand and its overbar begin.
                st = st.Remove(0, 1) + "   "
                i = st.IndexOf("&")
                s02 = Strings.Left(st, i)
                s03 = ""
                For j = 1 To s02.Length + 2
                    s03 = s03 + " "
                Next j
                st = st.Remove(0, i) + s03
                g.DrawString("√", fnt, Brushes.Black, xx + d + 3, yy)
                d = d + 22
                dx4 = d
                ' Walks s02 from its front, removing one character per pass, with the same letter
                ' widths as the main loop; ^ here gives a small 2.
                For k = 1 To s02.Length
                    If Strings.Left(s02, 1) >= "a" And Strings.Left(s02, c) < "{" Then                'アルファベットにマッチ
                        g.DrawString(Strings.Left(s02, 1), fntcc, Brushes.Black, xx + d, yy - 6 + 2)
                        If Strings.Left(s02, 1) = "m" Or Strings.Left(s02, 1) = "w" Then
                            d = d + 22
                        Else
                            d = d + 15
                        End If
                        e = e + 1
                    ElseIf Strings.Left(s02, 1) = "^" Then
                        g.DrawString("2", fntt, Brushes.Black, xx + d + 3, yy)
                        d = d + 12
                        e = e + 1
                    Else
                        g.DrawString(Strings.Left(s02, 1), fnt, Brushes.Black, xx + d, yy)
                        ' The ordinal range from ( up to 9 covers ( ) * + , - . / and the digits,
                        ' which take 14 px and count 1; any other character gets 28 px.
                        If Strings.Left(s02, 1) >= "(" And Strings.Left(s02, c) < ":" Then
                            d = d + 14
                            e = e + 1
                        Else
                            d = d + 28
                            e = e + 1
                        End If
                    End If
                    s02 = s02.Remove(0, 1)
                Next k
                ' The overbar runs from dx4 to the final d at yy + 1; for &x^& it is 15 + 12 = 27
                ' px long.
                g.DrawLine(pen1b, xx + dx4, yy + 1, xx + d, yy + 1)
            ElseIf Strings.Left(st, 1) = "@" Then
                ' An @ group, parsed like $ but drawn in fnt at 16 px per character.
                st = st.Remove(0, 1) + "   "
                i = st.IndexOf("@")
                s02 = Strings.Left(st, i)
                s03 = ""
                For j = 1 To s02.Length + 2
                    s03 = s03 + " "
                Next j
                st = st.Remove(0, i) + s03
                g.DrawString(s02, fnt, Brushes.Black, xx + d + 3, yy)
                d = d + s02.Length * 16
                e = e + s02.Length
            ElseIf Strings.Left(st, 1) = "¢" Then
                st = st.Remove(0, 1) + "   "
                i = st.IndexOf("¢")
                s02 = Strings.Left(st, i)
                s03 = ""
                For j = 1 To s02.Length + 2
                    s03 = s03 + " "
                Next j
                st = st.Remove(0, i) + s03
                g.DrawString(s02, fnt, Brushes.Black, xx + d + 3, yy)
                d = d + s02.Length * 16
                e = e + s02.Length
                ' An arc over the top of the group, from 185° sweeping 170° in GDI+'s clockwise
                ' angles. For a two-character group starting at d = 0, d ends at 32 and the 24 px
                ' wide arc spans xx + 8 to xx + 32.
                g.DrawArc(pen1b, xx + d - s02.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
            ElseIf Strings.Left(st, 1) = "Æ" Then
                ' Æ stacks + over - in one 17 px cell.
                g.DrawString("+", fnt, Brushes.Black, xx + d + 3, yy - 2)
                g.DrawString("-", fnt, Brushes.Black, xx + d + 3, yy + 8)
                d = d + 17
                e = e + 1
            ElseIf Strings.Left(st, 1) = "^" Then
                g.DrawString("2", fntt, Brushes.Black, xx + d + 3, yy)
                d = d + 12
                e = e + 1
            ElseIf Strings.Left(st, 1) = "Ò" Then
                ' Ò and Ó put the small 2 or 3 12 px higher, on the numerator row.
                g.DrawString("2", fntt, Brushes.Black, xx + d + 3, yy - 12)
                d = d + 12
                e = e + 1
            ElseIf Strings.Left(st, 1) = "Ó" Then
                g.DrawString("3", fntt, Brushes.Black, xx + d + 3, yy - 12)
                d = d + 12
                e = e + 1
            ElseIf Strings.Left(st, 1) = "#" Then
                ' A fraction #num/den#. For "#12/5#", s1 = "12" and s2 = "5"; the closing # stays
                ' in front for the final Remove, and each stage appends spaces for what it
                ' consumed. Both / and the closing # must be present, or IndexOf returns -1 and
                ' Strings.Left throws.
                st = st.Remove(0, 1) + "  "
                i = st.IndexOf("/")
                s1 = Strings.Left(st, i)
                st = st.Remove(0, i + 1) + "                   　  "
                i = st.IndexOf("#")
                s2 = Strings.Left(st, i)
                st = st.Remove(0, i) + "                    　 "
                d = d + 2
                ' A numerator of exactly "0" draws just 0, and a denominator of exactly "1" draws
                ' just the numerator, so 3/1 shows as 3.
                If s1 = "0" Then
                    g.DrawString("0", fnt, Brushes.Black, xx + d, yy)
                    d = d + 15
                    e = e + 1
                ElseIf s2 = "1" Then
                    g.DrawString(s1, fnt, Brushes.Black, xx + d, yy)
                    d = d + s1.Length * 15
                    e = e + s1.Length
                ElseIf s1.Length < s2.Length Then
                    m = (s2.Length - s1.Length) * 7           'ずれ幅
                    bunsiX = xx + d + 5                                               'ルート開始位置
                    ruutoHaba = 0
                    bouHajime = 0
                    bunsiOwari = 0
                    bunboZure = 0
                    bouOwari = 0
                    ' Numerator characters go on the row 12 px above the text; √ takes 17 px, Æ
                    ' 14, ^ 10 and anything else 14.
                    For u = 0 To s1.Length - 1
                        If s1.Substring(u, 1) = "√" Then
                            g.DrawString("√", fnt, Brushes.Black, bunsiX + m, yy - 12)
                            bouHajime = bunsiX + 15 + 5
                            bunsiX = bunsiX + 15 + 2
                            ruutoHaba = 6
                            bunboZure = 2
                            dx2 = bunsiX
                            ' dx3 counts the characters from the √ to the end, √ included. For
                            ' "√3" it is 2, giving a bar at dx2 + m that is 15 * 2 - 7 = 23 px
                            ' long.
                            dx3 = s1.Length - s1.IndexOf("√")        'ルート数
                        ElseIf s1.Substring(u, 1) = "Æ" Then
                            g.DrawString("+", fnt, Brushes.Black, bunsiX + m, yy - 14)
                            g.DrawString("-", fnt, Brushes.Black, bunsiX + m, yy - 4)
                            bunsiX = bunsiX + 14
                        ElseIf s1.Substring(u, 1) = "^" Then
                            g.DrawString("2", fntt, Brushes.Black, bunsiX + m + 4, yy - 12)
                            bunsiX = bunsiX + 10
                        Else
                            If s1.Substring(u, 1) >= "a" And s1.Substring(u, 1) <= "z" Then
                                g.DrawString(s1.Substring(u, 1), fntcc, Brushes.Black, bunsiX + m, yy - 12 - 5 + 2)
                            Else
                                g.DrawString(s1.Substring(u, 1), fnt, Brushes.Black, bunsiX + m, yy - 12)
                            End If
                            bunsiX = bunsiX + 14
                        End If
                        ' bouOwari keeps the last "+" or "-" after the √, placed 5 px into that sign.
                        If ruutoHaba = 6 Then
                            If s1.Substring(u, 1) = "+" Or s1.Substring(u, 1) = "-" Then
                                bouOwari = bunsiX + 5 - 14
                            End If
                        End If
                    Next u
                    ' Any √ in the numerator, the first character included, gets this overbar.
                    If s1.IndexOf("√") >= 0 Then                                         'ルート以降の文字に下線をつける
                        g.DrawLine(pen1b, dx2 + m, yy - 11, dx2 + m + 15 * dx3 - 7, yy - 11)
                    End If
                    ' Denominator characters sit 23 px below the numerator row on a fixed 15 px
                    ' grid, whatever their width.
                    For u = 0 To s2.Length - 1
                        If s2.Substring(u, 1) >= "a" And s2.Substring(u, 1) <= "z" Then
                            g.DrawString(s2.Substring(u, 1), fntcc, Brushes.Black, xx + d + 5 + 15 * u, 23 + yy - 12 - 5 + 2)
                        Else
                            If s2.Substring(u, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + d + 5 + 15 * u, 23 + yy - 12 + 2)
                            ElseIf s2.Substring(u, 1) = "ß" Then                         'ルート小戻し
                                g.DrawString("√", fnt, Brushes.Black, xx + d + 5 + 15 * u, 23 + yy - 8)
                                ' ß and á draw a √ followed by a 10 or 25 px bar and set dr, so
                                ' every later plain denominator character is drawn 4 px lower
                                ' until a Ý clears it.
                                dr = True
                                g.DrawLine(pen1b, xx + d + 15 + 15 * (u + 1), 25 + yy - 9, xx + d + 15 + 15 * (u + 1) + 10, 25 + yy - 9)
                            ElseIf s2.Substring(u, 1) = "á" Then                         'ルート大戻し
                                g.DrawString("√", fnt, Brushes.Black, xx + d + 5 + 15 * u, 23 + yy - 8)
                                dr = True
                                g.DrawLine(pen1b, xx + d + 15 + 15 * (u + 1), 25 + yy - 9, xx + d + 15 + 15 * (u + 1) + 25, 25 + yy - 9)
                            Else
                                If dr = False Then
                                    g.DrawString(s2.Substring(u, 1), fnt, Brushes.Black, xx + d + 5 + 15 * u, 23 + yy - 12)
                                    g.DrawString(s2.Substring(u, 1), fnt, Brushes.Black, xx + d + 5 + 15 * u, 23 + yy - 12)
                                Else
                                    g.DrawString(s2.Substring(u, 1), fnt, Brushes.Black, xx + d + 5 + 15 * u, 23 + yy - 8)
                                End If
                            End If
                        End If
                    Next
                    ' The bar follows the denominator: for two characters j = 31, the bar spans xx
                    ' + d + 5 to xx + d + 44, and d grows by 43.
                    j = s2.Length * 13 + 5                                                                      '下段文字列数
                    g.DrawLine(pen1b, xx + d + 5, 25 + yy - 12, xx + d + j + 13, 25 + yy - 12)          '下段文字に下線をつける
                    d = d + j + 7 + 5
                    ' The fraction counts as its denominator length plus 1 toward the su * 2
                    ' limit.
                    e = e + s2.Length + 1
                Else
                    ' Here the denominator is shifted instead, and bunboZure adds 2 px more when the
                    ' numerator holds a root.
                    m = (s1.Length - s2.Length) * 7           'ずれ幅
                    bunsiX = xx + d + 5                                               'ルート開始位置
                    ruutoHaba = 0
                    bouHajime = 0
                    bunsiOwari = 0
                    bunboZure = 0
                    bouOwari = 0
                    ' Same pass as the branch above but without m, since here the numerator is the
                    ' wider part; letters sit 5 px up instead of 3.
                    For u = 0 To s1.Length - 1
                        If s1.Substring(u, 1) = "√" Then
                            g.DrawString("√", fnt, Brushes.Black, bunsiX, yy - 12)
                            bouHajime = bunsiX + 15 + 5
                            bunsiX = bunsiX + 15 + 2
                            ruutoHaba = 6
                            bunboZure = 2
                        ElseIf s1.Substring(u, 1) = "Æ" Then
                            g.DrawString("+", fnt, Brushes.Black, bunsiX, yy - 14)
                            g.DrawString("-", fnt, Brushes.Black, bunsiX, yy - 4)
                            bunsiX = bunsiX + 14
                        ElseIf s1.Substring(u, 1) = "^" Then
                            g.DrawString("2", fntt, Brushes.Black, bunsiX + 4, yy - 12)
                            bunsiX = bunsiX + 10
                        Else
                            If s1.Substring(u, 1) >= "a" And s1.Substring(u, 1) <= "z" Then
                                g.DrawString(s1.Substring(u, 1), fntcc, Brushes.Black, bunsiX, yy - 12 - 5)
                            Else
                                g.DrawString(s1.Substring(u, 1), fnt, Brushes.Black, bunsiX, yy - 12)
                            End If
                            bunsiX = bunsiX + 14
                        End If
                        If ruutoHaba = 6 Then
                            If s1.Substring(u, 1) = "+" Or s1.Substring(u, 1) = "-" Then
                                bouOwari = bunsiX + 5 - 14
                            End If
                        End If
                    Next u
                    ' The overbar runs from just past the √ to bouOwari, or to the end of the numerator
                    ' when no sign was recorded.
                    If ruutoHaba = 6 Then                                                       'ルートに下線をつける
                        ' Example: s1 = "√2+1" starting at bunsiX = b gives bouHajime = b + 20,
                        ' bouOwari = b + 36 from the +, and bunsiOwari = b + 64, so the bar covers
                        ' only √2.
                        bunsiOwari = bunsiX + 5
                        If bunsiOwari > bouOwari And bouOwari > 0 Then
                            g.DrawLine(pen1b, bouHajime, yy - 11, bouOwari, yy - 11)
                        Else
                            g.DrawLine(pen1b, bouHajime, yy - 11, bunsiOwari, yy - 11)
                        End If
                    End If
                    ' The denominator is shifted by m + bunboZure to centre it under the wider
                    ' numerator.
                    For u = 0 To s2.Length - 1
                        If s2.Substring(u, 1) >= "a" And s2.Substring(u, 1) <= "z" Then
                            g.DrawString(s2.Substring(u, 1), fntcc, Brushes.Black, xx + d + 5 + m + bunboZure + 15 * u, 23 + yy - 12 - 5 + 2)
                        Else
                            If s2.Substring(u, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + d + 5 + m + bunboZure + 15 * u, 23 + yy - 12 + 2)
                            ElseIf s2.Substring(u, 1) = "ß" Then                         'ルート小戻し
                                g.DrawString("√", fnt, Brushes.Black, xx + d + 5 + m + bunboZure + 15 * u, 23 + yy - 8)
                                dr = True
                                g.DrawLine(pen1b, xx + d + 15 + m + bunboZure + 15 * (u + 1), 25 + yy - 9, xx + d + 15 + m + bunboZure + 15 * (u + 1) + 10, 25 + yy - 9)
                            ElseIf s2.Substring(u, 1) = "á" Then                         'ルート大戻し
                                g.DrawString("√", fnt, Brushes.Black, xx + d + 5 + m + bunboZure + 15 * u, 23 + yy - 8)
                                dr = True
                                g.DrawLine(pen1b, xx + d + 15 + m + bunboZure + 15 * (u + 1), 25 + yy - 9, xx + d + 15 + m + bunboZure + 15 * (u + 1) + 25, 25 + yy - 9)
                            Else
                                If dr = False Then
                                    g.DrawString(s2.Substring(u, 1), fnt, Brushes.Black, xx + d + 5 + m + bunboZure + 15 * u, 23 + yy - 12)
                                Else
                                    g.DrawString(s2.Substring(u, 1), fnt, Brushes.Black, xx + d + 5 + m + bunboZure + 15 * u, 23 + yy - 8)
                                End If
                            End If
                        End If
                    Next
                    ' The numerator width is used the same way. Three characters give j = 47, and
                    ' d grows by 54 plus ruutoHaba, where ruutoHaba is 6 when a root is present.
                    j = s1.Length * 14 + 5                                                                      '上段文字列数
                    g.DrawLine(pen1b, xx + d + 5, 25 + yy - 12, xx + d + j + 7 + ruutoHaba, 25 + yy - 12)          '下段文字に下線をつける
                    d = d + j + 7 + 5 + ruutoHaba - 5
                    ' The fraction counts as its numerator length plus 1 toward the su * 2 limit.
                    e = e + s1.Length + 1
                End If
            Else
                ' Any other character is drawn in fnt. When LenB of it equals its Length, it
                ' advances 14 px and counts 1; otherwise it advances 28 px (12 for °) and counts
                ' 2.
                g.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + d, yy)
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    d = d + 14
                    e = e + 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        d = d + 12
                    Else
                        d = d + 28
                    End If
                    e = e + 2
                End If
            End If
            ' Wrap check after each item: with su = 10, the line breaks once e reaches 20 or d
            ' exceeds 270 px.
            If e >= su * 2 Or d > 27 * su Then
                ' If the next character is 。 ， , or ｡, it is drawn at the end of this line rather
                ' than opening the next one; the appended space keeps st in step with the loop
                ' count after the extra Remove.
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + d, yy)
                    st = st + " "
                    st = st.Remove(0, 1)
                End If
                h = d
                e = 0
                yy = yy + f
                d = 0
            End If
            ' Drops the character or closing delimiter just handled.
            st = st.Remove(0, 1)
        Next c
        ' Only the local scratch image and its Graphics are freed here.
        g3.Dispose() : bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Creates what the mon routines, syoki, Gyou2, Gyou23 and 3題印刷 draw with and fill.
    ''' </summary>
    Private Sub Form21_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sets up state in dependency order: fonts and pens first, drawing surfaces next, then the
        ' arrays, and syoki runs last, after all of them exist.
        rnd = New Random()
        ' The fonts and pen1b that Gyou2 draws with are the ones passed to Shotai here.
        Shotai(fnt, fnti, fntcc, fntt, fntc, pen1b, pen2b)
        ' The g passed here is the field that Gyou2 draws on outside of SheetGyou.
        img = Gamen(1300, 600, g)
        pic = Gamen(600, 600, pg)
        img3 = Gamen(PictureBox3.Width, PictureBox3.Height, g3)
        img2 = Gamen(600, 600, g2)
        Gamen(600, 600, g22)
        img4 = Gamen(600, 600, g4)
        img5 = Gamen(1300, 600, g5)
        ' Waku runs for numbers 1 to 3, each time with its own numbered g4c, g4k and g5 arguments
        ' and the shared img4c, img4k and img5n.
        Waku(1, img4c, img4k, img5n, g4c1, g4k1, g51)
        Waku(2, img4c, img4k, img5n, g4c2, g4k2, g52)
        Waku(3, img4c, img4k, img5n, g4c3, g4k3, g53)
        ' ReDim without Preserve creates fresh arrays of 21 and 61 elements (indices 0 to 20 and 0
        ' to 60), discarding earlier contents.
        ReDim monst(20), mkota(20), stkota(20), miti(20), itist(20)
        ReDim mondai(60), monstkota(60), monkotas(60), moniti(60)
        syoki()
    End Sub

    ''' <summary>
    ''' Draws st with this form's own renderer, Gyou2, or Gyou23 when kotae, onto a sheet of 3題印刷
    ''' in font f instead of onto PictureBox1 or PictureBox3.
    ''' </summary>
    Public Sub SheetGyou(sheet As Graphics, f As Font, xx As Integer, yy As Integer, st As String, su As Integer, kotae As Boolean)
        ' Keeps the form's g, g3 and fnt so they can be put back after drawing on the sheet.
        Dim g0 As Graphics = g, g30 As Graphics = g3, f0 As Font = fnt
        g = sheet : g3 = sheet : fnt = f
        ' kotae picks Gyou23, otherwise Gyou2; xx, yy, st and su pass through unchanged.
        If kotae Then Gyou23(xx, yy, st, su) Else Gyou2(xx, yy, st, su)
        ' Restoring here returns later form drawing to the form's own surface and font.
        g = g0 : g3 = g30 : fnt = f0
    End Sub
End Class

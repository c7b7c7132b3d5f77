' Builds circle-geometry proof exercises and assembles three of them into sheets. mon12 draws a
' random figure, then fills the shared arrays monst, stkota, mkota, itist and miti with the
' blanked proof, the full proof, the blank answers and their layout, and shows img in PictureBox1.
' Other buttons call mon1–mon11. Button7 reads miti(16) to decide how the answers from mkota or
' stkota are laid out into PictureBox3. Button8 runs up to three chosen problems in turn. After
' each run it copies that problem's text and layout into a 20-entry slot and snapshots its images
' before the next problem overwrites the shared state, then reopens Form42 and Form43.
Option Strict Off
Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slot n of Button8 writes through g4cn, g4kn and g5n together, and only there in this file.
    ''' </summary>
    Dim g4c1 As Graphics
    Dim g4c2 As Graphics
    Dim g4c3 As Graphics
    Dim g4k1 As Graphics
    Dim g4k2 As Graphics
    Dim g4k3 As Graphics
    ''' <summary>
    ''' Button8 copies img4 and img5 into the current slot, then fills white rectangles through g4
    ''' (600×600) and g5 (1300×600) before the next problem runs.
    ''' </summary>
    Public img4 As Bitmap
    Dim g4 As Graphics
    Public img5 As Bitmap
    ' The per-slot snapshots that g4c1–3, g4k1–3 and g51–53 draw into, for the sheets of 3題印刷.
    Public img4c(3), img4k(3), img5n(3) As Bitmap
    Dim g5, g51, g52, g53 As Graphics
    ''' <summary>
    ''' Three-problem store filled by Button8: problem n uses indices 20(n−1)+1 to 20n, so these
    ''' arrays must reach index 60 before Button8 runs.
    ''' </summary>
    Public moniti() As Integer
    Public monkotas() As String
    Public mondai() As String
    Public monstkota() As String

    ''' <summary>
    ''' Three groups of radio buttons choose Button8's problems. RadioButton3–14 set the first to
    ''' 1–12, 15–26 set the second, and 27–38 set the third.
    ''' </summary>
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

    ''' <summary>
    ''' Builds problem 12. C and B end a diameter, A lies on the upper arc at a random angle, D is
    ''' midway along arc AC, and E is opposite D. F and G are where AC meets DE and BD. Then it
    ''' writes the text and layout tables that Button7 and Button8 read.
    ''' </summary>
    Public Sub mon12()
        Call syoki()
        Button18.Show()
        Dim mon(20) As String

        monnum = 12
        ' Option Strict Off lets the Double results of the trigonometry below round into these
        ' Integer arrays; x and y use indices 1–7 (C, B, A, D, E, F, G).
        Dim x(), y(), orgx, orgy, r, kaku(), eki(), i As Integer
        ReDim kaku(5), eki(2)

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        ReDim x(10), y(10)
        orgx = 300
        orgy = 300
        r = 250
        ' Angles are in degrees with screen y pointing down, so angles 200–229 put A above the
        ' centre, between B (180) and C (0).
        kaku(1) = 0
        kaku(2) = 180
        ' Random.Next excludes its upper bound, so A's angle is 200 to 229.
        kaku(3) = rnd.Next(200, 230)
        ' D's angle is halfway from A's angle to 360. For 221: (360−221)/2 = 69.5, so 290.5 is
        ' assigned and rounds to even, giving 290.
        kaku(4) = (360 - kaku(3)) / 2 + kaku(3)
        For i = 1 To 4
            ' Example for angle 220: x = 300 + 250·cos 220° ≈ 108.5, which rounds to 108, and y =
            ' 300 + 250·sin 220° ≈ 139.3, which rounds to 139.
            x(i) = orgx + r * Math.Cos(kaku(i) / 180 * Math.PI)
            y(i) = orgy + r * Math.Sin(kaku(i) / 180 * Math.PI)
        Next
        ' E is D reflected through O, so E stays on the circle and DE passes through the centre.
        x(5) = orgx - (x(4) - orgx)
        y(5) = orgy + (orgy - y(4))
        ' Kouten receives line C–A and line E–D. Elements 1 and 2 of its result become F; the
        ' second call, with line B–D, gives G.
        eki = Kouten(x(1), y(1), x(3), y(3), x(5), y(5), x(4), y(4))
        x(6) = eki(1)
        y(6) = eki(2)
        eki = Kouten(x(1), y(1), x(3), y(3), x(2), y(2), x(4), y(4))
        x(7) = eki(1)
        y(7) = eki(2)

        pg.DrawArc(pen2b, orgx - r, orgy - r, 2 * r, 2 * r, 0, 360)
        pg.DrawLine(pen2b, x(1), y(1), x(2), y(2))
        pg.DrawLine(pen2b, x(2), y(2), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(3), y(3))
        pg.DrawLine(pen2b, x(4), y(4), x(5), y(5))
        pg.DrawLine(pen2b, x(4), y(4), x(2), y(2))
        pg.DrawLine(pen2b, x(4), y(4), x(1), y(1))
        pg.DrawLine(pen2b, x(4), y(4), x(3), y(3))
        pg.DrawLine(pen2b, x(1), y(1), x(5), y(5))
        ' GKoEkigo is called for the spans A→D (kaku(3) to kaku(4)) and D→C (kaku(4) to 360),
        ' which are the two equal arcs the proof relies on.
        Call GKoEkigo(orgx, orgy, r, kaku(3), kaku(4))
        Call GKoEkigo(orgx, orgy, r, kaku(4), 360)
        pg.FillEllipse(Brushes.Black, orgx - 4, orgy - 4, 8, 8)
        ' Each label is offset from its point by a fixed amount, so it sits outside the figure
        ' near that point.
        pg.DrawString("A", fntc, Brushes.Black, x(3) - 32, y(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, x(2) - 45, y(2) - 22)
        pg.DrawString("C", fntc, Brushes.Black, x(1) + 5, y(1) - 22)
        pg.DrawString("D", fntc, Brushes.Black, x(4) - 22, y(4) - 45)
        pg.DrawString("E", fntc, Brushes.Black, x(5) - 32, y(5) + 5)
        pg.DrawString("F", fntc, Brushes.Black, x(6) + 5, y(6) - 30)
        pg.DrawString("G", fntc, Brushes.Black, x(7) - 22, y(7) + 5)
        pg.DrawString("O", fntc, Brushes.Black, orgx - 5, orgy + 5)

        ' mon(1) is the fill-in statement. mon(20) is the full proof statement; it is only copied
        ' into monst(20) for Button8.
        mon(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△CEDが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(20) = "　円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△CEDが相似であることを証明しなさい。"

        ' stkota(1) repeats mon(1). stkota(2–12) hold the complete proof lines that mon(2–12) show
        ' with numbered blanks ( n ).
        stkota(1) = "　下の文は，円Oの円周上に点A～Eがあり，線分BC,DEは中心Oを通り，点Dは弧ACの中間にある。線分ACとDE,ACとBDの交点をそれぞれF,Gとしたとき，△ABGと△CEDが相似であることを証明したものである。(　　)に適語を入れなさい。"
        mon(2) = "△ABGと( 1 )で"
        mon(3) = "  ¢AD¢=¢DC¢より，( 2 )に対する( 3 )は等しいので"
        mon(4) = "　∠ABG=( 4 )・・・・①"
        mon(5) = "　( 5 )の( 6 )は90°より"
        mon(6) = "　　∠BAG=( 7 )・・・・②"
        mon(7) = "　　( 8 )=90°・・・・③"
        mon(8) = "　②,③)より，( 9 )・・・・④"
        mon(9) = "①,④より，( 10 )等しいから"
        mon(10) = "　( 11 )"
        mon(11) = "　"
        mon(12) = "　"

        stkota(2) = "△ABGと△CEDで"
        stkota(3) = "  ¢AD¢=¢DC¢より，等しい弧に対する円周角は等しいので"
        stkota(4) = "　∠ABG=∠CED・・・・①"
        stkota(5) = "　半円の円周角は90°より"
        stkota(6) = "　　∠BAG=90°・・・・②"
        stkota(7) = "　　∠ECD=90°・・・・③"
        stkota(8) = "　②,③)より，∠BAG=∠ECD・・・・④"
        stkota(9) = "①,④より，２組の角がそれぞれ等しいから"
        stkota(10) = "　△ABG∽△CED"
        stkota(11) = "　"
        stkota(12) = "　"

        ' mkota(n) is the answer for blank ( n ), so 11 entries here; Button7 prints the non-empty
        ' ones.
        mkota(1) = "△CED"
        mkota(2) = "等しい弧"
        mkota(3) = "円周角"
        mkota(4) = "∠CED"
        mkota(5) = "半円"
        mkota(6) = "円周角"
        mkota(7) = "90°"
        mkota(8) = "∠ECD"
        mkota(9) = "∠BAG=∠ECD"
        mkota(10) = "２組の角がそれぞれ"
        mkota(11) = "△ABG∽△CED"
        ' Drawn at 890,100 in a 400×400 area; miti(17–19) record those same numbers.
        g.DrawImage(pic, 890, 100, 400, 400)
        ' The statement goes at the top. mon(2) is at y=140, and mon(k) for k≥3 is at 40·(k+1)+20
        ' (mon(3) at 180). That is the same formula stored into miti below.
        Call Gyou2(0, 0, "問", 5)
        Call Gyou2(20, 0, mon(1), 45)
        Call Gyou2(60, 140, mon(2), 44)
        Call Gyou2(60, 40 * 4 + 20, mon(3), 44)
        Call Gyou2(60, 40 * 5 + 20, mon(4), 44)
        Call Gyou2(60, 40 * 6 + 20, mon(5), 44)
        Call Gyou2(60, 40 * 7 + 20, mon(6), 44)
        Call Gyou2(60, 40 * 8 + 20, mon(7), 44)
        Call Gyou2(60, 40 * 9 + 20, mon(8), 44)
        Call Gyou2(60, 40 * 10 + 20, mon(9), 44)
        Call Gyou2(60, 40 * 11 + 20, mon(10), 44)
        Call Gyou2(60, 40 * 12 + 20, mon(11), 44)
        Call Gyou2(60, 40 * 13 + 20, mon(12), 44)

        ' Each value encodes where Button7 prints answer k. Below 1000 it is the x of the first
        ' row; 1000–1999 is row +50 with x = value−1000; 2000–2999 is row +100. Example:
        ' itist(7)=1600 gives x 600, y 50, and itist(11)=2700 gives x 700, y 100.
        itist(1) = 0
        itist(2) = 300
        itist(3) = 600
        itist(4) = 900
        itist(5) = 1000
        itist(6) = 1300
        itist(7) = 1600
        itist(8) = 1900
        itist(9) = 2000
        itist(10) = 2300
        itist(11) = 2700


        ' monst is the copy Button8 later moves into mondai.
        For k As Integer = 1 To 20
            monst(k) = mon(k)
        Next


        ' miti(1–12) repeat the y positions used for mon(1–12) above.
        miti(1) = 0
        miti(2) = 140
        For k As Integer = 3 To 12
            miti(k) = 40 * (k + 1) + 20
        Next

        ' Button7 reads this as its mode z; 3 selects numbered answers, with lines starting "問"
        ' left unnumbered.
        miti(16) = 3

        ' miti(17–19) repeat the picture size and position used in DrawImage. miti(20) repeats the
        ' 44 passed to Gyou2.
        miti(17) = 400

        miti(18) = 890
        miti(19) = 100
        miti(20) = 44
        ' PictureBox1_Click can copy this image to the clipboard.
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Button1–Button6 and Button10–Button15 each start one problem. The order does not follow the
    ''' button numbers; for example, Button6 runs mon4 and Button4 runs mon6.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call mon1()
    End Sub
    ''' <summary>
    ''' Prints the answers for the current problem into PictureBox3, in a layout chosen by miti(16).
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim z, k As Integer
        z = miti(16)
        ' Mode 2 prints every non-empty mkota entry as "(k) answer" at the place decoded from
        ' itist(k). k runs to 14, so mkota and itist need indices up to 14.
        If z = 2 Then
            For k = 1 To 14
                If mkota(k) = "" Then

                Else
                    Select Case itist(k)
                        ' An itist value of 3000 or more matches no case, and that answer is not
                        ' printed.
                        Case < 1000
                            Call Gyou23(itist(k), 0, "(" + k.ToString + ") " + mkota(k), 44)
                        Case 1000 To 1999
                            Call Gyou23(itist(k) - 1000, +50, "(" + k.ToString + ") " + mkota(k), 44)
                        Case 2000 To 2999
                            Call Gyou23(itist(k) - 2000, +100, "(" + k.ToString + ") " + mkota(k), 44)
                    End Select
                End If
            Next

        ElseIf z >= 3 And z <= 4 Then
            For k = 1 To 14
                If mkota(k) = "" Then
                Else
                    ' The empty check above guarantees at least one character for Substring;
                    ' entries starting with "問" are printed without a number.
                    If mkota(k).Substring(0, 1) = "問" Then
                        Select Case itist(k)
                            Case < 1000
                                Call Gyou23(itist(k), 0, mkota(k), 44)
                            Case 1000 To 1999
                                Call Gyou23(itist(k) - 1000, +50, mkota(k), 44)
                            Case 2000 To 2999
                                Call Gyou23(itist(k) - 2000, +100, mkota(k), 44)
                        End Select
                    Else
                        Select Case itist(k)
                            Case < 1000
                                Call Gyou23(itist(k), 0, "(" + k.ToString + ") " + mkota(k), 44)
                            Case 1000 To 1999
                                Call Gyou23(itist(k) - 1000, +50, "(" + k.ToString + ") " + mkota(k), 44)
                            Case 2000 To 2999
                                Call Gyou23(itist(k) - 2000, +100, "(" + k.ToString + ") " + mkota(k), 44)
                        End Select
                    End If
                End If

            Next
        Else
            For k = 2 To 4
                If stkota(k) = "" Then

                Else
                    Call Gyou23(itist(k), (k - 2) * 40, stkota(k), 25)
                End If
            Next
            For k = 5 To 7
                If stkota(k) = "" Then

                Else
                    Call Gyou23(itist(k) + 400, (k - 5) * 40, stkota(k), 25)
                End If
            Next
            Call Gyou23(750, 3 * 30, "     答え" + mkota(1), 20)
        End If

        ' Shows img3 in PictureBox3.
        PictureBox3.Image = img3

    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call mon2()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Call mon3()
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Call mon4()
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Call mon5()
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Call mon6()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Call mon7()
    End Sub
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Call mon8()
    End Sub
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Call mon9()
    End Sub
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Call mon10()
    End Sub
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Call mon11()
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Call mon12()
    End Sub

    ''' <summary>
    ''' Generates up to three problems into slots 1–3. If no button in a group is checked, mo(n)
    ''' stays 0, no problem runs, and that slot copies whatever the shared arrays still hold.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim mo(3) As Integer
        If RadioButton3.Checked Then mo(1) = 1
        If RadioButton4.Checked Then mo(1) = 2
        If RadioButton5.Checked Then mo(1) = 3
        If RadioButton6.Checked Then mo(1) = 4
        If RadioButton7.Checked Then mo(1) = 5
        If RadioButton8.Checked Then mo(1) = 6
        If RadioButton9.Checked Then mo(1) = 7
        If RadioButton10.Checked Then mo(1) = 8
        If RadioButton11.Checked Then mo(1) = 9
        If RadioButton12.Checked Then mo(1) = 10
        If RadioButton13.Checked Then mo(1) = 11
        If RadioButton14.Checked Then mo(1) = 12
        If RadioButton15.Checked Then mo(2) = 1
        If RadioButton16.Checked Then mo(2) = 2
        If RadioButton17.Checked Then mo(2) = 3
        If RadioButton18.Checked Then mo(2) = 4
        If RadioButton19.Checked Then mo(2) = 5
        If RadioButton20.Checked Then mo(2) = 6
        If RadioButton21.Checked Then mo(2) = 7
        If RadioButton22.Checked Then mo(2) = 8
        If RadioButton23.Checked Then mo(2) = 9
        If RadioButton24.Checked Then mo(2) = 10
        If RadioButton25.Checked Then mo(2) = 11
        If RadioButton26.Checked Then mo(2) = 12
        If RadioButton27.Checked Then mo(3) = 1
        If RadioButton28.Checked Then mo(3) = 2
        If RadioButton29.Checked Then mo(3) = 3
        If RadioButton30.Checked Then mo(3) = 4
        If RadioButton31.Checked Then mo(3) = 5
        If RadioButton32.Checked Then mo(3) = 6
        If RadioButton33.Checked Then mo(3) = 7
        If RadioButton34.Checked Then mo(3) = 8
        If RadioButton35.Checked Then mo(3) = 9
        If RadioButton36.Checked Then mo(3) = 10
        If RadioButton37.Checked Then mo(3) = 11
        If RadioButton38.Checked Then mo(3) = 12
        Select Case mo(1)
            Case 1
                Call mon1()
            Case 2
                Call mon2()
            Case 3
                Call mon3()
            Case 4
                Call mon4()
            Case 5
                Call mon5()
            Case 6
                Call mon6()
            Case 7
                Call mon7()
            Case 8
                Call mon8()
            Case 9
                Call mon9()
            Case 10
                Call mon10()
            Case 11
                Call mon11()
            Case 12
                Call mon12()
        End Select
        ' Slot 1 is indices 1–20. This copy must come before the next problem call, which
        ' overwrites monst, stkota, mkota and miti.
        For i As Integer = 1 To 20
            mondai(i) = monst(i)
            monstkota(i) = stkota(i)
            monkotas(i) = mkota(i)
            moniti(i) = miti(i)
        Next
        ' Each image is copied into the slot before its area is filled white, so the next problem
        ' draws on a blank area and the snapshot keeps this one.
        g4c1.DrawImage(pic, 0, 0) : pg.FillRectangle(Brushes.White, 0, 0, 600, 600) : g4k1.DrawImage(img4, 0, 0) : g4.FillRectangle(Brushes.White, 0, 0, 600, 600) : g51.DrawImage(img5, 0, 0) : g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        Select Case mo(2)
            Case 1
                Call mon1()
            Case 2
                Call mon2()
            Case 3
                Call mon3()
            Case 4
                Call mon4()
            Case 5
                Call mon5()
            Case 6
                Call mon6()
            Case 7
                Call mon7()
            Case 8
                Call mon8()
            Case 9
                Call mon9()
            Case 10
                Call mon10()
            Case 11
                Call mon11()
            Case 12
                Call mon12()
        End Select

        For i As Integer = 1 To 20
            mondai(i + 20) = monst(i)
            monstkota(i + 20) = stkota(i)
            monkotas(i + 20) = mkota(i)
            moniti(i + 20) = miti(i)
        Next
        ' Same copy-then-clear for slot 2; the order of the three pairs differs, but each copy
        ' still precedes its clear.
        g52.DrawImage(img5, 0, 0) : g5.FillRectangle(Brushes.White, 0, 0, 1300, 600) : g4c2.DrawImage(pic, 0, 0) : pg.FillRectangle(Brushes.White, 0, 0, 600, 600) : g4k2.DrawImage(img4, 0, 0) : g4.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Select Case mo(3)
            Case 1
                Call mon1()
            Case 2
                Call mon2()
            Case 3
                Call mon3()
            Case 4
                Call mon4()
            Case 5
                Call mon5()
            Case 6
                Call mon6()
            Case 7
                Call mon7()
            Case 8
                Call mon8()
            Case 9
                Call mon9()
            Case 10
                Call mon10()
            Case 11
                Call mon11()
            Case 12
                Call mon12()
        End Select

        For i As Integer = 1 To 20
            mondai(i + 40) = monst(i)
            monstkota(i + 40) = stkota(i)
            monkotas(i + 40) = mkota(i)
            moniti(i + 40) = miti(i)
        Next
        g4c3.DrawImage(pic, 0, 0) : pg.FillRectangle(Brushes.White, 0, 0, 600, 600) : g4k3.DrawImage(img4, 0, 0) : g4.FillRectangle(Brushes.White, 0, 0, 600, 600) : g53.DrawImage(img5, 0, 0) : g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        ' Close then Show opens Form42 and Form43 again after all three slots are filled.
        Form42.Close() : Form42.Show()
        Form43.Close() : Form43.Show()
    End Sub
    ''' <summary>
    ''' Reopens Form44.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Form44.Close() : Form44.Show()
    End Sub
    Private Sub Form71_Closed(sender As Object, e As EventArgs)
        Form42.Close()
        Form43.Close()
        Form15.Close()
        Form16.Close()
        Form17.Close()
    End Sub
    ''' <summary>
    ''' Reopens Form16 and Form25 together.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Form16.Close() : Form16.Show() : Form25.Close() : Form25.Show()
    End Sub
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Form26.Close() : Form26.Show()
    End Sub

    ''' <summary>
    ''' Asks first, and copies only when PictureBox1 holds an image. Passing True to SetDataObject
    ''' keeps the data on the clipboard after the program exits.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim result As DialogResult =
MessageBox.Show("クリックボードにコピーしますか？",
                "",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Information)
        If result = DialogResult.Yes Then
            With PictureBox1
                If Not .Image Is Nothing Then
                    Clipboard.SetDataObject(.Image, True)
                    MessageBox.Show("クリックボードにコピーしました。")
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Button18 is made visible by mon12; it reopens Form26, Form45, Form46 and Form47.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Form26.Close() : Form26.Show() : Form45.Close() : Form45.Show() : Form46.Close() : Form46.Show() : Form47.Close() : Form47.Show()
    End Sub

    ''' <summary>
    ''' Reopens Form16 alone, unlike Button9, which also reopens Form25.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        Form16.Close() : Form16.Show()
    End Sub
End Class

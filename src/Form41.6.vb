Partial Public Class Form41
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds problem 2, which proves triangle AEG similar to triangle GIC and then asks two
    ''' follow-up questions on similar triangles and an area ratio.
    ''' </summary>
    Sub mon2()

        syoki()

        Button9.Show()

        ' Local text lines use indexes 1 to 20. Index 0 is never set, and any slot left unset
        ' stays Nothing when it is copied to monst at the end.
        Dim monmon(20) As String

        monnum = 2

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim menx(10) As Integer
        Dim meny(10) As Integer

        Dim s(2) As Integer

        ' B is fixed at (100,500) and C lies on the same baseline y=500 with x from 400 to 499, so
        ' BC is horizontal. A sits on y=100 with x from 100 to 499.
        menx(1) = 100
        meny(1) = 500

        menx(2) = rnd.Next(400, 500)
        meny(2) = 500

        menx(3) = rnd.Next(100, 500)
        meny(3) = 100
        ' The upper bound of Next is exclusive, so each ratio part is 1 to 4.
        Dim i = rnd.Next(1, 5)
        Dim j = rnd.Next(1, 5)
        Dim k = rnd.Next(1, 5)

        Dim int As Integer
        int = 1

        ' Keeps the largest p from 1 to 5 that divides all three parts. This is their greatest
        ' common divisor, since none exceeds 4. For example, 2:4:2 gives int=2 and reduces to
        ' 1:2:1, so the ratio shown in the text is in lowest terms.
        For p = 1 To 5

            If i Mod p = 0 And
                    j Mod p = 0 And
                    k Mod p = 0 Then
                int = p

            End If
        Next

        ' The division is exact because int divides each part, so storing the result back into the
        ' Integer loses nothing.
        i = i / int
        j = j / int
        k = k / int

        ' D and E lie on AB at fractions i/(i+j+k) and (i+j)/(i+j+k) of the way from A, and F and
        ' G sit on AC the same way, so DF and EG are parallel to BC. For example, with
        ' A=(300,100), C=(460,500) and ratio 1:2:1 this gives D=(250,200), E=(150,400),
        ' F=(340,200) and G=(420,400). The quotients are Doubles that are rounded when stored.
        menx(4) = menx(3) - ((menx(3) - menx(1)) * i) / (i + j + k)
        meny(4) = meny(3) + ((meny(1) - meny(3)) * i) / (i + j + k)
        menx(5) = menx(3) - ((menx(3) - menx(1)) * (i + j)) / (i + j + k)
        meny(5) = meny(3) + ((meny(1) - meny(3)) * (i + j)) / (i + j + k)

        menx(6) = menx(3) - ((menx(3) - menx(2)) * i) / (i + j + k)
        meny(6) = meny(3) + ((meny(2) - meny(3)) * i) / (i + j + k)
        menx(7) = menx(3) - ((menx(3) - menx(2)) * (i + j)) / (i + j + k)
        meny(7) = meny(3) + ((meny(2) - meny(3)) * (i + j)) / (i + j + k)

        menx(8) = menx(1) + menx(6) - menx(4)
        meny(8) = 500
        menx(9) = menx(1) + menx(7) - menx(5)
        meny(9) = 500

        ' J is read from elements 1 and 2 of Kouten's result, with the endpoints of EG and of FH
        ' passed in.
        s = Kouten(menx(5), meny(5), menx(7), meny(7),
                   menx(6), meny(6), menx(8), meny(8))

        menx(10) = s(1)
        meny(10) = s(2)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        ' Draws triangle ABC, then DF, EG, FH and GI. Each label is offset outward from its point
        ' so it does not sit on a line.
        pg.DrawLine(pen2b, menx(1), meny(1), menx(2), meny(2))
        pg.DrawLine(pen2b, menx(2), meny(2), menx(3), meny(3))
        pg.DrawLine(pen2b, menx(1), meny(1), menx(3), meny(3))

        pg.DrawLine(pen2b, menx(4), meny(4), menx(6), meny(6))
        pg.DrawLine(pen2b, menx(5), meny(5), menx(7), meny(7))
        pg.DrawLine(pen2b, menx(6), meny(6), menx(8), meny(8))
        pg.DrawLine(pen2b, menx(7), meny(7), menx(9), meny(9))

        pg.DrawString("A", fntc, Brushes.Black, menx(3) - 22, meny(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, menx(1) - 45, meny(1) + 5)
        pg.DrawString("C", fntc, Brushes.Black, menx(2) + 5, meny(2) + 5)

        pg.DrawString("D", fntc, Brushes.Black, menx(4) - 45, meny(4) - 22)
        pg.DrawString("E", fntc, Brushes.Black, menx(5) - 45, meny(5) - 22)
        pg.DrawString("F", fntc, Brushes.Black, menx(6) + 5, meny(6) - 22)
        pg.DrawString("G", fntc, Brushes.Black, menx(7) + 5, meny(7) - 22)
        pg.DrawString("H", fntc, Brushes.Black, menx(8) - 22, meny(8) + 5)
        pg.DrawString("I", fntc, Brushes.Black, menx(9) - 22, meny(9) + 5)
        pg.DrawString("J", fntc, Brushes.Black, menx(10) - 22, meny(10) - 45)

        Dim n, d As Integer

        n = i
        d = i + j + k

        int = 1

        For p = 1 To 20

            If n Mod p = 0 And
                    d Mod p = 0 Then
                int = p

            End If
        Next

        n = n / int
        d = d / int

        '面積比


        Dim ADF, FHC, DBHF As Integer
        ' Triangle ADF is similar to ABC with ratio i:(i+j+k), and FHC with ratio (j+k):(i+j+k).
        ' Their areas are therefore i² and (j+k)² out of (i+j+k)², and parallelogram DBHF takes
        ' the rest. For 1:2:1 this gives ADF=1, FHC=9 and DBHF=16-1-9=6.
        ADF = i * i
        FHC = (j + k) * (j + k)
        DBHF = (i + j + k) * (i + j + k) - ADF - FHC

        ' Reduces the three areas by their largest common divisor up to 20. For example, ratio
        ' 2:1:1 gives areas 4, 4 and 8 with int=4, so the answer reads ADF:DBHF:FHC=1:2:1.
        int = 1

        For p = 1 To 20

            If ADF Mod p = 0 And
                    FHC Mod p = 0 And
                    DBHF Mod p = 0 Then
                int = p

            End If
        Next

        ADF = ADF / int
        FHC = FHC / int
        DBHF = DBHF / int

        ' monmon(1) is the fill-in version of the statement and monmon(20) the plain prove-it
        ' version. stkota(1) repeats monmon(1) so the answer sheet opens with the same statement.
        monmon(1) = "　下の文は，△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" & i.ToString & ":" & j.ToString & ":" & k.ToString & "のとき，EGとFHの交点をJとし△AEGと△GICが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        monmon(20) = "　△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" & i.ToString & ":" & j.ToString & ":" & k.ToString & "のとき，EGとFHの交点をJとし△AEGと△GICが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" & i.ToString & ":" & j.ToString & ":" & k.ToString & "のとき，EGとFHの交点をJとし△AEGと△GICが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"

        ' These are proof lines with numbered blanks. stkota holds the same lines completed, and
        ' mkota(n) holds the answer for blank n, so all three must be edited together.
        monmon(2) = "△AEGと( 1 )で"
        monmon(3) = "　AE:EB=AG:GCより，EG//( 2 )"
        monmon(4) = "　　平行なら同位角が等しいから，∠AGE=( 3 )・・・・①"
        monmon(5) = "　CG:GA=CI:IBより，( 4 )"
        monmon(6) = "　　平行なら同位角が等しいから，∠GAE=( 5 )・・・・②"
        monmon(7) = "①,②より，( 6 )等しいから"
        monmon(8) = "　( 7 )"
        monmon(9) = "　"

        stkota(2) = "△AEGと△GICで"
        stkota(3) = "　AE:EB=AG:GCより，EG//BC"
        stkota(4) = "　　平行なら同位角が等しいから，∠AGE=∠GCI・・・・①"
        stkota(5) = "　CG:GA=CI:IBより，GI//AB"
        stkota(6) = "　　平行なら同位角が等しいから，∠GAE=∠CGI・・・・②"
        stkota(7) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(8) = "　△AEG∽△GIC"

        stkota(9) = "　"
        mkota(1) = "△GIC"
        mkota(2) = "BC"
        mkota(3) = "∠GCI"
        mkota(4) = "GI//AB"
        mkota(5) = "∠CGI"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△AEG∽△GIC"

        ' The question 1 answer is fixed text, while question 2 uses the reduced areas computed
        ' above.
        monmon(10) = "問1　△ABCと相似な三角形をすべて答えなさい。"
        monmon(11) = "　"
        monmon(12) = "問2　△ADF:四角形DBHF:△FHCの面積を比を答えなさい。"
        stkota(10) = "問1　△ABCと相似な三角形をすべて答えなさい。"

        stkota(11) = "   　　　　答え　△ADF,△AEG,△FJG,△FHC,△GIC "
        stkota(12) = "問2　△ADF:四角形DBHF:△FHCの面積を比を答えなさい。"

        stkota(13) = "   　　　　答え　△ADF:四角形DBHF:△FHC=" & ADF.ToString & ":" & DBHF.ToString & ":" & FHC.ToString
        mkota(8) = "問1 △ADF,△AEG,△FJG,△FHC,△GIC"

        mkota(9) = "問2 △ADF:四角形DBHF:△FHC=" & ADF.ToString & ":" & DBHF.ToString & ":" & FHC.ToString


        ' pic is drawn into g at (800,30), scaled to 500x500. These numbers equal miti(18),
        ' miti(19) and miti(17).
        g.DrawImage(pic, 800, 30, 500, 500)

        ' Proof rows are placed at y=100 to 500 in steps of 40, the same values stored in miti(2)
        ' to miti(12) below, so a layout change must touch both.
        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, monmon(1), 45)

        Gyou2(60, 100, monmon(2), 44)
        Gyou2(60, 140, monmon(3), 44)
        Gyou2(60, 180, monmon(4), 44)
        Gyou2(60, 220, monmon(5), 44)
        Gyou2(60, 260, monmon(6), 44)
        Gyou2(60, 300, monmon(7), 44)
        Gyou2(60, 340, monmon(8), 44)
        Gyou2(60, 380, monmon(9), 44)
        Gyou2(60, 420, monmon(10), 44)
        Gyou2(60, 460, monmon(11), 44)
        Gyou2(60, 500, monmon(12), 44)


        itist(1) = 0
        itist(2) = 200
        itist(3) = 400
        itist(4) = 600
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1550
        itist(8) = 2000
        itist(9) = 2550

        ' Copies all twenty slots, including unset ones, into the form-level monst so the text
        ' outlives this routine.
        For p = 1 To 20
            monst(p) = monmon(p)
        Next


        miti(1) = 0

        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300
        miti(8) = 340
        miti(9) = 380
        miti(10) = 420
        miti(11) = 460
        miti(12) = 500
        miti(13) = 540

        ' miti(20)=44 equals the last argument given to Gyou2 for the proof rows.
        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30
        miti(20) = 44

        ' Assigning img is the final step, after all drawing is done.
        PictureBox1.Image = img

    End Sub


    ''' <summary>
    ''' Uses the same construction, random ranges and follow-up answers as mon2. Only the proved
    ''' pair differs, triangle ABC similar to triangle FJG through FH//AB and EG//BC, along with
    ''' monnum=3.
    ''' </summary>
    Sub mon3()

        syoki()

        Button9.Show()

        Dim monmon(20) As String

        monnum = 3

        g.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Dim menx(10) As Integer
        Dim meny(10) As Integer

        Dim s(2) As Integer

        menx(1) = 100
        meny(1) = 500

        menx(2) = rnd.Next(400, 500)
        meny(2) = 500

        menx(3) = rnd.Next(100, 500)
        meny(3) = 100
        Dim i = rnd.Next(1, 5)
        Dim j = rnd.Next(1, 5)
        Dim k = rnd.Next(1, 5)

        Dim int As Integer
        int = 1

        For p = 1 To 5

            If i Mod p = 0 And
                    j Mod p = 0 And
                    k Mod p = 0 Then
                int = p

            End If
        Next

        i = i / int
        j = j / int
        k = k / int

        menx(4) = menx(3) - ((menx(3) - menx(1)) * i) / (i + j + k)
        meny(4) = meny(3) + ((meny(1) - meny(3)) * i) / (i + j + k)
        menx(5) = menx(3) - ((menx(3) - menx(1)) * (i + j)) / (i + j + k)
        meny(5) = meny(3) + ((meny(1) - meny(3)) * (i + j)) / (i + j + k)

        menx(6) = menx(3) - ((menx(3) - menx(2)) * i) / (i + j + k)
        meny(6) = meny(3) + ((meny(2) - meny(3)) * i) / (i + j + k)
        menx(7) = menx(3) - ((menx(3) - menx(2)) * (i + j)) / (i + j + k)
        meny(7) = meny(3) + ((meny(2) - meny(3)) * (i + j)) / (i + j + k)

        menx(8) = menx(1) + menx(6) - menx(4)
        meny(8) = 500
        menx(9) = menx(1) + menx(7) - menx(5)
        meny(9) = 500

        ' J matters in this problem because the proof names triangle FJG.
        s = Kouten(menx(5), meny(5), menx(7), meny(7),
                   menx(6), meny(6), menx(8), meny(8))

        menx(10) = s(1)
        meny(10) = s(2)

        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)

        pg.DrawLine(pen2b, menx(1), meny(1), menx(2), meny(2))
        pg.DrawLine(pen2b, menx(2), meny(2), menx(3), meny(3))
        pg.DrawLine(pen2b, menx(1), meny(1), menx(3), meny(3))

        pg.DrawLine(pen2b, menx(4), meny(4), menx(6), meny(6))
        pg.DrawLine(pen2b, menx(5), meny(5), menx(7), meny(7))
        pg.DrawLine(pen2b, menx(6), meny(6), menx(8), meny(8))
        pg.DrawLine(pen2b, menx(7), meny(7), menx(9), meny(9))

        pg.DrawString("A", fntc, Brushes.Black, menx(3) - 22, meny(3) - 45)
        pg.DrawString("B", fntc, Brushes.Black, menx(1) - 45, meny(1) + 5)
        pg.DrawString("C", fntc, Brushes.Black, menx(2) + 5, meny(2) + 5)

        pg.DrawString("D", fntc, Brushes.Black, menx(4) - 45, meny(4) - 22)
        pg.DrawString("E", fntc, Brushes.Black, menx(5) - 45, meny(5) - 22)
        pg.DrawString("F", fntc, Brushes.Black, menx(6) + 5, meny(6) - 22)
        pg.DrawString("G", fntc, Brushes.Black, menx(7) + 5, meny(7) - 22)
        pg.DrawString("H", fntc, Brushes.Black, menx(8) - 22, meny(8) + 5)
        pg.DrawString("I", fntc, Brushes.Black, menx(9) - 22, meny(9) + 5)
        pg.DrawString("J", fntc, Brushes.Black, menx(10) - 22, meny(10) - 45)

        Dim n, d As Integer

        n = i
        d = i + j + k

        int = 1

        For p = 1 To 20

            If n Mod p = 0 And
                    d Mod p = 0 Then
                int = p

            End If
        Next

        n = n / int
        d = d / int

        '面積比


        Dim ADF, FHC, DBHF As Integer
        ' The area logic is identical to mon2, and the same 1:2:1 example yields 1:6:9.
        ADF = i * i
        FHC = (j + k) * (j + k)
        DBHF = (i + j + k) * (i + j + k) - ADF - FHC

        int = 1

        For p = 1 To 20

            If ADF Mod p = 0 And
                    FHC Mod p = 0 And
                    DBHF Mod p = 0 Then
                int = p

            End If
        Next

        ADF = ADF / int
        FHC = FHC / int
        DBHF = DBHF / int

        ' The statement names triangles ABC and FJG, so monmon(20), stkota(1) and the proof lines
        ' below must stay consistent with it.
        monmon(1) = "　下の文は，△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" & i.ToString & ":" & j.ToString & ":" & k.ToString & "のとき，EGとFHの交点をJとし△ABCと△FJGが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"
        monmon(20) = "　△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" & i.ToString & ":" & j.ToString & ":" & k.ToString & "のとき，EGとFHの交点をJとし△ABCと△FJGが相似であることを証明しなさい。"
        stkota(1) = "　下の文は，△ABCで，AD:DE:EB=AF:FG:GC=BH:HI:IC=" & i.ToString & ":" & j.ToString & ":" & k.ToString & "のとき，EGとFHの交点をJとし△ABCと△FJGが相似であることを証明したものである。(　　)に適語を入れ，問いに答えなさい。"

        ' Blanks 1 to 7 map to mkota(1) to mkota(7). Blank 4 expects the whole parallel statement
        ' EG//BC, not a single segment.
        monmon(2) = "△ABCと( 1 )で"
        monmon(3) = "　CF:FA=CH:HBより，FH//( 2 )"
        monmon(4) = "　　平行なら同位角が等しいから，∠BAC=( 3 )・・・・①"
        monmon(5) = "　AE:EB=AG:GCより，( 4 )"
        monmon(6) = "　　平行なら同位角が等しいから，∠ACB=( 5 )・・・・②"
        monmon(7) = "①,②より，( 6 )等しいから"
        monmon(8) = "　( 7 )"
        monmon(9) = "　"

        stkota(2) = "△ABCと△FJGで"
        stkota(3) = "　CF:FA=CH:HBより，FH//AB"
        stkota(4) = "　　平行なら同位角が等しいから，∠BAC=∠JFG・・・・①"
        stkota(5) = "　AE:EB=AG:GCより，EG//BC"
        stkota(6) = "　　平行なら同位角が等しいから，∠ACB=∠FGJ・・・・②"
        stkota(7) = "①,②より，２組の角がそれぞれ等しいから"
        stkota(8) = "　△ABC∽△FJG"

        stkota(9) = "　"
        mkota(1) = "△FJG"
        mkota(2) = "AB"
        mkota(3) = "∠JFG"
        mkota(4) = "EG//BC"
        mkota(5) = "∠FGJ"
        mkota(6) = "２組の角がそれぞれ"
        mkota(7) = "△ABC∽△FJG"

        monmon(10) = "問1　△ABCと相似な三角形をすべて答えなさい。"
        monmon(11) = "　"
        monmon(12) = "問2　△ADF:四角形DBHF:△FHCの面積を比を答えなさい。"
        stkota(10) = "問1　△ABCと相似な三角形をすべて答えなさい。"

        stkota(11) = "   　　　　答え　△ADF,△AEG,△FJG,△FHC,△GIC "
        stkota(12) = "問2　△ADF:四角形DBHF:△FHCの面積を比を答えなさい。"

        stkota(13) = "   　　　　答え　△ADF:四角形DBHF:△FHC=" & ADF.ToString & ":" & DBHF.ToString & ":" & FHC.ToString
        mkota(8) = "問1 △ADF,△AEG,△FJG,△FHC,△GIC"

        mkota(9) = "問2 △ADF:四角形DBHF:△FHC=" & ADF.ToString & ":" & DBHF.ToString & ":" & FHC.ToString


        g.DrawImage(pic, 800, 30, 500, 500)

        Gyou2(0, 0, "問", 5)
        Gyou2(20, 0, monmon(1), 45)

        Gyou2(60, 100, monmon(2), 44)
        Gyou2(60, 140, monmon(3), 44)
        Gyou2(60, 180, monmon(4), 44)
        Gyou2(60, 220, monmon(5), 44)
        Gyou2(60, 260, monmon(6), 44)
        Gyou2(60, 300, monmon(7), 44)
        Gyou2(60, 340, monmon(8), 44)
        Gyou2(60, 380, monmon(9), 44)
        Gyou2(60, 420, monmon(10), 44)
        Gyou2(60, 460, monmon(11), 44)
        Gyou2(60, 500, monmon(12), 44)


        itist(1) = 0
        itist(2) = 200
        itist(3) = 400
        itist(4) = 600
        itist(5) = 800
        itist(6) = 1000
        itist(7) = 1550
        itist(8) = 2000
        itist(9) = 2550

        For p = 1 To 20
            monst(p) = monmon(p)
        Next


        miti(1) = 0

        miti(2) = 100
        miti(3) = 140
        miti(4) = 180
        miti(5) = 220
        miti(6) = 260
        miti(7) = 300
        miti(8) = 340
        miti(9) = 380
        miti(10) = 420
        miti(11) = 460
        miti(12) = 500
        miti(13) = 540

        miti(16) = 3
        miti(17) = 500
        miti(18) = 800
        miti(19) = 30
        miti(20) = 44

        ' Showing img after all drawing displays the newly generated figure and text together.
        PictureBox1.Image = img

    End Sub
End Class

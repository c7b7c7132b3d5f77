' Draws and measures triangles on this form's Graphics surfaces. SankakuW centres a triangle on a
' 600-pixel canvas, outlines it, marks its vertices, and writes chosen angles and side lengths.
' SankakuWData runs the same centring and angle measuring without drawing and returns the numbers.
' SenNum and SenNum4 draw a dotted 30-pixel arc beside a segment, on the side away from a
' reference point, and paint rotated text at the arc's top; SenNum draws on pg and SenNum4 on g4.
' SankakuW and the wrapper functions at the end reach g2 or g22 by forwarding to the Zukei
' routines. Angles are first fetched without writing and then written, with one angle derived so
' the three shown sum to 180.
Partial Public Class Form21
    Inherits Form

    ''' <summary>
    ''' Target surface for SenNum's arc pixels and label; g4 plays the same role for SenNum4.
    ''' </summary>
    Dim pg As Graphics
    Dim img2 As Bitmap
    ''' <summary>
    ''' Surface that SankakuW clears and draws on, and that the wrappers ending in 2 pass to Zukei;
    ''' SenNum and SenNum4 declare local img2 and g2 that hide this field and img2, so those two
    ''' methods never touch them.
    ''' </summary>
    Dim g2 As Graphics
    Dim g4 As Graphics
    ''' <summary>
    ''' Pen for SankakuW's three triangle sides.
    ''' </summary>
    Dim pen2b As Pen

    ''' <summary>
    ''' Returns the rounded pixel length of P1-P2. When write is True it also draws on pg a dotted
    ''' arc spanning the segment, bulging toward the side farther from (x3, y3), and centres a
    ''' rotated text label on the arc's top. With write False nothing is drawn but the same length
    ''' comes back, so a caller can get the length before choosing the text.
    ''' </summary>
    Public Function SenNum(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, us As String, st As String, fs As String, size As Integer, bai As Integer, write As Boolean) As Integer
        '戻り値:線分の長さ
        'us 逆順になっていたときにひっくり返すかどうか(true,false,auto)
        'st: 文字列がなかった時に表示する文字列
        'fs:どのフォントタイプにするか(MS,Rom,real1,real2)
        'size:文字の大きさ
        'bai 線分を小さくする倍数
        'write 文書を書かないときはfalse
        '複製
        Dim frret As Single '回転角度
        Dim sen As Integer '線分の長さ
        Dim hyou As Integer '表示する長さ(cm)
        Dim xn As Integer '中心座標
        Dim yn As Integer '中心座標
        ' CInt rounds halves to even, so a 101-pixel segment gives 50, not 51.
        Dim nagasa As Integer '真ん中から横の長さを2で割った数
        Dim hei As Integer '文字の高さ
        ' Indexed in tenths of a degree from 0 to 3600; only 300-1500 or 2100-3300 get filled,
        ' depending on the branch taken below.
        Dim txn() As Integer
        ReDim txn(3600)
        Dim tyn() As Integer
        ReDim tyn(3600)
        Dim toxn() As Integer
        ReDim toxn(3600)
        Dim toyn() As Integer  '全部の数
        ReDim toyn(3600)
        Dim rx As Integer
        Dim ry As Integer
        Dim frx As Single
        Dim fry As Single
        Dim pp As Integer
        Dim sunbai As Integer
        '文字の大きさ
        Dim gothicFont As New System.Drawing.Font("MSゴシック", size)
        Dim timesFont As New System.Drawing.Font("Times New Roman", size, FontStyle.Italic)
        Dim minchoFont As New System.Drawing.Font("ＭＳ 明朝", size)
        Dim hyoujiFont As Font
        Dim img2 As Bitmap
        Dim g2 As Graphics
        Dim x4 As Integer
        Dim y4 As Integer
        Dim img3 As Bitmap
        Dim g3 As Graphics
        Dim mojiw As Integer
        Dim mojih As Integer
        Dim szx As Single
        Dim syx As Single
        Dim sxx As Single
        Dim syy As Single
        Dim sx_4 As Single
        Dim sx_5 As Single
        Dim sx_6 As Single
        Dim sx_7 As Single
        Dim sx_8 As Single
        Dim sx_9 As Single
        Dim fpArr As PointF()

        ' "false" always swaps P1 and P2. "auto" swaps unless x2 > x1, which leaves x1 <= x2 so
        ' the text is not drawn upside down. "true" or any other text keeps the given order.
        Select Case us
            'x2 > x1 " を逆順に変える?
            Case "true"
                '何もしない
            Case "false"
                rx = x1
                ry = y1
                x1 = x2
                y1 = y2
                x2 = rx
                y2 = ry
            Case "auto"
                If x2 > x1 Then GoTo jump1
                rx = x1
                ry = y1
                x1 = x2
                y1 = y2
                x2 = rx
                y2 = ry
jump1:
        End Select

        ' Direction from P1 to P2 in degrees, with y growing downward on screen; it rotates both
        ' the arc and the label.
        frret = Math.Atan2(y2 - y1, x2 - x1) * 180.0 / Math.PI
        sen = CInt(Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)))
        nagasa = CInt(sen / 2)
        '使う色で分けるか
        Select Case fs
            Case "MS"
                hyoujiFont = gothicFont
            Case "Rom"
                hyoujiFont = timesFont
            Case "real1"
                hyoujiFont = gothicFont
                hyou = CInt(sen / bai)
                st = hyou.ToString & "cm"
            Case "real2"
                hyoujiFont = gothicFont
                hyou = CInt(sen / bai)
                st = hyou.ToString

            Case Else
                hyoujiFont = minchoFont
        End Select

        xn = CInt((x1 + x2) / 2)
        yn = CInt((y1 + y2) / 2)
        ' Bulge of the arc in pixels, used by both branches.
        hei = 30
        '底辺の上
        frx = CSng(nagasa * Math.Cos(Math.PI / 2))
        fry = CSng(nagasa * Math.Sin(Math.PI / 2))
        sxx = frx * Math.Cos(frret / 180 * Math.PI) - fry * Math.Sin(frret / 180 * Math.PI) + xn
        syy = frx * Math.Sin(frret / 180 * Math.PI) + fry * Math.Cos(frret / 180 * Math.PI) + yn
        szx = CSng(Math.Sqrt((x3 - sxx) * (x3 - sxx) + (y3 - syy) * (y3 - syy)))
        '底辺の下
        frx = CSng(nagasa * Math.Cos(Math.PI / 2 + Math.PI))
        fry = CSng(nagasa * Math.Sin(Math.PI / 2 + Math.PI))
        sxx = frx * Math.Cos(frret / 180 * Math.PI) - fry * Math.Sin(frret / 180 * Math.PI) + xn
        syy = frx * Math.Sin(frret / 180 * Math.PI) + fry * Math.Cos(frret / 180 * Math.PI) + yn
        syx = CSng(Math.Sqrt((x3 - sxx) * (x3 - sxx) + (y3 - syy) * (y3 - syy)))
        '多い方に書く
        If szx > syx Then
            ' rp sweeps 30° to 150° in tenths. Local x = nagasa*cos*2/√3 runs from nagasa to
            ' -nagasa, so the ends meet the segment ends. Local y = 2*hei*sin - hei runs 0, up to
            ' hei at 90°, and back to 0. Each point is then rotated by frret and moved to the
            ' midpoint.
            For rp As Integer = 300 To 1500
                toxn(rp) = CInt(nagasa * Math.Cos(rp / 1800 * Math.PI) * 2 / Math.Sqrt(3))
                toyn(rp) = CInt(nagasa * Math.Sin(rp / 1800 * Math.PI) * 2 * hei / nagasa - hei)
                txn(rp) = CInt(toxn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) - toyn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + xn)
                tyn(rp) = CInt(toxn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + toyn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) + yn)
                If write Then
                    pg.FillRectangle(Brushes.Black, txn(rp), tyn(rp), 1, 1)
                End If
            Next rp
            ' The arc's top, at 90°, anchors the label.
            x4 = txn(900)
            y4 = tyn(900)
            szx = CSng(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)))
        Else
            ' Mirror of the first branch over 210° to 330°: local y = 2*hei*sin + hei is 0 at both
            ' ends and dips to -hei at 270°, where the anchor is taken.
            For rp As Integer = 2100 To 3300
                toxn(rp) = CInt(nagasa * Math.Cos(rp / 1800 * Math.PI) * 2 / Math.Sqrt(3))
                toyn(rp) = CInt(nagasa * Math.Sin(rp / 1800 * Math.PI) * 2 * hei / nagasa + hei)
                txn(rp) = CInt(toxn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) - toyn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + xn)
                tyn(rp) = CInt(toxn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + toyn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) + yn)
                If write Then
                    pg.FillRectangle(Brushes.Black, txn(rp), tyn(rp), 1, 1)
                End If
            Next rp
            x4 = txn(2700)
            y4 = tyn(2700)
            syx = CSng(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)))
        End If
        '底辺の大きい方を選ぶ終了

        img2 = New Bitmap(1, 1)
        ' The 1x1 bitmap only supplies a Graphics for measuring. img3 is then sized to the
        ' measured text width and the font's line height, and filled white so the text sits on an
        ' opaque box over the drawing.
        g2 = Graphics.FromImage(img2)
        mojiw = CInt(g2.MeasureString(st, hyoujiFont).Width)
        mojih = CInt(hyoujiFont.GetHeight(g2))
        img3 = New Bitmap(mojiw, mojih)
        g3 = Graphics.FromImage(img3)
        g3.FillRectangle(Brushes.White, 0, 0, img3.Width, img3.Height)
        g3.DrawString(st, hyoujiFont, Brushes.Black, 0, 0)
        ' (sx_4, sx_5) is the arc top. (sx_6, sx_7) adds the text width along frret and (sx_8,
        ' sx_9) adds the text height along the perpendicular, giving the upper-right and
        ' lower-left corners of the rotated box.
        sx_4 = CSng(x4) '文字の真ん中
        sx_5 = CSng(y4)
        sx_6 = sx_4 + img3.Width * CSng(Math.Cos(frret / 180 * Math.PI))
        sx_7 = sx_5 + img3.Width * CSng(Math.Sin(frret / 180 * Math.PI))
        sx_8 = sx_4 - img3.Height * CSng(Math.Sin(frret / 180 * Math.PI))
        sx_9 = sx_5 + img3.Height * CSng(Math.Cos(frret / 180 * Math.PI))
        ' The midpoint of those two corners is the box centre; subtracting the arc top gives the
        ' offset that moves the box centre onto the arc top. Example: frret 0, 40x20 text, top
        ' (50,-30) give offset (20,10) and corners (30,-40), (70,-40), (30,-20).
        pp = CInt((sx_6 + sx_8) / 2)
        sunbai = CInt((sx_7 + sx_9) / 2)
        pp = CInt(pp - x4)
        sunbai = CInt(sunbai - y4)
        fpArr = {
        New PointF(CSng(sx_4) - pp, CSng(sx_5) - sunbai),
        New PointF(CSng(sx_6) - pp, CSng(sx_7) - sunbai),
        New PointF(CSng(sx_8) - pp, CSng(sx_9) - sunbai)}

        ' DrawImage maps the three points to img3's upper-left, upper-right and lower-left
        ' corners, giving a rotated copy of the label.
        If write Then
            pg.DrawImage(img3, fpArr)
        End If
        hyoujiFont.Dispose()
        g2.Dispose()
        img2.Dispose()
        img3.Dispose()
        g3.Dispose()
        hyoujiFont.Dispose()
        gothicFont.Dispose()
        timesFont.Dispose()
        minchoFont.Dispose()

        Return sen '線分の長さを返す
    End Function

    '点滅をpictureboxにしただけ
    Public Function SenNum4(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, us As Boolean, st As String, fs As String, size As Integer, bai As Integer, write As Boolean) As Integer
        '戻り値:線分の長さ
        'us 逆順になっていたときにひっくり返すかどうか=true 
        'st: 文字列がなかった時に表示する文字列
        'fs:どのフォントタイプにするか(MS,Rom,real1,real2)
        'size:文字の大きさ
        'bai 線分を小さくする倍数
        'write 文書を書かないときはfalse
        Dim frret As Single '回転角度
        Dim sen As Integer '線分の長さ
        Dim hyou As Integer '表示する長さ(cm)
        Dim xn As Integer '中心座標
        Dim yn As Integer '中心座標
        Dim nagasa As Integer '真ん中から横の長さを2で割った数
        Dim hei As Integer '文字の高さ
        Dim txn() As Integer
        ReDim txn(3600)
        Dim tyn() As Integer
        ReDim tyn(3600)
        Dim toxn() As Integer
        ReDim toxn(3600)
        Dim toyn() As Integer  '全部の数
        ReDim toyn(3600)
        Dim rx As Integer
        Dim ry As Integer
        Dim frx As Single
        Dim fry As Single
        Dim pp As Integer
        Dim sunbai As Integer
        '文字の大きさ
        Dim gothicFont As New System.Drawing.Font("MSゴシック", size)
        Dim timesFont As New System.Drawing.Font("Times New Roman", size, FontStyle.Italic)
        Dim minchoFont As New System.Drawing.Font("ＭＳ 明朝", size)
        Dim hyoujiFont As Font
        Dim img2 As Bitmap
        Dim g2 As Graphics
        Dim x4 As Integer
        Dim y4 As Integer
        Dim img3 As Bitmap
        Dim g3 As Graphics
        Dim mojiw As Integer
        Dim mojih As Integer
        Dim szx As Single
        Dim syx As Single
        Dim sxx As Single
        Dim syy As Single
        Dim sx_4 As Single
        Dim sx_5 As Single
        Dim sx_6 As Single
        Dim sx_7 As Single
        Dim sx_8 As Single
        Dim sx_9 As Single
        Dim fpArr As PointF()


        ' Same steps as SenNum except for two things. us is Boolean here: False always swaps the
        ' points and True keeps them, with no automatic choice. Output goes to g4 instead of pg.
        Select Case us
            'false なら逆順に変える
            Case False
                rx = x1
                ry = y1
                x1 = x2
                y1 = y2
                x2 = rx
                y2 = ry
            Case True
                '何もしない

        End Select
        frret = Math.Atan2(y2 - y1, x2 - x1) * 180.0 / Math.PI

        sen = CInt(Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)))
        nagasa = CInt(sen / 2)
        '使う色で分けるか
        Select Case fs
            Case "MS"
                hyoujiFont = gothicFont
            Case "Rom"
                hyoujiFont = timesFont
            Case "real1"
                hyoujiFont = gothicFont
                hyou = CInt(sen / bai)
                st = hyou.ToString & "cm"
            Case "real2"
                hyoujiFont = gothicFont
                hyou = CInt(sen / bai)
                st = hyou.ToString

            Case Else
                hyoujiFont = minchoFont
        End Select

        xn = CInt((x1 + x2) / 2)
        yn = CInt((y1 + y2) / 2)
        hei = 30
        '底辺の上
        frx = CSng(nagasa * Math.Cos(Math.PI / 2))
        fry = CSng(nagasa * Math.Sin(Math.PI / 2))
        sxx = frx * Math.Cos(frret / 180 * Math.PI) - fry * Math.Sin(frret / 180 * Math.PI) + xn
        syy = frx * Math.Sin(frret / 180 * Math.PI) + fry * Math.Cos(frret / 180 * Math.PI) + yn
        szx = CSng(Math.Sqrt((x3 - sxx) * (x3 - sxx) + (y3 - syy) * (y3 - syy)))
        '底辺の下
        frx = CSng(nagasa * Math.Cos(Math.PI / 2 + Math.PI))
        fry = CSng(nagasa * Math.Sin(Math.PI / 2 + Math.PI))
        sxx = frx * Math.Cos(frret / 180 * Math.PI) - fry * Math.Sin(frret / 180 * Math.PI) + xn
        syy = frx * Math.Sin(frret / 180 * Math.PI) + fry * Math.Cos(frret / 180 * Math.PI) + yn
        syx = CSng(Math.Sqrt((x3 - sxx) * (x3 - sxx) + (y3 - syy) * (y3 - syy)))
        '多い方に書く
        If szx > syx Then
            For rp As Integer = 300 To 1500
                toxn(rp) = CInt(nagasa * Math.Cos(rp / 1800 * Math.PI) * 2 / Math.Sqrt(3))
                toyn(rp) = CInt(nagasa * Math.Sin(rp / 1800 * Math.PI) * 2 * hei / nagasa - hei)
                txn(rp) = CInt(toxn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) - toyn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + xn)
                tyn(rp) = CInt(toxn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + toyn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) + yn)
                If write Then
                    g4.FillRectangle(Brushes.Black, txn(rp), tyn(rp), 1, 1)
                End If
            Next rp
            x4 = txn(900)
            y4 = tyn(900)
            szx = CSng(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)))
        Else
            For rp As Integer = 2100 To 3300
                toxn(rp) = CInt(nagasa * Math.Cos(rp / 1800 * Math.PI) * 2 / Math.Sqrt(3))
                toyn(rp) = CInt(nagasa * Math.Sin(rp / 1800 * Math.PI) * 2 * hei / nagasa + hei)
                txn(rp) = CInt(toxn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) - toyn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + xn)
                tyn(rp) = CInt(toxn(rp) * Math.Sin(frret * 10 / 1800 * Math.PI) + toyn(rp) * Math.Cos(frret * 10 / 1800 * Math.PI) + yn)
                If write Then
                    g4.FillRectangle(Brushes.Black, txn(rp), tyn(rp), 1, 1)
                End If
            Next rp
            x4 = txn(2700)
            y4 = tyn(2700)
            syx = CSng(Math.Sqrt((x3 - x4) * (x3 - x4) + (y3 - y4) * (y3 - y4)))
        End If
        '底辺の大きい方を選ぶ終了

        img2 = New Bitmap(1, 1)
        g2 = Graphics.FromImage(img2)
        mojiw = CInt(g2.MeasureString(st, hyoujiFont).Width)
        mojih = CInt(hyoujiFont.GetHeight(g2))
        img3 = New Bitmap(mojiw, mojih)
        g3 = Graphics.FromImage(img3)
        g3.FillRectangle(Brushes.White, 0, 0, img3.Width, img3.Height)
        g3.DrawString(st, hyoujiFont, Brushes.Black, 0, 0)
        sx_4 = CSng(x4) '文字の真ん中
        sx_5 = CSng(y4)
        sx_6 = sx_4 + img3.Width * CSng(Math.Cos(frret / 180 * Math.PI))
        sx_7 = sx_5 + img3.Width * CSng(Math.Sin(frret / 180 * Math.PI))
        sx_8 = sx_4 - img3.Height * CSng(Math.Sin(frret / 180 * Math.PI))
        sx_9 = sx_5 + img3.Height * CSng(Math.Cos(frret / 180 * Math.PI))
        pp = CInt((sx_6 + sx_8) / 2)
        sunbai = CInt((sx_7 + sx_9) / 2)
        pp = CInt(pp - x4)
        sunbai = CInt(sunbai - y4)
        fpArr = {
        New PointF(CSng(sx_4) - pp, CSng(sx_5) - sunbai),
        New PointF(CSng(sx_6) - pp, CSng(sx_7) - sunbai),
        New PointF(CSng(sx_8) - pp, CSng(sx_9) - sunbai)}

        If write Then
            g4.DrawImage(img3, fpArr)
        End If
        hyoujiFont.Dispose()
        g2.Dispose()
        img2.Dispose()
        img3.Dispose()
        g3.Dispose()
        hyoujiFont.Dispose()
        gothicFont.Dispose()
        timesFont.Dispose()
        minchoFont.Dispose()

        Return sen '線分の長さを返す
    End Function

    ''' <summary>
    ''' Draws on g2 and returns img2. h1-h3 choose which vertex angles (P1-P3) are written. nh1-nh3
    ''' choose which side lengths are written: nh1 is P2-P3, nh2 is P1-P3 and nh3 is P1-P2. sen True
    ''' passes real1 as the side font type and False passes real2.
    ''' </summary>
    Public Function SankakuW(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, st1 As String, st2 As String, st3 As String, h1 As Integer, h2 As Integer, h3 As Integer, bai As Integer, nh1 As Integer, nh2 As Integer, nh3 As Integer, sen As Boolean) As Image
        'sen trueなら相似比falseならそのまま
        '相似比だけ使える

        Dim higashi As Integer
        Dim nishi As Integer
        Dim minami As Integer
        Dim kita As Integer
        Dim zx As Integer
        Dim zy As Integer
        Dim ox As Integer
        Dim ba1 As Integer  'x2からx3
        Dim ba2 As Integer 'x1からx3
        Dim ba3 As Integer 'x1からx2
        Dim kudo1 As Integer 'x1の角度
        Dim kudo2 As Integer 'x2の角度
        Dim kudo3 As Integer 'x3の角度
        Dim hen(3) As Integer
        Dim sennum As Integer
        Dim ssen As String = ""

        If sen = False Then
            ssen = "real2"
        Else
            ssen = "real1"
        End If

        ' Centre of the 600x600 area that the white fill clears.
        ox = 300
        'vb での描画
        g2.FillRectangle(Brushes.White, 0, 0, 600, 600)

        ' higashi/nishi end up as the largest and smallest x, and minami/kita as the largest and
        ' smallest y (y grows downward): the bounding box of the three points.
        higashi = x1
        If higashi < x2 Then higashi = x2
        If higashi < x3 Then higashi = x3
        nishi = x1
        If nishi > x2 Then nishi = x2
        If nishi > x3 Then nishi = x3
        minami = y1
        If minami < y2 Then minami = y2
        If minami < y3 Then minami = y3
        kita = y1
        If kita > y2 Then kita = y2
        If kita > y3 Then kita = y3

        ' Shifts the points so the bounding-box centre lands on (300, 300): x' = 300 + x - nishi -
        ' zx. Example: x values 100, 300, 200 give nishi 100, zx 100 and new x values 200, 400,
        ' 300. Lengths and angles are unchanged.
        zx = CInt((higashi - nishi) / 2)
        zy = CInt((minami - kita) / 2)
        x1 = ox + x1 - zx - nishi
        x2 = ox + x2 - zx - nishi
        x3 = ox + x3 - zx - nishi
        y1 = ox + y1 - zy - kita
        y2 = ox + y2 - zy - kita
        y3 = ox + y3 - zy - kita
        'おんなじ大きさの三角形を書く
        g2.DrawLine(pen2b, x1, y1, x2, y2)
        g2.DrawLine(pen2b, x1, y1, x3, y3)
        g2.DrawLine(pen2b, x2, y2, x3, y3)

        '角A
        ba1 = CInt((Math.Sqrt(((x3 - x2) ^ 2 + (y3 - y2) ^ 2))))
        '角B
        ba2 = CInt((Math.Sqrt(((x3 - x1) ^ 2 + (y3 - y1) ^ 2))))
        '角C
        ba3 = CInt((Math.Sqrt(((x2 - x1) ^ 2 + (y2 - y1) ^ 2))))
        '角度を測る線を描く
        KakudegKigo2(x1, y1, x2, y2, x3, y3, st2)
        ' Vertex marks. Each call puts a different vertex in the middle pair: P2 with st2 in the
        ' call above, P1 with st1 here, and P3 with st3 below.
        KakudegKigo2(x3, y3, x1, y1, x2, y2, st1)
        KakudegKigo2(x2, y2, x3, y3, x1, y1, st3)
        '角度
        kudo2 = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, kudo2.ToString & "°", 24, False)
        kudo1 = Kakudeg2(x3, y3, x1, y1, x2, y2, 1, kudo1.ToString & "°", 24, False)
        kudo3 = Kakudeg2(x1, y1, x3, y3, x2, y2, 1, kudo3.ToString & "°", 24, False)
        ' When P3 returns 90, the angles at P2 and P3 are written as measured and P1 is derived as
        ' 180 minus both. Otherwise P3 is derived, for example 180 - 47 - 60 = 73. This keeps the
        ' written angles summing to 180 despite rounding. The derived angle is written with hyouji
        ' 2 instead of 1.
        If kudo3 = 90 Then
            '角度を書く
            If h2 = 1 Then kudo2 = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, kudo2.ToString & "°", 24, True)
            If h3 = 1 Then kudo3 = Kakudeg2(x2, y2, x3, y3, x1, y1, 1, kudo3.ToString & "°", 24, True)
            If h1 = 1 Then
                kudo1 = 180 - kudo3 - kudo2
                kudo1 = Kakudeg2(x3, y3, x1, y1, x2, y2, 2, kudo1.ToString & "°", 24, True)
            End If
        Else
            '角度を書く
            If h2 = 1 Then kudo2 = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, kudo2.ToString & "°", 24, True)
            If h1 = 1 Then kudo1 = Kakudeg2(x3, y3, x1, y1, x2, y2, 1, kudo1.ToString & "°", 24, True)
            If h3 = 1 Then
                kudo3 = 180 - kudo1 - kudo2
                Kakudeg2(x2, y2, x3, y3, x1, y1, 2, kudo3.ToString & "°", 24, True)
            End If
        End If
        '内心
        hen = Naisin(x1, y1, x2, y2, x3, y3)

        'h(0)は円の半径なので今は使わない
        '相似比と言う言葉
        If nh3 = 1 Then
            sennum = SenNum2(x2, y2, x1, y1, hen(1), hen(2), "auto", "20", "MS", 24, bai, False) '自動で逆順にしてくれる
            SenNum2(x2, y2, x1, y1, hen(1), hen(2), "auto", (sennum / 10).ToString() & "cm", ssen, 24, bai, True)
        End If
        If nh2 = 1 Then
            sennum = SenNum2(x1, y1, x3, y3, hen(1), hen(2), "auto", "20", "MS", 24, bai, False) '自動で逆順にしてくれる
            SenNum2(x1, y1, x3, y3, hen(1), hen(2), "auto", (sennum / 10).ToString() & "cm", ssen, 24, bai, True)
        End If
        If nh1 = 1 Then
            sennum = SenNum2(x2, y2, x3, y3, hen(1), hen(2), "auto", "20", "MS", 24, bai, False) '自動で逆順にしてくれる
            SenNum2(x2, y2, x3, y3, hen(1), hen(2), "auto", (sennum / 10).ToString() & "cm", ssen, 24, bai, True)
        End If

        ' Returns the img2 field object itself.
        Return img2

    End Function


    ''' <summary>
    ''' Returns, without drawing labels, the figures SankakuW shows. Data(1) to Data(3) are the
    ''' lengths of P1-P2, P1-P3 and P2-P3 divided by bai. Data(4) to Data(6) are the angles at P1,
    ''' P2 and P3. Data(0) stays 0. Angles still come from Kakudeg2, which forwards to Zukei on g2,
    ''' with kei False.
    ''' </summary>
    Public Function SankakuWData(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, bai As Integer) As Integer()
        'Kakudeg 角度
        'Sennku 線分の長さ
        'KakudegKigo 角度を測る線を描く

        Dim higashi As Integer
        Dim nishi As Integer
        Dim minami As Integer
        Dim kita As Integer
        Dim zx As Integer
        Dim zy As Integer
        Dim ox As Integer
        Dim ba1 As Integer  'x2からx3
        Dim ba2 As Integer 'x1からx3
        Dim ba3 As Integer 'x1からx2
        Dim kudo1 As Integer 'x1の角度
        Dim kudo2 As Integer 'x2の角度
        Dim kudo3 As Integer 'x3の角度
        Dim Data() As Integer
        ReDim Data(6)


        ' Centres the points as SankakuW does, so Kakudeg2 receives the same coordinates in both
        ' methods.
        ox = 300

        higashi = x1
        If higashi < x2 Then higashi = x2
        If higashi < x3 Then higashi = x3
        nishi = x1
        If nishi > x2 Then nishi = x2
        If nishi > x3 Then nishi = x3
        minami = y1
        If minami < y2 Then minami = y2
        If minami < y3 Then minami = y3
        kita = y1
        If kita > y2 Then kita = y2
        If kita > y3 Then kita = y3

        zx = CInt((higashi - nishi) / 2)
        zy = CInt((minami - kita) / 2)
        x1 = ox + x1 - zx - nishi
        x2 = ox + x2 - zx - nishi
        x3 = ox + x3 - zx - nishi
        y1 = ox + y1 - zy - kita
        y2 = ox + y2 - zy - kita
        y3 = ox + y3 - zy - kita
        '角A
        ba1 = CInt(Math.Round(Math.Sqrt(((x3 - x2) ^ 2 + (y3 - y2) ^ 2))) / bai)
        '角B
        ba2 = CInt(Math.Round(Math.Sqrt(((x3 - x1) ^ 2 + (y3 - y1) ^ 2))) / bai)
        '角C
        ba3 = CInt(Math.Round(Math.Sqrt(((x2 - x1) ^ 2 + (y2 - y1) ^ 2))) / bai)

        kudo1 = Kakudeg2(x3, y3, x1, y1, x2, y2, 1, kudo1.ToString & "°", 24, False)
        kudo2 = Kakudeg2(x1, y1, x2, y2, x3, y3, 1, kudo2.ToString & "°", 24, False)
        kudo3 = Kakudeg2(x1, y1, x3, y3, x2, y2, 1, kudo3.ToString & "°", 24, False)
        ' Same rule as SankakuW: a right angle at P3 makes P1 the derived angle, otherwise P3 is
        ' derived, so the three stored angles sum to 180.
        If kudo3 = 90 Then
            kudo1 = 180 - kudo2 - kudo3
        Else
            kudo3 = 180 - kudo1 - kudo2
        End If

        ' Lengths were rounded to whole pixels before dividing, and CInt then rounds the quotient:
        ' 141.42 becomes 141, divided by 10 gives 14.1, and 14 is stored. A bai of 0 makes CInt
        ' throw OverflowException.
        Data(1) = ba3
        Data(2) = ba2
        Data(3) = ba1
        Data(4) = kudo1
        Data(5) = kudo2
        Data(6) = kudo3

        Return Data
    End Function



    ' Members of the shared drawing routines in Zukei, on this form's own surfaces.
    Function Kakudeg2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        ' Each wrapper forwards its arguments unchanged to the Zukei routine of the same name.
        ' Names ending in 2 pass g2 as the surface and names ending in 22 pass g22.
        Return Zukei.Kakudeg2(g2, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    Function Kakudeg22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal hyouji As Integer, ByVal st As String, ByVal size As Integer, ByVal kei As Boolean) As Integer
        Return Zukei.Kakudeg22(g22, x1, y1, x2, y2, x3, y3, hyouji, st, size, kei)
    End Function
    Function KakudegKigo2(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, x3 As Integer, y3 As Integer, st As String) As Integer
        Return Zukei.KakudegKigo2(g2, x1, y1, x2, y2, x3, y3, st)
    End Function
    Function KakudegKigo22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal st As String) As Integer
        Return Zukei.KakudegKigo22(g22, x1, y1, x2, y2, x3, y3, st)
    End Function
    ''' <summary>
    ''' SankakuW's side labels go through here, so they land on g2 rather than on pg as with SenNum.
    ''' </summary>
    Function SenNum2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Return Zukei.SenNum2(g2, x1, y1, x2, y2, x3, y3, us, st, fs, size, bai, write)
    End Function
    Function SenNum22(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer, ByVal us As String, ByVal st As String, ByVal fs As String, ByVal size As Integer, ByVal bai As Integer, ByVal write As Boolean) As Integer
        Return Zukei.SenNum22(g22, x1, y1, x2, y2, x3, y3, us, st, fs, size, bai, write)
    End Function
End Class

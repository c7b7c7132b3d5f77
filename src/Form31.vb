' A Windows form that lays out its controls, provides Left/Right string helpers and draws a
' stretched "{" glyph onto either of two shared canvases. Its load handler builds the random
' source, fonts, pens, canvases, frames and problem arrays before calling syoki. SheetGyou briefly
' redirects the shared canvases g and g3 and the font fnt to a caller's sheet, calls Gyou2 or
' Gyou23, and then restores all three, so that the same row rendering serves both screen and
' print.
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button17 As Button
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
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents PictureBox1 As PictureBox

    'Right関数
    Public Shared Function SRight(ByVal stTarget As String, ByVal iLength As Integer) As String

        ' When the length exceeds the string, the whole string is returned. A negative length
        ' makes Substring throw, and a zero length gives an empty string. For example,
        ' SRight("ABCDE", 9) returns "ABCDE".
        If iLength > stTarget.Length Then Return stTarget

        ' The start index is counted back from the end: SRight("ABCDE", 2) starts at 5 - 2 = 3 and
        ' returns "DE".
        Return stTarget.Substring(stTarget.Length - iLength)

    End Function
    'Left関数
    Public Shared Function SLeft(ByVal stTarget As String, ByVal iLength As Integer) As String

        If iLength > stTarget.Length Then Return stTarget

        ' SLeft("ABCDE", 2) returns "AB". As in SRight, a negative length throws from Substring.
        Return stTarget.Substring(0, iLength)

    End Function


    Public Sub Kakko(xx As Integer, yy As Integer, bai As Integer)
        ' The glyph is drawn at a fixed 30x60 size and then stretched to the requested height, so
        ' braces of any height share one shape.
        Dim bmp5 As New Bitmap(30, 60)
        Dim gra5 As Graphics = Graphics.FromImage(bmp5)
        ' The white fill makes the bitmap opaque, so the brace covers whatever lies beneath its
        ' 30-pixel-wide box on g3.
        gra5.FillRectangle(Brushes.White, 0, 0, 30, 60)
        gra5.DrawString("{", fntc, Brushes.Black, 0, 0)
        ' The source is scaled to 30 wide by bai tall, offset up and left. For example, xx=50,
        ' yy=40, bai=120 places it at (40, 27) and doubles the 60-pixel height.
        g3.DrawImage(bmp5, xx - 10, yy - 13, 30, bai)    '主枠
        ' Both objects are disposed only after DrawImage, because g3 has already copied the pixels
        ' by then.
        gra5.Dispose() : bmp5.Dispose()
    End Sub
    Public Sub Gkakko(xx As Integer, yy As Integer, bai As Integer)
        Dim bmp5 As New Bitmap(30, 60)
        Dim gra5 As Graphics = Graphics.FromImage(bmp5)
        gra5.FillRectangle(Brushes.White, 0, 0, 30, 60)
        gra5.DrawString("{", fntc, Brushes.Black, 0, 0)
        ' Gkakko is the same as Kakko except that it targets g instead of g3.
        g.DrawImage(bmp5, xx - 10, yy - 13, 30, bai)    '主枠
        gra5.Dispose() : bmp5.Dispose()
    End Sub

    ''' <summary>
    ''' Creates what the mon routines, syoki, Gyou2, Gyou23 and 3題印刷 draw with and fill.
    ''' </summary>
    Private Sub Form31_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A single Random is created per load, so all later draws in this form share one sequence.
        rnd = New Random()
        Shotai(fnt, fnti, fntcc, fntt, fntc, pen1b, pen2b)
        hpen = New Pen(Color.Black, 2)
        img = Gamen(1300, 600, g)
        pic = Gamen(600, 600, pg)
        ' This canvas takes PictureBox3's size at load time, unlike the fixed 600 and 1300 sizes
        ' used for the others.
        img3 = Gamen(PictureBox3.Width, PictureBox3.Height, g3)
        img2 = Gamen(600, 600, g2)
        img22 = Gamen(600, 600, g22)
        img4 = Gamen(600, 600, g4)
        img5 = Gamen(1300, 600, g5)
        ' The three Waku calls share img4c, img4k and img5n but each fills its own numbered set of
        ' graphics objects.
        Waku(1, img4c, img4k, img5n, g4c1, g4k1, g51)
        Waku(2, img4c, img4k, img5n, g4c2, g4k2, g52)
        Waku(3, img4c, img4k, img5n, g4c3, g4k3, g53)
        ' ReDim without Preserve discards earlier contents. Indices 0 to 20 give 21 slots here,
        ' and 0 to 60 give 61 slots on the next line.
        ReDim monst(20), mkota(20), stkota(20), miti(20), itist(20)
        ReDim mondai(60), monstkota(60), monkotas(60), moniti(60)
        ' syoki is called last, after every canvas, frame and array above has been set up.
        syoki()
    End Sub

    ''' <summary>
    ''' Draws st with this form's own renderer, Gyou2, or Gyou23 when kotae, onto a sheet of 3題印刷
    ''' in font f instead of onto PictureBox1 or PictureBox3.
    ''' </summary>
    Public Sub SheetGyou(sheet As Graphics, f As Font, xx As Integer, yy As Integer, st As String, su As Integer, kotae As Boolean)
        ' Both g and g3 are saved because Kakko draws to g3 and Gkakko draws to g, so either route
        ' must reach the sheet.
        Dim g0 As Graphics = g, g30 As Graphics = g3, f0 As Font = fnt
        g = sheet : g3 = sheet : fnt = f
        If kotae Then Gyou23(xx, yy, st, su) Else Gyou2(xx, yy, st, su)
        ' The restore runs only if the renderer returns normally. An exception skips it and leaves
        ' the sheet and font f in place.
        g = g0 : g3 = g30 : fnt = f0
    End Sub
End Class

Imports System.Drawing.Printing

''' <summary>
''' The sheets of 3題印刷 and the display of 表示: each page is drawn from the public arrays and
''' snapshots of a problem-set form (Form21, Form31, Form41, Form51), shown in its window and
''' printed on the default printer.
''' </summary>
Module Insatsu

    ''' <summary>
    ''' The problem sheet: slot k (1 to 3) as PictureBox1 showed it, 600 px high from y 600(k-1):
    ''' "問", the fill-in lines mondai at the y offsets moniti(1-13) (or with ana False the prompt
    ''' without blanks, mondai(20)), and the figure snapshot at (moniti(18), moniti(19)) sized moniti(17).
    ''' </summary>
    Function Mondai(src As Object, ana As Boolean, futo As Boolean) As Bitmap
        Dim sheet As New Bitmap(1300, 1800)
        Dim gs As Graphics = Graphics.FromImage(sheet)
        Dim f As New Font("ＭＳ 明朝", 18, If(futo, FontStyle.Bold, FontStyle.Regular))
        gs.Clear(Color.White)
        For k = 1 To 3
            Dim o As Integer = 20 * (k - 1), y0 As Integer = 600 * (k - 1)
            gs.DrawImage(src.img4c(k), src.moniti(o + 18), y0 + src.moniti(o + 19), src.moniti(o + 17), src.moniti(o + 17))
            src.SheetGyou(gs, f, 0, y0, "問", 5, False)
            If Not ana Then
                src.SheetGyou(gs, f, 20, y0, src.mondai(o + 20), 45, False)
                Continue For
            End If
            src.SheetGyou(gs, f, 20, y0 + src.moniti(o + 1), src.mondai(o + 1), 45, False)
            For i = 2 To 13
                If src.mondai(o + i) <> "" Then src.SheetGyou(gs, f, 60, y0 + src.moniti(o + i), src.mondai(o + i), src.moniti(o + 20), False)
            Next
        Next
        Return sheet
    End Function

    ''' <summary>
    ''' The answer sheet: per slot, its answers as 答え words them for the slot's layout moniti(16),
    ''' the numbered answers monkotas in two columns for 2 to 4, else the proof lines monstkota(2-7)
    ''' and "答え" with monkotas(1).
    ''' </summary>
    Function Kotae(src As Object, futo As Boolean) As Bitmap
        Dim sheet As New Bitmap(1300, 1800)
        Dim gs As Graphics = Graphics.FromImage(sheet)
        Dim f As New Font("ＭＳ 明朝", 18, If(futo, FontStyle.Bold, FontStyle.Regular))
        gs.Clear(Color.White)
        For k = 1 To 3
            Dim o As Integer = 20 * (k - 1), y0 As Integer = 600 * (k - 1) + 60
            src.SheetGyou(gs, f, 0, y0 - 60, "問" & k, 5, True)
            Select Case src.moniti(o + 16)
                Case 2 To 4
                    Dim n As Integer = 0
                    For i = 1 To 14
                        Dim a As String = src.monkotas(o + i)
                        If a = "" Then Continue For
                        If a.Substring(0, 1) <> "問" Then a = "(" & i & ") " & a
                        src.SheetGyou(gs, f, 60 + (n Mod 2) * 620, y0 + (n \ 2) * 60, a, 40, True)
                        n += 1
                    Next
                Case Else
                    For i = 2 To 7
                        If src.monstkota(o + i) <> "" Then src.SheetGyou(gs, f, 60, y0 + (i - 2) * 60, src.monstkota(o + i), 80, True)
                    Next
                    src.SheetGyou(gs, f, 60, y0 + 360, "答え" & src.monkotas(o + 1), 80, True)
            End Select
        Next
        Return sheet
    End Function

    ''' <summary>
    ''' Shows page in frm, filling the window, and with print True prints it, fitted to the margins
    ''' of one page, on the default printer.
    ''' </summary>
    Sub Miseru(frm As Form, page As Image, print As Boolean)
        Dim box As New PictureBox With {.Name = "PictureBox1", .Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = page, .BackColor = Color.White}
        frm.Controls.Add(box)
        frm.ClientSize = New Size(page.Width \ 2, page.Height \ 2)
        If Not print Then Return
        Dim doc As New PrintDocument()
        AddHandler doc.PrintPage,
            Sub(sender, e)
                Dim r As Rectangle = e.MarginBounds
                Dim s As Single = Math.Min(r.Width / page.Width, r.Height / page.Height)
                e.Graphics.DrawImage(page, r.X, r.Y, page.Width * s, page.Height * s)
            End Sub
        doc.DocumentName = frm.Name
        doc.Print()
    End Sub
End Module

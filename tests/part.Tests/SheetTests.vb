Public Class SheetTests
    ''' <summary>
    ''' 3題印刷 with 問1, 問2, 問3 picked and 細字: each slot of the problem sheet is the problem as
    ''' PictureBox1 showed it, so the text of the last one equals PictureBox1 still.
    ''' </summary>
    <Fact>
    Public Sub TheSheetHoldsThePickedProblems()
        Dim f = My.Forms.Form21
        f.Show()
        f.RadioButton2.Checked = True
        Click(f, "Button8")
        Dim sheet = Shown(My.Forms.Form22, "PictureBox1")
        Assert.True(Same(sheet, Shown(f, "PictureBox1"), 1200, 780))
        For k = 0 To 2
            Assert.True(Inked(sheet, 810, 600 * k + 110, 440, 440))
            Assert.True(Inked(sheet, 60, 600 * k + 100, 700, 40))
        Next
        f.Close()
    End Sub
End Class

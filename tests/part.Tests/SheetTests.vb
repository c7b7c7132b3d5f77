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

    ''' <summary>With 無 each slot holds the prompt without blanks, mondai(20), and no fill-in lines.</summary>
    <Fact>
    Public Sub MuGivesThePromptsWithoutBlanks()
        Dim f = My.Forms.Form31
        f.Show()
        f.RadioButton39.Checked = True
        Click(f, "Button8")
        Dim sheet = Shown(My.Forms.Form32, "PictureBox1")
        For k = 0 To 2
            Assert.True(Inked(sheet, 60, 600 * k, 700, 40))
            Assert.False(Inked(sheet, 0, 600 * k + 160, 780, 440))
        Next
        f.Close()
    End Sub

    ''' <summary>
    ''' The answer sheet holds each slot's numbered answers, two to a row: 14 for 問1 (seven rows),
    ''' 7 for 問2 (four rows).
    ''' </summary>
    <Fact>
    Public Sub TheAnswerSheetHoldsTheirAnswers()
        Dim f = My.Forms.Form21
        f.Show()
        Click(f, "Button8")
        Dim sheet = Shown(My.Forms.Form23, "PictureBox1")
        Assert.True(Inked(sheet, 60, 60 + 6 * 60, 1200, 40))
        Assert.False(Inked(sheet, 60, 60 + 7 * 60, 1200, 40))
        Assert.True(Inked(sheet, 60, 660 + 3 * 60, 1200, 40))
        Assert.False(Inked(sheet, 60, 660 + 4 * 60, 1200, 40))
        f.Close()
    End Sub
End Class

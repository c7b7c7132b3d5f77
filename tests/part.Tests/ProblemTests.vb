Public Class ProblemTests
    ''' <summary>問2 of 問題2 draws its figure right of x 800 and its text left of it, and shows its ヒント.</summary>
    <Fact>
    Public Sub AProblemButtonDrawsFigureTextAndHint()
        Dim f As New Form21()
        f.Show()
        Assert.False(f.Button17.Visible)
        Click(f, "Button2")
        Dim sheet = Shown(f, "PictureBox1")
        Assert.True(Inked(sheet, 810, 110, 440, 440))
        Assert.True(Inked(sheet, 60, 100, 700, 40))
        Assert.True(f.Button17.Visible)
        Assert.Equal(2, f.monnum)
        f.Close()
    End Sub

    ''' <summary>答え draws the numbered answers (layout 3) of 問1 of 問題4 into PictureBox3.</summary>
    <Fact>
    Public Sub AnswersShowInPictureBox3()
        Dim f As New Form41()
        f.Show()
        Click(f, "Button1")
        Assert.False(Inked(Shown(f, "PictureBox3"), 0, 0, 1090, 140))
        Click(f, "Button7")
        Assert.True(Inked(Shown(f, "PictureBox3"), 0, 0, 1090, 140))
        f.Close()
    End Sub

    ''' <summary>Kouten meets two slanted lines, and a vertical with a horizontal one.</summary>
    <Fact>
    Public Sub KoutenGivesTheIntersection()
        Assert.Equal({0, 5, 5}, Kouten(0, 0, 10, 10, 0, 10, 10, 0))
        Assert.Equal({0, 5, 3}, Kouten(5, 0, 5, 10, 0, 3, 10, 3))
    End Sub

    ''' <summary>LenB counts Shift_JIS bytes: 1 for ASCII, 2 for full-width.</summary>
    <Fact>
    Public Sub LenBCountsShiftJisBytes()
        Assert.Equal(4, LenB("AB角"))
        Assert.Equal(0, LenB(""))
    End Sub

    ''' <summary>syoki empties the arrays of the last problem, clears the sheet and hides the hints.</summary>
    <Fact>
    Public Sub SyokiResetsTheLastProblem()
        Dim f As New Form51()
        f.Show()
        Click(f, "Button4")
        f.syoki()
        Assert.All(f.monst.Skip(1), Sub(s) Assert.Equal("", s))
        Assert.All(f.miti.Skip(1), Sub(n) Assert.Equal(0, n))
        Assert.False(Inked(Shown(f, "PictureBox1"), 0, 0, 1300, 600))
        Assert.False(f.Button17.Visible)
        f.Close()
    End Sub
End Class

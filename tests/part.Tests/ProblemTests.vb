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

    ''' <summary>
    ''' Each proof names the points and triangles that its figure draws: 問4, 問6 and 問8 of 問題4,
    ''' 問A and 問C of 問題5; 問6 leaves blank 10 to the student and gives it in the answers.
    ''' </summary>
    <Fact>
    Public Sub ProofsNameWhatTheFigureDraws()
        Dim f As New Form41()
        f.Show()
        Click(f, "Button6")
        Assert.Equal("△DHE", f.mkota(1))
        Assert.Equal("△AFGと△DHEで，", f.stkota(2))
        Click(f, "Button4")
        Assert.Equal("　( 10 )", f.monst(9))
        Assert.Equal("　△GHC∽△EHD", f.stkota(9))
        Click(f, "Button11")
        Assert.Contains("線分ACとBDの交点をF", f.monst(1))
        f.Close()
        Dim h As New Form51()
        h.Show()
        Click(h, "Button15")
        Assert.Contains("半円の円周角は90°より，∠ADC=90°", h.stkota(3))
        Click(h, "Button13")
        Assert.Contains("∠ABF=∠DCH", h.stkota(6))
        Assert.Contains("∠ABF=( 6 )", h.monst(6))
        h.Close()
    End Sub

    ''' <summary>
    ''' Gyou2 and Gyou23 of every problem set draw the arc of ¢AB¢ over AB wherever the text starts,
    ''' and the bar of a root that opens a short numerator.
    ''' </summary>
    <Fact>
    Public Sub ArcsAndRootBarsSitOverTheirText()
        For Each f As Object In {New Form21(), New Form31(), New Form41(), New Form51()}
            f.Show()
            f.Gyou2(400, 100, "¢AB¢", 40)
            f.Gyou2(600, 100, "#√3/123#", 40)
            f.Gyou23(400, 20, "¢AB¢", 40)
            f.Gyou23(600, 20, "#√3/123#", 40)
            For Each box In {"PictureBox1", "PictureBox3"}
                Dim img = Shown(f, box), y = If(box = "PictureBox1", 100, 20)
                Assert.False(Inked(img, 0, 0, 400, img.Height), f.Name & box)
                Assert.True(Inked(img, 404, y + 8, 32, 10), f.Name & box)
                Assert.True(Inked(img, 636, y, 12, 2), f.Name & box)
            Next
            f.Close()
        Next
    End Sub

    ''' <summary>Suisen gives a horizontal perpendicular to a vertical side, through its point.</summary>
    <Fact>
    Public Sub SuisenIsPerpendicularToAVerticalSide()
        For Each f As Object In {New Form31(), New Form41(), New Form51()}
            Dim p As Integer() = f.Suisen(100, 0, 100, 200, 100, 150)
            Assert.Equal(150, p(2))
            Assert.NotEqual(100, p(1))
        Next
    End Sub

    ''' <summary>rightangle 2 draws again until the legs at its second point's right angle differ.</summary>
    <Fact>
    Public Sub RightangleTwoHasUnequalLegs()
        For Each f As Object In {New Form21(), New Form31(), New Form41(), New Form51()}
            f.Show()
            For i = 1 To 100
                Dim r As Integer() = f.rightangle(2, 10)
                Assert.NotEqual(r(4), r(5))
            Next
            f.Close()
        Next
    End Sub
End Class

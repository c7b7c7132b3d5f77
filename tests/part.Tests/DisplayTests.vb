Public Class DisplayTests
    ''' <summary>After 問5 of 問題4, 表示 opens Form44 with that problem and its number.</summary>
    <Fact>
    Public Sub HyoujiShowsTheCurrentProblem()
        Dim f = My.Forms.Form41
        f.Show()
        Click(f, "Button5")
        Click(f, "Button16")
        Dim d = My.Forms.Form44
        Assert.True(d.Visible)
        Assert.Contains("問5", d.Text)
        Assert.True(Same(Shown(d, "PictureBox1"), Shown(f, "PictureBox1"), 0, 1300))
        f.Close()
    End Sub
End Class

' Two button handlers reopen other forms fresh: Button18 resets Form26 and Form46, Button19 only
' Form26.
Partial Public Class Form51
    Inherits Form

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        ' Closing disposes the default instance, so the next My.Forms access in Show builds a new
        ' form with reset state.
        My.Forms.Form26.Close()
        My.Forms.Form26.Show()
        My.Forms.Form46.Close()
        My.Forms.Form46.Show()
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        My.Forms.Form26.Close()
        My.Forms.Form26.Show()
    End Sub

End Class

''' <summary>
''' Shows the current problem of Form41, its number and the sheet as PictureBox1 shows it; empty
''' while no problem has been made.
''' </summary>
Public Class Form44
    Inherits Form

    Private Sub Form44_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form41 = My.Forms.Form41
        If f.monnum = 0 Then Return
        Text = "問題4  問" & Mid("123456789ABC", f.monnum, 1)
        Miseru(Me, New Bitmap(f.PictureBox1.Image), False)
    End Sub
End Class

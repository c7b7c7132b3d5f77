''' <summary>
''' Shows the current problem of Form31, its number and the sheet as PictureBox1 shows it; empty
''' while no problem has been made.
''' </summary>
Public Class Form34
    Inherits Form

    Private Sub Form34_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form31 = My.Forms.Form31
        If f.monnum = 0 Then Return
        Text = "問題3  問" & Mid("123456789ABC", f.monnum, 1)
        Miseru(Me, New Bitmap(f.PictureBox1.Image), False)
    End Sub
End Class

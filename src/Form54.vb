''' <summary>
''' Shows the current problem of Form51, its number and the sheet as PictureBox1 shows it; empty
''' while no problem has been made.
''' </summary>
Public Class Form54
    Inherits Form

    Private Sub Form54_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form51 = My.Forms.Form51
        If f.monnum = 0 Then Return
        Text = "問題5  問" & Mid("123456789ABC", f.monnum, 1)
        Miseru(Me, New Bitmap(f.PictureBox1.Image), False)
    End Sub
End Class

''' <summary>
''' The answer sheet of 3題印刷 in Form31: the answers of its three picked problems, shown and printed.
''' </summary>
Public Class Form33
    Inherits Form

    Private Sub Form33_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form31 = My.Forms.Form31
        Miseru(Me, Kotae(f, f.RadioButton1.Checked), True)
    End Sub
End Class

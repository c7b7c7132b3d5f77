''' <summary>
''' The answer sheet of 3題印刷 in Form41: the answers of its three picked problems, shown and printed.
''' </summary>
Public Class Form43
    Inherits Form

    Private Sub Form43_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form41 = My.Forms.Form41
        Miseru(Me, Kotae(f, f.RadioButton1.Checked), True)
    End Sub
End Class

''' <summary>
''' The answer sheet of 3題印刷 in Form51: the answers of its three picked problems, shown and printed.
''' </summary>
Public Class Form53
    Inherits Form

    Private Sub Form53_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form51 = My.Forms.Form51
        Miseru(Me, Kotae(f, f.RadioButton1.Checked), True)
    End Sub
End Class

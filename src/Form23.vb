''' <summary>
''' The answer sheet of 3題印刷 in Form21: the answers of its three picked problems, shown and printed.
''' </summary>
Public Class Form23
    Inherits Form

    Private Sub Form23_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form21 = My.Forms.Form21
        Miseru(Me, Kotae(f, f.RadioButton1.Checked), True)
    End Sub
End Class

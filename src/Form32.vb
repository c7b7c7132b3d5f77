''' <summary>
''' The problem sheet of 3題印刷 in Form31: its three picked problems, shown and printed.
''' </summary>
Public Class Form32
    Inherits Form

    Private Sub Form32_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form31 = My.Forms.Form31
        Miseru(Me, Mondai(f, f.RadioButton40.Checked, f.RadioButton1.Checked), True)
    End Sub
End Class

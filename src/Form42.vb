''' <summary>
''' The problem sheet of 3題印刷 in Form41: its three picked problems, shown and printed.
''' </summary>
Public Class Form42
    Inherits Form

    Private Sub Form42_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form41 = My.Forms.Form41
        Miseru(Me, Mondai(f, f.RadioButton40.Checked, f.RadioButton1.Checked), True)
    End Sub
End Class

''' <summary>
''' The problem sheet of 3題印刷 in Form51: its three picked problems, shown and printed.
''' </summary>
Public Class Form52
    Inherits Form

    Private Sub Form52_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form51 = My.Forms.Form51
        Miseru(Me, Mondai(f, f.RadioButton40.Checked, f.RadioButton1.Checked), True)
    End Sub
End Class

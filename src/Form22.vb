''' <summary>
''' The problem sheet of 3題印刷 in Form21: its three picked problems, shown and printed.
''' </summary>
Public Class Form22
    Inherits Form

    Private Sub Form22_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As Form21 = My.Forms.Form21
        Miseru(Me, Mondai(f, f.RadioButton40.Checked, f.RadioButton1.Checked), True)
    End Sub
End Class

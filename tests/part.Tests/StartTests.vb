Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

Public Class StartTests
    <Fact>
    Public Sub MainFormIsTheMenuAndItsButtonsOpenTheirForms()
        ' Instance with NonPublic reaches the protected OnCreateMainForm and MainForm members of
        ' the application object.
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        ' This sets the main form without starting the message loop, so MainForm can be read next.
        GetType(My.MyApplication).GetMethod("OnCreateMainForm", flags).Invoke(My.Application, Nothing)
        ' The cast fails unless that main form is the Form1 menu.
        Dim menu = CType(GetType(WindowsFormsApplicationBase).GetProperty("MainForm", flags).GetValue(My.Application), Form1)
        menu.Show()
        For b = 1 To 9
            Click(menu, "Button" & b)
        Next
        Dim opened As Form() = {My.Forms.Form11, My.Forms.Form21, My.Forms.Form31, My.Forms.Form41, My.Forms.Form51, My.Forms.Form61, My.Forms.Form71, My.Forms.Form81,
                                My.Forms.Form14, My.Forms.Form24, My.Forms.Form34, My.Forms.Form44, My.Forms.Form54, My.Forms.Form64}
        For Each f In opened
            ' Passing f.Name as the message makes a failure name the hidden form.
            Assert.True(f.Visible, f.Name)
        Next
        ' Searching nested controls, each form must hold exactly one RadioButton38.
        For Each f As Form In {My.Forms.Form21, My.Forms.Form31, My.Forms.Form41, My.Forms.Form51}
            Assert.Single(f.Controls.Find("RadioButton38", True))
        Next
    End Sub
End Class

' Builds a three-part problem sheet from three choices, one from each group of twelve radio
' buttons. For each choice, Button8 runs the matching routine mon1 to mon12 and copies the 20
' entries of monst, stkota, mkota and miti into this form's 60-slot arrays at offsets 0, 20 and
' 40. After each run it draws pic, img4 and img5 through that slot's Graphics objects, then paints
' the sources white so the next run starts blank. It then reopens Form32 and Form33. Other buttons
' reopen helper forms, and clicking the picture box copies its image to the clipboard.
Partial Public Class Form31
    Inherits System.Windows.Forms.Form

    Dim g4c1 As Graphics
    Dim g4c2 As Graphics
    Dim g4c3 As Graphics
    Dim g4k1 As Graphics
    Dim g4k2 As Graphics
    Dim g4k3 As Graphics
    Public img4 As Bitmap
    Public img5 As Bitmap
    ' The per-slot snapshots that g4c1–3, g4k1–3 and g51–53 draw into, for the sheets of 3題印刷.
    Public img4c(3), img4k(3), img5n(3) As Bitmap
    Dim g5 As Graphics
    Dim g51 As Graphics
    Dim g52 As Graphics
    Dim g53 As Graphics

    ''' <summary>
    ''' These four arrays must hold at least 61 elements before Button8 runs, because it writes
    ''' indices 1 to 60 and leaves index 0 unused.
    ''' </summary>
    Public moniti() As Integer
    Public monkotas() As String
    Public mondai() As String
    Public monstkota() As String

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Only indices 1 to 3 are used, one per group. An index stays 0 if no button in its group
        ' is checked.
        Dim dai(3) As Integer
        ' The first group of twelve radio buttons maps to values 1 to 12 in order. If more than
        ' one were checked, the last matching test would win.
        If RadioButton3.Checked = True Then
            dai(1) = 1
        End If
        If RadioButton4.Checked = True Then
            dai(1) = 2
        End If
        If RadioButton5.Checked = True Then
            dai(1) = 3
        End If
        If RadioButton6.Checked = True Then
            dai(1) = 4
        End If
        If RadioButton7.Checked = True Then
            dai(1) = 5
        End If
        If RadioButton8.Checked = True Then
            dai(1) = 6
        End If
        If RadioButton9.Checked = True Then
            dai(1) = 7
        End If
        If RadioButton10.Checked = True Then
            dai(1) = 8
        End If
        If RadioButton11.Checked = True Then
            dai(1) = 9
        End If
        If RadioButton12.Checked = True Then
            dai(1) = 10
        End If
        If RadioButton13.Checked = True Then
            dai(1) = 11
        End If
        If RadioButton14.Checked = True Then
            dai(1) = 12
        End If
        ' The second group, RadioButton15 to RadioButton26, sets dai(2) the same way.
        If RadioButton15.Checked = True Then
            dai(2) = 1
        End If
        If RadioButton16.Checked = True Then
            dai(2) = 2
        End If
        If RadioButton17.Checked = True Then
            dai(2) = 3
        End If
        If RadioButton18.Checked = True Then
            dai(2) = 4
        End If
        If RadioButton19.Checked = True Then
            dai(2) = 5
        End If
        If RadioButton20.Checked = True Then
            dai(2) = 6
        End If
        If RadioButton21.Checked = True Then
            dai(2) = 7
        End If
        If RadioButton22.Checked = True Then
            dai(2) = 8
        End If
        If RadioButton23.Checked = True Then
            dai(2) = 9
        End If
        If RadioButton24.Checked = True Then
            dai(2) = 10
        End If
        If RadioButton25.Checked = True Then
            dai(2) = 11
        End If
        If RadioButton26.Checked = True Then
            dai(2) = 12
        End If
        ' The third group, RadioButton27 to RadioButton38, sets dai(3).
        If RadioButton27.Checked = True Then
            dai(3) = 1
        End If
        If RadioButton28.Checked = True Then
            dai(3) = 2
        End If
        If RadioButton29.Checked = True Then
            dai(3) = 3
        End If
        If RadioButton30.Checked = True Then
            dai(3) = 4
        End If
        If RadioButton31.Checked = True Then
            dai(3) = 5
        End If
        If RadioButton32.Checked = True Then
            dai(3) = 6
        End If
        If RadioButton33.Checked = True Then
            dai(3) = 7
        End If
        If RadioButton34.Checked = True Then
            dai(3) = 8
        End If
        If RadioButton35.Checked = True Then
            dai(3) = 9
        End If
        If RadioButton36.Checked = True Then
            dai(3) = 10
        End If
        If RadioButton37.Checked = True Then
            dai(3) = 11
        End If
        If RadioButton38.Checked = True Then
            dai(3) = 12
        End If
        ' When dai(1) is 0, no case matches and no routine runs. The copy below then takes
        ' whatever monst, stkota, mkota and miti already hold.
        Select Case dai(1)
            Case 1
                Call mon1()
            Case 2
                Call mon2()
            Case 3
                Call mon3()
            Case 4
                Call mon4()
            Case 5
                Call mon5()
            Case 6
                Call mon6()
            Case 7
                Call mon7()
            Case 8
                Call mon8()
            Case 9
                Call mon9()
            Case 10
                Call mon10()
            Case 11
                Call mon11()
            Case 12
                Call mon12()
        End Select
        ' Slot 1 fills indices 1 to 20. For example, entry ar = 5 of the routine's output lands in
        ' mondai(5).
        For ar = 1 To 20
            mondai(ar) = monst(ar)
            monstkota(ar) = stkota(ar)
            monkotas(ar) = mkota(ar)
            moniti(ar) = miti(ar)
        Next
        ' Each snapshot has to come before the matching white fill below it. If the order were
        ' reversed, the slot would capture a blank surface.
        g4c1.DrawImage(pic, 0, 0)
        ' Clearing pic, img4 and img5 is what keeps one slot's drawing from showing through into
        ' the next slot.
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k1.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g51.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        ' Slot 2 repeats the same steps for dai(2). It reuses the shared output arrays, which is
        ' why slot 1 was copied out first.
        Select Case dai(2)
            Case 1
                Call mon1()
            Case 2
                Call mon2()
            Case 3
                Call mon3()
            Case 4
                Call mon4()
            Case 5
                Call mon5()
            Case 6
                Call mon6()
            Case 7
                Call mon7()
            Case 8
                Call mon8()
            Case 9
                Call mon9()
            Case 10
                Call mon10()
            Case 11
                Call mon11()
            Case 12
                Call mon12()
        End Select
        ' The offset of 20 places slot 2 at indices 21 to 40. For example, ar = 1 is stored at
        ' index 21.
        For ar = 1 To 20
            mondai(ar + 20) = monst(ar)
            monstkota(ar + 20) = stkota(ar)
            monkotas(ar + 20) = mkota(ar)
            moniti(ar + 20) = miti(ar)
        Next
        ' Slot 2 captures img5 before pic and img4. The order does not matter as long as each
        ' capture precedes its own clear.
        g52.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        g4c2.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k2.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)
        Select Case dai(3)
            Case 1
                Call mon1()
            Case 2
                Call mon2()
            Case 3
                Call mon3()
            Case 4
                Call mon4()
            Case 5
                Call mon5()
            Case 6
                Call mon6()
            Case 7
                Call mon7()
            Case 8
                Call mon8()
            Case 9
                Call mon9()
            Case 10
                Call mon10()
            Case 11
                Call mon11()
            Case 12
                Call mon12()
        End Select
        ' Slot 3 occupies indices 41 to 60.
        For ar = 1 To 20
            mondai(ar + 40) = monst(ar)
            monstkota(ar + 40) = stkota(ar)
            monkotas(ar + 40) = mkota(ar)
            moniti(ar + 40) = miti(ar)
        Next
        g4c3.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k3.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g53.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)
        ' Closing the default instance and then showing it again creates a fresh Form32 and
        ' Form33, instead of bringing back windows built before this run.
        Form32.Close()
        Form32.Show()
        Form33.Close()
        Form33.Show()
    End Sub
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        ' Form34 uses the same close-then-show pattern, so a fresh instance opens each time.
        Form34.Close()
        Form34.Show()
    End Sub
    ''' <summary>
    ''' Closes the dependent windows Form32, Form33, Form15, Form16 and Form17 together.
    ''' </summary>
    Private Sub Form71_Closed(sender As Object, e As EventArgs)
        Form32.Close()
        Form33.Close()
        Form15.Close()
        Form16.Close()
        Form17.Close()
    End Sub
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Form16 is reopened as a new instance rather than just brought forward.
        Form16.Close()
        Form16.Show()
    End Sub
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Form16.Close()
        Form16.Show()
        ' Button17 reopens Form16 first and then Form35, each as a fresh instance.
        Form35.Close()
        Form35.Show()
    End Sub

    '問題紙をクリックボードにコピー
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' The user must confirm with Yes before the clipboard is touched. Choosing No does
        ' nothing.
        Dim result As DialogResult = MessageBox.Show("クリックボードにコピーしますか？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = DialogResult.Yes Then
            With (PictureBox1)
                If Not (.Image Is Nothing) Then
                    ' Passing True keeps the image on the clipboard after the application exits.
                    ' If the box has no image, nothing is copied and no message is shown.
                    Clipboard.SetDataObject(.Image, True)
                    MessageBox.Show("クリックボードにコピーしました。")
                End If
            End With
        End If
    End Sub
End Class

' Lets the user pick one of twelve mon routines for each of three slots, runs them in turn, and
' keeps each slot's results. For each slot, Button8_Click does four things in order. It calls the
' chosen routine. It copies entries 1 to 20 of monst, stkota, mkota and miti into that slot's
' block of mondai, monstkota, monkotas and moniti. It snapshots pic, img4 and img5 through that
' slot's Graphics objects. Then it clears the shared canvases before the next slot runs. The slots
' must run one after another because they share one set of source arrays and canvases. The other
' handlers reopen other forms as fresh instances, and a click on PictureBox1 offers to copy its
' image to the clipboard.
Partial Public Class Form21
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These form three groups of twelve: RadioButton3–14 choose the first slot's routine, 15–26
    ''' the second's and 27–38 the third's, numbered 1 to 12 in button order.
    ''' </summary>
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton34 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' These are the per-slot destinations: each c object receives a copy of pic and each k object
    ''' a copy of img4, with the digit giving the slot 1 to 3.
    ''' </summary>
    Private g4c1, g4c2, g4c3, g4k1, g4k2, g4k3 As Graphics
    Public img4 As Bitmap
    Public img5 As Bitmap
    ' The per-slot snapshots that g4c1–3, g4k1–3 and g51–53 draw into, for the sheets of 3題印刷.
    Public img4c(3), img4k(3), img5n(3) As Bitmap
    ''' <summary>
    ''' g5 is wiped to white over 1300 by 600 after each img5 snapshot, while g51–g53 receive the
    ''' per-slot img5 copies.
    ''' </summary>
    Private g5 As Graphics
    Private g51 As Graphics
    Private g52 As Graphics
    Private g53 As Graphics

    ''' <summary>
    ''' Each array holds 60 entries in three blocks of 20. Slot k fills indexes 20(k−1)+1 to 20k, so
    ''' slot 3's tenth entry lands at index 50. Each array needs an upper bound of at least 60
    ''' before Button8 runs.
    ''' </summary>
    Public moniti() As Integer
    Public monkotas() As String
    Public mondai() As String
    Public monstkota() As String

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' dai(1) to dai(3) hold the routine number chosen for each slot; index 0 is unused, and a
        ' slot with no button checked stays 0.
        Dim dai(3) As Integer

        ' Each If overwrites dai(1), so if several buttons in the group were checked, the last one
        ' tested wins.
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

        ' A value of 0 matches no Case, so no routine runs and the slot takes whatever the shared
        ' arrays and canvases already hold.
        Select Case dai(1)
            Case 1
                mon1()
            Case 2
                mon2()
            Case 3
                mon3()
            Case 4
                mon4()
            Case 5
                mon5()
            Case 6
                mon6()
            Case 7
                mon7()
            Case 8
                mon8()
            Case 9
                mon9()
            Case 10
                mon10()
            Case 11
                mon11()
            Case 12
                mon12()
        End Select


        ' The copy must finish before the next routine runs, because every slot reads the same
        ' entries 1 to 20 of monst, stkota, mkota and miti.
        For ar = 1 To 20
            mondai(ar) = monst(ar)
            monstkota(ar) = stkota(ar)
            monkotas(ar) = mkota(ar)
            moniti(ar) = miti(ar)
        Next ar


        ' The snapshot comes first and the wipe second. Clearing before DrawImage would capture a
        ' blank canvas, and skipping the wipe could carry this slot's drawing into the next slot's
        ' snapshot.
        g4c1.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k1.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)

        g51.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        Select Case dai(2)
            Case 1
                mon1()
            Case 2
                mon2()
            Case 3
                mon3()
            Case 4
                mon4()
            Case 5
                mon5()
            Case 6
                mon6()
            Case 7
                mon7()
            Case 8
                mon8()
            Case 9
                mon9()
            Case 10
                mon10()
            Case 11
                mon11()
            Case 12
                mon12()
        End Select


        ' An offset of 20 puts the second slot in indexes 21 to 40; for example, ar = 1 writes
        ' index 21.
        For ar = 1 To 20
            mondai(ar + 20) = monst(ar)
            monstkota(ar + 20) = stkota(ar)
            monkotas(ar + 20) = mkota(ar)
            moniti(ar + 20) = miti(ar)
        Next ar

        g52.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        g4c2.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k2.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)

        Select Case dai(3)
            Case 1
                mon1()
            Case 2
                mon2()
            Case 3
                mon3()
            Case 4
                mon4()
            Case 5
                mon5()
            Case 6
                mon6()
            Case 7
                mon7()
            Case 8
                mon8()
            Case 9
                mon9()
            Case 10
                mon10()
            Case 11
                mon11()
            Case 12
                mon12()
        End Select


        ' The third slot fills indexes 41 to 60, the top of the range these arrays must cover.
        For ar = 1 To 20
            mondai(ar + 40) = monst(ar)
            monstkota(ar + 40) = stkota(ar)
            monkotas(ar + 40) = mkota(ar)
            moniti(ar + 40) = miti(ar)
        Next ar

        g4c3.DrawImage(pic, 0, 0)
        pg.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g4k3.DrawImage(img4, 0, 0)
        g4.FillRectangle(Brushes.White, 0, 0, 600, 600)

        g53.DrawImage(img5, 0, 0)
        g5.FillRectangle(Brushes.White, 0, 0, 1300, 600)

        ' Close disposes the default instance, so the following Show creates a new Form22 whose
        ' setup code runs again, rather than just bringing an open window forward; Form23 is
        ' handled the same way.
        Form22.Close()
        Form22.Show()

        Form23.Close()
        Form23.Show()

    End Sub

    ''' <summary>
    ''' The same close-then-show pattern gives a fresh Form24.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Form24.Close()
        Form24.Show()
    End Sub

    ''' <summary>
    ''' This closes Form22, Form23 and Form15–17 together, through their default instances.
    ''' </summary>
    Private Sub Form71_Closed(ByVal sender As Object, ByVal e As System.EventArgs)

        Form22.Close()
        Form23.Close()
        Form15.Close()
        Form16.Close()
        Form17.Close()

    End Sub

    ''' <summary>
    ''' This reopens Form16 and then Form18, each as a new instance.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Form16.Close()
        Form16.Show()
        Form18.Close()
        Form18.Show()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Form16.Close()
        Form16.Show()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The copy happens only after the user answers Yes; if PictureBox1 has no image, nothing
        ' is copied and no confirmation is shown.
        Dim ansQst As DialogResult = MessageBox.Show("クリックボードにコピーしますか？", "", _
                                                MessageBoxButtons.YesNo, _
                                                MessageBoxIcon.Information)
        If ansQst = DialogResult.Yes Then
            With Me.PictureBox1
                If Not .Image Is Nothing Then
                    ' Passing True keeps the image on the clipboard after the program exits.
                    Clipboard.SetDataObject(.Image, True)
                    MessageBox.Show("クリックボードにコピーしました。")
                End If
            End With
        End If
    End Sub
End Class

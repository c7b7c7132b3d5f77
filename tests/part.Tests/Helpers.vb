<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests do as a user would: click a form's buttons and read the pictures it shows.
''' </summary>
Module Helpers
    Sub Click(f As Form, name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    Function Shown(f As Form, name As String) As Image
        Return CType(f.Controls.Find(name, True)(0), PictureBox).Image
    End Function

    ''' <summary>Whether any pixel in the rectangle is not white.</summary>
    Function Inked(img As Image, x As Integer, y As Integer, w As Integer, h As Integer) As Boolean
        Dim b As New Bitmap(img)
        For yy = y To y + h - 1 Step 2
            For xx = x To x + w - 1 Step 2
                If b.GetPixel(xx, yy).ToArgb() <> Color.White.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Whether a, from y dy on, holds the same pixels as b left of x w.</summary>
    Function Same(a As Image, b As Image, dy As Integer, w As Integer) As Boolean
        Dim ba As New Bitmap(a), bb As New Bitmap(b)
        For y = 0 To bb.Height - 1
            For x = 0 To w - 1
                If ba.GetPixel(x, y + dy).ToArgb() <> bb.GetPixel(x, y).ToArgb() Then Return False
            Next
        Next
        Return True
    End Function
End Module

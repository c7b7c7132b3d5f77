''' <summary>
''' A plain window that inherits Form and declares no members.
''' </summary>
Public Class Form18
    Inherits Form

End Class

''' <summary>
''' A plain window that inherits Form and declares no members.
''' </summary>
Public Class Form15
    Inherits Form

End Class

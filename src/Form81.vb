''' <summary>
''' A plain window that inherits Form and declares no members.
''' </summary>
Public Class Form81
    Inherits Form

End Class

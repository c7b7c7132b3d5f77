''' <summary>
''' A plain window that inherits Form and declares no members.
''' </summary>
Public Class Form56
    Inherits Form

End Class

''' <summary>
''' A plain window that inherits Form and declares no members.
''' </summary>
Public Class Form55
    Inherits Form

End Class

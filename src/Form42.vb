Public Class Form42
    Inherits Form

End Class

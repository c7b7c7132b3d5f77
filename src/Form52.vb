Public Class Form52
    Inherits Form

End Class

Public Class Form54
    Inherits Form

End Class

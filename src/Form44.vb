Public Class Form44
    Inherits Form

End Class

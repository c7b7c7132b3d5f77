Public Class Form53
    Inherits Form

End Class

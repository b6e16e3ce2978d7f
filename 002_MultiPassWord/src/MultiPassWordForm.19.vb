Partial Public Class MultiPassWordForm
    Inherits Form

End Class

Partial Public Class frmPrincipal
    Inherits Form

End Class

Partial Class frmUsers
    Inherits frmBase
End Class

Partial Class GLUpdtRV
    Inherits System.Windows.Forms.Form

End Class

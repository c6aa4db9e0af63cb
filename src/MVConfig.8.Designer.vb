Partial Class MVConfig
    Inherits System.Windows.Forms.Form

End Class

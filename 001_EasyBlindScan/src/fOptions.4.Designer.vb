Partial Class fOptions
    Inherits System.Windows.Forms.Form

End Class

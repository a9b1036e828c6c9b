Partial Class frmmain
    Inherits System.Windows.Forms.Form

End Class

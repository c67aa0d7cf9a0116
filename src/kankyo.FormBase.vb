Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

End Class

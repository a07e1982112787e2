Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

End Class

Partial Public Class usrImageSettings
    Inherits System.Windows.Forms.UserControl

End Class

Partial Class frmFileManager

    Inherits System.Windows.Forms.Form

End Class

Partial Class frmChonmau
    Inherits System.Windows.Forms.Form

End Class

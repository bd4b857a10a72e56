Partial Class frmOP05Maint
    Inherits System.Windows.Forms.Form

End Class

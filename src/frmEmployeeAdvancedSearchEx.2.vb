Partial Class frmEmployeeAdvancedSearchEx

    Inherits System.Windows.Forms.Form

End Class

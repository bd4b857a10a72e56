' Routes data verification by import mode: Normal runs VerifyNormal, and every other mode runs
' VerifyCovered.
Partial Public Class frmOP12
    Inherits Form

    Private Sub VerifyData()
        If _ImportMode = ImportMode.Normal Then
            VerifyNormal()
        Else
            VerifyCovered()
        End If
    End Sub
End Class

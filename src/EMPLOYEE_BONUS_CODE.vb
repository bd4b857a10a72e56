''' <summary>
''' One bonus code slot of a position or salary record: code 6, amount 12, projection 12,
''' payroll amount 12 and 36 reserved, BUFFERSIZE (78) in all; records carry 20 slots in 1560
''' characters. Amounts stay as the text the server sent.
''' </summary>
Public Class EMPLOYEE_BONUS_CODE
    Public Shared ReadOnly BUFFERSIZE As Integer = 78

    Public BonusCode As String = Space(6)
    Public Amount As String = Space(12)
    Public Projection As String = Space(12)
    Public PayrollAmount As String = Space(12)
    Private RFU As String = Space(36)

    Public Sub New(ByVal theString As String)
        Dim s As String = If(theString, "").PadRight(BUFFERSIZE)
        BonusCode = s.Substring(0, 6)
        Amount = s.Substring(6, 12)
        Projection = s.Substring(18, 12)
        PayrollAmount = s.Substring(30, 12)
        RFU = s.Substring(42, 36)
    End Sub

    Public Overrides Function ToString() As String
        Return (BonusCode.PadRight(6).Substring(0, 6) & Amount.PadRight(12).Substring(0, 12) &
                Projection.PadRight(12).Substring(0, 12) & PayrollAmount.PadRight(12).Substring(0, 12) & RFU)
    End Function
End Class

Imports TELTANORSystem.Databases.PERPAY

Namespace EANewManager
    ' One pay payment row (the D_PAY_PAYMENT layout) as PAY_PAYMENT_RECORDS loads, sorts and saves it; missing from the
    ' first commit, written from that caller. Its properties are the collection's DataTable columns, set back by name.
    Public Class PAY_PAYMENT_RECORD
        Public Shared ReadOnly BUFFERSIZE As Integer = D_PAY_PAYMENT.GetSize()

        Public Property DiSsn As String = ""
        Public Property Fy As String = ""
        Public Property SeqNo As Integer
        Public Property Active As String = ""
        Public Property PayType As String = ""
        Public Property PaySchedule As String = ""
        Public Property PayrollBeg As Date
        Public Property PayrollEnd As Date
        Public Property Rate As Decimal
        Public Property UpdateMode As String = ""   ' A(dd)/C(hange)/D(elete), sent after the record on save

        Public Sub New()
        End Sub

        Public Sub New(ByVal theString As String)
            Dim r As D_PAY_PAYMENT = D_PAY_PAYMENT.FromString(theString)
            DiSsn = r.DiSsn : Fy = r.Fy : SeqNo = r.SeqNo : Active = r.Active : PayType = r.PayType
            PaySchedule = r.PaySchedule : PayrollBeg = r.PayrollBeg : PayrollEnd = r.PayrollEnd : Rate = r.Rate / 10000D
        End Sub

        Public Overrides Function ToString() As String
            Return New D_PAY_PAYMENT With {.DiSsn = DiSsn, .Fy = Fy, .SeqNo = SeqNo, .Active = Active, .PayType = PayType,
                .PaySchedule = PaySchedule, .PayrollBeg = PayrollBeg, .PayrollEnd = PayrollEnd, .Rate = CLng(Rate * 10000D)}.ToString()
        End Function
    End Class
End Namespace

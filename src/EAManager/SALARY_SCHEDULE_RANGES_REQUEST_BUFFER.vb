' Builds the salary-schedule-ranges request from the district, fiscal year and schedule number at
' 2 columns each, a 1-column control mode and 20 blanks, so 2+2+2+1+20 = 27, matching BUFFERSIZE.
Imports TELTANORSystem

Namespace EAManager
    Public Class SALARY_SCHEDULE_RANGES_REQUEST_BUFFER
        Private _theDINO As String    'This is the 2-digit District ID
        Private _theFY As String    'This is the Logged-on Fiscal Year (current)
        Private _theSalaryScheduleNo As String
        Private _theControlMode As String
        Private _RFU As String
        ''' <summary>
        ''' Only sets the builder's starting capacity; the widths passed in ToString set the actual
        ''' layout.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 27
        Public Sub New(ByVal theDINO As String, ByVal theFY As String, ByVal theSalaryScheduleNo As String, ByVal theControlMode As String)
            _theDINO = theDINO
            _theFY = theFY
            _theSalaryScheduleNo = theSalaryScheduleNo
            _theControlMode = theControlMode
        End Sub
        Public Overrides Function ToString() As String
            ' 2 chars    DINO
            ' 2 chars    FY
            ' 2 chars    SSN
            ' 1 char     Control Mode
            ' RFU
            Dim theBuf As New Text.StringBuilder(BUFFERSIZE)
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theDINO, 2, Space(1), False))
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theFY, 2, Space(1), False))
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theSalaryScheduleNo, 2, Space(1), False))
            ' The control mode is the only 1-column field, and it is given width 1 whatever length
            ' it has.
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theControlMode, 1, Space(1), False))
            theBuf.Append(Space(20))  'RFU
            Return (theBuf.ToString)
        End Function
    End Class

End Namespace

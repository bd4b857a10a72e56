''' <summary>
''' One salary schedule as the server's PCTSUB 12/01 list gives it (GlobalServerCalls
''' .GetAllSalarySchedules): district 2, year 2, schedule number 2, model number 2, name 30,
''' type 1. A structure, so the reply array can be filled element by element after ReDim.
''' </summary>
Public Structure SalarySchedule
    Public District As String
    Public Year As String
    Public ScheduleNumber As String
    Public ModelNumber As String
    Public Name As String
    Public [Type] As String
End Structure

' Stand-in for the missing TELTANOR framework: data structures (TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures).
Namespace TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

    ' The server task a request goes to.
    Public Structure ServerTaskInfo
        Public Task_App As String
        Public Task_Module As String
        Public Task_Task As String

        Public Sub New(app As String, [module] As String, task As String)
            Task_App = app : Task_Module = [module] : Task_Task = task
        End Sub
    End Structure

    ' One request: command, option, status and the message text (the encrypt flag is not kept: the stand-in server
    ' reads plain text). RecordSize and NumberOfRecords are numeric text; RecordSize left empty is filled in from the message.
    Public Structure ServerCommandInfo
        Public TaskInfo As ServerTaskInfo
        Public Command As String
        Public [Option] As String
        Public Status As String
        Public Message As String
        Public RecordSize As String
        Public NumberOfRecords As String

        Public Sub New(taskInfo As ServerTaskInfo, cmd As String, opt As String, status As String, encryptFlag As String, message As String)
            Me.TaskInfo = taskInfo : Command = cmd : [Option] = opt
            Me.Status = status : Me.Message = message
        End Sub
    End Structure

    ' A phone number: area code (3), number (7) and extension.
    <Serializable> Public Structure PHONENUMBER
        Public AreaCode As String
        Public Number As String
        Public Extension As String

        ' Reads "(999) 000-0000" text, with or without the literals: ten or more digits give area
        ' code, number and extension; fewer give the number alone. Parts come back space-padded.
        Public Shared Function Parse(text As String) As PHONENUMBER
            Dim d As String = New String((If(text, "")).Where(Function(c) Char.IsDigit(c)).ToArray())
            Dim p As New PHONENUMBER
            If d.Length >= 10 Then
                p.AreaCode = d.Substring(0, 3) : p.Number = d.Substring(3, 7) : p.Extension = d.Substring(10)
            Else
                p.AreaCode = "" : p.Number = d : p.Extension = ""
            End If
            p.AreaCode = p.AreaCode.PadRight(3) : p.Number = p.Number.PadRight(7) : p.Extension = p.Extension.PadRight(4)
            Return p
        End Function

        ' "(AAA) NNN-NNNN", as the phone masks show it; empty when there is no number.
        Public Overrides Function ToString() As String
            Dim n As String = New String((If(Number, "")).Where(Function(c) Char.IsDigit(c)).ToArray())
            If n = "" Then Return ""
            If n.Length > 3 Then n = n.Substring(0, 3) & "-" & n.Substring(3)
            Return "(" & Trim(If(AreaCode, "")).PadRight(3) & ") " & n
        End Function
    End Structure

    <Serializable> Public Structure PHONEINFO
        Public Number As PHONENUMBER
        Public PhoneType As String
    End Structure

    <Serializable> Public Structure ADDRESSINFO
        Public Line1 As String
        Public City As String
        Public ZIP As String
    End Structure

    <Serializable> Public Structure CONTACTINFO
        Public ADDRESS As ADDRESSINFO
        Public HomeEmail As String
        Public WorkEmail As String
    End Structure

End Namespace

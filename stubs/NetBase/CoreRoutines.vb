' Stand-in for the missing TELTANOR framework: common string/date/caption helpers (CoreRoutines).
Namespace TELTANORSystem.TELTANORNetBase

    Public Module CoreRoutines

        ' The value cut or padded to length: left-aligned (padded on the right) when padRight, else right-aligned.
        Public Function GetFixedLengthString(value As String, length As Integer, Optional padChar As Char = " "c,
                                             Optional padRight As Boolean = True) As String
            Dim s = If(value, "")
            If length <= 0 Then Return ""
            If padRight Then Return s.PadRight(length, padChar).Substring(0, length)
            s = s.PadLeft(length, padChar)
            Return s.Substring(s.Length - length)
        End Function

        ' HP time HHMMSShh as "HH:MM:SS" (".hh" added when withHundredths).
        Public Function HPTimetoStr(hpTime As Integer, withHundredths As Boolean) As String
            Dim s = Math.Max(0, hpTime).ToString("00000000")
            Return s.Substring(0, 2) & ":" & s.Substring(2, 2) & ":" & s.Substring(4, 2) & If(withHundredths, "." & s.Substring(6, 2), "")
        End Function

        ' Caption "left - middle - right", blank parts left out.
        Public Sub SetupFormCaption(f As Form, leftText As String, midText As String, Optional rightText As String = "")
            If f Is Nothing Then Return
            f.Text = String.Join(" - ", {leftText, midText, rightText}.Where(Function(x) Trim(x) <> "").Select(Function(x) Trim(x)))
        End Sub

        Public Function BlankStringValue(value As String) As Boolean
            Return Trim(If(value, "")) = ""
        End Function

        ' "yyyyMMdd" as a date; blank, zero or invalid text gives the empty date 1900-01-01.
        Public Function DateFromYrMoDyStr(value As String) As Date
            Dim d As Date
            If Date.TryParseExact(Trim(If(value, "")), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            Return #1/1/1900#
        End Function

        ' The data mode as the status strip's mode panel shows it.
        Public Function ModeString(mode As ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE) As String
            Select Case mode
                Case ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.Add : Return "Add"
                Case ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.Change : Return "Change"
                Case Else : Return "View"
            End Select
        End Function

        ' Development mode: env FENVAZO_DEVMODE=1 or the argument devmode=Y.
        Public Function IsDevMode() As Boolean
            Dim v As String = Nothing
            TELTANORGlobal.CmdLineDictionary.TryGetValue("devmode", v)
            Return Environment.GetEnvironmentVariable("FENVAZO_DEVMODE") = "1" OrElse UCase(Trim(v)) = "Y"
        End Function
    End Module

End Namespace

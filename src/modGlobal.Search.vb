Imports TELTANORSystem.GUI.Controls

' modGlobal members that the employee search files call and the first commit lacks.
Partial Module modGlobal

    ' When set, status messages of the search screens are also appended to the STATUS log file.
    Friend STATUSLogging As Boolean = False

    Friend Sub AppendToSTATUSLog(ByVal message As String, ByVal source As String)
        Try
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "FenvaZo.STATUS.log"),
                                  Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & source & ": " & message & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    ' The tag of the combo's selected item (the operator index of the search's operator combos); 0 when nothing is selected.
    Friend Function GetSelectedListItemTag(ByVal theCombo As TELTANORComboBox) As Object
        If theCombo Is Nothing OrElse theCombo.SelectedIndex < 0 Then Return 0
        Return theCombo.ListItemTag(theCombo.SelectedIndex)
    End Function

    ' A numeric code with the given decimals, zero-filled on the left to the width ("1" -> "01"); other text is returned as it is.
    Friend Function GetFormattedNumericValue(ByVal value As String, ByVal decimals As Integer, ByVal width As Integer) As String
        Dim d As Decimal
        If Not Decimal.TryParse(Trim(value), d) Then Return value
        Return d.ToString(If(decimals > 0, "0." & New String("0"c, decimals), "0")).PadLeft(width, "0"c)
    End Function

End Module

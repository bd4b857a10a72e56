' Converts between the external system's codes and local types (Y/N flags, sex codes, six-digit
' and two-digit-year dates, fiscal-year bounds) and parses strings to numbers and dates with
' fallbacks instead of exceptions. It also holds WinForms helpers: a KeyDown filter that keeps
' numeric text boxes to digits, key classifiers, combo box drop-down sizing, and saving and
' loading user presets through ProcessPreset. Most routines catch their own exceptions and return
' a default such as 0, Nothing or ZERO_DATE, so callers check the returned value rather than
' handle errors. No state is shared between calls; the helpers reach the main form only through
' EntryPoint._mainForm.
#Region "Imports"
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
#End Region

Partial Module modGlobal

#Region "Class Variables"
#End Region

    ''' <summary>
    ''' Matching ignores case through UCase but does not trim, so " Y" or "Yes " gives False, as
    ''' does any unknown value or Nothing.
    ''' </summary>
    Public Function HPYesNoToBoolean(ByVal YesNo As String) As Boolean
        If YesNo Is Nothing Then Return False
        Select Case UCase(YesNo)
            Case "Y", "YES", "T", "TRUE"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' IIf returns Object, which is converted back to String on return; the result is always "Y" or
    ''' "N", which HPYesNoToBoolean reads back as True and False.
    ''' </summary>
    Public Function BooleanToHPYesNo(ByVal theBoolean As Boolean) As String
        Return IIf(theBoolean, "Y", "N")
    End Function

    Public Function SafeString2Integer(ByVal str As String) As Integer
        If str Is Nothing Then Return 0
        Dim result As Integer = 0
        ' TryParse takes whole integers only, so "12.5", "1,000" or an out-of-range value all give
        ' 0, the same as Nothing.
        If Integer.TryParse(str, result) = False Then result = 0
        Return result
    End Function

    Public Function Integer2String(ByVal theInt As Integer) As String
        Return CType(theInt, String)
    End Function

    ''' <summary>
    ''' HP uses "F" and "M", "X" for Non-Binary, "N" for Not Specified, and "B" and "G" for Male and Female undefined
    ''' </summary>
    Public Function HPSexToGenderInfo(ByVal HPSex As String) As GENDERINFO

        ' Null is the result for Nothing and for any code not listed below.
        Dim nGI As GENDERINFO = GENDERINFO.Null

        If HPSex Is Nothing Then Return nGI
        ' The full words "MALE" and "FEMALE" are also accepted, but the other categories are
        ' matched only by their single letter.
        Select Case UCase(HPSex)
            Case "M", "MALE"
                nGI = GENDERINFO.Male
            Case "F", "FEMALE"
                nGI = GENDERINFO.Female
            Case "X"            'NON-BINARY
                nGI = GENDERINFO.NonBinary
            Case "N"
                nGI = GENDERINFO.UnSpecified
            Case "B"            'UNSPECIFIED, REPORT AS MALE
                nGI = GENDERINFO.UnSpecifiedMale
            Case "G"            'UNSPECIFIED, REPORT AS FEMALE
                nGI = GENDERINFO.UnSpecifiedFemale
        End Select

        Return nGI

    End Function

    Public Function GenderInfoToHPSex(ByVal GI As GENDERINFO) As String
        ' Starts as one space so that Null, which no branch changes, comes back as a blank
        ' one-character code.
        Dim nS As String = Space(1)
        ' Male and Female use the first letter of the enum member name, so renaming either changes
        ' the code it produces. The other members map to their HP codes. Null gives a single space.
        Select Case GI
            Case GENDERINFO.NonBinary
                nS = "X"
            Case GENDERINFO.UnSpecified
                nS = "N"
            Case GENDERINFO.UnSpecifiedMale
                nS = "B"
            Case GENDERINFO.UnSpecifiedFemale
                nS = "G"
            Case Else
                If GI <> GENDERINFO.Null Then nS = GI.ToString.Substring(0, 1)
        End Select
        Return nS
    End Function

    Public Function GetGenderDescription(ByVal genderCode As String) As String
        Dim description As String = String.Empty
        ' Unlike HPSexToGenderInfo, this comparison is case-sensitive and takes only single
        ' letters, so "m" or "MALE" gives an empty string.
        If genderCode = "M" Then
            description = "M - Male"
        ElseIf genderCode = "F" Then
            description = "F - Female"
        ElseIf genderCode = "N" Then
            description = "N - Not Specified"
        ElseIf genderCode = "X" Then
            description = "X - Non-Binary"
        ElseIf genderCode = "B" Then
            description = "B - Not Specified, report as male"
        ElseIf genderCode = "G" Then
            description = "G - Not Specified, report as female"
        End If

        Return description

    End Function

    Public Function GetDI0SSNKeyForEmployee(ByVal theEmployee As Employee) As String
        ' The key is District, then a literal "0", then SSN; for example District "12" and SSN
        ' "345" give "120345".
        If theEmployee Is Nothing Then Return Nothing
        Dim ReturnValue As String = Nothing
        ' If reading either property throws, the error is swallowed and Nothing is returned, the
        ' same as for a missing employee.
        Try
            ReturnValue = theEmployee.District & "0" & theEmployee.SSN
        Catch ex As Exception
        End Try
        Return ReturnValue
    End Function

    Public Function isZeroDate(ByVal myDate As Date) As Boolean
        Dim returnValue As Boolean = False
        ' Three sentinels count as no date: the server's null date, Date's default value
        ' (Nothing), and the date picker's ZERO_DATE.
        If myDate = NULL_DATE_SERVER OrElse _
            myDate = Nothing OrElse _
            myDate = TELTANORDateTimePicker.ZERO_DATE Then
            returnValue = True
        Else
            returnValue = False
        End If
        Return returnValue
    End Function

    Public Function isZeroDate(ByVal myString As String) As Boolean
        Dim myDate As Date
        Try
            ' Text that CDate cannot parse, including Nothing, counts as a zero date; parsed text
            ' is then checked against the same sentinels.
            myDate = CDate(myString)
        Catch ex As Exception
            Return True
        End Try
        Return isZeroDate(myDate)
    End Function

    ''' <summary>
    ''' NumericTextBox_KeyDown will prevent all but numeric keys from inserting into a numeric Textbox by setting KeyEventArgs.Handled to true. All other key actions will still be available.
    ''' </summary>
    Friend Sub NumericTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Only TELTANORTextBox senders are filtered. Any other control this is attached to keeps
        ' every key.
        Dim numericTextBox As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        ' Other senders return before any check, so their key events are left unchanged.
        If numericTextBox Is Nothing Then Return

        With e
            ' Function keys F1 to F12, Tab, Backspace, Delete and the arrow keys skip the whole
            ' filter and are never suppressed.
            If Not .KeyCode = Keys.F1 AndAlso
                        Not .KeyCode = Keys.F2 AndAlso
                        Not .KeyCode = Keys.F3 AndAlso
                        Not .KeyCode = Keys.F4 AndAlso
                        Not .KeyCode = Keys.F5 AndAlso
                        Not .KeyCode = Keys.F6 AndAlso
                        Not .KeyCode = Keys.F7 AndAlso
                        Not .KeyCode = Keys.F8 AndAlso
                        Not .KeyCode = Keys.F9 AndAlso
                        Not .KeyCode = Keys.F10 AndAlso
                        Not .KeyCode = Keys.F11 AndAlso
                        Not .KeyCode = Keys.F12 AndAlso
                        Not .KeyCode = Keys.Tab AndAlso
                        Not .KeyCode = Keys.Back AndAlso
                        Not .KeyCode = Keys.Delete AndAlso
                        Not .KeyCode = Keys.Left AndAlso
                        Not .KeyCode = Keys.Right AndAlso
                        Not .KeyCode = Keys.Up AndAlso
                        Not .KeyCode = Keys.Down Then

                ' Allow Only Numeric keys
                If ((.KeyCode >= Keys.D0 AndAlso .KeyCode <= Keys.D9) AndAlso Not .Shift) _
                            OrElse ((.KeyCode >= Keys.NumPad0 AndAlso .KeyCode <= Keys.NumPad9) _
                            OrElse .KeyCode = Keys.Home OrElse .KeyCode = Keys.End) Then
                    ' Allow the Keystrokes
                ElseIf (.KeyCode >= Keys.D0 AndAlso .KeyCode <= Keys.D9) OrElse (.Control AndAlso .KeyCode = Keys.Space) Then
                    ' Prevent shifted digits and Ctrl+Space
                    e.Handled = True
                    ' SuppressKeyPress also stops the KeyPress event, so the character never
                    ' reaches the text box.
                    e.SuppressKeyPress = True
                Else
                    ' Allow Paste into Numeric Data Text Box
                    If ((.Shift AndAlso .KeyCode = Keys.Insert) OrElse (.Control AndAlso .KeyCode = Keys.V)) AndAlso My.Computer.Clipboard.ContainsText Then
                        ' Runs only for Shift+Insert or Ctrl+V while the clipboard holds text;
                        ' other clipboard formats fall through to the Alt/Ctrl branch below and
                        ' are not blocked here.
                        Dim clipText As String = My.Computer.Clipboard.GetText

                        ' Make sure that the pasted text would be numeric and can fit within the text 
                        If IsNumeric(clipText) AndAlso
                            (clipText.Length + numericTextBox.Text.Length - numericTextBox.SelectionLength) <= numericTextBox.MaxLength Then
                            ' Then allow Paste
                        Else
                            ' Prevent Paste into Numeric Data Text Box
                            e.Handled = True
                            ' The length check counts the selected text as replaced: with Text
                            ' "1234", two characters selected and MaxLength 6, a clip of up to 4
                            ' characters fits (4 + 4 - 2 = 6).
                            e.SuppressKeyPress = True
                        End If
                    ' Any other Alt or Ctrl combination, such as Ctrl+C or Ctrl+A, is deliberately
                    ' let through by this empty branch.
                    ElseIf .Alt OrElse .Control Then
                    Else
                        ' Prevent all other keystrokes into the Numeric Data Text Box
                        e.Handled = True
                        e.SuppressKeyPress = True
                    End If
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' Compares the whole Keys value, so a value carrying modifier bits, for example from KeyData
    ''' with Shift held, does not match a digit.
    ''' </summary>
    Public Function IsNumberKey(ByVal key As Keys) As Boolean
        Select Case key
            Case Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9, _
                    Keys.NumPad0, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, _
                    Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Covers F1 to F24, while NumericTextBox_KeyDown passes only F1 to F12 through unchecked.
    ''' </summary>
    Public Function IsFunctionKey(ByVal key As Keys) As Boolean
        Select Case key
            Case Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8, Keys.F9, Keys.F10, Keys.F11, Keys.F12, _
                    Keys.F13, Keys.F14, Keys.F15, Keys.F16, Keys.F17, Keys.F18, Keys.F19, Keys.F20, Keys.F21, Keys.F22, Keys.F23, Keys.F24
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Tab and Backspace are not counted here, while lock keys, Escape and Insert are.
    ''' </summary>
    Public Function IsNavigationKey(ByVal key As Keys) As Boolean
        Select Case key
            Case Keys.CapsLock, Keys.Escape, Keys.Insert, Keys.Delete, Keys.NumLock, _
                Keys.Right, Keys.Left, Keys.Up, Keys.Down, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function StringToDate(ByVal sDate As String) As Date
        ' Any format IsDate accepts is converted directly, before the six-character fallback is
        ' tried.
        If IsDate(sDate) Then Return CType(sDate, Date)
        If sDate.Length = 6 Then
            ' Six characters are read as a number and formatted into three two-digit groups, so
            ' "MMDDYY" becomes "MM/DD/YY"; Val drops leading zeros, which the "0#" pattern
            ' restores.
            Dim dateOut As String = Format$(Val(sDate), "0#/0#/0#")
            ' If neither attempt succeeds, the function reaches End Function without a Return, so
            ' the caller gets Date's default value.
            If IsDate(dateOut) Then Return CType(dateOut, Date)
        End If
    End Function

    Public Function StringToDouble(ByVal sNumber As String) As Double
        Try
            ' Any failure, including Nothing (Trim throws) or non-numeric text, is caught and
            ' returns 0.
            sNumber = sNumber.Trim()
            Return CDbl(sNumber)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function StringToInteger(ByVal sNumber As String) As Integer
        Try
            ' CInt rounds fractional text to the nearest even integer, so "2.5" gives 2 and "3.5"
            ' gives 4; overflow or bad text gives 0.
            Return CInt(sNumber)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function FormatNumericString(ByVal sNumber As String, Optional ByVal sFormat As String = "#,##0.00") As String
        ' Text that cannot be parsed is formatted as 0, so with the default pattern it shows
        ' "0.00" rather than failing.
        Return Format(StringToDouble(sNumber), sFormat)
    End Function

    Public Function FormatNumericString(ByVal dblNumber As Double, Optional ByVal sFormat As String = "#,##0.00") As String
        Return dblNumber.ToString(sFormat)
    End Function

    Public Function FormatNumericString(ByVal intNumber As Integer, Optional ByVal sFormat As String = "#,##0.00") As String
        ' The default pattern adds decimals even to integers: 1234 becomes "1,234.00" under a
        ' culture that groups digits with commas.
        Return intNumber.ToString(sFormat)
    End Function

    Public Sub SetFormDisplayStatus(theForm As System.Windows.Forms.Form, theMessage As String)
        ' Both overloads pass the message to TELTANORStatusStripManager; only the type of the form
        ' argument differs.
        TELTANORStatusStripManager.setStatusMessage(theForm, theMessage)
    End Sub
    Public Sub SetFormDisplayStatus(theForm As IDataForm, theMessage As String)
        TELTANORStatusStripManager.setStatusMessage(theForm, theMessage)
    End Sub

    ''' <summary>
    ''' Returns negative, zero or positive as itemA's date is earlier, equal or later, so it can
    ''' serve as a grid sort comparison.
    ''' </summary>
    Public Function GridSortDates(ByVal itemA As Object, ByVal itemB As Object) As Integer
        Dim itemADate As Date = TELTANORDateTimePicker.ZERO_DATE
        Dim itemBDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Try
            ' Nothing (whose ToString throws) and unparsable text both keep ZERO_DATE, so such
            ' items sort together with real zero dates.
            itemADate = modGlobal.String2Date(itemA.ToString)
        Catch ex As Exception

        End Try
        Try
            itemBDate = modGlobal.String2Date(itemB.ToString)
        Catch ex As Exception

        End Try
        Return itemADate.CompareTo(itemBDate)
    End Function

    Public Function String2Date(ByVal holddate As String) As Date
        Dim dateout As Date = TELTANORDateTimePicker.ZERO_DATE

        Try
            ' IsDate is checked first, so non-date text returns ZERO_DATE without raising an
            ' exception.
            If IsDate(holddate) Then dateout = CDate(holddate)
        Catch ex As Exception
        End Try

        Return dateout
    End Function

    Public Function FiscalYearBegDate(ByVal year As String) As Date
        'returns the start of the fiscal year containing this year
        '-----------------------------------------------------------------------------------------
        Dim Beg As Date
        Try
            ' The fiscal year runs from 1 July of the previous year: if getFullYear gives 2024,
            ' the start is 1 July 2023.
            Dim beginYear As Integer = CInt(getFullYear(year)) - 1
            ' If getFullYear or CInt throws, Beg keeps Date's default value, which isZeroDate
            ' treats as no date.
            Beg = New Date(beginYear, 7, 1)
        Catch ex As Exception
        End Try

        Return Beg
    End Function

    Friend Function GetDateInStandardTELTANORFomat(ByVal D As Date) As String
        ' Zero dates come back as Nothing rather than a formatted sentinel, so callers can show an
        ' empty field.
        If isZeroDate(D) Then
            Return Nothing
        Else
            Return Format(D, "MM/dd/yyyy")
        End If
    End Function

    Public Function FiscalYearEndDate(ByVal year As String) As Date
        'returns the end of the fiscal year containing this year
        '-----------------------------------------------------------------------------------------
        Dim ed As Date
        Try
            Dim ye As Integer = CInt(getFullYear(year))
            ' Ends on 30 June of the given year, which pairs with FiscalYearBegDate's 1 July of
            ' the previous year; on error it returns Date's default value.
            ed = New Date(ye, 6, 30)
        Catch ex As Exception
        End Try

        Return ed
    End Function

    Friend Function FixDate(ByVal strDate As String) As String
        ' Rearranges an eight-character CCYYMMDD string into MM/DD/CCYY; no validation is done, so
        ' shorter input gives partial pieces around the slashes.
        strDate = Mid(strDate, 5, 2) & "/" & Mid(strDate, 7, 2) & "/" & Mid(strDate, 1, 4)
        Return (strDate)
    End Function

    Friend Function FixDateMMDDCCYY(ByVal strDate As String) As String
        ' Inserts slashes into MMDDCCYY, giving MM/DD/CCYY; the input must already have a
        ' four-digit year.
        strDate = Mid(strDate, 1, 2) & "/" & Mid(strDate, 3, 2) & "/" & Mid(strDate, 5, 4)
        Return (strDate)
    End Function

    Friend Function ConvertMMDDYYtoMMDDCCYY(ByVal strDate As String) As String
        '------------------------------------------------------------------------------------------------------------------
        'adjust two digit year to four digit years
        'HEALTH PRO uses 1950 to set their basedate and so years < 50 are in 2000 but etc years are in 1900
        '------------------------------------------------------------------------------------------------------------------
        Try
            ' Expects slashed MM/DD/YY text, since the two-digit year is read from positions 7 and
            ' 8.
            Dim cc As String = "20"
            ' Only years above 50 are placed in the 1900s, so "01/15/50" becomes "01/15/2050" and
            ' "01/15/51" becomes "01/15/1951".
            If CInt(Mid$(strDate, 7, 2)) > 50 Then _
                cc = "19"
            strDate = Mid$(strDate, 1, 6) & cc & Mid$(strDate, 7, 2)
        Catch ex As Exception
        End Try
        ' If the year part is not numeric, CInt throws and the input comes back unchanged.
        Return (strDate)
    End Function

    Public Function ZeroPad(ByVal NumIn As String, ByVal LenIn As Integer) As String
        'takes a string and returns it of length LenIn with leading 0's
        '-----------------------------------------------------------------------------------------------------------
        NumIn = NumIn     'required for SPHINX
        Dim numZeros As Integer
        numZeros = LenIn - Len(NumIn)
        ' Longer input is returned as it is, not cut: ZeroPad("42", 5) gives "00042", while
        ' ZeroPad("123456", 5) gives "123456".
        If numZeros > 0 Then
            Return (New String("0"c, numZeros) & NumIn)
        Else
            Return (NumIn)
        End If

    End Function

    Friend Sub SetDroppedWidth(ByVal qdd As TELTANORComboBox, Optional ByVal WidenControl As Boolean = False)
        ' SetWidth will correct the problem of the pull down list (popup) being narrower than it needs to be.  If any items in the list
        ' are too wide to show, then the pulldown (popup) is set to size that accommodates the widest item.
        Try
            If qdd.IsDisposed Then Exit Sub
            ' Adds 26 pixels in total to the measured text; for example, a longest item of 180
            ' gives 206.
            Const padRight As Integer = 20 'increase value to add more padding right of longest comboBox item
            Const padLeft As Integer = 6 'increase value to have more blank pixles left of the Field name in the pulldown list
            Dim width As Integer = (GetLongestItem(qdd) + padRight + padLeft)

            With qdd
                ' The drop-down is only widened, never narrowed, and only when the padded width is
                ' greater than the control's current width.
                If width > 0 AndAlso width > .Width Then
                    .DropDownWidth = width
                    ' WidenControl also resizes the control itself to the same padded width.
                    If WidenControl Then .Width = width
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub
    Friend Sub SetDroppedWidth(ByVal qdd As TELTANORComboBox, ByVal ColumnName As String, Optional ByVal ColumnIndex As Integer = 0, Optional ByVal WidenControl As Boolean = False)
        ' SetWidth will correct the problem of the pull down list (popup) being narrower than it needs to be.  If any items in the list
        ' are too wide to show, then the pulldown (popup) is set to size that accommodates the widest item.
        Try
            Const padRight As Integer = 20 'increase value to add more padding right of longest comboBox item
            Const padLeft As Integer = 6 'increase value to have more blank pixles left of the Field name in the pulldown list
            ' DataSource is assumed to be a DataTable; any other source throws here, and the catch
            ' below leaves the widths unchanged.
            Dim tbl As DataTable = qdd.DataSource
            ' Column lookup, missing tables and errors are handled by GetLongestItem, which
            ' returns 0 in those cases, leaving only the padding.
            Dim width As Integer = (GetLongestItem(qdd, tbl, ColumnName, ColumnIndex) + padRight + padLeft)

            With qdd
                If width > 0 AndAlso width > .Width Then
                    .DropDownWidth = width
                    If WidenControl Then .Width = width
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub
    Friend Function GetLongestItem(ByVal qdd As TELTANORComboBox) As Integer
        ' Each item's ToString is measured in the control's font, and the widest result is rounded
        ' to whole pixels; an empty list gives 0.
        Using g = qdd.CreateGraphics
        Dim s As String
        Dim size As SizeF
        Dim longest As Single

        For x = 0 To qdd.Items.Count - 1
            s = qdd.Items.Item(x).ToString
            size = g.MeasureString(New String(s.ToCharArray), qdd.Font)
            If size.Width > longest Then
                longest = size.Width
            End If
        Next
        Return CInt(longest)
        End Using
    End Function
    ''' <summary>
    ''' Same measurement as the TELTANORComboBox overload, for a standard ComboBox.
    ''' </summary>
    Friend Function GetLongestItem(ByVal cbo As ComboBox) As Integer
        Using g = cbo.CreateGraphics
        Dim s As String
        Dim size As SizeF
        Dim longest As Single

        For x = 0 To cbo.Items.Count - 1
            s = cbo.Items.Item(x).ToString
            size = g.MeasureString(New String(s.ToCharArray), cbo.Font)
            If size.Width > longest Then
                longest = size.Width
            End If
        Next
        Return CInt(longest)
        End Using
    End Function
    Friend Function GetLongestItem(ByVal qdd As TELTANORComboBox, ByVal tbl As DataTable, Optional ByVal ColumnName As String = "", Optional ByVal ColumnIndex As Integer = 0) As Integer
        Dim g As Graphics = Nothing
        Dim s As String
        Dim size As SizeF
        Dim longest As Single

        Try
            ' A column name, when given, replaces ColumnIndex with that column's ordinal; a
            ' missing table or column gives 0.
            If ColumnName <> "" Then
                If tbl Is Nothing Then Return 0
                If tbl.Columns.Contains(ColumnName) = False Then Return 0
                ColumnIndex = tbl.Columns(ColumnName).Ordinal
            End If

            g = qdd.CreateGraphics
            For X As Integer = 0 To tbl.Rows.Count - 1
                ' A DBNull cell is not Nothing; its ToString gives an empty string, so it adds no
                ' width.
                If Not tbl.Rows(X).Item(ColumnIndex) Is Nothing Then
                    s = tbl.Rows(X).Item(ColumnIndex).ToString
                    size = g.MeasureString(New String(s.ToCharArray), qdd.Font)
                    If size.Width > longest Then
                        longest = size.Width
                    End If
                End If
            Next
        Catch ex As Exception
            Return 0
        Finally
            ' The Graphics object is disposed on every path, including the early Return 0 from the
            ' catch.
            If g IsNot Nothing Then g.Dispose()
        End Try

        Return CInt(longest)
    End Function
    Friend Function GetUserPreset(ByVal masterfileid As String) As String()
        ' A fixed array of 101 slots; slots after the last tag stay Nothing, and that first
        ' Nothing marks the end for SaveUserPreset.
        Dim myTags(100) As String
        Dim prof As ProcessPreset
        Dim ix As Integer

        Try
            prof = New ProcessPreset
            ' A failed load returns Nothing rather than an empty array, so callers must check for
            ' Nothing before indexing.
            If Not prof.GetBulkTags("UTL", masterfileid, "00", "0001") Then Return Nothing
            For Each tag In prof.BulkTags
                ' If there are more than 101 tags, the overflow exception is caught and the slots
                ' filled so far are returned.
                myTags(ix) = tag.Value
                ix = ix + 1
            Next
            prof = Nothing
        Catch ex As Exception

        End Try

        Return myTags

    End Function
    Friend Function SaveUserPreset(ByVal masterfileid As String, ByVal savedata() As String) As Boolean
        Dim prof As ProcessPreset
        ' A first element of Nothing counts as no data, so nothing is saved and False is returned.
        If savedata Is Nothing OrElse savedata(0) Is Nothing Then Return False
        Try
            prof = New ProcessPreset
            For x = 0 To savedata.GetUpperBound(0)
                ' Saving stops at the first Nothing, matching the trailing Nothing slots that
                ' GetUserPreset returns.
                If savedata(x) Is Nothing Then Exit For
                ' Tags are named by position with three digits (tag000, tag001, and so on), and
                ' all are saved under the same identifiers GetUserPreset reads.
                prof.AddBulkTagValue("tag" & x.ToString("000"), savedata(x), False)
            Next
            Return prof.SaveBulkTags("UTL", masterfileid, "00", "0001")
        Catch ex As Exception

        End Try
        Return False
    End Function
    Public Function FormatNumericTextBox(ByVal qtb As TELTANORTextBox) As String
        Dim trimmedText As String
        Dim maxDispLen As Integer
        Dim txtOut As String

        maxDispLen = qtb.MaxLength
        trimmedText = Trim(qtb.Text)
        If IsNumeric(trimmedText) Then
            ' Numeric text is passed to GetFixedLengthString with "0" as the fill character, and
            ' any other text with a space, both sized to the box's MaxLength.
            txtOut = CoreRoutines.GetFixedLengthString(trimmedText, maxDispLen, "0"c, False)
        Else
            txtOut = CoreRoutines.GetFixedLengthString(trimmedText, maxDispLen, Chr(32), True)
        End If
        ' The text box receives the result with spaces trimmed, while the caller gets the
        ' untrimmed fixed-length string.
        qtb.Text = Trim(txtOut)
        Return txtOut
    End Function

    Public Sub PrintForm(ByRef theFormToPrint As System.Windows.Forms.Form, Optional ByVal fullWindow As Boolean = True, Optional ByVal pIncludeUserInfo As Boolean = True, Optional ByRef msgOut As String = "")
        'receives a form and prints it the actual default printer using a TELTANORFormPrinter object.
        Try
            Dim printer As String = __PrintFormPrinter
            ' The target printer comes from __PrintFormPrinter; a False result is reported as a
            ' cancellation, not an error.
            If TELTANORFormPrinter.PrintForm(theFormToPrint, fullWindow, pIncludeUserInfo, False, printer) Then
                msgOut = "Print Screen sent to " & printer
            Else
                msgOut = "Print Screen cancelled"
            End If
        Catch ex As Exception
            ' Only errors are also shown on the main form's status line; success and cancellation
            ' go to the caller through msgOut alone.
            msgOut = "Print Screen experienced an error:" & ex.Message
            EntryPoint._mainForm.DisplayStatus(msgOut)
        End Try

    End Sub

    Friend Sub WindowMenu_Add(ByRef frm As Form, Optional ByVal menuText As String = "", Optional ByVal remove As Boolean = False)

        Try
            With EntryPoint._mainForm
                If remove = True Then
                    For Each m As ToolStripMenuItem In .mnuNonEmployeeWindows.DropDownItems
                        ' Menu items are matched to forms through their Tag, so each open form has
                        ' at most one entry.
                        If m.Tag IsNot Nothing AndAlso m.Tag.Equals(frm) Then
                            .mnuNonEmployeeWindows.DropDownItems.Remove(m)
                            ' Leaving the loop right after Remove stops the enumeration from
                            ' continuing over the changed collection.
                            Exit For
                        End If
                    Next
                Else
                    For Each m As ToolStripMenuItem In .mnuNonEmployeeWindows.DropDownItems
                        If m.Tag IsNot Nothing AndAlso m.Tag.Equals(frm) Then
                            ' Adding a form that already has an entry does nothing, so repeated
                            ' calls do not create duplicates.
                            Return
                        End If
                    Next
                    .mnuNonEmployeeWindows.DropDownItems.Add(menuText).Tag = frm
                End If
                ' The menu is shown only when it holds more than one entry.
                .mnuNonEmployeeWindows.Visible = .mnuNonEmployeeWindows.DropDownItems.Count > 1
            End With
        Catch ex As Exception

        End Try
    End Sub
End Module

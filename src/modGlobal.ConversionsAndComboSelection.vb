' Gathers shared helpers for forms. They cover a per-district access check built from the CHGDIS
' security setting, and conversions between short stored codes, packed numbers and the program's
' enums, dates, times and phone structures. They also include routines that pick a combo-box entry
' by text or tag and that reach every date picker on a form. The functions keep no state of their
' own and can be called in any order. IsDistrictAllowed and SetUpAccountClass read the signed-in
' user's district or year from TELTANORClass. The search and gender helpers come in pairs that
' turn an enum into a short code and back. Many of the functions catch exceptions and return a
' default such as False, Nothing, 0 or a fixed time string instead of throwing.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.SharedClasses
Imports TELTANORSystem.TELTANORNetBase


Partial Module modGlobal

    ''' <summary>
    ''' The question is worded so that Yes means stay. ConfirmClose depends on that wording.
    ''' </summary>
    ' Declared in modGlobal.vb as well (same text); that one is built: Public Const __C_SAVE_CHANGES_MSG As String = "This data has been changed." & vbCrLf & "Do you wish to stay here so you can save your changes?"

    ''' <summary>
    ''' Returns True if the given district number can be changed
    ''' in EmployeeEntry.
    ''' </summary>
    ''' <param name="theDistNo">The district number being inquired about.</param>
    ''' <param name="includeIfSubsDist">
    ''' True if the inquiry is done in the context of allowing a
    ''' district change from quick key.
    ''' </param>
    ''' <param name="includeIfSubsInspectAccessOn">
    ''' True if the inquiry is done in the context of
    ''' changing to employees off of the subs.
    ''' </param>
    ''' <returns>True / False</returns>
    Friend Function IsDistrictAllowed(theDistNo As String, includeIfSubsDist As Boolean,
                                      includeIfSubsInspectAccessOn As Boolean) As Boolean

        Dim districtNumber As Integer = -1
        Dim userDistrictNumber As Integer
        ' When present, the CHGDIS setting holds one character per district, read by position and
        ' turned into a Boolean by HPYesNoToBoolean.
        Dim theHPYesNoString As String = EntryPoint._SecuritySettings("CHGDIS")

        ' Both the requested district and the user's own district must convert to integers. Text
        ' such as "" or "A1" makes CType throw, and access is then denied.
        Try
            districtNumber = CType(theDistNo, Integer)
            userDistrictNumber = CType(TELTANORClass.UserDiNo, Integer)
        Catch ex As Exception
            Return False
        End Try

        ' With no CHGDIS string, the user may act only on their own district. The comparison is
        ' numeric, so "03" matches 3.
        If String.IsNullOrEmpty(theHPYesNoString) Then
            Try
                If districtNumber = userDistrictNumber Then
                    '' You always have access to your own district.
                    Return True
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        Else

            ''------------------------------------------------------------------
            '' Now use the HP Yes / No string.
            ''------------------------------------------------------------------

            '' If you get to this point, then the user DOES NOT have inquiry
            '' access to all districts. They have it to some.

            '' See if you have access to the district in the enquiry string.
            If districtNumber = 0 Then Return False

            Dim isAllowed As Boolean = False
            Try
                ' District numbers are 1-based positions in the string, so district 5 reads the
                ' character at index 4. A district beyond the string's length, or a negative one,
                ' makes Substring throw, and the handler turns that into False.
                isAllowed = HPYesNoToBoolean(theHPYesNoString.Substring(districtNumber - 1, 1))
                '' Does the employee pool include subs and allow subs
                '' to changed district?
                If Not isAllowed Then
                    ' A district that the string denies is still granted when it is a
                    ' substitute-pool district and either flag is set. Both flags lead to the same
                    ' IsSubpoolDistrict test, so setting one of them is enough.
                    If includeIfSubsDist Then
                        If SubstituteEmployeeManager.IsSubpoolDistrict(theDistNo) Then
                            isAllowed = True
                        End If
                    Else
                        If includeIfSubsInspectAccessOn Then
                            If SubstituteEmployeeManager.IsSubpoolDistrict(theDistNo) Then
                                isAllowed = True
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Return False
            End Try
            Return isAllowed
        End If
    End Function

    Public Function ByteArrayToString(ByVal byteArray As Byte()) As String
        Try
            Dim theLength As Integer = byteArray.Length
            Dim theString As String
            If byteArray Is Nothing Then
                theString = New String(CChar(Space(1)), theLength)
            Else
                ' Each byte becomes one character through Chr. Bytes 0 to 127 map to ASCII, and
                ' higher values map through the current culture's ANSI code page.
                Dim sb As New System.Text.StringBuilder
                For Each b As Byte In byteArray
                    sb.Append(Chr(b))
                Next
                theString = sb.ToString
            End If
            Return theString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns whether the caller may go ahead and close, where True means the changes are
    ''' discarded. The title is AltText followed by TransType, so ConfirmClose("Employee") shows
    ''' "Confirm Closing Employee".
    ''' </summary>
    Public Function ConfirmClose(Optional ByVal TransType As String = "",
                                 Optional ByVal AltText As String = "Confirm Closing ") As Boolean
        Dim result As DialogResult = MessageBox.Show(__C_SAVE_CHANGES_MSG, AltText & TransType, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes, Stay Here", "No, Abandon Changes", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
        ' Only a Yes answer keeps the form open. No, and any other result the dialog returns, lets
        ' the caller close.
        If result = DialogResult.Yes Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Gives 0 for null, blank, non-numeric, decimal or out-of-range text, because TryParse leaves
    ''' its output at 0 when it fails. Surrounding white space and a leading sign are accepted, so "
    ''' -12 " gives -12 and "3.5" gives 0.
    ''' </summary>
    Friend Function ExtractIntegerFromString(ByVal theString As String) As Integer
        Dim theInteger As Integer = 0
        Try
            Integer.TryParse(theString, theInteger)
            Return theInteger
        Catch ex As Exception
            Return theInteger
        End Try
    End Function

    ''' <summary>
    ''' A Nothing array counts as not found, and Array.IndexOf compares the integers by value.
    ''' </summary>
    Friend Function IsIntegerInIntegerArray(ByVal theArray() As Integer,
                                            ByVal val As Integer) As Boolean

        If (theArray Is Nothing) Then Return False
        Return (Array.IndexOf(theArray, val) >= 0)
    End Function

    ''' <summary>
    ''' Array.IndexOf uses ordinal, case-sensitive string equality here, so "abc" does not match
    ''' "ABC". A Nothing element does match a Nothing val.
    ''' </summary>
    Friend Function IsStringInStringArray(ByVal theArray() As String,
                                          ByVal val As String) As Boolean

        If (theArray Is Nothing) Then Return False
        Return (Array.IndexOf(theArray, val) >= 0)
    End Function

    ''' <summary>
    ''' Both bounds are inclusive, so (1, 12, 12) gives True. When min is greater than max, no value
    ''' is in range.
    ''' </summary>
    Friend Function IsIntegerInRange(ByVal min As Integer,
                                     ByVal max As Integer,
                                     ByVal val As Integer) As Boolean
        Return ((val >= min) AndAlso (val <= max))
    End Function

    ''' <summary>
    ''' Copies the district's account-number layout into the account class field by field, then
    ''' calls Setup last, after every layout property is assigned. On Error Resume Next skips any
    ''' failing statement and runs the rest, for example when an array is shorter than AcNoFields.
    ''' </summary>
    Friend Sub SetUpAccountClass(ByRef actin As TELTANORAccountClass, ByVal Districtin As GLDSYS.DISTRICT)
        On Error Resume Next
        actin.FldCount = Districtin.AcNoFields
        For Fld As Integer = 0 To Districtin.AcNoFields - 1
            actin.FldLen(Fld) = Districtin.AcFieldLen(Fld)
            actin.FldDelimiter(Fld) = CChar(Districtin.AcFieldDelim(Fld))
            ' A field counts as numeric only when its type code is exactly "N".
            actin.FldNumeric(Fld) = IIf(Districtin.AcFieldType(Fld) = "N", True, False)
        Next
        actin.AcctTitle = Districtin.AcctTitle
        actin.AllowLookUp = True
        ' DataName joins a fixed prefix with the district number and the user's year, each
        ' formatted to at least two digits. District 3 and year 7 give "AccountEntryList0307".
        actin.DataName = "AccountEntryList" & String.Format("{0:00}", CType(Districtin.No, Integer)) & String.Format("{0:00}", CType(TELTANORClass.UserYear, Integer))
        actin.Setup()
    End Sub

    ''' <summary>
    ''' Returns the object segment of an account number. ObjectLoc is a 1-based field index into the
    ''' start and length arrays, and each start is a 1-based character position. With start 5 and
    ''' length 4, "AAAABBBBCC" gives "BBBB".
    ''' </summary>
    Friend Function GetObjectPartOfAccountClass(ByVal theAccountClassNumber As String,
                                                ByVal theDist As GLDSYS.DISTRICT) As String

        If IsNothing(theAccountClassNumber) Then Return Nothing
        If String.IsNullOrEmpty(theAccountClassNumber.Trim) Then
            Return Nothing
        End If

        Dim theReturnString As String = Nothing
        Try
            Dim ObjectLoc As Integer = theDist.ObjectLoc
            Dim ObjectStart As Integer = theDist.AcFieldStart(ObjectLoc - 1)
            Dim ObjectLen As Integer = theDist.AcFieldLen(ObjectLoc - 1)
            ' An account number too short for start plus length, or an ObjectLoc of 0, throws
            ' inside the Try, and the function then returns Nothing.
            theReturnString = theAccountClassNumber.Substring(ObjectStart - 1, ObjectLen)
        Catch ex As Exception
        End Try
        Return theReturnString
    End Function

    ''' <summary>
    ''' Sets SelectedIndex of TELTANORComboBox based on a given search string.
    ''' </summary>
    ''' <param name="qdd">The combo</param>
    ''' <param name="s">The search string</param>
    ''' <param name="nocase">Case insensitive?</param>
    ''' <param name="leading">True for leading characters only</param>
    ''' <param name="IndexToSelectIfNotFound">Index to default to if no match is found.</param>
    ''' <param name="ColumnIndex"> Index of column to query against. </param>
    ''' <remarks>
    '''    Originally the method used the DisplayMember property to get a string
    '''    from each item.  To support searching the datasource by any
    '''    column number, some tweaks were added.
    '''
    '''    In the case when ColumnIndex &lt; 0 the original method runs.
    '''    In the case when ColumnIndex &gt;= 0, it assumes the following:
    '''      1) The datasource is a DataTable or DataSet.
    '''      2) If a DataSet, the first table is used.
    ''' </remarks>
    Friend Sub SelectItemByString(ByRef qdd As TELTANORComboBox,
                                  ByVal s As String,
                                  Optional nocase As Boolean = True,
                                  Optional leading As Boolean = True,
                                  Optional IndexToSelectIfNotFound As Integer = -1,
                                  Optional ColumnIndex As Integer = -1)

        ' Both branches select the first match in list order. A null or empty search string skips
        ' the search and applies IndexToSelectIfNotFound, whose default of -1 selects no item.
        Try
            '' Adding support for non-trivial data sources.
            If ColumnIndex >= 0 Then
                Dim dt As DataTable = TryCast(qdd.DataSource, DataTable)
                If dt Is Nothing Then
                    Dim ds As DataSet = TryCast(qdd.DataSource, DataSet)
                    If ds IsNot Nothing Then dt = ds.Tables(0)
                End If
                ' When ColumnIndex is set but the source is neither a DataTable nor a DataSet, the
                ' selection is left as it was.
                If dt Is Nothing Then Exit Sub
                Dim i As Integer

                Dim theDt As DataTable = dt
                Dim found As Boolean
                Dim currentString As String

                If s IsNot Nothing AndAlso s > "" Then

                    ' Row i is used directly as the combo index, so row order in the table must
                    ' match item order in the combo.
                    For i = 0 To theDt.Rows.Count - 1
                        ' For a leading match, only the first s.Length characters of the cell are
                        ' compared, so "Sm" matches "Smith". Left returns the whole cell when it
                        ' is shorter than s.
                        currentString = Left(theDt.Rows(i).Item(ColumnIndex).ToString, s.Length)
                        If leading Then

                            If ((nocase AndAlso currentString.ToLower = s.ToLower) OrElse
                                currentString = s) Then
                                found = True
                                Exit For
                            End If
                        Else

                            ' Without leading, the text may appear anywhere in the cell, so "mit"
                            ' matches "Smith". When nocase is False, only the second InStr, on the
                            ' text as it stands, can succeed.
                            If ((nocase AndAlso (InStr(theDt.Rows(i).Item(ColumnIndex).ToString.ToLower, s.ToLower) > 0)) OrElse
                                InStr(theDt.Rows(i).Item(ColumnIndex).ToString, s) > 0) Then
                                found = True
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' Exit For leaves i on the matching row. found, not i, decides the outcome,
                ' because without a match i ends one past the last row.
                If found Then
                    qdd.SelectedIndex = i
                Else
                    qdd.SelectedIndex = IndexToSelectIfNotFound
                End If
                theDt = Nothing
            Else

                ' Without a column, each item's own ToString is compared, not the combo's display
                ' text.
                With qdd
                    Dim n As Integer 'index
                    Dim found As Boolean

                    If s IsNot Nothing AndAlso s > "" Then
                        For n = 0 To (.Items.Count - 1)
                            If leading Then

                                ' Leading mode compares only the first s.Length characters of each
                                ' item's text.
                                If ((nocase AndAlso (Left(.Items(n).ToString, s.Length).ToLower = s.ToLower)) OrElse
                                     Left(.Items(n).ToString, s.Length) = s) Then
                                    found = True
                                    Exit For
                                End If
                            Else

                                ' With leading False, the whole item text must equal s, so "Sm"
                                ' does not match "Smith".
                                If ((nocase AndAlso (.Items(n).ToString.ToLower = s.ToLower)) OrElse
                                     .Items(n).ToString = s) Then
                                    found = True
                                    Exit For
                                End If
                            End If
                        Next

                    End If

                    If found Then
                        .SelectedIndex = n
                    Else
                        .SelectedIndex = IndexToSelectIfNotFound
                    End If

                End With
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' A null or blank tag selects the first item. If that assignment throws, as on an empty combo,
    ''' the handler swallows it and the search below runs over no items.
    ''' </summary>
    Friend Sub SelectItemByTag(ByRef theCombo As TELTANORComboBox,
                               ByVal theTag As String)

        If theTag Is Nothing Then

            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception
            End Try

        ElseIf Trim(theTag).Length = 0 Then

            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception
            End Try

        End If

        Dim theTagString As String = Nothing
        Dim i As Integer = 0

        Try

            ' Every item must be a TELTANORListItem. Any other item ends the search through the
            ' outer handler.
            For Each theItem As TELTANORListItem In theCombo.Items

                Try
                    theTagString = CType(theItem.ListItemTag, String)
                Catch ex As Exception
                End Try

                Try

                    ' Tags match when equal after trailing spaces are removed, so "AB  " selects
                    ' an item tagged "AB". The first matching item wins.
                    If RTrim(theTagString) = RTrim(theTag) Then
                        theCombo.SelectedIndex = i
                        Exit For
                    End If

                Catch ex As Exception
                End Try
                ' i advances once per item in the order For Each returns them, so it equals the
                ' combo index of the item being tested.
                i += 1
            Next

        Catch ex As Exception
        End Try

    End Sub

    Friend Sub ClearDates(theForm As Form)
        ' Every control returned by getAllControlsOnForm is checked, and each exact
        ' TELTANORDateTimePicker has ClearDate called on it.
        Dim controlsList As ArrayList = getAllControlsOnForm(theForm)

        For Each ctrl As Control In controlsList
            ' The type must match exactly, so controls derived from TELTANORDateTimePicker are
            ' left alone.
            If ctrl.GetType Is GetType(TELTANORDateTimePicker) Then
                CType(ctrl, TELTANORDateTimePicker).ClearDate()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Null, empty, "r" or "R" give Read, and "w" or "W" give Write, with surrounding spaces
    ''' ignored. Any other text returns the enum value 0.
    ''' </summary>
    Friend Function StringToDataFormMode(theString As String) As TELTANOREnumerations.DATA_FORM_MODE
        If theString Is Nothing Then Return TELTANOREnumerations.DATA_FORM_MODE.Read
        If String.IsNullOrEmpty(theString) Then Return TELTANOREnumerations.DATA_FORM_MODE.Read
        If UCase(Trim(theString)) = "R" Then Return TELTANOREnumerations.DATA_FORM_MODE.Read
        If UCase(Trim(theString)) = "W" Then Return TELTANOREnumerations.DATA_FORM_MODE.Write
        Return 0
    End Function

    ''' <summary>
    ''' Wraps the three parts in a PHONENUMBER and stores it as the Number of a new PHONEINFO. The
    ''' parts are kept as given, with no trimming or checking.
    ''' </summary>
    Friend Function StringToPhoneInfo(ByVal pAreaCode As String,
                                        ByVal pNumber As String,
                                        ByVal pExtension As String) As TELTANORDataStructures.PHONEINFO
        Dim thePhoneInfo As New TELTANORDataStructures.PHONEINFO
        Dim theNumber As New TELTANORDataStructures.PHONENUMBER
        theNumber.AreaCode = pAreaCode
        theNumber.Number = pNumber
        theNumber.Extension = pExtension
        thePhoneInfo.Number = theNumber
        Return thePhoneInfo
    End Function

    ''' <summary>
    ''' A full implementation of the HPTimetoStr method that can be called
    ''' with a full range of formats.
    ''' </summary>
    ''' <param name="iTime">an HP time expressed as an integer.</param>
    ''' <param name="sFormat">This function will use the following placeholders to allow you to specify your required display format for the HP time :
    ''' "hh" for hours
    ''' "mm" for minutes
    ''' "ss" for seconds
    ''' "ms" for hundredths of a second
    ''' placeholders are separated by ":" and can be in any order.
    ''' if any other characters are included in the string, this functions will return
    ''' 12:00:00.</param>
    ''' <returns>A string containing the HP Time formatted according to sFormat.</returns>
    Public Function HPTimetoStrMulti(ByVal iTime As Integer,
                              Optional ByVal sFormat As String = "HH:mm:ss") As String
        Dim sReturnString As String
        Dim sb As New System.Text.StringBuilder
        Try
            ' A format without any ":" returns an empty string, so a lone placeholder such as "hh"
            ' gives "".
            If Not sFormat.Contains(":") Then
                sReturnString = ""
                Return sReturnString
            End If
            ' Placeholders are matched after lowercasing, so the default "HH:mm:ss" becomes hh, mm
            ' and ss.
            Dim sTimeParts As String() = sFormat.ToLower.Split(CChar(":"))
            Dim sPlaceHolders As String() = {"hh", "mm", "ss", "ms"}
            Dim bOK As Boolean = True
            Dim sValue As String
            Dim sPart As String
            Dim partValues As New SortedList(Of String, String)

            sValue = iTime.ToString
            ' The time is packed as HHMMSSCC, two digits each, and left-padded to eight digits.
            ' For example, 13054500 with format "hh:mm" gives "13:05", and 1305 becomes
            ' "00001305", read as 13 seconds and 5 hundredths.
            sValue = sValue.PadLeft(8, "0"c)
            ' Every part must be one of the four placeholders. One unknown part, or the empty part
            ' that "hh::mm" produces, gives the fixed "12:00:00".
            For Each sPart In sTimeParts
                If Array.IndexOf(sPlaceHolders, sPart) < 0 Then
                    bOK = False
                End If
            Next
            If Not bOK Then
                sReturnString = "12:00:00"
                Return sReturnString
            End If
            ' A zero time gives the same "12:00:00" text that an unusable format gives.
            If sValue = "00000000" Then
                sReturnString = "12:00:00"
                Return sReturnString
            End If

            ' The SortedList serves only as a lookup by placeholder. Output order comes from
            ' sTimeParts, so "ss:hh" puts seconds first, and a repeated placeholder repeats its
            ' digits.
            partValues.Add("hh", Mid(sValue, 1, 2))
            partValues.Add("mm", Mid(sValue, 3, 2))
            partValues.Add("ss", Mid(sValue, 5, 2))
            partValues.Add("ms", Mid(sValue, 7, 2))

            For Each s As String In sTimeParts
                sb.Append(partValues(s))
                sb.Append(":"c)
            Next
            ' Each value is followed by ":", and the trailing one is trimmed off.
            sReturnString = sb.ToString.TrimEnd(":"c)
        Catch ex As Exception
            sReturnString = "12:00:00"
        End Try
        Return sReturnString
    End Function

    ''' <summary>Converts an HP Timestamp to a Visual Basic String</summary>
    ''' <param name="intTime">An Integer From Hewlett Packard.</param>
    ''' <param name="IncludeSeconds">True (default) to attach seconds to end of string.</param>
    ''' <returns>String</returns>
    ''' <remarks>If the number is zero, ReturnValueIfZero will be returned.</remarks>
    Public Function HPTimeToStr(ByVal intTime As Integer,
                     Optional ByVal IncludeSeconds As Boolean = True,
                     Optional AMPM As Boolean = True,
                     Optional ByVal ReturnValueIfZero As String = "") As String
        Dim intHour As Integer
        Dim intMinute As Integer
        Dim intSecond As Integer
        Dim intMilliSecond As Integer
        Dim strAMPM As String = " AM"

        Try
            If intTime = 0 Then
                Return ReturnValueIfZero
            End If

            ' In the usual six-digit HHMMSS form, 134530 splits into hour 13, minute 45 and second
            ' 30.
            intHour = intTime \ 10000
            intMinute = (intTime - (intHour * 10000)) \ 100
            intSecond = Fix(intTime - (intHour * 10000) - (intMinute * 100))

            ' An hour of 100 or more means the value is the eight-digit HHMMSSCC form. It is split
            ' again by powers of 100 and returned as H:MM:SS.CC, with no AM/PM and whatever
            ' IncludeSeconds says. 13054512 gives "13:05:45.12".
            If intHour >= 100 Then
                intHour = intTime \ 1000000
                intMinute = (intTime - (intHour * 1000000)) \ 10000
                intSecond = (intTime - (intHour * 1000000) - (intMinute * 10000)) \ 100
                intMilliSecond = Fix(intTime - (intHour * 1000000) - (intMinute * 10000) - (intSecond * 100))
                Return intHour.ToString & ":" & Format(intMinute, "00") & ":" & Format(intSecond, "00") & "." & Format(intMilliSecond, "00")
            End If

            ' In 12-hour mode, hour 0 shows as 12 AM and hours 12 to 23 show as PM. Hours 24 to 35
            ' drop by 24 and stay AM, so 24 shows as 12 AM. 134530 gives "1:45:30 PM".
            If AMPM Then
                If intHour = 0 Then
                    intHour = 12
                ElseIf intHour >= 24 Then
                    intHour = intHour - 24
                    If intHour = 0 Then
                        intHour = 12
                    End If
                ElseIf intHour >= 12 Then
                    strAMPM = " PM"
                End If

                If intHour > 12 Then
                    intHour = intHour - 12
                End If
            Else
                ' With AMPM False, the hour is shown as stored, so 134530 gives "13:45:30".
                strAMPM = ""
            End If

            If IncludeSeconds Then
                Return intHour.ToString & ":" & Format(intMinute, "00") & ":" & Format(intSecond, "00") & strAMPM
            Else
                Return intHour.ToString & ":" & Format(intMinute, "00") & strAMPM
            End If
        Catch ex As Exception
        End Try
        ' A conversion that throws falls through to ReturnValueIfZero, the same result a zero time
        ' gives.
        Return ReturnValueIfZero

    End Function

    ''' <summary>
    ''' Every value other than Advanced maps to "S", and StringToSearchType reads these codes back.
    ''' </summary>
    Friend Function SearchTypeToString(ByVal st As Employee.EMP_SEARCH_TYPE) As String
        If st = Employee.EMP_SEARCH_TYPE.Advanced Then
            Return "A"
        Else
            Return "S"
        End If
    End Function

    ''' <summary>
    ''' Only "A" in either case gives Advanced. Null, empty or any other text, including " A" with
    ''' its space, gives Simple.
    ''' </summary>
    Friend Function StringToSearchType(ByVal theSearchTypeString As String) As Employee.EMP_SEARCH_TYPE
        Dim theSearchType As Employee.EMP_SEARCH_TYPE = Employee.EMP_SEARCH_TYPE.Simple
        If String.IsNullOrEmpty(theSearchTypeString) Then
            theSearchType = Employee.EMP_SEARCH_TYPE.Simple
        Else
            If UCase(theSearchTypeString) = "A" Then
                theSearchType = Employee.EMP_SEARCH_TYPE.Advanced
            Else
                theSearchType = Employee.EMP_SEARCH_TYPE.Simple
            End If
        End If
        Return theSearchType
    End Function

    ''' <summary>
    ''' Any value other than Applicants and Employees maps to "B".
    ''' </summary>
    Friend Function SearchCoverageToString(ByVal SC As Employee.EMP_SEARCH_COVERAGE) As String

        If SC = Employee.EMP_SEARCH_COVERAGE.Applicants Then
            Return "A"
        ElseIf SC = Employee.EMP_SEARCH_COVERAGE.Employees Then
            Return "E"
        Else
            Return "B"
        End If

    End Function

    ''' <summary>
    ''' Matching is case-insensitive but not trimmed. Null, empty or unknown text keeps the
    ''' Employees default.
    ''' </summary>
    Friend Function StringToSearchCoverage(ByVal theString As String) As Employee.EMP_SEARCH_COVERAGE
        Dim SC As Employee.EMP_SEARCH_COVERAGE = Employee.EMP_SEARCH_COVERAGE.Employees
        If String.IsNullOrEmpty(theString) Then
            SC = Employee.EMP_SEARCH_COVERAGE.Employees
        Else
            If UCase(theString) = "A" Then
                SC = Employee.EMP_SEARCH_COVERAGE.Applicants
            ElseIf UCase(theString) = "E" Then
                SC = Employee.EMP_SEARCH_COVERAGE.Employees
            ElseIf UCase(theString) = "B" Then
                SC = Employee.EMP_SEARCH_COVERAGE.Both
            End If
        End If
        Return SC
    End Function

    ''' <summary>
    ''' Any category other than the three tested above, SearchByFirstName included, maps to "FN".
    ''' </summary>
    Friend Function SearchCategoryToString(ByVal sc As Employee.EMP_SEARCH_CATEGORY) As String
        If sc = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference Then
            Return "ER"
        ElseIf sc = Employee.EMP_SEARCH_CATEGORY.SearchBySSN Then
            Return "SS"
        ElseIf sc = Employee.EMP_SEARCH_CATEGORY.SearchByLastName Then
            Return "NM"
        Else
            Return "FN"
        End If
    End Function

    ''' <summary>
    ''' Null, empty or unknown codes default to SearchByLastName. The four codes read back the
    ''' categories that SearchCategoryToString writes.
    ''' </summary>
    Friend Function StringToSearchCategory(ByVal theString As String) As Employee.EMP_SEARCH_CATEGORY
        Dim SC As Employee.EMP_SEARCH_CATEGORY = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
        If String.IsNullOrEmpty(theString) Then
            SC = Employee.EMP_SEARCH_CATEGORY.SearchByLastName

        Else
            If UCase(theString) = "ER" Then
                SC = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
            ElseIf UCase(theString) = "SS" Then
                SC = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            ElseIf UCase(theString) = "NM" Then
                SC = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            ElseIf UCase(theString) = "FN" Then
                SC = Employee.EMP_SEARCH_CATEGORY.SearchByFirstName
            End If
        End If
        Return SC

    End Function

    Friend Function GenderInfoToString(ByVal GI As TELTANOREnumerations.GENDERINFO) As String
        Dim retString As String = Space(1)
        If GI <> TELTANOREnumerations.GENDERINFO.Unknown Then
            ' Returns the first letter of the enum member name, except for the codes set below.
            ' Unknown gives a single space.
            retString = GI.ToString.Substring(0, 1)
            ' Without these overrides, Probable_Female and Probable_Male would both give "P". The
            ' replacement codes X, N and G, along with M, F and B taken from the names Male,
            ' Female and Both, are the ones StringToGenderInfo reads back.
            If GI = TELTANOREnumerations.GENDERINFO.Probable_Female Then
                retString = "X"
            ElseIf GI = TELTANOREnumerations.GENDERINFO.Probable_Male Then
                retString = "N"
            ElseIf GI = TELTANOREnumerations.GENDERINFO.Neither Then
                retString = "G"
            End If
        End If
        Return retString
    End Function

    ''' <summary>
    ''' Any value other than the six codes, including null, gives Unknown.
    ''' </summary>
    Friend Function StringToGenderInfo(ByVal GI As String) As TELTANOREnumerations.GENDERINFO
        If GI = "M" Then
            Return TELTANOREnumerations.GENDERINFO.Male
        ElseIf GI = "F" Then
            Return TELTANOREnumerations.GENDERINFO.Female
        ElseIf GI = "X" Then
            Return TELTANOREnumerations.GENDERINFO.Probable_Female
        ElseIf GI = "N" Then
            Return TELTANOREnumerations.GENDERINFO.Probable_Male
        ElseIf GI = "B" Then
            Return TELTANOREnumerations.GENDERINFO.Both
        ElseIf GI = "G" Then
            Return TELTANOREnumerations.GENDERINFO.Neither
        End If
        Return TELTANOREnumerations.GENDERINFO.Unknown
    End Function

    ''' <summary>
    ''' A date equal to the fixed comparison date, or one that isZeroDate reports as zero, gives ten
    ''' spaces, the width of an MM/dd/yyyy result, so fixed-width output keeps its columns.
    ''' </summary>
    Friend Function getMMDDYYYYDateFromDate(ByVal theDate As Date) As String
        If theDate.CompareTo(CDate("12/31/1899")) = 0 Then
            Return Space(10)

        ElseIf isZeroDate(theDate) Then
            Return Space(10)
        Else

            ' The "/" in the pattern is the culture's date separator, so the output uses whatever
            ' separator the current culture defines.
            Return theDate.ToString("MM/dd/yyyy")
        End If
    End Function

    ''' <summary>
    ''' Gives eight spaces, the width of MMddyyyy, only for the fixed comparison date. This function
    ''' does not call isZeroDate.
    ''' </summary>
    Friend Function getMMDDYYYYFromDate(ByVal theDate As Date) As String

        If theDate.CompareTo(CDate("12/31/1899")) = 0 Then
            Return Space(8)
        Else

            Return theDate.ToString("MMddyyyy")
        End If
    End Function

    ''' <summary>
    ''' Any date on or before ZERO_DATE gives eight zeros rather than blanks, which
    ''' getDateFromCCYYMMDDString turns back into ZERO_DATE.
    ''' </summary>
    Friend Function getCCYYMMDDStringFromDate(ByVal theDate As Date) As String
        If theDate <= TELTANORDateTimePicker.ZERO_DATE Then
            Return New String("0"c, 8)

        Else

            Return theDate.ToString("yyyyMMdd")
        End If
    End Function

    ''' <summary>
    ''' Only the first eight characters are read, as year, month and day, so a longer value with a
    ''' time suffix still parses. Null, empty or shorter text gives ZERO_DATE.
    ''' </summary>
    Friend Function getDateFromCCYYMMDDString(ByVal theString As String) As Date
        Dim theDate As Date

        If theString Is Nothing Then
            Return TELTANORDateTimePicker.ZERO_DATE
        ElseIf String.IsNullOrEmpty(theString) Then
            Return TELTANORDateTimePicker.ZERO_DATE
        ElseIf theString.Length < 8 Then
            Return TELTANORDateTimePicker.ZERO_DATE
        Else
            theString = theString.Substring(0, 8)
            Try
                ' CInt reads each digit group as a number, so a month of "13" or a day of "00"
                ' makes the Date constructor throw, and the handler catches it.
                theDate = New Date(CInt(theString.Substring(0, 4)), CInt(theString.Substring(4, 2)), CInt(theString.Substring(6, 2)))
            Catch ex As Exception
                theDate = TELTANORDateTimePicker.ZERO_DATE
            End Try
            ' Text that does not form a valid date, including all zeros, returns ZERO_DATE.
            Return theDate
        End If

    End Function

    ''' <summary>
    ''' Used to format a date for the UI.
    ''' </summary>
    Public Function FormatTELTANORDateString(ByVal d As Date, Optional ByVal includeTime As Boolean = False) As String
        ' A zero date shows as an empty string, so the field appears blank. The optional time uses
        ' the 24-hour clock.
        If isZeroDate(d) Then Return ""
        Dim s As String = ""
        Try
            s = Format(d, "MM/dd/yyyy")
            If includeTime Then
                s = s & " " & Format(d, "HH:mm:ss")
            End If
        Catch ex As Exception
        End Try

        Return s
    End Function

    ''' <summary>
    ''' Splits the text into pieces of theSize characters with a shorter last piece, so "ABCDEFG" at
    ''' size 3 gives "ABC", "DEF" and "G". Null gives Nothing, and a size of 0 or at least the
    ''' length gives one element holding the whole string.
    ''' </summary>
    Friend Function SplitStringIntoFixedSizeStringArray(ByVal theString As String,
                                     ByVal theSize As Integer) As String()

        If theString Is Nothing Then
            Return Nothing
        Else
            Dim theLength As Integer = theString.Length
            If theSize = 0 Then
                Return New String() {theString}
            ElseIf theSize >= theLength Then
                Return New String() {theString}
            Else
                Dim theArray As String() = Nothing
                '-- numSegments is ceiling of theString.Length / theSize
                Dim numSegments As Integer = CInt(Math.Ceiling(theString.Length / theSize))
                Dim lenRemaining As Integer = theLength
                ReDim theArray(numSegments - 1)
                Dim i As Integer
                Dim currentIndex As Integer = 0
                Dim theSubString As String
                For i = 0 To numSegments - 1
                    ' lenRemaining stays at the full length, so this test measures what is left
                    ' after currentIndex. At index 6 of seven characters one remains, so Substring
                    ' takes the tail.
                    If (lenRemaining - currentIndex) >= theSize Then
                        theSubString = theString.Substring(currentIndex, theSize)
                    Else
                        theSubString = theString.Substring(currentIndex)
                    End If
                    theArray(i) = theSubString
                    currentIndex += theSize
                Next
                Return theArray
            End If

        End If
    End Function

    ''' <summary>
    ''' Sets theStyle on each control whose type is exactly TELTANORDateTimePicker. A Nothing list
    ''' from getAllControlsOnForm leaves the form unchanged.
    ''' </summary>
    Friend Sub ChangeDatePickerStyle(ByVal theForm As Form,
                          ByVal theStyle As TELTANOREnumerations.TELTANORDatePickerStyle)
        Dim controlsList As ArrayList = getAllControlsOnForm(theForm)
        If Not controlsList Is Nothing Then
            For Each ctrl As Control In controlsList
                If ctrl.GetType Is GetType(TELTANORDateTimePicker) Then
                    CType(ctrl, TELTANORDateTimePicker).Style = theStyle
                End If
            Next

        End If

    End Sub

End Module

' Builds fixed-width request strings for payroll master server commands, sends them through a
' socket proxy, and turns the fixed-width replies into the structures declared in the first
' region. Every request function follows one pattern: configure the shared _SCB callback object,
' attach a private Process handler plus HandleTimeout, send a command on task HRE/HRPPMN/GENERAL,
' then spin Application.DoEvents until the handler or HandleTimeout clears _IsSearching or
' _IsProcessing. Results come back through Shared fields, so only one request may be in flight at
' a time, and IsBusy reports that state. GetW4Record chains several of these requests, and
' ValidateDPO reaches GetLinkedPaySchedules through GetValidDPOCodes.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSNETShared

Public Class W4Manager
    ''' <summary>
    ''' Read once, when the class is first used. IsDefPayBalAvailable tests only its third
    ''' character, so a value shorter than three characters turns the DefPayBal display off.
    ''' </summary>
    Shared _USERSEC_PAYCTL As String = TELTANORClass.ProcessRequestForUSERSEC("PAYCTL", 1, 70)

    ''' <summary>
    ''' True while a search or a save is waiting for its reply. Callers can test it before starting
    ''' another request, because every request shares the same result fields and wait flags.
    ''' </summary>
    Public Shared ReadOnly Property IsBusy As Boolean
        Get
            Return _IsSearching Or _IsProcessing
        End Get
    End Property

#Region "Structures and classes used by the module"

    ''' <summary>
    ''' One rule entry of the payroll edit request: a 4-character field ID followed by a
    ''' 10-character value, 14 characters in all.
    ''' </summary>
    Friend Structure PAYROLL_EDIT_RULES_TABLE_ENTRY
        ''' <summary>
        ''' 4 + 10. The 700-character table area of the request buffer therefore holds at most 50
        ''' entries (700 / 14).
        ''' </summary>
        Friend Shared ReadOnly BUFFERSIZE As Integer = 14
        Private _Buffer As String
        Private _fieldID As String
        Private _fieldValue As String

        ''' <summary>
        ''' Initializes a new instance of the <see cref="PAYROLL_EDIT_RULES_TABLE_ENTRY"/> struct.
        ''' </summary>
        ''' <param name="fieldID">The field identifier.</param>
        ''' <param name="fieldValue">The field value.</param>
        Public Sub New(fieldID As String, fieldValue As String)
            ' Both parts are fixed to their widths once, here, so ToString only has to concatenate
            ' them.
            Me._fieldID = GetFixedLengthString(fieldID, 4, Space(1))
            Me._fieldValue = GetFixedLengthString(fieldValue, 10, Space(1))
            ' Kept alongside the two parts. ToString rebuilds the same text from the parts and
            ' does not return this field.
            Me._Buffer = Me._fieldID & Me._fieldValue
        End Sub

        ''' <summary>
        ''' Returns the 14-character ID-plus-value text that
        ''' PAYROLL_EDIT_VALIDATION_REQUEST_BUFFER.ToString appends for each entry.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            sb.Append(Me._fieldID)
            sb.Append(Me._fieldValue)
            Return sb.ToString
        End Function
    End Structure

    ''' <summary>
    ''' Request text for command 13/04: district, FY, edit type and update count (2 characters
    ''' each), a 700-character table of rule entries, then 20 reserved spaces.
    ''' </summary>
    Friend Structure PAYROLL_EDIT_VALIDATION_REQUEST_BUFFER
        ''' <summary>
        ''' 2 + 2 + 2 + 2 + 700 + 20 = 728, the length ToString lays out.
        ''' </summary>
        Friend Shared ReadOnly BUFFERSIZE As Integer = 728
        Private _District As String
        Private _FY As String
        Private _EditType As String
        Private _NoOfFiledsUpdated As String
        Private _PERTableEntries() As PAYROLL_EDIT_RULES_TABLE_ENTRY
        Private _RFU As String '// 20 bytes

        ''' <summary>
        ''' Initializes a new instance of the <see cref="PAYROLL_EDIT_VALIDATION_REQUEST_BUFFER"/> struct.
        ''' </summary>
        ''' <param name="theDist">The thedist.</param>
        ''' <param name="theFY">The thefy.</param>
        ''' <param name="EditType">Type of the edit W4-FC</param>
        ''' <param name="noOfUpdates">The no of updates.</param>
        ''' <param name="PETableEntries">The PE table entries that needs to be updated.</param>
        Public Sub New(theDist As String, theFY As String, EditType As String, noOfUpdates As Integer, PETableEntries() As PAYROLL_EDIT_RULES_TABLE_ENTRY)
            _District = theDist
            _FY = theFY
            _EditType = EditType
            ' Formats the count with at least two digits, e.g. 3 becomes "03". The count is stored
            ' as given and is not derived from the entry array.
            _NoOfFiledsUpdated = Format(noOfUpdates, "00")
            _PERTableEntries = PETableEntries
            ' Reserved tail, emitted by ToString as 20 spaces.
            _RFU = Space(20)
        End Sub

        ''' <summary>
        ''' Fields are fixed to width at output time, not in the constructor, so each stored field
        ''' may have any length until ToString fixes it to 2 characters.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            Dim tempString As String = Nothing
            Dim sb2 As New System.Text.StringBuilder
            With sb
                .Append(GetFixedLengthString(Me._District, 2, Space(1)))
                .Append(GetFixedLengthString(Me._FY, 2, Space(1)))
                .Append(GetFixedLengthString(Me._EditType, 2, Space(1)))
                .Append(GetFixedLengthString(Me._NoOfFiledsUpdated, 2, Space(1)))
                ' With no entries the table area is still sent as 700 spaces, so the reserved tail
                ' keeps its position.
                If Me._PERTableEntries Is Nothing Then
                    tempString = Space(700)
                Else
                    With sb2
                        For Each petEntry In Me._PERTableEntries
                            .Append(petEntry.ToString)
                        Next
                        ' The joined entries are fixed to 700 characters. For example, 3 entries
                        ' give 42 characters of data, and GetFixedLengthString is given a space
                        ' fill for the rest of the area.
                        tempString = GetFixedLengthString(sb2.ToString, 700, Space(1))
                    End With
                End If
                .Append(tempString)
                .Append(Me._RFU)
            End With

            Return sb.ToString
        End Function
    End Structure

    ''' <summary>
    ''' One 89-character result row of the payroll edit validation reply: a 1-character type, a
    ''' 2-character class, 66 characters of text and 20 reserved characters.
    ''' </summary>
    Friend Structure PAYROLL_EDIT_VALIDATION_RESULT_ENTRY
        ''' <summary>
        ''' 1 + 2 + 66 + 20 = 89. PAYROLL_EDIT_VALIDATION_INFO uses the same size to cut the reply
        ''' into rows.
        ''' </summary>
        Friend Shared ReadOnly BUFFERSIZE As Integer = 89
        Private _buffer As String
        Private _errorType As String
        Private _errorClass As String
        Private _errorText As String
        Private _RFU As String '// 20 bytes

        ''' <summary>
        ''' Initializes a new instance of the <see cref="PAYROLL_EDIT_VALIDATION_RESULT_ENTRY"/> struct.
        ''' </summary>
        ''' <param name="buffer">The buffer.</param>
        Public Sub New(buffer As String)
            ' A blank or short buffer leaves every field Nothing (see FromString).
            Me.FromString(buffer)
        End Sub

        ''' <summary>
        ''' Only the reserved part gets a default. The parsed fields have none, so a rejected buffer
        ''' leaves them Nothing.
        ''' </summary>
        Private Sub SetDefaults()
            Me._RFU = Space(20)
        End Sub

        Public ReadOnly Property ErrorClass As String
            Get
                Return _errorClass
            End Get
        End Property

        ''' <summary>
        ''' Gets the error text.
        ''' </summary>
        ''' <value>
        ''' The error text.
        ''' </value>
        Public ReadOnly Property ErrorText As String
            Get
                Return Me._errorText
            End Get
        End Property

        '// Property is for readonly.. We don't write back the data..Editing is done on the screen.
        ''' <summary>
        ''' Gets the type of the error. The type is one of "N","E" or "W".
        ''' W=Warning - user can ignore the error.
        ''' N=Not an error. - no action to be taken by the user.
        ''' E=Error - Action have to be taken by the user.
        ''' </summary>
        ''' <value>
        ''' The type of the error.
        ''' </value>
        Public ReadOnly Property ErrorType As String
            Get
                Return Me._errorType
            End Get
        End Property

        ''' <summary>
        ''' Parses by fixed offsets. A buffer that is blank or shorter than 89 characters is
        ''' rejected before SetDefaults runs, so such an entry keeps ErrorType Nothing.
        ''' </summary>
        Friend Sub FromString(buffer As String)
            If String.IsNullOrEmpty(Trim(buffer)) Then Exit Sub
            If buffer.Length < BUFFERSIZE Then Exit Sub
            SetDefaults()
            Me._buffer = buffer
            ' Offset 0 gives the type, offsets 1-2 the class and offsets 3-68 the text. Characters
            ' 69-88 are not read.
            Me._errorType = buffer.Substring(0, 1)
            Me._errorClass = buffer.Substring(1, 2)
            Me._errorText = buffer.Substring(3, 66)
        End Sub
    End Structure

    ''' <summary>
    ''' Collected outcome of a payroll edit validation: the rows kept before the first N row, their
    ''' count, and whether any of them blocks the update.
    ''' </summary>
    Friend Structure PAYROLL_EDIT_VALIDATION_INFO
        Public _noOfErrors As Integer
        ''' <summary>
        ''' SetDefaults starts it True, and only an E row clears it, so a reply with only W rows
        ''' still allows the update.
        ''' </summary>
        Public _allowUpdate As Boolean
        Public _errorResults() As PAYROLL_EDIT_VALIDATION_RESULT_ENTRY

        Public Sub New(buffer As String)
            Me.FromString(buffer)
        End Sub

        Private Sub SetDefaults()
            Me._noOfErrors = 0
            Me._allowUpdate = True '// Unless there is any errors.
            Me._errorResults = Nothing
        End Sub

        ''' <summary>
        ''' Resets first, so a blank or short reply gives zero errors, no result array and
        ''' _allowUpdate True. For example, a 178-character reply whose two rows have types W and E
        ''' yields two entries, _noOfErrors 2 and _allowUpdate False.
        ''' </summary>
        Friend Sub FromString(buffer As String)
            '// Split the string into 89 length chunks.
            Call SetDefaults()
            If String.IsNullOrEmpty(Trim(buffer)) Then Exit Sub
            If buffer.Length < PAYROLL_EDIT_VALIDATION_RESULT_ENTRY.BUFFERSIZE Then Exit Sub
            ' Cuts the reply into 89-character rows, one per PAYROLL_EDIT_VALIDATION_RESULT_ENTRY.
            Dim errors() As String = SplitStringIntoFixedSizeStringArray(buffer, PAYROLL_EDIT_VALIDATION_RESULT_ENTRY.BUFFERSIZE)
            If errors Is Nothing OrElse errors.Length = 0 Then Exit Sub
            For Each errEntry In errors
                ' A blank row ends the list, and rows after it are not read.
                If String.IsNullOrEmpty(Trim(errEntry)) Then Exit For
                Dim vres As New PAYROLL_EDIT_VALIDATION_RESULT_ENTRY(errEntry)
                ' An N row ends the list and is not stored; e.g. rows E, N, W keep only the E. A
                ' row that failed to parse has ErrorType Nothing, which VB compares as an empty
                ' string, so it is neither N nor E and is stored and counted.
                If (vres.ErrorType = "N") Then Exit For '// No more validation errors.
                ' Grows the array by one slot for each kept row, using the running count as the
                ' new upper bound, so _errorResults always has exactly _noOfErrors elements.
                ReDim Preserve Me._errorResults(_noOfErrors)
                Me._errorResults(_noOfErrors) = vres
                Try
                    If (vres.ErrorType = "E") Then
                        Me._allowUpdate = False  '// Allow Update can be False even if there is only warnings.
                        '//there won't be any Warning Errors in the get string
                        '// for W4/(PE/FC), but passed OK.
                    End If
                Catch ex As Exception
                End Try
                Me._noOfErrors += 1
            Next
        End Sub
    End Structure


    ''' <summary>
    ''' The 20-character defaults row at the head of the tax CC marital status reply: five
    ''' 2-character default tax CC codes, then 4 federal and 4 state marital status characters, then
    ''' 2 reserved characters.
    ''' </summary>
    Friend Structure TAX_CC_DEFAULTS
        ''' <summary>
        ''' 5 x 2 + 4 + 4 + 2 = 20. FromString does not parse anything shorter.
        ''' </summary>
        Friend Shared ReadOnly BUFFERSIZE As Integer = 20
        Private _theBuffer As String
        Private _defaultFederalTaxCCCode As String
        Private _defaultStateTaxCCCode As String
        Private _defaultCountyTaxCCCode As String
        Private _defaultCityTaxCCCode As String
        Private _defaultLocalTaxCCCode As String
        Private _federalMaritalStatusCodes As String
        Private _stateMaritalStatusCodes As String
        Private _RFU As String

        Private Sub SetDefaults()
            Me._RFU = Space(2)
        End Sub

        Public Sub New(theString As String)
            FromString(theString)
        End Sub

        ''' <summary>
        ''' The raw text is stored before it is validated, so Buffer returns whatever was passed,
        ''' even when the parsed fields stay Nothing.
        ''' </summary>
        Friend Sub FromString(theString As String)
            Call SetDefaults()
            Me._theBuffer = theString
            If String.IsNullOrEmpty(Trim(theString)) Then Exit Sub
            If theString.Length < BUFFERSIZE Then Exit Sub
            Me._defaultFederalTaxCCCode = theString.Substring(0, 2)
            Me._defaultStateTaxCCCode = theString.Substring(2, 2)
            Me._defaultCountyTaxCCCode = theString.Substring(4, 2)
            Me._defaultCityTaxCCCode = theString.Substring(6, 2)
            Me._defaultLocalTaxCCCode = theString.Substring(8, 2)
            ' Each marital status code is one character, so up to four fit per level. Blanks in
            ' the 4-character slot are skipped when the codes are listed.
            Me._federalMaritalStatusCodes = theString.Substring(10, 4)
            Me._stateMaritalStatusCodes = theString.Substring(14, 4)
        End Sub

        '// The complete string is returned.
        Friend ReadOnly Property Buffer() As String
            Get
                Return _theBuffer
            End Get
        End Property

        Public ReadOnly Property DefaultCityTaxCCCode As String
            Get
                Return _defaultCityTaxCCCode
            End Get
        End Property

        Public ReadOnly Property DefaultCountyTaxCCCode As String
            Get
                Return _defaultCountyTaxCCCode
            End Get
        End Property

        Public ReadOnly Property DefaultFederalTaxCCCode As String
            Get
                Return _defaultFederalTaxCCCode
            End Get
        End Property

        Public ReadOnly Property DefaultLocalTaxCCCode As String
            Get
                Return _defaultLocalTaxCCCode
            End Get
        End Property

        Public ReadOnly Property DefaultStateTaxCCCode As String
            Get
                Return _defaultStateTaxCCCode
            End Get
        End Property

        ''' <summary>
        ''' Splits the 4-character slot into one string per non-blank character: "AB  " gives {"A",
        ''' "B"}, and "A B " also gives {"A", "B"}. Returns Nothing when the slot is blank or was
        ''' never parsed, and builds a fresh array on each call.
        ''' </summary>
        Friend ReadOnly Property FederalMaritalStatusCodes As String()
            Get
                If String.IsNullOrEmpty(Trim(_federalMaritalStatusCodes)) Then
                    Return Nothing
                Else
                    Dim chars() As Char = _federalMaritalStatusCodes.ToCharArray
                    Dim index As Integer = 0
                    Dim retValue() As String = Nothing
                    For Each aChar In chars
                        Dim codeString As String = aChar
                        If String.IsNullOrEmpty(Trim(codeString)) Then
                            Continue For
                        End If
                        ' Grows the array by one for each kept character, so it has no blank
                        ' slots.
                        ReDim Preserve retValue(index)
                        retValue(index) = codeString
                        index = index + 1
                    Next
                    Return retValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same splitting as FederalMaritalStatusCodes, applied to the state slot.
        ''' </summary>
        Friend ReadOnly Property StateMaritalStatusCodes As String()
            Get
                If String.IsNullOrEmpty(Trim(_stateMaritalStatusCodes)) Then
                    Return Nothing
                Else
                    Dim chars() As Char = _stateMaritalStatusCodes.ToCharArray
                    Dim index As Integer = 0
                    Dim retValue() As String = Nothing
                    For Each aChar In chars
                        Dim codeString As String = aChar
                        If String.IsNullOrEmpty(Trim(codeString)) Then
                            Continue For
                        End If
                        ReDim Preserve retValue(index)
                        retValue(index) = codeString
                        index = index + 1
                    Next
                    Return retValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' True only when a non-blank code equals one of the federal characters. A missing list
        ''' gives False, which sends ValidateFederalOrStateTaxCCMaritalStatus on to its table
        ''' search.
        ''' </summary>
        Friend Function ValidateFederalMaritalStatusCode(theCode As String) As Boolean
            Dim myString() As String = Me.FederalMaritalStatusCodes
            If myString Is Nothing Then Return False
            If String.IsNullOrEmpty(Trim(theCode)) Then Return False
            ' Array.IndexOf compares the strings for equality, so the test is exact and
            ' case-sensitive: "a" does not match "A".
            If Array.IndexOf(myString, theCode) >= 0 Then Return True
            Return False
        End Function

        Friend Function ValidateStateMaritalStatusCode(theCode As String) As Boolean
            Dim myString() As String = Me.StateMaritalStatusCodes
            If myString Is Nothing Then Return False
            If String.IsNullOrEmpty(Trim(theCode)) Then Return False
            If Array.IndexOf(myString, theCode) >= 0 Then Return True
            Return False
        End Function

    End Structure

    '/// Each Table Type ("1", "2", "3","4","5") will have as many number of entries as specified in each structure element.
    Friend Structure TAX_CC_MS_TABLE_ENTRY
        ''' <summary>
        ''' An 11-character table row: a 1-character table type, two 2-character search codes, 4
        ''' marital status characters and 2 reserved ones (1 + 2 + 2 + 4 + 2 = 11).
        ''' </summary>
        Friend Shared ReadOnly BUFFERSIZE As Integer = 11
        Private _theBuffer As String
        Private _theKey As String
        Private _taxType As String
        Private _taxSearchCode1 As String
        Private _taxSearchCode2 As String
        Private _maritalStatusCodes As String  '// could be more than one marital status and is of  variable length.
        Private _RFU As String

        Public Sub New(theString As String)
            FromString(theString)
        End Sub

        Private Sub SetDefaults()
            Me._RFU = Space(2)
        End Sub

        ''' <summary>
        ''' A row shorter than 11 characters is stored in Buffer, but every parsed field stays
        ''' Nothing.
        ''' </summary>
        Friend Sub FromString(theString As String)
            Call SetDefaults()
            Me._theBuffer = theString
            If String.IsNullOrEmpty(Trim(theString)) Then Exit Sub
            If theString.Length < BUFFERSIZE Then Exit Sub
            Me._taxType = theString.Substring(0, 1)
            Me._taxSearchCode1 = theString.Substring(1, 2)
            Me._taxSearchCode2 = theString.Substring(3, 2)
            Me._maritalStatusCodes = theString.Substring(5, 4)   '// Could be more than one marital status.
        End Sub

        ''' <summary>
        ''' Type plus both codes, e.g. type "1" with codes "07" and "07" gives "10707". The validate
        ''' methods of TAX_CC_MS_TABLE build the same 5-character form to find a row, and the list
        ''' methods test only its first character.
        ''' </summary>
        Public ReadOnly Property SearchKey As String
            Get
                Return _taxType & _taxSearchCode1 & _taxSearchCode2
            End Get
        End Property

        Public ReadOnly Property MaritalStatusCodes As String
            Get
                Return _maritalStatusCodes
            End Get
        End Property

        Public ReadOnly Property TaxSearchCode1 As String
            Get
                Return _taxSearchCode1
            End Get
        End Property

        Public ReadOnly Property TaxSearchCode2 As String
            Get
                Return _taxSearchCode2
            End Get
        End Property

        Public ReadOnly Property TaxType As String
            Get
                Return _taxType
            End Get
        End Property

        '// The complete string is returned.
        Friend ReadOnly Property Buffer() As String
            Get
                Return _theBuffer
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' The whole tax CC marital status table returned by command 11/11: the defaults row plus each
    ''' parsed row. Line numbers 1 to 5 select rows by the first character of their SearchKey.
    ''' </summary>
    Friend Structure TAX_CC_MS_TABLE
        Private _taxCCDefaults As TAX_CC_DEFAULTS
        Private _taxCCMSTable() As TAX_CC_MS_TABLE_ENTRY

        Friend Function GetMaritalStatusCodes(lineNumber As Integer) As String()
            If lineNumber < 1 Then Return Nothing
            Dim defaults() As String = Nothing
            If lineNumber = 1 Then
                defaults = _taxCCDefaults.FederalMaritalStatusCodes
            ElseIf lineNumber = 2 Then
                defaults = _taxCCDefaults.StateMaritalStatusCodes
            ElseIf lineNumber = 3 Then
                defaults = Nothing  '   '// No default is specified for Local marital Status. 
            ElseIf lineNumber = 4 Then
                defaults = Nothing  '   '// No default is specified for County marital Status. 
            ElseIf lineNumber = 5 Then
                defaults = Nothing '   '// No default is specified for City marital Status. 
            Else
                Return Nothing
            End If

            If _taxCCMSTable Is Nothing Then
                Return defaults
            ElseIf _taxCCMSTable.Length = 0 Then
                Return defaults
            End If

            ' Next free index in the result, where new codes are appended.
            Dim defaultStrSize As Integer = 0
            If defaults IsNot Nothing Then
                defaultStrSize = defaults.Length
            End If

            '/// Find all marital status codes relevent to the given table Type
            For Each fe In _taxCCMSTable
                If (fe.SearchKey.Substring(0, 1) = CStr(lineNumber)) Then
                    '//Check for valid marial codes for search key..
                    If (fe.MaritalStatusCodes IsNot Nothing AndAlso Not String.IsNullOrEmpty(Trim(fe.MaritalStatusCodes))) Then
                        Dim chars() As Char = fe.MaritalStatusCodes.ToCharArray
                        Dim index As Integer = 0
                        Dim msTempArray() As String = Nothing
                        For Each aChar In chars
                            Dim codeString As String = aChar
                            If String.IsNullOrEmpty(Trim(codeString)) Then
                                Continue For
                            End If
                            ReDim Preserve msTempArray(index)
                            msTempArray(index) = codeString
                            index = index + 1
                        Next
                        For Each aString In msTempArray
                            ' Skips a character that is already present, whether it came from the
                            ' defaults or an earlier row, so the result holds each code once, in
                            ' first-seen order.
                            If defaults Is Nothing OrElse Array.IndexOf(defaults, aString) < 0 Then  '// Only Unique marital Status is copied over to the other return array..
                                ReDim Preserve defaults(defaultStrSize)
                                defaults(defaultStrSize) = aString
                                defaultStrSize = defaultStrSize + 1
                            End If
                        Next
                    End If
                End If
            Next
            ' Nothing only when the line has no defaults and no matching row has a non-blank
            ' marital slot.
            Return defaults
        End Function

        Friend Function GetTaxCCCodes(lineNumber As Integer) As String()
            If lineNumber < 1 Then Return Nothing
            Dim defaults() As String = Nothing
            ReDim defaults(0)
            If lineNumber = 1 Then
                defaults(0) = _taxCCDefaults.DefaultFederalTaxCCCode
            ElseIf lineNumber = 2 Then
                defaults(0) = _taxCCDefaults.DefaultStateTaxCCCode
            ElseIf lineNumber = 3 Then
                defaults(0) = _taxCCDefaults.DefaultCityTaxCCCode
            ElseIf lineNumber = 4 Then
                defaults(0) = _taxCCDefaults.DefaultCountyTaxCCCode
            ElseIf lineNumber = 5 Then
                defaults(0) = _taxCCDefaults.DefaultLocalTaxCCCode
            Else
                Return Nothing
            End If

            If _taxCCMSTable Is Nothing Then
                Return defaults
            ElseIf _taxCCMSTable.Length = 0 Then
                Return defaults
            End If

            ' Starts at 1, just past the default.
            Dim defaultStrSize As Integer = defaults.Length

            '/// Find all tax CC codes relevent to the given table Type
            For Each fe In _taxCCMSTable
                If (fe.SearchKey.Substring(0, 1) = CStr(lineNumber)) Then
                    '//Check for valid tax codes for search key..
                    If (fe.TaxSearchCode1 IsNot Nothing AndAlso Not String.IsNullOrEmpty(Trim(fe.TaxSearchCode1))) Then
                        ' TaxSearchCode1 is tested for uniqueness against every code collected so
                        ' far, including earlier TaxSearchCode2 values. TaxSearchCode2 itself is
                        ' appended without a check, so it can appear more than once.
                        If defaults Is Nothing OrElse Array.IndexOf(defaults, fe.TaxSearchCode1) < 0 Then  '// Only Unique tax codes are copied over to the return array..
                            ReDim Preserve defaults(defaultStrSize)
                            defaults(defaultStrSize) = fe.TaxSearchCode1
                            defaultStrSize = defaultStrSize + 1
                            If lineNumber > 2 Then
                                '//For line3, 4 and 5 there will be taxsearchcode2 value 
                                ReDim Preserve defaults(defaultStrSize)
                                defaults(defaultStrSize) = fe.TaxSearchCode2
                                defaultStrSize = defaultStrSize + 1
                            End If
                        End If
                    End If
                End If
            Next
            Return defaults
        End Function

        Friend Function ValidateFederalOrStateTaxCCMaritalStatus(lineNumber As Integer, fedOrStateTaxCC As String, theMaritalCode As String) As Boolean
            Dim theDefault As Boolean = False
            If lineNumber = 1 Then
                Dim tempValue As Boolean
                tempValue = Me._taxCCDefaults.ValidateFederalMaritalStatusCode(theMaritalCode)
                If Not tempValue Then
                    GoTo continuechecking
                End If
                Return True
            ElseIf lineNumber = 2 Then
                Dim tempValue As Boolean
                tempValue = Me._taxCCDefaults.ValidateStateMaritalStatusCode(theMaritalCode)
                If tempValue Then Return True
            End If
' Line numbers other than 1 and 2 skip the defaults and arrive here directly.
continuechecking:
            If _taxCCMSTable Is Nothing Then
                Return theDefault
            ElseIf _taxCCMSTable.Length = 0 Then
                Return theDefault
            End If
            Dim searchKey As String = Nothing
            If lineNumber = 1 Then
                searchKey = lineNumber & fedOrStateTaxCC & fedOrStateTaxCC
            ElseIf lineNumber = 2 Then
                searchKey = lineNumber & fedOrStateTaxCC & "00"
            End If
            '/// Find all marital status codes relevent to the given table Type
            For Each fe In _taxCCMSTable
                ' Exact key match, so a tax CC of the wrong length never matches a 5-character
                ' key.
                If fe.SearchKey = searchKey Then
                    '//Check for valid marital codes for search key..
                    If (fe.MaritalStatusCodes IsNot Nothing AndAlso Not String.IsNullOrEmpty(Trim(fe.MaritalStatusCodes))) Then
                        Dim chars() As Char = fe.MaritalStatusCodes.ToCharArray
                        Dim index As Integer = 0
                        Dim msTempArray() As String = Nothing
                        For Each aChar In chars
                            Dim codeString As String = aChar
                            If String.IsNullOrEmpty(Trim(codeString)) Then
                                Continue For
                            End If
                            ReDim Preserve msTempArray(index)
                            msTempArray(index) = codeString
                            index = index + 1
                        Next
                        ' Returns True at the first row with the key that lists the code.
                        If (Array.IndexOf(msTempArray, theMaritalCode) >= 0) Then
                            Return True
                        End If
                    End If
                End If
            Next
            ' False when no row with the key lists the code, or when the table is empty.
            Return theDefault
        End Function

        ''' <summary>
        ''' Set by ProcessGetTaxCCMaritalStatusTable when it builds the table from the reply.
        ''' </summary>
        Public Property TaxCCDefaults As TAX_CC_DEFAULTS
            Get
                Return _taxCCDefaults
            End Get
            Set(value As TAX_CC_DEFAULTS)
                _taxCCDefaults = value
            End Set
        End Property

        Public Property TaxCCMSTable As TAX_CC_MS_TABLE_ENTRY()
            Get
                Return _taxCCMSTable
            End Get
            Set(value As TAX_CC_MS_TABLE_ENTRY())
                _taxCCMSTable = value
            End Set
        End Property

        Friend Function ValidateCountyCityLocalTaxCCMaritalStatus(lineNumber As Integer, stateTaxCC As String, countyCityOrLocalTaxCC As String, theMaritalCode As String) As Boolean
            Dim theDefault As Boolean = False
            If _taxCCMSTable Is Nothing Then
                Return theDefault
            ElseIf _taxCCMSTable.Length = 0 Then
                Return theDefault
            End If
            Dim searchKey As String = Nothing
            searchKey = lineNumber & stateTaxCC & countyCityOrLocalTaxCC
            '/// Find all marital status codes relevent to the given table Type
            For Each fe In _taxCCMSTable
                If fe.SearchKey = searchKey Then
                    '//Check for valid marital codes for search key..
                    If (fe.MaritalStatusCodes IsNot Nothing AndAlso Not String.IsNullOrEmpty(Trim(fe.MaritalStatusCodes))) Then
                        Dim chars() As Char = fe.MaritalStatusCodes.ToCharArray
                        Dim index As Integer = 0
                        Dim msTempArray() As String = Nothing
                        For Each aChar In chars
                            Dim codeString As String = aChar
                            If String.IsNullOrEmpty(Trim(codeString)) Then
                                Continue For
                            End If
                            ReDim Preserve msTempArray(index)
                            msTempArray(index) = codeString
                            index = index + 1
                        Next
                        If (Array.IndexOf(msTempArray, theMaritalCode) >= 0) Then
                            Return True
                        End If
                    End If
                End If
            Next
            Return theDefault
        End Function

    End Structure

    ''' <summary>
    ''' Request text for command 11/10: a 12-character DI0SSN key, 2-character ret system and pend
    ''' ret codes, a new-W4 flag and 20 reserved spaces.
    ''' </summary>
    Friend Structure SMF_REQUEST_BUFFER
        ''' <summary>
        ''' 12 + 2 + 2 + 1 + 20 = 37 when the flag is one character.
        ''' </summary>
        Private Shared ReadOnly BUFFERSIZE As Integer = 37
        Private _theBuffer As String
        Private _theDISSNKey As String
        Private _theRetSystemCode As String
        Private _thePendRetStatusCode As String
        Private _NewW4Record As Boolean
        Private _RFU As String
        Public Sub New(theDI0SSN As String, theRetSysCode As String, thePendRetStatusCode As String, IsNewW4 As Boolean)
            _theDISSNKey = theDI0SSN
            _theRetSystemCode = theRetSysCode
            _thePendRetStatusCode = thePendRetStatusCode
            _NewW4Record = IsNewW4
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            Dim asYesNo As String
            sb.Append(GetFixedLengthString(Me._theDISSNKey, 12, Space(1)))
            ' Both codes are fixed to 2 characters with a "0" fill. The extra False argument is
            ' passed to GetFixedLengthString as given.
            sb.Append(GetFixedLengthString(Me._theRetSystemCode, 2, "0", False))
            sb.Append(GetFixedLengthString(Me._thePendRetStatusCode, 2, "0", False))
            asYesNo = BooleanToHPYesNo(Me._NewW4Record)
            With sb
                ' A flag of "N" is sent as a blank; any other value from BooleanToHPYesNo is sent
                ' as returned.
                .Append(If(asYesNo = "N", Space(1), asYesNo))
                .Append(Space(20))
            End With
            Return sb.ToString
        End Function
    End Structure

    ''' <summary>
    ''' One 81-character SMF message row: a 1-character type followed by 80 characters of
    ''' description.
    ''' </summary>
    Friend Structure SMF_ERR_INFO
        Public Shared ReadOnly BUFFERSIZE As Integer = 81
        Public Buffer As String
        Public ErrorType As String
        Public ErrorDescription As String
        ''' <summary>
        ''' A blank or short row returns the default structure, whose ErrorType is Nothing, so
        ''' ProcessGetSMFRecord never treats it as H.
        ''' </summary>
        Public Shared Function FromString(theString As String) As SMF_ERR_INFO
            If String.IsNullOrEmpty(Trim(theString)) Then Return Nothing
            If theString.Length < BUFFERSIZE Then Return Nothing
            Dim retValue As New SMF_ERR_INFO
            Try
                With retValue
                    .Buffer = theString
                    .ErrorType = theString.Substring(0, 1)
                    ' Everything after the type character, including any trailing padding.
                    .ErrorDescription = theString.Substring(1)
                End With
            Catch ex As Exception
            End Try
            Return retValue
        End Function
    End Structure

    ''' <summary>
    ''' SMF status row: a 2-character code, a 30-character description, a 10-character date and 20
    ''' reserved characters. WasFound, AllowUpdate and OtherErrors are not parsed;
    ''' ProcessGetSMFRecord fills them after FromString.
    ''' </summary>
    Friend Structure SMF_RECORD
        '/// We don't write back info into this structure. We cannot modify the SMF tables through W4 routines.
        '/// Hence, VB structure is readonly
        Public Buffer As String
        Public SMFSTatusCode As String '// 2 bytes
        Public SMFStatusDescription As String '// 30 bytes
        Public SMFStatusDate As String  '// 10 bytes
        Private _RFU As String '// 20 bytes
        Public Is00SMF As Boolean
        Public WasFound As Boolean
        Public AllowUpdate As Boolean
        Public OtherErrors() As SMF_ERR_INFO

        ''' <summary>
        ''' 2 + 30 + 10 + 20 = 62.
        ''' </summary>
        Private Shared ReadOnly BUFFERSIZE As Integer = 62
        Public Shared Function FromString(theString As String) As SMF_RECORD
            ' Not trimmed, unlike the other parsers here, so Space(62) passes both checks and
            ' yields a record with blank fields. ProcessGetSMFRecord relies on this for its
            ' not-found result.
            If String.IsNullOrEmpty(theString) Then Return Nothing
            If theString.Length < BUFFERSIZE Then Return Nothing
            Dim retValue As New SMF_RECORD
            Try
                With retValue
                    .SMFSTatusCode = theString.Substring(0, 2)
                    .SMFStatusDescription = theString.Substring(2, 30)
                    .SMFStatusDate = theString.Substring(32, 10)
                    ._RFU = Space(20)
                    ' Is00SMF is set only for the exact code "00"; for any other code it keeps the
                    ' default False.
                    If (.SMFSTatusCode = "00") Then .Is00SMF = True
                End With
            Catch ex As Exception
            End Try
            Return retValue
        End Function
    End Structure

    ''' <summary>
    ''' Request text for command 12/13: a 2-character DI, the FY fixed to 2 with a "0" fill, the
    ''' send-all flag, a 6-character pay schedule filter and 20 reserved spaces.
    ''' </summary>
    Friend Structure PAY_SCHEDULE_REQUEST_BUFFER
        Private Shared ReadOnly BUFFERSIZE As Integer = 31
        Private _theBuffer As String
        Private _theDINO As String   '// 2 bytes Orgn if Active
        Private _theFY As String
        Private _SendAll As Boolean
        Private _payScheduleCodeFilter As String   '/// 6 bytes
        Private _RFU As String '/// 20 bytes

        Public Sub New(theDI As String, theFY As String, sendAll As Boolean, payScheduleCode As String)
            _theDINO = theDI
            _theFY = theFY
            _SendAll = sendAll
            _payScheduleCodeFilter = payScheduleCode
        End Sub

        ''' <summary>
        ''' The DI gets a space fill and the FY a "0" fill, then come the flag from
        ''' BooleanToHPYesNo, the filter fixed to 6 and 20 spaces. With a one-character flag this is
        ''' 2 + 2 + 1 + 6 + 20 = 31.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            sb.Append(GetFixedLengthString(Me._theDINO, 2, Space(1)))
            sb.Append(GetFixedLengthString(Me._theFY, 2, "0", False))
            sb.Append(BooleanToHPYesNo(Me._SendAll))
            sb.Append(GetFixedLengthString(Me._payScheduleCodeFilter, 6, Space(1)))
            sb.Append(Space(20))
            Return sb.ToString
        End Function
    End Structure

    ''' <summary>
    ''' Structure to Read PAY_SCHEDULE datasets. In the DMPE style, for each record there are two lines of information 
    '''   First line - 520 bytes - PAY-SCHEDULE FILE information.
    '''   Second line - 58 bytes - 
    '''      6 bytes  - PAY-SCHED-CODE (starts at 37th position and extends to 42nd postion.)
    '''      30 bytes - PAY-SCHED-NAME (starts at 43rd postion extends to 72nd position.)
    '''      2 bytes  - PAY-SCHED-SEQ-NO (starts at 73rd position extends to 74th position).
    '''      20 bytes - FILLER (X(20) is left intact since this field will not be used.)
    ''' </summary>
    Friend Structure PAY_SCHEDULE_RECORD
        ''' <summary>
        ''' Reply row length for each server layout, picked by __MPE here and in
        ''' ProcessGetLinkedPaySchedules: 52 + 520 + 6 = 578 and 52 + 844 + 9 = 905.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZEMPE As Integer = 52 + 520 + 6
        Public Shared ReadOnly BUFFERSIZEQDBI As Integer = 52 + 844 + 9
        Private _theBuffer As String 'The buffer contains 510 bytes for the pay befit record, followed by the code, name, sequence no and filler..
        Public PayScheduleCode As String
        Public PayScheduleName As String
        Public PayScheduleRec As M_PAY_SCHEDULE
        Public PayScheduleSequenceNumber As String
        Private RFU As String


        '''<summary>
        '''   PAY-SCHEDU-FILE information (376 bytes) has following fields..
        '''      6  - PAY-SCHED-CODE (starts at 1st position and extends to 6th position.)
        '''      30 - PAY-SCHED-NAME (starts at 7th postion extends to 36th position.)
        '''      6  - FILLER (6 bytes left intact since this field will not be used.)
        ''' </summary>
        Public Shared Function FromString(theString As String) As PAY_SCHEDULE_RECORD
            ' Returns the default structure for a blank or short row. The code and name come from
            ' offsets 0 and 6, the M_PAY_SCHEDULE record starts at offset 36 with the length
            ' GetSize gives for the server data type, and the sequence number comes from a fixed
            ' offset for each layout.
            Dim retVal As PAY_SCHEDULE_RECORD
            Dim Temp As String = theString
            If String.IsNullOrEmpty(Trim(Temp)) Then Return Nothing
            If __MPE Then
                If Temp.Length < BUFFERSIZEMPE Then Return Nothing
            Else
                If Temp.Length < BUFFERSIZEQDBI Then Return Nothing
            End If
            ' Assigning Nothing to a structure resets it to default values; it does not make it
            ' null.
            retVal = Nothing
            With retVal
                .PayScheduleCode = Temp.Substring(0, 6)
                .PayScheduleName = Temp.Substring(6, 30)
                '//6 bytes Filler(Temp.Substring(36,6)) will not be used ever.
                .PayScheduleRec = New M_PAY_SCHEDULE(Nothing).FromString(Temp.Substring(36, M_PAY_SCHEDULE.GetSize(_MySocketProxy.ServerDataType)), _MySocketProxy.ServerDataType)
                If __MPE Then
                    '//520. Filler(Temp.Sbstring(556,2) will not be used ever.
                    .PayScheduleSequenceNumber = Temp.Substring(556 + 2, 2)
                Else
                    ' Offset 885 (883 + 2) in the larger row, against 558 (556 + 2) in the MPE
                    ' row. The two characters before each offset are skipped.
                    .PayScheduleSequenceNumber = Temp.Substring(883 + 2, 2)
                End If
                .RFU = Space(18)
            End With
            Return retVal
        End Function

    End Structure

    ''' <summary>
    ''' Request text for command 12/14, laid out like PAY_SCHEDULE_REQUEST_BUFFER but with a
    ''' 6-character profile code filter.
    ''' </summary>
    Friend Structure STAT_DED_PROFILE_REQUEST_BUFFER

        Private Shared ReadOnly BUFFERSIZE As Integer = 31

        Private _theBuffer As String

        Private _theDINO As String   '// 2 bytes Orgn if Active.
        Private _theFY As String
        Private _SendAll As Boolean
        Private _profileCodeFilter As String   '/// 6 bytes or space(6)
        Private _RFU As String '/// 20 bytes

        Public Sub New(theDI As String, theFY As String, sendAll As Boolean, profileCode As String)
            _theDINO = theDI
            _theFY = theFY
            _SendAll = sendAll
            _profileCodeFilter = profileCode
        End Sub

        ''' <summary>
        ''' The DI is fixed to 2 with a space fill and the FY to 2 with a "0" fill, then come the
        ''' send-all flag, the filter fixed to 6 and 20 spaces.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            sb.Append(GetFixedLengthString(Me._theDINO, 2, Space(1)))
            sb.Append(GetFixedLengthString(Me._theFY, 2, "0", False))
            sb.Append(BooleanToHPYesNo(Me._SendAll))
            sb.Append(GetFixedLengthString(Me._profileCodeFilter, 6, Space(1)))
            sb.Append(Space(20))
            Return sb.ToString
        End Function
    End Structure


    ''' <summary>
    ''' One stat/ded profile row: a 6-character code, a 30-character name, an M_STA_DED_PROFLE
    ''' record, a 2-character sequence number and filler.
    ''' </summary>
    Friend Structure STAT_DED_PROFILE_RECORD

        '// Description of the underlying VB strucure maps to tthe following strucure of the Profile Name file. 
        '// 6  bytes Code -- PROF-CODE
        '// 30 bytes Name -- PROF-NAME
        '// M_STA_DED_PROFLE - 
        '// 2  bytes Sequence no -- PROF-SEQ-NO.
        '// FILLER. (Hence it is not used by VB.)
        Public Shared DLLRECSIZE As Integer = M_STA_DED_PROFLE.GetSize(_MySocketProxy.ServerDataType)
        ''' <summary>
        ''' 56 covers the characters around the record: 6 + 30 before it and 2 + 18 after it.
        ''' DLLRECSIZE is computed from _MySocketProxy.ServerDataType when the structure's shared
        ''' fields are initialised, so it reflects the data type at that moment.
        ''' </summary>
        Public Shared SIZE As Integer = DLLRECSIZE + 56
        Private _theBuffer As String   '/// contains full DB row info

        Public StatDedProfileCode As String
        Public StatDedProfileName As String
        Public StatDedProfileRec As M_STA_DED_PROFLE
        Public SequenceNumber As String
        Private RFU As String

        Public Shared Function FromString(theString As String) As STAT_DED_PROFILE_RECORD
            Dim retVal As STAT_DED_PROFILE_RECORD
            Dim Temp As String = theString
            If String.IsNullOrEmpty(Trim(Temp)) Then Return Nothing
            If Temp.Length < SIZE Then Return Nothing
            retVal = New STAT_DED_PROFILE_RECORD
            With retVal
                .StatDedProfileCode = Temp.Substring(0, 6)
                .StatDedProfileName = Temp.Substring(6, 30)
                .StatDedProfileRec = New M_STA_DED_PROFLE(Nothing).FromString(Temp.Substring(36, DLLRECSIZE), _MySocketProxy.ServerDataType)
                ' Read at the fixed offset 210. This lines up with the end of the record (36 +
                ' DLLRECSIZE) when DLLRECSIZE is 174.
                .SequenceNumber = Temp.Substring(210, 2)
                .RFU = Space(18)
            End With
            Return retVal
        End Function
    End Structure


    ''' <summary>
    ''' Request text for command 12/12: a 2-character DI, the FY fixed to 2 with a "0" fill, the
    ''' send-all flag, a 2-character deduction schedule filter and 18 reserved spaces.
    ''' </summary>
    Friend Structure DEDUCTION_SCHEDULES_REQUEST_BUFFER

        Private Shared ReadOnly BUFFERSIZE As Integer = 27

        Private _theBuffer As String

        Private _theDINO As String   '// 2 bytes Orgn if Active.
        Private _theFY As String
        Private _SendAll As Boolean
        Private _CodeFilter As String   '/// 2 bytes or space(2)
        Private _RFU As String '/// 18 bytes

        Public Sub New(theDI As String, theFY As String, sendAll As Boolean, Code As String)
            _theDINO = theDI
            _theFY = theFY
            _SendAll = sendAll
            _CodeFilter = Code
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            sb.Append(GetFixedLengthString(Me._theDINO, 2, Space(1)))
            sb.Append(GetFixedLengthString(Me._theFY, 2, "0", False))
            sb.Append(BooleanToHPYesNo(Me._SendAll))
            sb.Append(GetFixedLengthString(Me._CodeFilter, 2, Space(1)))
            sb.Append(Space(18))
            Return sb.ToString
        End Function

    End Structure

    ''' <summary>
    ''' One deduction schedule row of at least 442 characters: a 2-character number, a 30-character
    ''' name, an M_DED_SCHEDULE record from offset 32, and a sequence number.
    ''' </summary>
    Friend Structure DEDUCTION_SCHEDULES_RECORD

        '// Description of the underlying VB strucure maps to tthe following strucure of the Deduction Schedule file. 
        '// 2  bytes Code -- DED-SCHED-NO
        '// 30 bytes Name -- DED-SCHED-NAME
        '// M_DED_SCHEDULE
        '// 2  bytes Sequence no -- DED-SEQ-NO
        '// 20 byptes FILLER. (Hence it is not used by VB.)

        Public Shared ReadOnly BUFFERSIZE As Integer = 442

        Private _theBuffer As String   '/// contains full DB row info

        Public DedScheduleNumber As String
        Public DedScheduleName As String
        Public DedScheduleRec As M_DED_SCHEDULE
        Public SequenceNumber As String
        Private RFU As String '/// 20 bytes

        Public Shared Function FromString(theString As String) As DEDUCTION_SCHEDULES_RECORD
            Dim retVal As DEDUCTION_SCHEDULES_RECORD
            Dim Temp As String = theString
            If String.IsNullOrEmpty(Trim(Temp)) Then Return Nothing
            If Temp.Length < BUFFERSIZE Then Return Nothing
            retVal = New DEDUCTION_SCHEDULES_RECORD
            With retVal
                .DedScheduleNumber = Temp.Substring(0, 2)
                .DedScheduleName = Temp.Substring(2, 30)
                ' The length of the record slice comes from M_DED_SCHEDULE.GetSize for the current
                ' server data type.
                .DedScheduleRec = New M_DED_SCHEDULE(Nothing).FromString(Temp.Substring(32, M_DED_SCHEDULE.GetSize(_MySocketProxy.ServerDataType)), _MySocketProxy.ServerDataType)
                ' Read at the fixed offset 422 whatever the record size, so it lines up with the
                ' record's end when the record occupies offsets 32 to 421 (390 characters).
                .SequenceNumber = Temp.Substring(422, 2)
                .RFU = Space(20)
            End With
            Return retVal
        End Function
    End Structure

    ''' <summary>
    ''' One pay code row: a 2-character code, a 30-character name, an 8-character abbreviation, then
    ''' an M_PAY_CODE record from offset 40.
    ''' </summary>
    Friend Structure PAY_CODE_RECORD
        Public PayCode As String
        Public PayCodeName As String
        Public PayCodeAbbrev As String
        Public PayCodeRec As M_PAY_CODE
        Private RFU As String '/// 20 bytes

        '/// The master size of structure. Note, if the venstar version does not match with the current version,
        '/// this no will be wrong, hence in FromString function of this structure, the size is checked..
        Public Shared DLLRECSIZE As Integer = M_PAY_CODE.GetSize(_MySocketProxy.ServerDataType)
        ''' <summary>
        ''' 60 = 2 + 30 + 8 before the record plus 20 after it. ProcessGetLinkedPayCodes cuts the
        ''' reply at this size.
        ''' </summary>
        Public Shared SIZE As Integer = DLLRECSIZE + 60

        ''' <summary>
        ''' Returns the default structure for a blank row or one shorter than SIZE.
        ''' </summary>
        Public Shared Function FromString(theString As String) As PAY_CODE_RECORD
            Dim retVal As PAY_CODE_RECORD
            Dim Temp As String = theString
            If String.IsNullOrEmpty(Trim(Temp)) Then Return Nothing
            If Temp.Length < SIZE Then Return Nothing
            retVal = New PAY_CODE_RECORD
            With retVal
                .PayCode = Temp.Substring(0, 2)
                .PayCodeName = Temp.Substring(2, 30)
                .PayCodeAbbrev = Temp.Substring(32, 8)
                .PayCodeRec = New M_PAY_CODE(Nothing).FromString(Temp.Substring(40, DLLRECSIZE), _MySocketProxy.ServerDataType)
                .RFU = Space(20)
            End With
            Return retVal
        End Function
    End Structure

    ''' <summary>
    ''' Request text for command 04/52: a 12-character DI0SSN, the FY fixed to 2 with a "0" fill,
    ''' and a 1-character detail flag (12 + 2 + 1 = 15).
    ''' </summary>
    Friend Structure DEF_PAY_BAL_REQUEST_BUFFER
        Private _theDI0SSN As String
        Private _theFY As String
        Private _detailFlag As String
        Private Shared ReadOnly BUFFERSIZE As Integer = 15
        Public Sub New(theDI0SSN As String, theFY As String, detailFlag As String)
            _theDI0SSN = theDI0SSN
            _theFY = theFY
            _detailFlag = detailFlag
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            sb.Append(GetFixedLengthString(Me._theDI0SSN, 12, Space(1)))
            sb.Append(GetFixedLengthString(Me._theFY, 2, "0", False))
            sb.Append(GetFixedLengthString(Me._detailFlag, 1, Space(1)))
            Return sb.ToString
        End Function

    End Structure

    ''' <summary>
    ''' Request text for command 04/30, used by both GetPPMRecord and IsW4New: just the DI0SSN fixed
    ''' to 12 characters.
    ''' </summary>
    Friend Structure PPM_REC_REQUEST_BUFFER
        Private _theBuffer As String
        Private Shared ReadOnly BUFFERSIZE As Integer = 12
        Public Sub New(theDI0SSN As String)
            _theBuffer = theDI0SSN
        End Sub

        Public Overrides Function ToString() As String
            Return GetFixedLengthString(Me._theBuffer, BUFFERSIZE, Space(1))
        End Function
    End Structure

    ''' <summary>
    ''' Request text for command 05/30: the DI0SSN, the form ID and the payroll master record
    ''' serialised for the server data type, concatenated as given without padding.
    ''' </summary>
    Friend Structure PPM_REC_SAVE_REQUEST_BUFFER
        Private _theBuffer As String
        Private Shared ReadOnly BUFFERSIZE As Integer = 766
        Public Sub New(theDI0SSN As String, theFormID As String, thePPMRec As M_PAYROLL_MASTER)
            ' Built once, in the constructor, and ToString returns this text unchanged.
            _theBuffer = theDI0SSN & theFormID & thePPMRec.AsString(_MySocketProxy.ServerDataType)
        End Sub

        Public Overrides Function ToString() As String
            Return _theBuffer
        End Function
    End Structure

    ''' <summary>
    ''' Request text for command 13/01: a 12-character DI0SSN, the FY fixed to 2 with a "0" fill, a
    ''' 6-character calling program name and 20 spaces (12 + 2 + 6 + 20 = 40).
    ''' </summary>
    Friend Structure PCLIB_REQUEST_BUFFER
        Private _theDI0SSN As String
        Private _theFY As String
        Private _callingProgramName As String
        Private _RFU As String
        Private Shared ReadOnly BUFFERSIZE As Integer = 40
        Public Sub New(theDI0SSN As String, theFY As String, thecallingProgramName As String)
            _theDI0SSN = theDI0SSN
            _theFY = theFY
            _callingProgramName = thecallingProgramName
            _RFU = Space(20)
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder(BUFFERSIZE)
            sb.Append(GetFixedLengthString(Me._theDI0SSN, 12, Space(1)))
            sb.Append(GetFixedLengthString(Me._theFY, 2, "0", False))
            sb.Append(GetFixedLengthString(Me._callingProgramName, 6, Space(1)))
            sb.Append(Space(20))
            Return sb.ToString
        End Function
    End Structure

    ''' <summary>
    ''' PCLIB status row: four 1-character flags, three 4-character audit fields, and the rest of
    ''' the row kept as reserved text.
    ''' </summary>
    Friend Structure PCLIB_RECORD
        Private _buffer As String
        Private _PCLIB_Locked As String   '/// 1 byte YorN Flag
        Private _PCLIB_LockStatus As String '/// 1 byte Flag
        Private _PCLIB_LockOverride As String   '/// 1 byte YorN Flag -- Overriden
        Private _PCLIB_RFUFlag As String   '/// 1  byte Flag
        Private _PCLIB_AuditID As String   '/// 4 bytes Flag
        Private _PCLIB_AuditDate As String   '/// 4 bytes Flag
        Private _PCLIB_AuditTime As String   '/// 4 bytes Flag
        Private _PCLIB_RFU As String
        Private Shared ReadOnly BUFFERSIZE As Integer = 36
        Friend ReadOnly Property Buffer As String
            Get
                Return Me._buffer
            End Get
        End Property

        ''' <summary>
        ''' Returns the default structure for a blank row or one under 36 characters; otherwise each
        ''' field is sliced at a fixed offset.
        ''' </summary>
        Friend Shared Function FromString(theString As String) As PCLIB_RECORD
            Dim retVal As PCLIB_RECORD
            Dim Temp As String = theString
            If String.IsNullOrEmpty(Trim(Temp)) Then Return Nothing
            If Temp.Length < BUFFERSIZE Then Return Nothing
            retVal = New PCLIB_RECORD
            With retVal
                ._buffer = Temp
                ._PCLIB_Locked = Temp.Substring(0, 1)
                ._PCLIB_LockStatus = Temp.Substring(1, 1)
                ._PCLIB_LockOverride = Temp.Substring(2, 1)
                ._PCLIB_RFUFlag = Temp.Substring(3, 1)
                ._PCLIB_AuditID = Temp.Substring(4, 4)
                ._PCLIB_AuditDate = Temp.Substring(8, 4)
                ._PCLIB_AuditTime = Temp.Substring(12, 4)
                ' Everything from offset 16 on, which is at least 20 characters given the
                ' 36-character minimum.
                ._PCLIB_RFU = Temp.Substring(16)
            End With
            Return retVal
        End Function

        ''' <summary>
        ''' Locked Y with override N gives True. An override of Y clears the lock, and locked N
        ''' gives False whatever the override. HPYesNoToBoolean converts each flag.
        ''' </summary>
        Friend ReadOnly Property IsLocked() As Boolean
            Get
                Dim lockValue As Boolean = HPYesNoToBoolean(Me._PCLIB_Locked)
                Dim lockOverride As Boolean = HPYesNoToBoolean(Me._PCLIB_LockOverride)
                Return (lockValue And Not lockOverride)  '// Locked only when the lock is not overridden
            End Get
        End Property

    End Structure

    ''' <summary>
    ''' Everything GetW4Record gathers for one person: the payroll master record, whether the W4 is
    ''' new, the DefPayBal text and whether to show it, and the SMF status. CY is not set by
    ''' GetW4Record.
    ''' </summary>
    Friend Structure W4_RECORD
        Friend PPMRec As M_PAYROLL_MASTER
        Friend IsNewW4 As Boolean
        Friend CY As String
        Friend DisplayDefPayBal As Boolean
        Friend DefPayBal As String
        Friend SMFInfo As SMF_RECORD
    End Structure
#End Region

#Region "Functions available to other modules"

    ''' <summary>
    ''' Written by ProcessGetPayrollEditValidationInfo and read once the wait loop ends. It is
    ''' shared, so a second request started before the first returns would overwrite it.
    ''' </summary>
    Shared _GetPayrollEditValidationInfoResult As PAYROLL_EDIT_VALIDATION_INFO
    ''' <summary>
    ''' Sends the validation request as command 13/04 and blocks, pumping UI messages, until the
    ''' reply or a timeout ends the wait. When no rows arrive, the status is an error, or the wait
    ''' times out, the result is the default structure, with _allowUpdate False and _noOfErrors 0.
    ''' opErrInfo is left unchanged.
    ''' </summary>
    Friend Shared Function GetPayrollEditValidationInfo(ByRef SearchSocket As TELTANORSocketProxy, parms As PAYROLL_EDIT_VALIDATION_REQUEST_BUFFER, ByRef opErrInfo As String) As PAYROLL_EDIT_VALIDATION_INFO
        Dim theQueryString As String = parms.ToString
        ' Caching lets the handler read the whole reply from _SCB.Records once the final status
        ' arrives, and ResetRecords drops rows left by an earlier request.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        ' The handlers are attached before SendCommand, so a fast reply cannot arrive with nobody
        ' listening.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPayrollEditValidationInfo
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "13", "04", "00", "N", theQueryString)
        ' Set before sending; ProcessGetPayrollEditValidationInfo or HandleTimeout clears it.
        _IsSearching = True
        _GetPayrollEditValidationInfoResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        ' DoEvents lets socket callbacks and UI messages run on this thread while it waits. User
        ' actions dispatched here can start other W4Manager calls, which share these fields.
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        ' The handler normally removes itself already. These lines repeat the removal on every
        ' exit path, including a timeout, and ignore any exception.
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPayrollEditValidationInfo : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        Return _GetPayrollEditValidationInfoResult
    End Function

    ''' <summary>
    ''' Reply handler for 13/04. Headers for other commands or options are ignored and leave the
    ''' wait running. Any status for option 04 ends the wait, but only status 03 produces a result.
    ''' </summary>
    Private Shared Sub ProcessGetPayrollEditValidationInfo(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("13")
                    Select Case (.strOption)
                        Case "04" '// H04 -- Get Payroll Edit Validation Info. ---- particularly useful when changing FY for W4s
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPayrollEditValidationInfo
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    ' The cached records of the whole reply, in arrival order.
                                    valResults = _SCB.Records
                                    ' An empty reply leaves the result at its reset value.
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    Dim tstr As New System.Text.StringBuilder
                                    ' Records are joined up to the first blank one, so the
                                    ' validation rows can span several records before they are cut
                                    ' into 89-character entries.
                                    For Each tstring In valResults
                                        If String.IsNullOrEmpty(Trim(tstring)) Then Exit For
                                        tstr.Append(tstring)
                                    Next
                                    _GetPayrollEditValidationInfoResult = New PAYROLL_EDIT_VALIDATION_INFO(tstr.ToString)
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPayrollEditValidationInfo
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            ' This sits outside the status Select, so a status other than 03 or 04
                            ' on this option also ends the wait, without a result.
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Filled by ProcessGetTaxCCMaritalStatusTable. It is reset before each send, so an error or a
    ''' timeout returns a table with no defaults and no rows.
    ''' </summary>
    Shared _GetTaxCCMaritalStatusTableResult As TAX_CC_MS_TABLE
    ''' <summary>
    ''' Sends command 11/11 and blocks until the handler or HandleTimeout ends the wait.
    ''' </summary>
    Friend Shared Function GetTaxCCMaritalStatusTable(ByRef SearchSocket As TELTANORSocketProxy, ByRef opErrInfo As String) As TAX_CC_MS_TABLE
        Dim theQueryString As String = Nothing
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetTaxCCMaritalStatusTable
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' No query text is sent, so the table is fetched whole, not filtered by district or FY.
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "11", "11", "00", "N", theQueryString)
        _IsSearching = True
        _GetTaxCCMaritalStatusTableResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetTaxCCMaritalStatusTable : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        Return _GetTaxCCMaritalStatusTableResult
    End Function

    ''' <summary>
    ''' Reply handler for 11/11. The first cached record is the 20-character defaults row, and the
    ''' second holds all the table rows back to back.
    ''' </summary>
    Private Shared Sub ProcessGetTaxCCMaritalStatusTable(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("11")
                    Select Case (.strOption)
                        Case "11" '// H11 -- Get list of Tax CC marital status Tables sorted by title ---- particularly useful when changing FY for W4s
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetTaxCCMaritalStatusTable
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    Dim r_val As New TAX_CC_MS_TABLE
                                    ' valResults(0) is the same element as the LBound element
                                    ' checked above when the array is zero-based.
                                    Dim tcDefaults As New TAX_CC_DEFAULTS(valResults(0))
                                    Dim tcmsEntries() As TAX_CC_MS_TABLE_ENTRY = Nothing
                                    ' Reads the second record, so the reply must carry at least
                                    ' two records. That record is cut into 11-character rows.
                                    Dim result() As String = SplitStringIntoFixedSizeStringArray(valResults(1), TAX_CC_MS_TABLE_ENTRY.BUFFERSIZE)
                                    If result IsNot Nothing Then
                                        Dim index As Integer = 0
                                        ' Every cell becomes an entry, including a short or blank
                                        ' one, whose fields then stay Nothing and whose SearchKey
                                        ' is empty.
                                        For Each cell As String In result
                                            ReDim Preserve tcmsEntries(index)
                                            tcmsEntries(index) = New TAX_CC_MS_TABLE_ENTRY(cell)
                                            index = index + 1
                                        Next
                                    End If
                                    r_val.TaxCCDefaults = tcDefaults
                                    r_val.TaxCCMSTable = tcmsEntries
                                    _GetTaxCCMaritalStatusTableResult = r_val
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetTaxCCMaritalStatusTable
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            ' Any status for option 11 ends the wait.
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub
    ''' <summary>
    ''' validates the Person DPOP
    ''' </summary>
    ''' <param name="theDI"></param>
    ''' <param name="theFY"></param>
    ''' <param name="selectedPaySchedule"></param>
    ''' <param name="theDPO"></param> 
    ''' <param name="opErrStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function ValidateDPO(theDI As String, theFY As String, selectedPaySchedule As String, theDPO As String, ByRef opErrStr As String) As Boolean
        ' A blank pay schedule allows only a blank DPO. For any other DPO, opErrStr gets the
        ' reason and False is returned.
        If (String.IsNullOrEmpty(Trim(selectedPaySchedule))) Then
            If (String.IsNullOrEmpty(Trim(theDPO))) Then
                Return True
            Else
                opErrStr = "DPO must be blank since no pay schedule is selected"
                Return False
            End If
        End If
        ' Nothing when the pay schedule query returns no record, and that case is handled the same
        ' way as no schedule.
        Dim validCodes() As String = GetValidDPOCodes(theDI, theFY, selectedPaySchedule)
        If validCodes Is Nothing Then
            If (String.IsNullOrEmpty(Trim(theDPO))) Then
                Return True
            Else
                opErrStr = "DPO must be blank since no pay schedule is selected"
                Return False
            End If
        End If
        ' Exact, case-sensitive match against the list. The non-retro list contains a single
        ' space, so " " passes, while an empty string does not.
        If (Array.IndexOf(validCodes, theDPO) >= 0) Then
            Return True
        Else
            '/// For W4s, the validcodes always come back based on Pay schedule -- PSO or PSOP.
            Dim errString As String = Join(validCodes, ", ")
            ' Join leaves a trailing ", " plus the space entry of the non-retro list, e.g. "N, XP,
            ' XR, XS, XA,  ", and the trim turns it into "N, XP, XR, XS, XA". The retro list has
            ' nothing to trim: "D, RP, RR, RS, RA".
            errString = errString.TrimEnd(","c, " "c)
            opErrStr = "The valid DPOP codes are " & errString
            Return False
        End If
    End Function
    ''' <summary>
    ''' Chooses between two fixed DPO code lists. It queries the selected pay schedule through
    ''' GetLinkedPaySchedules on _MySocketProxy and looks for an R deferral code. Returns Nothing
    ''' for a blank schedule or when no schedule record comes back.
    ''' </summary>
    Friend Shared Function GetValidDPOCodes(theDI As String, theFY As String, selectedPaySchedule As String) As String()
        ' Returned when any returned schedule has an R deferral.
        Dim dpopCodesForRetro() As String = {"D", "RP", "RR", "RS", "RA"}
        ' Returned otherwise. Space(1) makes a one-space DPO valid.
        Dim dpopCodesForNonRetro() As String = {"N", "XP", "XR", "XS", "XA", Space(1)}
        Dim retValue() As String = Nothing
        If String.IsNullOrEmpty(Trim(selectedPaySchedule)) Then Return retValue
        '/// Returns the correct DPOP code string based on setup of pay schedules in Security Module.
        '/// Get the relevent Pay Schedule record for the given pay schedule code.
        '/// If the pay schedule code is "D", there is only one DPOP code "D".
        '/// If the pay schedule code is other than "D", then DPOP code is "N" and its variants.
        '/// If the pay schedule code is other than "D" and its "Pay Deferrals" parameter is set to "R", then DPOP code is a pay deferrals..
        '/// If the pro rate parameters of the pay code record permitted both retro and non-retro, then there will be 
        '/// unique DPOP code for D, RP RR, RS, and RA. Otherwise there will be non-variants of retro code.
        Dim theRequest As New PAY_SCHEDULE_REQUEST_BUFFER(theDI, theFY, True, selectedPaySchedule)
        Dim allSchedules() As PAY_SCHEDULE_RECORD = GetLinkedPaySchedules(_MySocketProxy, theRequest, Nothing) '//This call will have no records returned if the Pay Schedule is PSO
        If (allSchedules Is Nothing) Then Return retValue '// For PSO, there wont be any record returned to the workstation.
        If (allSchedules.Length = 0) Then Return retValue
        Dim hasPayDeferrals As Boolean = False
        '//Only one record should come back matching the Pay Schedule Code
        For Each schInfo In allSchedules
            ' A schedule record whose deferral array is Nothing is skipped, so it cannot switch
            ' the result to the retro list.
            If Not (schInfo.PayScheduleRec.MpsPayDefer Is Nothing) Then
                '// Check if there are "R" deferral codes..
                For Each deferElem In schInfo.PayScheduleRec.MpsPayDefer
                    Dim temp As String = Trim(deferElem)   '// -- an array of size 5 -- deferral codes.
                    If Not (String.IsNullOrEmpty(temp)) Then
                        ' The value is trimmed and upper-cased, so " r " counts as R.
                        If (temp.ToUpper = "R") Then
                            hasPayDeferrals = True
                            Exit For
                        End If
                    End If
                Next
                If hasPayDeferrals Then Exit For
            End If
        Next
        ' Example: deferral codes {"", "R", "", "", ""} give the retro list, and all-blank codes
        ' give the non-retro list.
        If (hasPayDeferrals) Then
            retValue = dpopCodesForRetro
        Else
            retValue = dpopCodesForNonRetro
        End If

        Return retValue
    End Function

    ''' <summary>
    ''' Filled by ProcessGetSMFRecord. It is reset before each send, so a timeout returns a default
    ''' record with WasFound and AllowUpdate both False.
    ''' </summary>
    Shared _GetSMFRecordResult As SMF_RECORD
    ''' <summary>
    ''' Sends command 11/10 and blocks until the SMF reply or a timeout.
    ''' </summary>
    Friend Shared Function GetSMFRecord(ByRef SearchSocket As TELTANORSocketProxy, parms As SMF_REQUEST_BUFFER, ByRef opErrInfo As String) As SMF_RECORD
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        ' SuppressStatus is True here, as for the linked-record lookups, while the validation, PPM
        ' and PCLIB requests set it False.
        _SCB.SuppressStatus = True
        ' Set before the handlers are attached, the reverse of the other requests. The effect is
        ' the same, because nothing is sent until SendCommand.
        _IsSearching = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSMFRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "11", "10", "00", "N", theQueryString)
        _GetSMFRecordResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSMFRecord : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try

        Return _GetSMFRecordResult
    End Function

    ''' <summary>
    ''' Reply handler for 11/10. Status 03 and status 04 both store a record in _GetSMFRecordResult,
    ''' so GetW4Record can read WasFound and AllowUpdate without a null test.
    ''' </summary>
    Private Shared Sub ProcessGetSMFRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing

        With MH
            Select Case (.strCmd)
                Case ("11")
                    Select Case (.strOption)
                        Case "10" '// H10 -- Get SMF Status information
                            Select Case .strStatus
                                Case ("03")
                                    Try
                                        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSMFRecord
                                        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    Catch ex As Exception
                                    End Try
                                    valResults = _SCB.Records
                                    Dim r_val As SMF_RECORD = Nothing
                                    ' No records means no SMF row. A blank 62-character record is
                                    ' built so the text fields hold spaces instead of Nothing, and
                                    ' it is marked not found but updatable.
                                    If valResults(LBound(valResults)) Is Nothing Then
                                        _GetSMFRecordResult = SMF_RECORD.FromString(Space(62))
                                        _GetSMFRecordResult.WasFound = False        '// record not found in the table
                                        _GetSMFRecordResult.AllowUpdate = True      '// Can work on the record.
                                        Exit Select
                                    End If
                                    Dim recCount As String = ""
                                    Try
                                        ' A single record is copied into recCount so that the
                                        ' value "00" can be recognised below.
                                        If (valResults.Length = 1) Then
                                            recCount = valResults(0).ToString
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' recCount stays "" when there are two or more records, so
                                    ' this branch is taken only for a single "00" record.
                                    If (recCount = "00") Then
                                        '//No record found.. -- left for safety.
                                        _GetSMFRecordResult = SMF_RECORD.FromString(Space(62))
                                        _GetSMFRecordResult.WasFound = False '// record not found in the table
                                        _GetSMFRecordResult.AllowUpdate = True '// Can work on the record.
                                        Exit Select
                                    Else
                                        Try
                                            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSMFRecord
                                            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                        Catch ex As Exception
                                        End Try
                                        ' The first record is the status row. AllowUpdate starts
                                        ' True, and only an H message can clear it.
                                        r_val = SMF_RECORD.FromString(valResults(0))
                                        r_val.WasFound = True     '// Record is present with no fatal errors.
                                        r_val.AllowUpdate = True  '// Assume that W4 can be updated
                                        If (valResults.Length > 1) Then
                                            ' The second record holds the messages back to back in
                                            ' 81-character rows.
                                            Dim wkStr = SplitStringIntoFixedSizeStringArray(valResults(1), SMF_ERR_INFO.BUFFERSIZE)
                                            If (wkStr IsNot Nothing) Then
                                                Dim otherErrors(wkStr.Length - 1) As SMF_ERR_INFO
                                                Dim index As Integer = 0
                                                For Each valString In wkStr
                                                    otherErrors(index) = SMF_ERR_INFO.FromString(valString)
                                                    ' Any H row blocks the update. For example, messages
                                                    ' of types W and H give AllowUpdate False, and
                                                    ' OtherErrors keeps both.
                                                    If otherErrors(index).ErrorType = "H" Then
                                                        r_val.AllowUpdate = False
                                                    End If
                                                    index = index + 1
                                                Next
                                                r_val.OtherErrors = otherErrors
                                            End If
                                        End If
                                    End If
                                    _GetSMFRecordResult = r_val
                                ' Error status: the result is treated as not found but updatable,
                                ' the same as an empty reply. The first character of strInfo is
                                ' read and then discarded.
                                Case ("04") '// Some sort of an error condition has happended.
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSMFRecord
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    Dim val As String
                                    Try
                                        val = strInfo.Substring(0, 1) '// Ignore Errors for Now. Just pass along the error message.
                                    Catch ex As Exception
                                        '//Ignore
                                    End Try
                                    _GetSMFRecordResult = New SMF_RECORD With {.AllowUpdate = True, .WasFound = False}
                                    _IsSearching = False
                            End Select
                            ' Any status for option 10 ends the wait; for 04 the flag was already
                            ' cleared above.
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Filled by ProcessGetLinkedPaySchedules. It stays Nothing for an empty reply, an error or a
    ''' timeout.
    ''' </summary>
    Shared _GetLinkedPaySchedulesResult As PAY_SCHEDULE_RECORD()
    ''' <summary>
    ''' Sends command 12/13 and blocks until the handler or HandleTimeout ends the wait.
    ''' GetValidDPOCodes calls it with the shared _MySocketProxy.
    ''' </summary>
    Friend Shared Function GetLinkedPaySchedules(ByRef SearchSocket As TELTANORSocketProxy, parms As PAY_SCHEDULE_REQUEST_BUFFER, ByRef opErrInfo As String) As PAY_SCHEDULE_RECORD()
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "12", "13", "00", "N", theQueryString)
        _IsSearching = True
        _GetLinkedPaySchedulesResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try

        Return _GetLinkedPaySchedulesResult
    End Function

    ''' <summary>
    ''' Reply handler for 12/13. It cuts the cached records into rows of the layout size chosen by
    ''' __MPE and parses each row into a PAY_SCHEDULE_RECORD.
    ''' </summary>
    Private Shared Sub ProcessGetLinkedPaySchedules(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("12")
                    Select Case (.strOption)
                        Case "13" '// H13 -- Get linked pay schedules for a given DI/FY 
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    Dim result() As String
                                    ' The row size must match the layout that
                                    ' PAY_SCHEDULE_RECORD.FromString also picks with __MPE;
                                    ' otherwise rows would be cut in the wrong places.
                                    If __MPE Then
                                        result = SplitRecords(valResults, PAY_SCHEDULE_RECORD.BUFFERSIZEMPE)
                                    Else
                                        result = SplitRecords(valResults, PAY_SCHEDULE_RECORD.BUFFERSIZEQDBI)   '// pay schedule code and name..
                                    End If
                                    '// Only one record comes back..
                                    ReDim _GetLinkedPaySchedulesResult(UBound(result))
                                    Dim index As Integer = 0
                                    ' A parse error stops the loop and is swallowed. The rows
                                    ' already parsed are kept, and the remaining slots hold
                                    ' default records.
                                    Try
                                        For Each valString In result
                                            _GetLinkedPaySchedulesResult(index) = PAY_SCHEDULE_RECORD.FromString(valString)
                                            index = index + 1
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Filled by ProcessGetLinkedStatDedProfiles. It stays Nothing for an empty reply, an error or
    ''' a timeout.
    ''' </summary>
    Shared _GetLinkedStatDedProfilesResult As STAT_DED_PROFILE_RECORD()
    ''' <summary>
    ''' Sends command 12/14 and blocks until the reply or a timeout.
    ''' </summary>
    Friend Shared Function GetLinkedStatDedProfiles(ByRef SearchSocket As TELTANORSocketProxy, parms As STAT_DED_PROFILE_REQUEST_BUFFER, ByRef opErrInfo As String) As STAT_DED_PROFILE_RECORD()
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedStatDedProfiles
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "12", "14", "00", "N", theQueryString)
        _IsSearching = True
        _GetLinkedStatDedProfilesResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedStatDedProfiles : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try

        Return _GetLinkedStatDedProfilesResult
    End Function

    Private Shared Sub ProcessGetLinkedStatDedProfiles(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("12")
                    Select Case (.strOption)
                        Case "14" '// H14 -- Get linked stat/ded profiles for a given DI/FY 
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedStatDedProfiles
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    ' Rows are cut at STAT_DED_PROFILE_RECORD.SIZE, which depends
                                    ' on the server data type through DLLRECSIZE.
                                    Dim result() As String = SplitRecords(valResults, STAT_DED_PROFILE_RECORD.SIZE)
                                    ' One result slot per row. A row shorter than SIZE parses to a
                                    ' default record and is not dropped.
                                    ReDim _GetLinkedStatDedProfilesResult(UBound(result))
                                    Dim index As Integer = 0
                                    For Each valString In result
                                        _GetLinkedStatDedProfilesResult(index) = STAT_DED_PROFILE_RECORD.FromString(valString)
                                        index = index + 1
                                    Next
                                    '/// Only one record comes back...
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedStatDedProfiles
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Filled by ProcessGetLinkedDeductionSchedules. It stays Nothing for an empty reply, an error
    ''' or a timeout.
    ''' </summary>
    Shared _GetLinkedDeductionSchedulesResult As DEDUCTION_SCHEDULES_RECORD()
    ''' <summary>
    ''' Sends command 12/12 and blocks until the reply or a timeout.
    ''' </summary>
    Friend Shared Function GetLinkedDeductionSchedules(ByRef SearchSocket As TELTANORSocketProxy, parms As DEDUCTION_SCHEDULES_REQUEST_BUFFER, ByRef opErrInfo As String) As DEDUCTION_SCHEDULES_RECORD()
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedDeductionSchedules
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "12", "12", "00", "N", theQueryString)
        _IsSearching = True
        _GetLinkedDeductionSchedulesResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedDeductionSchedules : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try

        Return _GetLinkedDeductionSchedulesResult
    End Function

    Private Shared Sub ProcessGetLinkedDeductionSchedules(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("12")
                    Select Case (.strOption)
                        Case "12" '// H12 -- Get linked deduction schedules for a given DI/FY 
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedDeductionSchedules
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    ' Rows are cut at the constant 442, unlike the pay code and
                                    ' profile rows, whose size follows the server data type.
                                    Dim result() As String = SplitRecords(valResults, DEDUCTION_SCHEDULES_RECORD.BUFFERSIZE)
                                    ReDim _GetLinkedDeductionSchedulesResult(UBound(result))
                                    Dim index As Integer = 0
                                    For Each valString In result
                                        _GetLinkedDeductionSchedulesResult(index) = DEDUCTION_SCHEDULES_RECORD.FromString(valString)
                                        index = index + 1
                                    Next
                                    '/// Only one record comes back...
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedDeductionSchedules
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub


    Shared _GetLinkedPayCodesResult As PAY_CODE_RECORD()
    ''' <summary>
    ''' Sends command 12/15 and blocks until the reply or a timeout, then clears the status display.
    ''' The result stays Nothing for an empty reply, an error or a timeout.
    ''' </summary>
    Friend Shared Function GetLinkedPayCodes(ByRef SearchSocket As TELTANORSocketProxy, theDistrict As String, ByRef opErrInfo As String) As PAY_CODE_RECORD()
        ' The district is the whole query text and is sent as given, with no fixed-width padding.
        Dim theQueryString As String = theDistrict  '// Get linked paycodes for a given district
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPayCodes
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "12", "15", "00", "N", theQueryString)
        _IsSearching = True
        _GetLinkedPayCodesResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While

        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPayCodes : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        _mainForm.DisplayStatus(Nothing)
        Return _GetLinkedPayCodesResult
    End Function

    Private Shared Sub ProcessGetLinkedPayCodes(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("12")
                    Select Case (.strOption)
                        Case "15" '// H15 -- Get linked PaycCode records for a given DI/FY Code.
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPayCodes
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    ' Rows are cut at PAY_CODE_RECORD.SIZE, the record size for
                                    ' the server data type plus 60.
                                    Dim result() As String = SplitRecords(valResults, PAY_CODE_RECORD.SIZE)
                                    ReDim _GetLinkedPayCodesResult(UBound(result))
                                    Dim index As Integer = 0
                                    For Each valString In result
                                        _GetLinkedPayCodesResult(index) = PAY_CODE_RECORD.FromString(valString)
                                        index = index + 1
                                    Next
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPayCodes
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub


    ''' <summary>
    ''' True only when the third character of the PAYCTL security string is R or r. For example,
    ''' "XXR" gives True, while "XX" or an empty string gives False.
    ''' </summary>
    Friend Shared Function IsDefPayBalAvailable() As Boolean
        If Not (String.IsNullOrEmpty(_USERSEC_PAYCTL)) AndAlso (_USERSEC_PAYCTL.Length >= 3) Then
            If _USERSEC_PAYCTL.Substring(2, 1).ToUpper = "R" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    Shared _GetDefPayBalanceResult As String
    Shared _GetDefPayBalanceErrInfo As String
    ''' <summary>
    ''' Sends command 04/52 and blocks until the reply or a timeout. It returns Nothing for an empty
    ''' reply, an error or a timeout, and GetW4Record then retries with the prior FY.
    ''' </summary>
    Friend Shared Function GetDefPayBalance(ByRef SearchSocket As TELTANORSocketProxy, parms As DEF_PAY_BAL_REQUEST_BUFFER, ByRef opErrInfo As String) As String
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        ' These status messages bracket the wait, and the display is cleared once the reply is in.
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetDefPayBalance
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "04", "52", "00", "N", theQueryString)
        _IsSearching = True
        _GetDefPayBalanceResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetDefPayBalance : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        _mainForm.DisplayStatus(Nothing)
        Return _GetDefPayBalanceResult
    End Function

    Private Shared Sub ProcessGetDefPayBalance(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("04")
                    Select Case (.strOption)
                        Case "52" '// H52 -- get Default Pay balance 
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetDefPayBalance
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    ' Only the first record is used, and its first 21 characters
                                    ' are dropped before trimming.
                                    _GetDefPayBalanceResult = Trim(valResults(0).Substring(21)) '// The DI No and FY is removed from the beginning of the string
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetDefPayBalance
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub

    Shared _GetPPMRecordResult As M_PAYROLL_MASTER
    ''' <summary>
    ''' Sends command 04/30 for one DI0SSN and blocks until the reply or a timeout. The result
    ''' starts as a new empty M_PAYROLL_MASTER, so a missing record, an error or a timeout return
    ''' that empty record, not Nothing.
    ''' </summary>
    Friend Shared Function GetPPMRecord(ByRef SearchSocket As TELTANORSocketProxy, parms As PPM_REC_REQUEST_BUFFER, ByRef opErrInfo As String) As M_PAYROLL_MASTER
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPPMRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "04", "30", "00", "N", theQueryString)
        _IsSearching = True
        _GetPPMRecordResult = New M_PAYROLL_MASTER(Nothing)
        SearchSocket.SendCommand(stInfo, scInfo)
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPPMRecord : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        _mainForm.DisplayStatus(Nothing)
        Return _GetPPMRecordResult
    End Function

    Private Shared Sub ProcessGetPPMRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("04")
                    Select Case (.strOption)
                        Case "30" '// H30                       Get PPM record for W4 purposes --- Simply Get the PPM record for the given DI0SSN.
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPPMRecord
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    ' FromString is called on the empty instance created before
                                    ' the send and returns the record parsed for the server data
                                    ' type.
                                    _GetPPMRecordResult = _GetPPMRecordResult.FromString(valResults(0), _MySocketProxy.ServerDataType)
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPPMRecord
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Sends the same 04/30 query as GetPPMRecord but ignores the data. An error status (04) is
    ''' read as no record, so the W4 is new. A success or a timeout returns False.
    ''' </summary>
    Friend Shared Function IsW4New(ByRef SearchSocket As TELTANORSocketProxy, parms As PPM_REC_REQUEST_BUFFER, ByRef opErrInfo As String) As Boolean
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessIsW4New
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "04", "30", "00", "N", theQueryString)
        _IsSearching = True
        ' Reset before sending. Only the 04 branch of ProcessIsW4New sets it True.
        _IsW4NewResult = False
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessIsW4New : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        Return _IsW4NewResult
    End Function
    Private Shared _IsW4NewResult As Boolean
    Private Shared Sub ProcessIsW4New(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        With MH
            Select Case (.strCmd)
                Case ("04")
                    Select Case (.strOption)
                        Case "30" '// H30                       Get PPM record for W4 purposes --- Simply Get the PPM record for the given DI0SSN.
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessIsW4New
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                ' Status 04 is taken to mean there is no payroll master record for
                                ' this DI0SSN.
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessIsW4New
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    _IsW4NewResult = True
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub
    Shared _SaveW4RecordResult As Boolean
    Shared _SaveW4RecordErrInfo As String
    ''' <summary>
    ''' Sends the record with command 05/30 and blocks on _IsProcessing instead of _IsSearching.
    ''' Returns True only on status 02; on status 04 the server's text goes to opErrInfo.
    ''' </summary>
    Friend Shared Function SaveW4Record(ByRef SearchSocket As TELTANORSocketProxy, parms As PPM_REC_SAVE_REQUEST_BUFFER, ByRef opErrInfo As String) As Boolean
        Dim theQueryString As String = parms.ToString
        ' No caching: the handler uses only the header status and strInfo, and it listens on
        ' NotifyProcessCommand instead of NotifyReceiveComplete.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.SuppressStatus = True
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        AddHandler _SCB.NotifyProcessCommand, AddressOf SaveW4RecordProcessCommand
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim SaveCI As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(SaveCI, "05", "30", "00", "N", theQueryString)
        ' A save has its own wait flag, separate from searches, though both flags feed IsBusy and
        ' both end on a timeout.
        _IsProcessing = True
        _SaveW4RecordResult = False
        SearchSocket.SendCommand(SaveCI, scInfo)
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        While (_IsProcessing = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyProcessCommand, AddressOf SaveW4RecordProcessCommand : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        _mainForm.DisplayStatus(Nothing)
        ' Nothing after a success, the server's text after a 04 reply.
        opErrInfo = _SaveW4RecordErrInfo
        Return _SaveW4RecordResult
    End Function
    ''' <summary>
    ''' Reply handler for 05/30. Unlike the search handlers, statuses other than 02 and 04 return
    ''' without ending the wait, so the loop runs on until a final status or a timeout.
    ''' </summary>
    Private Shared Sub SaveW4RecordProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        With MH
            Select Case (.strCmd)
                Case ("05")
                    Select Case .strOption
                        Case ("30")
                            Select Case (.strStatus)

                                Case ("02") '// success
                                    Try
                                        RemoveHandler _SCB.NotifyProcessCommand, AddressOf SaveW4RecordProcessCommand
                                        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    Catch ex As Exception

                                    End Try
                                    _SaveW4RecordErrInfo = Nothing
                                    _SaveW4RecordResult = True
                                    _IsProcessing = False
                                Case ("04")
                                    Try
                                        RemoveHandler _SCB.NotifyProcessCommand, AddressOf SaveW4RecordProcessCommand
                                        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    Catch ex As Exception

                                    End Try
                                    ' strInfo carries the server's error message, which
                                    ' SaveW4Record passes back to its caller through opErrInfo.
                                    _SaveW4RecordErrInfo = strInfo
                                    _SaveW4RecordResult = False
                                    _IsProcessing = False
                                Case Else
                                    Exit Sub

                            End Select
                        Case Else
                            Exit Sub
                    End Select
                Case Else
                    Exit Sub
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Collects the payroll master record, DefPayBal and SMF status for one DI0SSN through up to
    ''' four blocking requests, one after another. A person with a record gets DefPayBal (when
    ''' allowed) and the SMF row for their ret system and pend ret codes. Otherwise the SMF row for
    ''' code "00" is fetched and IsNewW4 is set.
    ''' </summary>
    Friend Shared Function GetW4Record(ByRef SearchSocket As TELTANORSocketProxy, theDI0SSN As String, theFY As String, theDefPayBalFlag As String, ByRef opErrInfo As String) As W4_RECORD
        Dim retVal As W4_RECORD = Nothing

        '//Get the PPM Record for the person..
        Dim parms1 As New PPM_REC_REQUEST_BUFFER(theDI0SSN)
        ' Must run first: the record's PpmSsn decides which branch follows, and its ret codes feed
        ' the SMF request.
        retVal.PPMRec = GetPPMRecord(SearchSocket, parms1, Nothing)
        Dim h_sysCode As String
        Dim h_pendRetCode As String

        ' A PpmSsn above zero is taken as an existing record; zero or below leads to the new-W4
        ' branch.
        If (retVal.PPMRec.PpmSsn > 0) Then
            retVal.DisplayDefPayBal = IsDefPayBalAvailable()
            If retVal.DisplayDefPayBal Then
                Dim dpbParms As New DEF_PAY_BAL_REQUEST_BUFFER(theDI0SSN, theFY, theDefPayBalFlag)
                retVal.DefPayBal = GetDefPayBalance(SearchSocket, dpbParms, Nothing)
                ' Nothing means the request for this FY came back empty or failed, so the same
                ' request is repeated for the previous FY.
                If retVal.DefPayBal Is Nothing Then
                    theFY = getFullYear(theFY)
                    ' If getFullYear gives four digits, e.g. "2024", subtracting one and dropping
                    ' the first two digits gives "23".
                    theFY = (CInt(theFY) - 1).ToString.Substring(2)
                    dpbParms = New DEF_PAY_BAL_REQUEST_BUFFER(theDI0SSN, theFY, theDefPayBalFlag)
                    retVal.DefPayBal = GetDefPayBalance(SearchSocket, dpbParms, Nothing)
                    ' After two empty answers the balance shows as "0.00" instead of Nothing.
                    If retVal.DefPayBal Is Nothing Then retVal.DefPayBal = "0.00"
                End If
            End If
            ' The ret system value is converted to text and fixed to 2 characters here.
            ' SMF_REQUEST_BUFFER then fixes it again with a "0" fill.
            h_sysCode = GetFixedLengthString(retVal.PPMRec.PpmRetSystem.ToString, 2, Space(1), True)
            h_pendRetCode = GetFixedLengthString(retVal.PPMRec.PpmPendRet, 2, Space(1), True)
            Dim parms2 As New SMF_REQUEST_BUFFER(theDI0SSN, h_sysCode, h_pendRetCode, False)
            retVal.SMFInfo = GetSMFRecord(SearchSocket, parms2, Nothing)
        Else
            ' A new W4 asks for the SMF row under ret system "00" with a blank pend ret code and
            ' the new flag set. DefPayBal is not fetched, so DisplayDefPayBal stays False.
            Dim newW4SysCode = "00"  '// Default record for new W4s.
            Dim space2 = Space(2)
            Dim parms2 As New SMF_REQUEST_BUFFER(theDI0SSN, newW4SysCode, space2, True)
            retVal.SMFInfo = GetSMFRecord(SearchSocket, parms2, Nothing)
            retVal.IsNewW4 = True
        End If

        Return retVal
    End Function


    Shared _GetPCLIBRecordResult As PCLIB_RECORD
    ''' <summary>
    ''' Sends command 13/01 and blocks until the reply or a timeout, then clears the status display.
    ''' An empty reply, an error or a timeout leave the default record.
    ''' </summary>
    Friend Shared Function GetPCLIBRecord(ByRef SearchSocket As TELTANORSocketProxy, parms As PCLIB_REQUEST_BUFFER, ByRef opErrInfo As String) As PCLIB_RECORD
        Dim theQueryString As String = parms.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPCLIBRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim stInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        '// Cmd is 13H
        Dim scInfo As New TELTANORDataStructures.ServerCommandInfo(stInfo, "13", "01", "00", "N", theQueryString)
        _IsSearching = True
        _GetPCLIBRecordResult = Nothing
        SearchSocket.SendCommand(stInfo, scInfo)
        While (_IsSearching = True)
            System.Windows.Forms.Application.DoEvents()
        End While
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPCLIBRecord : Catch ex As Exception : End Try
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        _mainForm.DisplayStatus(Nothing)
        Return _GetPCLIBRecordResult
    End Function

    Private Shared Sub ProcessGetPCLIBRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim valResults() As String = Nothing
        With MH
            Select Case (.strCmd)
                Case ("13")
                    Select Case (.strOption)
                        Case "01" '//  -- H01 Get the PCLIB record for a given DI0SSN and FY 
                            Select Case .strStatus
                                Case ("03")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPCLIBRecord
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                    valResults = _SCB.Records
                                    If valResults(LBound(valResults)) Is Nothing Then Exit Select
                                    ' Only the first record is parsed. A record under 36
                                    ' characters gives the default PCLIB_RECORD.
                                    _GetPCLIBRecordResult = PCLIB_RECORD.FromString(valResults(0))
                                Case ("04")
                                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPCLIBRecord
                                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            End Select
                            _IsSearching = False
                        Case Else
                            'Not the correct option
                    End Select
                Case Else
                    'Not the correct command
            End Select
        End With
    End Sub
#End Region

#Region "Module Level Variables and Methods"
    ''' <summary>
    ''' Wait flag shared by every search. It is True between a send and the matching reply or
    ''' timeout.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    ''' <summary>
    ''' Wait flag used only by SaveW4Record.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    ''' <summary>
    ''' Set by HandleTimeout. The request functions in this class do not read it.
    ''' </summary>
    Private Shared _GetW4RecordErrInfo As String

    ''' <summary>
    ''' This clears _IsSearching and _IsProcessing, so it ends the waiting loops of the search and
    ''' save requests. Each result keeps the value it was given before the send.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        ' Removes only the timeout handler. Each request function removes its own receive handler
        ' after its wait loop ends.
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        _GetW4RecordErrInfo = "Server timed out"
        ' One timeout handler serves both searches and saves and cannot tell which one timed out,
        ' so it ends whichever wait is running.
        _IsSearching = False
        _IsProcessing = False
    End Sub
#End Region

End Class

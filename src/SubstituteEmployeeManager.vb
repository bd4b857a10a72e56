' Decides whether employees of a configured substitute-pool district may be imported into the
' user's logon district, and runs two server requests for pool employees: one fetches an
' employee's per-district hire and termination records, the other copies an employee into target
' districts. Pool settings come from three USERSEC records (SUBPOOL, DSUBPOOL, USUBPOOL), each
' fetched and parsed once by a shared constructor into fixed-position fields that the shared
' checks consult. Each request serializes a fixed-width parameter class through ToString, attaches
' a callback and HandleTimeout to the shared _SCB object, sends the command and spins on
' IsProcessing with Application.DoEvents. The wait ends when the callback or HandleTimeout clears
' the flag. The callback fills a shared result object that the request method then returns, so
' each request first waits for any earlier one to finish.
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase

Public Class SubstituteEmployeeManager

#Region "Main Process"

    ''' <summary>
    ''' Sends command '12' option '05' with the serialized parms and blocks until a reply or a
    ''' timeout. On a server error the returned object has ErrorOccurred True. After a timeout or an
    ''' empty reply it is the empty object created before the send, with Count 0.
    ''' </summary>
    Public Shared Function GetSubpoolEmployeeInfoFromMultipleDistricts(
                        ByRef SearchSocket As TELTANORSocketProxy,
                        ByVal parms As GetSubpoolEmployeeInfoFromMultipleDistrictsReqParms) As SubEmployeeInfoFromMultipleDistricts

        ' Waits out any other request still running, because both requests share IsProcessing, the
        ' handlers on _SCB and the result fields. DoEvents keeps the message loop running during
        ' the wait, so socket callbacks and UI events still run.
        Do While IsProcessing
            ' Pause, yield
            Application.DoEvents()
        Loop

        Dim strProcessInfo As String = parms.ToString
        With _SCB
            ' The callback reads _SCB.Records, so caching mode and the record reset are set before
            ' the command goes out. SuppressStatus is True here, whereas the copy request sets it
            ' False.
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            .SuppressStatus = True
            ' Both handlers are removed either by the callback on status '03' or '04', or after
            ' the wait loop below.
            AddHandler .NotifyReceiveComplete, AddressOf ProcessGetSubpoolEmployeeInfoFromMultipleDistricts
            AddHandler .NotifyServerTimeout, AddressOf HandleTimeout
        End With
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
        Dim newCommandInfo As New ServerCommandInfo(SearchSocket.TaskInfo, _
            "12", "05", "00", "N", strProcessInfo)

        ' Raised only after the handlers are attached and just before the send. The callback or
        ' HandleTimeout clearing it is what ends the wait loop below.
        IsProcessing = True
        ' A fresh empty result is created before sending, so the status '04' path has an object to
        ' write the error into and the timeout path returns Count 0 rather than the previous
        ' call's result.
        _getSubpoolEmployeeInfoFromMultipleDistrictsResult = New SubstituteEmployeeManager.SubEmployeeInfoFromMultipleDistricts()

        With SearchSocket
            .CommandInfo = newCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Wait for the action to complete
        Do While IsProcessing
            ' Pause, yield
            Application.DoEvents()
        Loop

        ' The receive handler can still be attached at this point. HandleTimeout removes only the
        ' timeout handler, and a reply with an unlisted status ends the wait without removing
        ' either handler. Errors from the removal are ignored.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSubpoolEmployeeInfoFromMultipleDistricts
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        Return _getSubpoolEmployeeInfoFromMultipleDistrictsResult
    End Function

    ''' <summary>
    ''' Shared result slot, written by the callback and returned by the request method. A new object
    ''' is assigned on every call, so a reference returned by an earlier call is not changed by
    ''' later calls.
    ''' </summary>
    Private Shared _getSubpoolEmployeeInfoFromMultipleDistrictsResult As SubEmployeeInfoFromMultipleDistricts

    ''' <summary>
    ''' Runs on _SCB's NotifyReceiveComplete event and reacts only to command '12' option '05'. For
    ''' those, any status clears IsProcessing; '03' builds the result from the cached records and
    ''' '04' stores the trimmed server text.
    ''' </summary>
    Private Shared Sub ProcessGetSubpoolEmployeeInfoFromMultipleDistricts(ByVal sender As Object, _
                                    ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
                                    ByVal strInfo As String, _
                                    ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        Dim strRecordArray() As String = Nothing

        Select Case MH.strCmd
            Case "12"
                Select Case MH.strOption
                    Case "05"
                        Select Case MH.strStatus
                            Case "03"
                                ' Normal completion
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSubpoolEmployeeInfoFromMultipleDistricts
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                ' The cached records are read only once the completion status
                                ' arrives.
                                strRecordArray = _SCB.Records
                                ' If the first cached record is Nothing, the empty result created
                                ' before the send is kept, so the caller sees Count 0 and no
                                ' error.
                                If strRecordArray(LBound(strRecordArray)) Is Nothing Then
                                Else
                                    _getSubpoolEmployeeInfoFromMultipleDistrictsResult = _
                                        New SubEmployeeInfoFromMultipleDistricts(strRecordArray)
                                End If

                            Case "04"
                                ' "Critical error occurred.  Message: #1
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSubpoolEmployeeInfoFromMultipleDistricts
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                ' Writes into the object created before the send; ErrorOccurred
                                ' becomes True unless the trimmed text is empty.
                                _getSubpoolEmployeeInfoFromMultipleDistrictsResult.ErrorMessageFromServer = _
                                    Trim(strInfo)
                        End Select
                        ' Placed after the status Select, so any status for this command and
                        ' option, including ones other than '03' and '04', ends the caller's wait.
                        IsProcessing = False
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Gives the same answer as IsSubPoolDistDefined: the subpool counts as defined exactly when
    ''' the SUBPOOL record supplied a non-blank district number.
    ''' </summary>
    Public Shared Function IsSubPoolDefined() As Boolean
        Return IsSubPoolDistDefined()
    End Function

    Public Shared Function IsSubPoolDistDefined() As Boolean
        ' First use of USERSEC_SUBPOOL runs its shared constructor, which fetches and parses the
        ' record. If nothing was parsed, DistNo stays Nothing; Trim turns that into an empty
        ' string, so the result is False.
        Return (Not String.IsNullOrEmpty(Trim(USERSEC_SUBPOOL.DistNo)))
    End Function

    Public Shared Function AreEmployeeTypesDefined() As Boolean
        ' Only slot 0 is checked because Parse fills codes from slot 0 and stops at the first
        ' blank pair, so a blank slot 0 means no codes were configured.
        Return (Not String.IsNullOrEmpty(Trim(USERSEC_SUBPOOL.EmpTypeCodes(0))))
    End Function

    ''' <summary>
    ''' Returns the employee-type codes up to the first blank slot, or Nothing when none are
    ''' defined. For example, codes 'T1', 'T2' followed by a blank give a two-element array.
    ''' </summary>
    Public Shared Function GetValidEmpTypeCodes() As String()
        If Not AreEmployeeTypesDefined() Then
            Return Nothing
        End If

        Dim validCodes() As String = Nothing
        Dim ndx As Integer = 0
        For Each code As String In USERSEC_SUBPOOL.EmpTypeCodes
            If String.IsNullOrEmpty(Trim(code)) Then Exit For
            ' The array grows by one for each code kept, so its length equals the number of
            ' leading non-blank codes.
            ReDim Preserve validCodes(ndx)
            validCodes(ndx) = code
            ndx += 1
        Next
        Return validCodes
    End Function

    ''' <summary>
    ''' With no subpool district nothing is importable, and a subpool with no type list accepts
    ''' every type. Otherwise the code must equal a listed code exactly, so surrounding spaces or a
    ''' different width make it fail.
    ''' </summary>
    Public Shared Function IsEmpTypeAllowableForImport(ByVal code As String) As Boolean
        If Not IsSubPoolDefined() Then Return False
        If Not AreEmployeeTypesDefined() Then Return True

        Dim validCodes() As String = GetValidEmpTypeCodes()
        If validCodes Is Nothing Then Return False

        Return Array.IndexOf(validCodes, code) >= 0
    End Function

    Public Shared Function IsSubpoolDistrict(ByVal dist As String) As Boolean
        ' Compares dist with the stored district number as it stands, with no trimming or padding
        ' on either side.
        Return (IsSubPoolDistDefined() AndAlso dist = SubPoolDist)
    End Function

    ''' <summary>
    ''' Returns the DSUBPOOL screen codes up to the first blank slot. It is gated on the SUBPOOL
    ''' employee-type list, so it returns Nothing when no type codes are defined, even if screen
    ''' codes were parsed.
    ''' </summary>
    Public Shared Function GetValidScreenCodes() As String()
        If Not AreEmployeeTypesDefined() Then
            Return Nothing
        End If

        Dim validCodes() As String = Nothing
        Dim ndx As Integer = 0
        For Each code As String In USERSEC_DSUBPOOL.ScreenCodes
            If String.IsNullOrEmpty(Trim(code)) Then Exit For
            ReDim Preserve validCodes(ndx)
            validCodes(ndx) = code
            ndx += 1
        Next
        Return validCodes
    End Function

    ''' <summary>
    ''' Searches the subpool district by SSN for the user's fiscal year, covering terminated and
    ''' non-terminated employees. It returns the first match only if its employee type is allowed.
    ''' It returns Nothing when no subpool is configured, the search returns Nothing, or the type is
    ''' rejected.
    ''' </summary>
    Public Shared Function GetSubstituteEmployee(ByVal ssn As String) As Employee
        If Not IsSubPoolDefined() Then Return Nothing

        Dim sspec As Employee.EMPLOYEE_SEARCH_SPEC = New Employee.EMPLOYEE_SEARCH_SPEC

        With sspec
            .District = SubPoolDist
            .FiscalYear = TELTANORClass.UserYear
            .SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            .SearchType = Employee.EMP_SEARCH_TYPE.Simple
            .TermFlag = Employee.EMP_TERM_FLAG.Both
            .Gender = TELTANOREnumerations.GENDERINFO.NA
            .Value = PadSSN(ssn)
        End With

        Dim edList() As Employee.EMP_DATA = Employee.Search(_MySocketProxy, sspec)
        If edList Is Nothing Then
            Return Nothing
        End If
        ' Only the first entry of the search result is used.
        Dim ed As Employee.EMP_DATA = edList(0)
        If Not IsEmpTypeAllowableForImport(ed.EmpType) Then
            Return Nothing
        End If

        Return Employee.FromStructure(ed)
    End Function

    ''' <summary>
    ''' Checks run from the cheap local ones to the one that calls the server. An invalid record, a
    ''' missing subpool, a logon in the subpool district, or an employee outside the subpool
    ''' district all return False before IsEmployeeFoundInLogonDist sends its duplicate check.
    ''' </summary>
    Public Shared Function IsEmployeeImportable(ByVal ed As Employee.EMP_DATA) As Boolean
        If Not ed.IsValidEmployee Then Return False
        If Not IsSubPoolDefined() Then Return False
        If IsSubpoolDistrict(TELTANORClass.UserDiNo) Then
            ' This should not happen.  The user should not be logged-in to 
            ' the subpool district
            Return False
        End If

        If Not IsSubpoolDistrict(ed.District) Then
            ' The employee is not in the subpool district - cannot be imported
            Return False
        End If

        ' If an employee with this SSN already exists in the logon-district, then
        ' don't allow this employee to be imported

        ' If the found employee empty type is not among one of the 
        ' ones stipulated to be 'subpool', then don't import.
        If IsEmployeeFoundInLogonDist(ed) Then
            Return False
        End If

        ' Last, the type must pass IsEmpTypeAllowableForImport, which accepts any type when no
        ' type list is configured.
        Return IsEmpTypeAllowableForImport(ed.EmpType)
    End Function

    ''' <summary>
    ''' Nothing is never importable; any other object is converted with Employee.ToStructure and
    ''' checked by the EMP_DATA overload.
    ''' </summary>
    Public Shared Function IsEmployeeImportable(ByVal emp As Employee) As Boolean
        If emp Is Nothing Then Return False
        Return IsEmployeeImportable(Employee.ToStructure(emp))
    End Function

    ''' <summary>
    ''' This and AllowInspectionOfSubpoolEmployeeData return their DSUBPOOL flag only when a SUBPOOL
    ''' district exists, so a Y flag with no subpool district still yields False.
    ''' </summary>
    Public Shared Function ShouldSubPoolDistrictBeLoadedInMainFormDistrictDropdown() As Boolean
        If Not IsSubPoolDefined() Then Return False

        Return USERSEC_DSUBPOOL.AllowSubPoolDistInDistrictDropdownInMainForm
    End Function

    Public Shared Function AllowInspectionOfSubpoolEmployeeData() As Boolean
        If Not IsSubPoolDefined() Then Return False

        Return USERSEC_DSUBPOOL.AllowInspectionOfSubpoolEmployeeData
    End Function

#End Region   ' Main process

#Region "Helper methods"

    ''' <summary>
    ''' Asks the server to validate adding this SSN to the logon district. The employee counts as
    ''' already present only when validation fails with error text containing the duplicate-SSN
    ''' message. Any other failure text, a Nothing error text or any exception yields False.
    ''' </summary>
    Private Shared Function IsEmployeeFoundInLogonDist(ByVal emp As Employee.EMP_DATA) As Boolean
        Dim result As Boolean = False
        Try
            Dim dupCheck As Employee.EMPLOYEE_DUPLICATE_CHECK_BUFFER = _
                                        GetAddEmployeeVerifyData(emp)
            Dim errStr As String = Nothing

            ' This call goes through _MySocketProxy to the server, which is why
            ' IsEmployeeImportable makes it after its local checks.
            Dim ok As Boolean = Employee.ValidateEmployeeForAdd(_MySocketProxy, dupCheck, errStr)
            If Not ok Then
                Dim errMsg As String = "Error:  SSN entered already exists."

                ' The duplicate is recognized only by this exact substring, case and spacing
                ' included; any other wording leaves result False.
                If errStr.Contains(errMsg) Then
                    result = True
                    'is a duplicate in logon-district.
                End If
            End If
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds the duplicate-check buffer for the logon district. The key comes from a new Employee
    ''' built for the logon district and the found SSN, the names come from the found record, and
    ''' DOB comes from that new Employee.
    ''' </summary>
    Private Shared Function GetAddEmployeeVerifyData(ByVal emp As Employee.EMP_DATA) As Employee.EMPLOYEE_DUPLICATE_CHECK_BUFFER
        Dim dupCheck As Employee.EMPLOYEE_DUPLICATE_CHECK_BUFFER = _
            New Employee.EMPLOYEE_DUPLICATE_CHECK_BUFFER

        Dim dist As String = TELTANORClass.UserDiNo
        Dim newEmp As Employee = New Employee(dist, emp.SSN)
        dupCheck.DI0SSN = GetDI0SSNKeyForEmployee(newEmp)
        dupCheck.FirstName = emp.FName
        dupCheck.LastName = emp.LName
        dupCheck.MiddleInitial = emp.MName
        dupCheck.DOB = newEmp.DOB

        Return dupCheck
    End Function

#End Region   ' Helper methods

#Region "Properties"

    ''' <summary>
    ''' Counts the leading non-blank employee-type codes: 0 when none are defined, at most 10.
    ''' </summary>
    Public Shared ReadOnly Property ValidEmpTypeCount() As Integer
        Get
            Dim validCodes() As String = GetValidEmpTypeCodes()
            If validCodes Is Nothing Then Return 0
            Return validCodes.Length
        End Get
    End Property

    ''' <summary>
    ''' The two-character district number parsed from the SUBPOOL record, or Nothing when the record
    ''' was blank.
    ''' </summary>
    Public Shared ReadOnly Property SubPoolDist() As String
        Get
            Return USERSEC_SUBPOOL.DistNo
        End Get
    End Property

#End Region   ' Properties

#Region "USERSEC loading"

    ''' <summary>
    ''' Holds the SUBPOOL settings. The shared constructor fetches and parses the record the first
    ''' time any shared member is used, and the private setters and private constructor keep the
    ''' values read-only to outside code.
    ''' </summary>
    Public Class USERSEC_SUBPOOL
        Public Const ID As String = "SUBPOOL"
        Private Shared _buffer As String
        Private Shared _distNo As String
        Private Shared _empTypeCodes() As String
        Private Shared _dataRecsToBeCopied As String

        Public Shared Property Buffer() As String
            Get
                Return _buffer
            End Get
            Private Set(ByVal value As String)
                _buffer = value
            End Set
        End Property

        Public Shared Property DistNo() As String
            Get
                Return _distNo
            End Get
            Private Set(ByVal value As String)
                _distNo = value
            End Set
        End Property

        Public Shared Property EmpTypeCodes() As String()
            Get
                Return _empTypeCodes
            End Get
            Private Set(ByVal value As String())
                _empTypeCodes = value
            End Set
        End Property

        Public Shared Property DataRecsToBeCopied() As String
            Get
                Return _dataRecsToBeCopied
            End Get
            Private Set(ByVal value As String)
                _dataRecsToBeCopied = value
            End Set
        End Property

        Shared Sub New()
            _buffer = Nothing
            ' Ten slots are allocated before parsing, so EmpTypeCodes is never Nothing and index 0
            ' can always be read, even when the record is blank.
            ReDim _empTypeCodes(9)

            ' Runs once per application domain; the record is requested with arguments 1 and 70
            ' and parsed at once.
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Layout: district number at positions 0-1, up to ten two-character employee-type codes at
        ''' 2-21, then a 38-character DataRecsToBeCopied field at 22-59, 60 characters in all.
        ''' </summary>
        Private Shared Sub Parse(ByVal str As String)
            ' A blank record leaves every field unset, so the subpool counts as undefined.
            If String.IsNullOrEmpty(Trim(str)) Then
                ' Nothing to parse
                Return
            End If

            ' A record too short for a field makes Substring throw; the exception is swallowed and
            ' fields parsed before it keep their values. For example, a 10-character record sets
            ' DistNo and four codes but leaves DataRecsToBeCopied Nothing.
            Try
                Buffer = str
                DistNo = str.Substring(0, 2)
                ' The offset 2*i skips the district number: i=1 reads positions 2-3 into slot 0,
                ' and i=10 reads 20-21 into slot 9. The first blank pair ends the list.
                For i As Integer = 1 To 10
                    Dim val As String = str.Substring(2 * i, 2)
                    If String.IsNullOrEmpty(Trim(val)) Then Exit For
                    EmpTypeCodes(i - 1) = val
                Next
                DataRecsToBeCopied = str.Substring(22, 38)
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Holds the DSUBPOOL settings, ten two-character screen codes and two Y/N flags, parsed once
    ''' by the shared constructor in the same way as USERSEC_SUBPOOL.
    ''' </summary>
    Public Class USERSEC_DSUBPOOL
        Public Const ID As String = "DSUBPOOL"
        Private Shared _buffer As String
        Private Shared _screenCodes() As String
        Private Shared _allowSubPoolDistInDistrictDropdownInMainForm As Boolean
        Private Shared _allowInspectionOfSubpoolEmployeeData As Boolean

        Public Shared Property Buffer() As String
            Get
                Return _buffer
            End Get
            Private Set(ByVal value As String)
                _buffer = value
            End Set
        End Property

        Public Shared Property ScreenCodes() As String()
            Get
                Return _screenCodes
            End Get
            Private Set(ByVal value As String())
                _screenCodes = value
            End Set
        End Property

        Public Shared Property AllowSubPoolDistInDistrictDropdownInMainForm() As Boolean
            Get
                Return _allowSubPoolDistInDistrictDropdownInMainForm
            End Get
            Private Set(ByVal value As Boolean)
                _allowSubPoolDistInDistrictDropdownInMainForm = value
            End Set
        End Property

        Public Shared Property AllowInspectionOfSubpoolEmployeeData() As Boolean
            Get
                Return _allowInspectionOfSubpoolEmployeeData
            End Get
            Private Set(ByVal value As Boolean)
                _allowInspectionOfSubpoolEmployeeData = value
            End Set
        End Property

        Shared Sub New()
            _buffer = Nothing
            ReDim _screenCodes(9)
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Layout: screen codes in pairs at positions 0-19, the dropdown flag at 20 and the
        ''' inspection flag at 21. A record too short for a flag leaves that flag, and any after it,
        ''' False, because the exception is swallowed.
        ''' </summary>
        Private Shared Sub Parse(ByVal str As String)
            If String.IsNullOrEmpty(Trim(str)) Then
                ' Nothing to parse
                Return
            End If

            Try
                Buffer = str
                For i As Integer = 0 To 9
                    Dim val As String = str.Substring(2 * i, 2)
                    If String.IsNullOrEmpty(Trim(val)) Then Exit For
                    ScreenCodes(i) = val
                Next
                AllowSubPoolDistInDistrictDropdownInMainForm = _
                    HPYesNoToBoolean(str.Substring(20, 1))

                AllowInspectionOfSubpoolEmployeeData = _
                    HPYesNoToBoolean(str.Substring(21, 1))
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Holds the USUBPOOL target districts for copying. After parsing, CopyToDistricts holds
    ''' three-digit district numbers in ascending order, packed from slot 0, with unused slots left
    ''' Nothing.
    ''' </summary>
    Public Class USERSEC_USUBPOOL
        Public Const ID As String = "USUBPOOL"
        Private Shared _buffer As String
        Private Shared _copyToDistricts() As String

        Public Shared Property Buffer() As String
            Get
                Return _buffer
            End Get
            Private Set(ByVal value As String)
                _buffer = value
            End Set
        End Property

        Public Shared Property CopyToDistricts() As String()
            Get
                Return _copyToDistricts
            End Get
            Private Set(ByVal value As String())
                _copyToDistricts = value
            End Set
        End Property

        Shared Sub New()
            _buffer = Nothing
            ' Slots 0-98 stand for districts 001 to 099, one slot each.
            ReDim _copyToDistricts(98)
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Either expands 'ALL' to every district or applies up to seven include/exclude ranges in
        ''' order, then packs the result to the front.
        ''' </summary>
        Private Shared Sub Parse(ByVal str As String)
            If String.IsNullOrEmpty(Trim(str)) Then
                ' Nothing to parse
                Return
            End If

            Const MAXIMUM_NUMBER_OF_RANGES_DEFINED As Integer = 7

            Try
                Buffer = str

                ' 'ALL' anywhere in the raw record, not only at its start, selects all 99
                ' districts and skips range parsing.
                If Buffer.Contains("ALL") Then
                    For i As Integer = 0 To 98
                        CopyToDistricts(i) = (i + 1).ToString("000")
                    Next
                Else
                    ' Padding to 56 characters (7 ranges of 8) lets every range slot be read
                    ' without Substring failing. Each range uses positions 8*i to 8*i+6, and its
                    ' eighth character is never read.
                    str = str.PadRight(MAXIMUM_NUMBER_OF_RANGES_DEFINED * 8, " "c)
                    ' dists is indexed by district number minus one. Later ranges overwrite
                    ' earlier ones, so an exclude after an include removes districts from it.
                    Dim dists(98) As String
                    Dim sortedRangeCount As Integer = 0
                    For i As Integer = 0 To 6
                        ' Parse as per the following record layout:
                        ' (1:1)Include/Exclude indicator byte 
                        ' (2:3)From district byte(3)
                        ' (5:3)To district byte(3)
                        Dim indicator As String = str.Substring(8 * i, 1)
                        ' A blank indicator, a blank district field or a non-numeric district ends
                        ' range parsing, so every range after the first bad one is ignored.
                        If String.IsNullOrEmpty(Trim(indicator)) Then Exit For
                        ' Any indicator other than 'I' is treated as an exclusion.
                        Dim isInclude As Boolean = (indicator = "I")
                        Dim fromDist As String = str.Substring(8 * i + 1, 3)
                        If String.IsNullOrEmpty(Trim(fromDist)) Then Exit For
                        Dim toDist As String = str.Substring(8 * i + 4, 3)
                        If String.IsNullOrEmpty(Trim(toDist)) Then Exit For
                        Dim fromDistNo As Integer = 0
                        Dim toDistNo As Integer = 0
                        If Not Integer.TryParse(fromDist, fromDistNo) OrElse
                           Not Integer.TryParse(toDist, toDistNo) Then Exit For
                        ' Ranges naming district 0 or a district above 99, or running backwards,
                        ' are skipped, and parsing continues with the next range.
                        If fromDistNo = 0 OrElse toDistNo = 0 OrElse
                            fromDistNo > 99 OrElse toDistNo > 99 Then
                            Continue For
                        End If
                        If fromDistNo > toDistNo Then Continue For
                        If fromDistNo = toDistNo Then
                            Dim finalVal As String
                            If isInclude Then
                                ' One district number included in this range
                                finalVal = fromDistNo.ToString("000")
                            Else
                                ' One district number is excluded in this range
                                finalVal = String.Empty
                            End If
                            dists(fromDistNo - 1) = finalVal
                        Else
                            ' Expand the range:  fromDistNo to toDistNo
                            For d As Integer = fromDistNo To toDistNo
                                Dim finalVal As String
                                If isInclude Then
                                    finalVal = d.ToString("000")
                                Else
                                    finalVal = String.Empty
                                End If
                                ' Example: 'I001010 ' followed by 'E005006 ' first fills districts
                                ' 001-010, then clears 005 and 006, leaving 001-004 and 007-010.
                                dists(d - 1) = finalVal
                            Next
                        End If
                    Next

                    ' Packs the surviving entries to the front in district order. With the example
                    ' above, CopyToDistricts becomes 001, 002, 003, 004, 007, 008, 009, 010, and
                    ' slots 8-98 stay Nothing.
                    sortedRangeCount = 0
                    For i As Integer = 0 To 98
                        If Not String.IsNullOrEmpty(dists(i)) Then
                            CopyToDistricts(sortedRangeCount) = dists(i)
                            sortedRangeCount += 1
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Concatenates the packed district numbers up to the first empty slot and pads the result
        ''' to 297 characters (99 districts of 3). Eight districts give 24 characters and 273
        ''' spaces; no districts give 297 spaces.
        ''' </summary>
        Public Shared Function toCopyToDistString() As String
            Dim str As String = String.Empty

            If AreCopyToDistrictsDefined() Then
                For i As Integer = 0 To 98
                    Dim val As String = CopyToDistricts(i)
                    If String.IsNullOrEmpty(val) Then Exit For
                    str &= val
                Next
            End If

            Return str.PadRight((99 * 3), " "c)
        End Function

        ''' <summary>
        ''' Checking slot 0 is enough because Parse packs entries from the front.
        ''' </summary>
        Public Shared Function AreCopyToDistrictsDefined() As Boolean
            Return Not String.IsNullOrEmpty(CopyToDistricts(0))
        End Function


    End Class

#End Region   ' USERSEC loading

#Region "Subpool Distinfo Fetch structures"

    ''' <summary>
    ''' One 20-character range of the multi-district request: three characters each for the from and
    ''' to districts, then 14 reserved spaces.
    ''' </summary>
    Public Class DistrictRange
        Public Shared ReadOnly SIZE As Integer = 20
        Public FromDist, ToDist As String
        Private RangeRFU As String = Space(14)

        Public Sub New()
            Me.New(String.Empty)
        End Sub

        Public Sub New(ByVal dist As String)
            Me.New(dist, String.Empty)
        End Sub

        Public Sub New(ByVal fromDistNo As String, ByVal toDistNo As String)
            FromDist = fromDistNo
            ToDist = toDistNo
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder(SIZE)

            sb.Append(CoreRoutines.GetFixedLengthString(FromDist, 3, "0"c, False))
            sb.Append(CoreRoutines.GetFixedLengthString(ToDist, 3, "0"c, False))
            sb.Append(RangeRFU)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Request body for the multi-district fetch: subpool district, SSN, range count and 20
    ''' reserved spaces, followed by the district ranges. Only the constructors set the ranges.
    ''' </summary>
    Public Class GetSubpoolEmployeeInfoFromMultipleDistrictsReqParms
        Public SubstituteDistNo As String
        Public SSN As String
        Public NoOfDistRangesRequested As Integer
        Private RFU As String = Space(20)
        Private DistRanges(29) As DistrictRange

        ''' <summary>
        ''' Requests a single range covering districts 001 through 099.
        ''' </summary>
        Public Sub New(ByVal subDistNo As String, ByVal ssnValue As String)
            SubstituteDistNo = subDistNo
            SSN = ssnValue
            NoOfDistRangesRequested = 1
            DistRanges(0) = New DistrictRange("001", "099")
        End Sub

        ''' <summary>
        ''' Leaves SSN Nothing, the range count 0 and every range slot empty, so ToString appends no
        ''' ranges after the header.
        ''' </summary>
        Public Sub New(ByVal subDistNo As String)
            SubstituteDistNo = subDistNo
        End Sub

        Public ReadOnly Property SIZE() As Integer
            Get
                ' 34 is the header: 3 for the district, 9 for the SSN, 2 for the count and 20
                ' reserved. Each range adds 20, so one range gives 54.
                Return 34 + NoOfDistRangesRequested * DistrictRange.SIZE
            End Get
        End Property


        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder(SIZE)
            sb.Append(CoreRoutines.GetFixedLengthString(SubstituteDistNo, 3, "0"c, False))
            sb.Append(CoreRoutines.GetFixedLengthString(SSN, 9, "0"c, False))
            ' Example: a count of 1 is written as '01'.
            sb.Append(Format(NoOfDistRangesRequested, "00"))    ' Force 2 digits here
            sb.Append(RFU)
            ' Only filled range slots are appended. The constructors set the count to match the
            ' ranges they create, so the output length agrees with SIZE.
            For i As Integer = 0 To 29
                If DistRanges(i) IsNot Nothing Then
                    sb.Append(DistRanges(i).ToString)
                End If
            Next
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' One 45-character record of the multi-district reply: district, hire date, termination date,
    ''' external reference and reserve.
    ''' </summary>
    Public Class SubEmployeeInfoSet
        Public Shared ReadOnly SIZE As Integer = 45
        Public DistNo As String
        Public HireDate As Date
        Public TerminationDate As Date
        Public ExtRef As String
        Private RFU As String = Space(20)

        Public Sub New(ByVal str As String)
            Parse(str)
        End Sub

        Private Sub Parse(ByVal str As String)
            ' The record is fixed to SIZE with ' ' as fill before these offsets are read. District
            ' is at 0-2, the hire and termination dates at 3-10 and 11-18 as CCYYMMDD, the
            ' reference at 19-24, and 20 reserved characters at 25-44.
            str = CoreRoutines.GetFixedLengthString(str, SIZE, " "c, True)
            DistNo = str.Substring(0, 3)
            HireDate = getDateFromCCYYMMDDString(str.Substring(3, 8))
            TerminationDate = getDateFromCCYYMMDDString(str.Substring(11, 8))
            ExtRef = str.Substring(19, 6)
            ' Skip RFU
        End Sub

        ''' <summary>
        ''' A blank district marks the record invalid, and ParseMultiple treats that as the end of
        ''' the list.
        ''' </summary>
        Public ReadOnly Property Isvalid() As Boolean
            Get
                Return (Not String.IsNullOrEmpty(Trim(DistNo)))
            End Get
        End Property

        ''' <summary>
        ''' Counts as terminated whenever the parsed termination date is not a zero date according
        ''' to isZeroDate.
        ''' </summary>
        Public ReadOnly Property IsTerminated() As Boolean
            Get
                Return Not isZeroDate(TerminationDate)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Reply of the multi-district fetch, holding either the parsed per-district records or the
    ''' server's error text. A default instance has neither, with Count 0 and ErrorOccurred False.
    ''' </summary>
    Public Class SubEmployeeInfoFromMultipleDistricts
        Public Property SubEmployeeInfoSets() As SubEmployeeInfoSet()
        Public ErrorMessageFromServer As String = String.Empty

        Public Sub New()
        End Sub

        Public Sub New(ByVal str() As String)
            SubEmployeeInfoSets = ParseMultiple(str)
        End Sub

        Public ReadOnly Property ErrorOccurred() As Boolean
            Get
                Return (Not String.IsNullOrEmpty(ErrorMessageFromServer))
            End Get
        End Property

        Public Shared ReadOnly Property SubEmployeeInfoSetLength() As Integer
            Get
                Return SubEmployeeInfoSet.SIZE
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Dim k As Integer = 0
                If SubEmployeeInfoSets IsNot Nothing Then
                    k = SubEmployeeInfoSets.Length
                End If
                Return k
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing for Nothing input, when SplitRecords returns Nothing, or when the first
        ''' record is already invalid. Otherwise it returns the records before the first one with a
        ''' blank district.
        ''' </summary>
        Public Shared Function ParseMultiple(ByVal str() As String) As SubEmployeeInfoSet()
            If str Is Nothing Then
                Return Nothing
            End If

            Dim subEmployeeInfoSetList() As SubEmployeeInfoSet = Nothing
            Dim ndx As Integer = 0
            Dim strRecordArray() As String = _
                                    SplitRecords(str, SubEmployeeInfoSetLength)

            If strRecordArray Is Nothing Then
                Return Nothing
            End If

            For Each strRecord As String In strRecordArray
                Dim buf As SubEmployeeInfoSet = _
                    New SubEmployeeInfoSet(strRecord)
                If Not buf.Isvalid Then
                    ' Not a valid entry
                    Exit For
                End If
                ReDim Preserve subEmployeeInfoSetList(ndx)
                subEmployeeInfoSetList(ndx) = buf
                ndx += 1
            Next
            Return subEmployeeInfoSetList
        End Function
    End Class

#End Region     ' Subpool Distinfo Fetch structures

#Region "Copy subpool employee to regular districts"

    ''' <summary>
    ''' Request body for copying a pool employee: district, SSN, a flag, 100 three-character target
    ''' slots and 50 reserved spaces. With a nine-character SSN that is 3+9+1+300+50 = 363.
    ''' </summary>
    Public Class CopySubstituteEmployeeRequestParms
        Public Shared ReadOnly BUFFERSIZE As Integer = 363
        Private District As String
        Private SSN As String
        Private _verifyOnly As Boolean
        Private Shared RFU As String = Space(50)
        ''' <summary>
        ''' Holds 100 slots (indices 0-99); constructor entries beyond index 99 are ignored.
        ''' </summary>
        Private _copyToDistricts(99) As String

        Public Sub New(ByVal dist As String, _
                       ByVal fromSSN As String, _
                       ByVal verifyOnly As Boolean, _
                       ByVal copyToDistricts() As String)
            District = dist
            SSN = fromSSN
            _verifyOnly = verifyOnly
            If copyToDistricts IsNot Nothing Then
                For i As Integer = 0 To copyToDistricts.Length - 1
                    If i > 99 Then Exit For
                    _copyToDistricts(i) = copyToDistricts(i)
                Next
            End If
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder(BUFFERSIZE)
            With sb
                .Append(CoreRoutines.GetFixedLengthString(District, 3, "0"c, False))
                ' The SSN is appended as given, without fixing its length, so BUFFERSIZE matches
                ' only for a nine-character SSN.
                .Append(SSN)
                ' A space is sent when verifyOnly is True and 'Y' when it is False.
                .Append(IIf(_verifyOnly, Space(1), "Y"))

                For i As Integer = 0 To 99
                    ' Empty target slots are still written as three spaces, so the district block
                    ' is always 100 slots wide.
                    If String.IsNullOrEmpty(Trim(_copyToDistricts(i))) Then
                        .Append(Space(3))
                    Else
                        .Append(CoreRoutines.GetFixedLengthString(_copyToDistricts(i), 3, "0"c, False))
                    End If
                Next

                .Append(RFU)
            End With

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' One 103-character line of the copy reply. Layout: destination 0-2, output file name 3-22,
    ''' dataset name 23-42, mode 43-48, record count 49-51, capacity-error flag 52, then 50 reserved
    ''' characters.
    ''' </summary>
    Public Class CopySubstituteEmployeeInfo
        Private Shared ReadOnly RFU As String = Space(50)
        Public Shared ReadOnly BUFFERSIZE As Integer = 103
        Private _buffer As String
        Private _destinationDistrict As String
        Private _outputFileName As String
        Private _outputDatasetName As String
        Private _processingMode As String
        Private _noOfRecsToBeCopied As Integer
        Private _didCapacityErrorOccur As Boolean
        Private _errorInfo As String

        Public Property Buffer() As String
            Get
                Return _buffer
            End Get
            Private Set(ByVal value As String)
                _buffer = value
            End Set
        End Property

        Public Property DestinationDistrict() As String
            Get
                Return _destinationDistrict
            End Get
            Private Set(ByVal value As String)
                _destinationDistrict = value
            End Set
        End Property

        Public Property OutputFileName() As String
            Get
                Return _outputFileName
            End Get
            Private Set(ByVal value As String)
                _outputFileName = value
            End Set
        End Property

        Public Property OutputDatasetName() As String
            Get
                Return _outputDatasetName
            End Get
            Private Set(ByVal value As String)
                _outputDatasetName = value
            End Set
        End Property

        Public Property ProcessingMode() As String
            Get
                Return _processingMode
            End Get
            Private Set(ByVal value As String)
                _processingMode = value
            End Set
        End Property

        Public Property NoOfRecsToBeCopied() As Integer
            Get
                Return _noOfRecsToBeCopied
            End Get
            Private Set(ByVal value As Integer)
                _noOfRecsToBeCopied = value
            End Set
        End Property

        Public Property DidCapacityErrorOccur() As Boolean
            Get
                Return _didCapacityErrorOccur
            End Get
            Private Set(ByVal value As Boolean)
                _didCapacityErrorOccur = value
            End Set
        End Property

        Public Property ErrorInfo() As String
            Get
                Return _errorInfo
            End Get
            Set(ByVal value As String)
                _errorInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing when the line is Nothing or shorter than 53 characters, because
        ''' Substring then throws. A non-numeric count is read as 0, and only 'Y' at position 52
        ''' sets DidCapacityErrorOccur.
        ''' </summary>
        Public Shared Function Parse(ByVal str As String) As CopySubstituteEmployeeInfo
            Dim csi As CopySubstituteEmployeeInfo = New CopySubstituteEmployeeInfo()

            Try
                With csi
                    .DestinationDistrict = str.Substring(0, 3)
                    .OutputFileName = str.Substring(3, 20)
                    .OutputDatasetName = str.Substring(23, 20)
                    .ProcessingMode = str.Substring(43, 6)
                    Dim recCount As String = str.Substring(49, 3)
                    Dim val As Integer = 0
                    Integer.TryParse(recCount, val)
                    .NoOfRecsToBeCopied = val
                    .DidCapacityErrorOccur = (str.Substring(52, 1) = "Y")
                End With
            Catch ex As Exception
                csi = Nothing
            End Try

            Return csi
        End Function

        ''' <summary>
        ''' Unlike SubEmployeeInfoFromMultipleDistricts.ParseMultiple, this skips unparsable lines
        ''' instead of stopping. The result is Nothing when the input is Nothing or no line parses.
        ''' </summary>
        Public Shared Function ParseMultiple(ByVal str() As String) As CopySubstituteEmployeeInfo()
            Dim items() As CopySubstituteEmployeeInfo = Nothing
            If str Is Nothing Then
                Return items
            End If

            Dim ndx As Integer = 0
            Try
                For Each strRecord As String In str
                    Dim k As CopySubstituteEmployeeInfo = Parse(strRecord)
                    If k IsNot Nothing Then
                        ReDim Preserve items(ndx)
                        items(ndx) = k
                        ndx += 1
                    End If
                Next
            Catch ex As Exception
            End Try

            Return items
        End Function

    End Class

    ''' <summary>
    ''' Outcome of the copy request. IsAllOK becomes True only after a status '03' reply with
    ''' records, and on '04' ErrFromServer holds the trimmed server text. After a timeout both keep
    ''' their defaults.
    ''' </summary>
    Public Class CopySubstituteEmployeeResult
        Public IsAllOK As Boolean
        Public ErrFromServer As String
        Public Items() As CopySubstituteEmployeeInfo

        Public ReadOnly Property Count() As Integer
            Get
                If Items Is Nothing Then
                    Return 0
                Else
                    Return Items.Length
                End If
            End Get
        End Property
    End Class

    Private Shared _copySubstituteEmployeeResult As CopySubstituteEmployeeResult
    ''' <summary>
    ''' Follows the same wait, send, wait pattern as the multi-district fetch, with command '13'
    ''' option '01'. Here IsProcessing is raised before the handlers are attached, and
    ''' SuppressStatus is False.
    ''' </summary>
    Friend Shared Function CopySubstituteEmployee(
                        ByRef SearchSocket As TELTANORSocketProxy,
                        ByVal parms As CopySubstituteEmployeeRequestParms) As CopySubstituteEmployeeResult

        Do While IsProcessing
            ' Pause, yield
            Application.DoEvents()
        Loop

        IsProcessing = True
        Dim strProcessInfo As String = parms.ToString

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessCopySubstituteEmployee
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' A fresh result is created before the send, so the callback and the timeout path both act
        ' on this call's object.
        _copySubstituteEmployeeResult = New CopySubstituteEmployeeResult()
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")

        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, _
                                     "13", "01", _
                                     "00", "N", strProcessInfo))
        Do While IsProcessing
            ' Pause, yield
            Application.DoEvents()
        Loop

        ' Removal is repeated for the timeout path, where the receive handler stays attached;
        ' errors are ignored.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessCopySubstituteEmployee
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        Return _copySubstituteEmployeeResult
    End Function

    ''' <summary>
    ''' Reacts only to command '13' option '01'. For those, both handlers are removed and
    ''' IsProcessing is cleared whatever the status; '03' with records sets Items and IsAllOK, and
    ''' '04' records the error text.
    ''' </summary>
    Private Shared Sub ProcessCopySubstituteEmployee(ByVal sender As Object, _
            ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
            ByVal strInfo As String, _
            ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        Dim strRecordArray() As String = Nothing
        Select Case MH.strCmd
            Case "13"
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"
                                ' Normal completion
                                strRecordArray = _SCB.Records
                                ' With no cached records, IsAllOK stays False and both Items and
                                ' ErrFromServer stay Nothing.
                                If strRecordArray(LBound(strRecordArray)) Is Nothing Then
                                Else
                                    ' Data is returned in strRecordArray in multiple lines.
                                    Dim lines() As String = SplitRecords(strRecordArray, _
                                            CopySubstituteEmployeeInfo.BUFFERSIZE)
                                    ' Parse the multiple copy results (one per selected target district)
                                    _copySubstituteEmployeeResult.Items = _
                                        CopySubstituteEmployeeInfo.ParseMultiple(lines)
                                    ' Set True even when ParseMultiple skipped lines or returned
                                    ' Nothing.
                                    _copySubstituteEmployeeResult.IsAllOK = True
                                End If
                            Case "04"
                                ' "Critical error occurred.  Message: #1
                                With _copySubstituteEmployeeResult
                                    .IsAllOK = False
                                    .ErrFromServer = Trim(strInfo)
                                End With
                        End Select
                        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessCopySubstituteEmployee
                        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                        IsProcessing = False
                End Select
        End Select
    End Sub

#End Region   ' Copy subpool employee to regular districts

    ''' <summary>
    ''' Runs on _SCB's NotifyServerTimeout event for whichever request is waiting. It removes only
    ''' itself, shows a status message and clears IsProcessing. The waiting method then removes the
    ''' receive handler and returns its fresh empty result.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        _mainForm.DisplayStatus("Server timed out")
        IsProcessing = False
    End Sub

    ''' <summary>
    ''' Shared flag that keeps the two server requests from overlapping. The request method sets it,
    ''' its callback or HandleTimeout clears it, and it is polled with DoEvents both before and
    ''' after each send.
    ''' </summary>
    Private Shared IsProcessing As Boolean

End Class

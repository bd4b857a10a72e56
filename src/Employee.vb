' Fetches one employee from a server by key and compares employees by SSN. GetEmployee registers
' ProcessGetEmployee as the reply handler, sends the first query and then pumps Windows messages
' until a set of shared flags clears. Each reply sends the next query in a fixed chain: command 04
' option 01, then 04/03, then 04/04, then 12/01. After the 12/01 reply, ProcessGetEmployee copies
' the collected records into the shared result and clears _IsProcessing, which lets GetEmployee
' return. All of this state is Shared, so only one lookup can be in progress at a time. Equality,
' ordering and the = and <> operators all go by SSN alone.
#Region " Imports "

Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

#End Region

' Serializable: the recently viewed employees are kept in the .rve file (RecentlyViewedEmployeesManager).
<Serializable()>
Partial Public Class Employee
    Inherits Person
    Implements System.Collections.Generic.IComparer(Of Person), System.ICloneable

#Region " Implementation of Search method "

    ''' <summary>
    ''' Created empty by GetEmployee and filled in by ProcessGetEmployee once every reply is in. It
    ''' is Shared, so a second lookup started before the first returns would overwrite it.
    ''' </summary>
    Private Shared _GetEmployeeResult As Employee
    ''' <summary>
    ''' Filled from option 51 replies, with one element for each returned row.
    ''' </summary>
    Private Shared _DEmpNameHist() As D_EMP_NAME_HIST
    ''' <summary>
    ''' The socket passed to GetEmployee. ProcessGetEmployee sends each follow-up query through it
    ''' and reads the key back from its CommandInfo.Message.
    ''' </summary>
    Private Shared _SearchSocket As TELTANORSocketProxy
    ''' <summary>
    ''' Set just before the first query is sent. It is cleared only at the end of
    ''' ProcessGetEmployee, after the result is built, and GetEmployee's last wait loop spins on it.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    ''' <summary>
    ''' Each waiting flag covers one reply in the chain. A handler stage sets the next flag to True
    ''' before clearing its own, so GetEmployee's loops never see a moment where both flags are
    ''' False.
    ''' </summary>
    Private Shared _WaitingForPerPay As Boolean
    Private Shared _WaitingForNameHist As Boolean
    Private Shared _WaitingForPPEX As Boolean
    Private Shared _WaitingForPEmerData As Boolean
    Private Shared _WaitingForHasNameHistory As Boolean
    ''' <summary>
    ''' The records from the PerPay, PPEx and emergency-data replies. Each holds an empty instance
    ''' when its reply carries no rows.
    ''' </summary>
    Private Shared _PerPay As PER_PAY
    Private Shared _PPEX As M_EMP_PP_EX
    Private Shared _PEmerData As M_EMP_EMER_DATA

    ''' <summary>
    ''' Blocks the caller until the whole reply chain has finished, while still pumping UI messages
    ''' so that ProcessGetEmployee can run. It returns the Employee built from the replies.
    ''' </summary>
    Protected Friend Shared Function GetEmployee(ByRef SearchSocket As TELTANORSocketProxy, ByVal Key As String) As Employee
        ' THIS PROCEDURE SHOULD BE PROTECTED AT ALL COSTS. IF EMPLOYEES ARE WORKING ON KEY SWITCH THIS PROCEDURE COULD BE CALLED NESTED BY THREAD.
        '***************************************'
        Dim SSN As String = Key

        ' Records are cached and the old ones cleared before any query goes out, so that the
        ' _SCB.Records read in ProcessGetEmployee belongs to this lookup.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False

        'hook the returning thing
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        If Not SuppressProgressForEmpData Then
        End If
        ' The handlers must be attached before SendCommand, or the first reply could arrive with
        ' nothing listening.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf Employee.ProcessGetEmployee
        AddHandler _SCB.NotifyServerTimeout, AddressOf Employee.HandleTimeout
        'This flag will be set to false in ProcessGetEmployee(...) when all the
        'the data we're looking for is passed without a doubt.
        _WaitingForPerPay = True
        _mainForm.DisplayStatus("Sending query to server..")
        If Not SuppressProgressForEmpData Then
        End If

        ' The result object is replaced at the start of each lookup, so fields the replies never
        ' set keep this new instance's defaults.
        _GetEmployeeResult = New Employee(Nothing, Nothing)
        _SearchSocket = SearchSocket

        ' The first query is command 04, option 01, and carries the key as its message. Every
        ' later query in the chain reuses that message.
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim SCI As New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "01", "00", "N", SSN)

        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = SCI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        If Not SuppressProgressForEmpData Then
        End If
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")

        ' DoEvents lets the reply callbacks run while this method waits. The loops follow the
        ' order of the reply chain, and _IsProcessing is the final gate.
        While _WaitingForPerPay
            System.Windows.Forms.Application.DoEvents()
        End While

        'Added logic for retrieving emerdata

        While _WaitingForPPEX
            Application.DoEvents()
        End While

        While _WaitingForPEmerData
            Application.DoEvents()

        End While

        While _WaitingForHasNameHistory
            Application.DoEvents()
        End While

        While _IsProcessing
            Application.DoEvents()
        End While

        ' Handler removal is wrapped in Try so that a failure here cannot stop the result from
        ' being returned.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf Employee.ProcessGetEmployee
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf Employee.HandleTimeout
        Catch ex As Exception
        End Try

        If Not SuppressProgressForEmpData Then
            TELTANORGlobal.CloseProgress()
        End If

        _mainForm.DisplayStatus(Nothing)

        Return _GetEmployeeResult
    End Function

    ''' <summary>
    ''' Dispatches each reply on its command, option and status. Status 03 means rows are in
    ''' _SCB.Records, and status 04 means no rows. An empty 03 is handled the same way as a 04: an
    ''' empty record is stored and the chain moves on.
    ''' </summary>
    Private Shared Sub ProcessGetEmployee(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim Records() As String = Nothing
        ' Static, so it keeps its value between replies. Only the 12/01 reply sets it, and only
        ' then does the code below the dispatch go on to build the employee.
        Static IsCurrent As Boolean
        ' This is a local variable. The value is still available for building because the 12/01
        ' reply and the building step happen in the same call.
        Dim HasNamehistory As Boolean = False
        Select Case MH.strCmd
            Case "04"
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"
                                Records = _SCB.Records
                                ' A first row of Nothing means the reply had no data.
                                If Records(LBound(Records)) Is Nothing Then
                                    _mainForm.DisplayStatus("No perpay records found")
                                    If Not SuppressProgressForEmpData Then
                                    End If
                                    _PerPay = New PER_PAY()
                                    _WaitingForPPEX = True
                                    _WaitingForPerPay = False
                                    ' Next step in the chain: ask for the PPEx record (04/03)
                                    ' using the same key.
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return
                                Else
                                    _mainForm.DisplayStatus("Perpay records received")
                                    If Not SuppressProgressForEmpData Then
                                    End If
                                    _PerPay = _PerPay.FromString(Records(0), _MySocketProxy.ServerDataType)
                                    _WaitingForPPEX = True
                                    _WaitingForPerPay = False
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return
                                End If
                            Case "04"
                                _mainForm.DisplayStatus("No perpay records found")
                                If Not SuppressProgressForEmpData Then
                                End If
                                _PerPay = New PER_PAY()
                                _WaitingForPPEX = True
                                _WaitingForPerPay = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                Return
                        End Select
                    ' An option 30 reply does nothing. IsCurrent stays False, so the handler
                    ' returns at the gate below.
                    Case "30"
                    Case "51"
                        Select Case MH.strStatus
                            Case "03"
                                'Ep history record
                                Records = _SCB.Records
                                If Records(LBound(Records)) Is Nothing Then
                                    _mainForm.DisplayStatus("No Emp History records found")
                                    If Not SuppressProgressForEmpData Then
                                    End If
                                    ReDim _DEmpNameHist(0)
                                    _WaitingForPPEX = True
                                    _WaitingForNameHist = False
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return
                                Else
                                    _mainForm.DisplayStatus("Emp History records received")
                                    If Not SuppressProgressForEmpData Then
                                    End If

                                    ' The array is sized to the upper bound of Records. For
                                    ' example, three rows at indexes 0 to 2 give three elements,
                                    ' filled in step by the counter i.
                                    ReDim _DEmpNameHist(UBound(Records))
                                    Dim i As Integer = 0
                                    Dim di As String
                                    For Each di In Records
                                        _DEmpNameHist(i) = New D_EMP_NAME_HIST(Nothing)
                                        _DEmpNameHist(i) = _DEmpNameHist(i).FromString(Records(i), _MySocketProxy.ServerDataType)
                                        i = i + 1
                                    Next
                                    _WaitingForPPEX = True
                                    _WaitingForNameHist = False
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return
                                End If
                            Case "04"
                                'Emp history record
                                _mainForm.DisplayStatus("No Emp History records found")
                                If Not SuppressProgressForEmpData Then
                                End If
                                ReDim _DEmpNameHist(0)
                                _WaitingForPPEX = True
                                _WaitingForNameHist = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                Return
                        End Select
                    Case "03"
                        'P PEx Record
                        Select Case MH.strStatus
                            Case "03"
                                Records = _SCB.Records
                                If Records(LBound(Records)) Is Nothing Then
                                    _mainForm.DisplayStatus("No PPEx records found")
                                    If Not SuppressProgressForEmpData Then
                                    End If
                                    _WaitingForPEmerData = True
                                    _WaitingForPPEX = False
                                    _PEmerData = New M_EMP_EMER_DATA(Nothing)
                                    _PPEX = New M_EMP_PP_EX(Nothing)
                                    ' Next step in the chain: ask for the emergency data (04/04).
                                    ' _PEmerData is reset first so that no values from a previous
                                    ' lookup remain.
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "04", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return
                                Else
                                    _mainForm.DisplayStatus("PPEx records received")
                                    If Not SuppressProgressForEmpData Then
                                    End If
                                    _PPEX = _PPEX.FromString(Records(0), _MySocketProxy.ServerDataType)
                                    _WaitingForPEmerData = True
                                    _WaitingForPPEX = False
                                    _PEmerData = New M_EMP_EMER_DATA(Nothing)
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "04", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return
                                End If
                            Case "04"
                                _mainForm.DisplayStatus("No PPEx records found")
                                If Not SuppressProgressForEmpData Then
                                End If
                                _WaitingForPEmerData = True
                                _WaitingForPPEX = False
                                _PEmerData = New M_EMP_EMER_DATA(Nothing)
                                _PPEX = New M_EMP_PP_EX(Nothing)
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "04", "00", "N", _SearchSocket.CommandInfo.Message))
                                Return
                        End Select

                    Case "04"
                        Select Case MH.strStatus
                            Case "03"
                                Records = _SCB.Records
                                If Records(LBound(Records)) Is Nothing Then
                                    _mainForm.DisplayStatus("No Emerdata records found")
                                    If Not SuppressProgressForEmpData Then
                                    End If
                                    _WaitingForHasNameHistory = True
                                    _WaitingForPEmerData = False
                                    _PEmerData = New M_EMP_EMER_DATA(Nothing)
                                    ' Next and last step in the chain: ask for the name-history
                                    ' count (command 12, option 01).
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "12", "01", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return

                                Else
                                    _mainForm.DisplayStatus("Emerdata records received")
                                    If Not SuppressProgressForEmpData Then
                                    End If
                                    _PEmerData = _PEmerData.FromString(Records(0), _MySocketProxy.ServerDataType)
                                    _WaitingForHasNameHistory = True
                                    _WaitingForPEmerData = False
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "12", "01", "00", "N", _SearchSocket.CommandInfo.Message))
                                    Return
                                End If
                            Case "04"
                                _mainForm.DisplayStatus("No Emerdata records found")
                                If Not SuppressProgressForEmpData Then
                                End If
                                _WaitingForHasNameHistory = True
                                _WaitingForPEmerData = False
                                _PEmerData = New M_EMP_EMER_DATA(Nothing)
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "12", "01", "00", "N", _SearchSocket.CommandInfo.Message))
                                Return
                        End Select
                End Select
            ' The name-history reply ends the chain. It sets IsCurrent, so this call goes on to
            ' build the result.
            Case "12"
                Dim i As Integer = 0
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"
                                Records = _SCB.Records
                                If Records(LBound(Records)) Is Nothing Then
                                    'no records indicate no Name history records for this yolk
                                    HasNamehistory = False
                                Else
                                    Try
                                        ' The first four characters of the row are parsed as a
                                        ' count. For example, "0003..." gives i = 3 and
                                        ' HasNamehistory is True, while "0000" or non-numeric text
                                        ' leaves i at 0 and gives False. A row shorter than four
                                        ' characters throws, and the Catch then sets i to 0.
                                        HasNamehistory = Integer.TryParse(Records(0).Substring(0, 4), i)
                                    Catch ex As Exception
                                        i = 0
                                    End Try
                                    HasNamehistory = (i > 0)
                                End If

                                _WaitingForHasNameHistory = False
                                IsCurrent = True

                                'THIS nextply could occur at a later stage
                            Case "04"
                                'no records indicate no Name history records for this yolk
                                HasNamehistory = False
                                _WaitingForHasNameHistory = False
                                IsCurrent = True

                        End Select
                End Select
        End Select

        ' Every reply before the 12/01 reply stops here, once it has sent the next query.
        If Not IsCurrent Then
            Return
        End If

        'remove handler
        Try
            ' All replies are in, so the timeout handler is detached now. GetEmployee detaches it
            ' again later, and that call is also wrapped in Try.
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf Employee.HandleTimeout
        Catch ex As Exception
        End Try
        ' Reset so that the next lookup starts with the gate closed.
        IsCurrent = False
        Application.DoEvents()

        _mainForm.DisplayStatus("Records received. Starting processing..")
        If Not SuppressProgressForEmpData Then
        End If

        ' Maps the raw records onto the employee. Mailing address, mailing state, home and work
        ' phones come from PerPay, while residential address, residential state and the additional
        ' phone come from PPEx.
        With _GetEmployeeResult

            ' PerPay Data

            .District = _PerPay.DiSsn
            .ExternalRefNumber = _PerPay.EmpNo
            ' The SSN is converted to text and fixed at 9 characters, with '0' as the fill
            ' character.
            .SSN = GetFixedLengthString(_PerPay.Ssn.ToString(), 9, "0"c, False)
            .Title = _PerPay.Appel
            .LastName = _PerPay.LastName
            .FirstName = _PerPay.FirstName
            .MiddleName = _PerPay.MidInit 'PerPay only has MidInit
            .MiddleInitial = _PerPay.MidInit
            .PreferredName = _PerPay.PrefName

            Dim CT As CONTACTINFO
            CT = New CONTACTINFO()
            CT.ADDRESS = New ADDRESSINFO With {.Line1 = _PerPay.Street, .City = _PerPay.City, .ZIP = _PerPay.ZipCode}
            .MailAddress = CT

            ' True only when the flag is "Y" in either case. Any other value, blank included,
            ' gives False.
            .RestrictAddress = IIf(UCase(_PerPay.RestrictAddr) = "Y", True, False)

            CT = New CONTACTINFO
            CT.ADDRESS = New ADDRESSINFO With {.Line1 = _PPEX.Street, .City = _PPEX.City, .ZIP = _PPEX.ZipCode}
            CT.HomeEmail = _PerPay.InetEmailHome
            CT.WorkEmail = _PerPay.InetEmailWork
            .ResidentialAddress = CT

            Dim PI As PHONEINFO
            PI = New PHONEINFO
            ' A stored value of zero becomes an empty string. Any other value is fixed at 3 digits
            ' for the area code and 7 for the number, with '0' as the fill character.
            PI.Number = New PHONENUMBER With {.AreaCode = IIf(_PerPay.AreaCode = 0, "", GetFixedLengthString(_PerPay.AreaCode, 3, "0"c, True)), .Number = IIf(_PerPay.PhoneNo = 0, "", GetFixedLengthString(_PerPay.PhoneNo, 7, "0"c, True))}
            ' A phone type that is blank or only spaces becomes Nothing, so it is not kept as
            ' whitespace.
            If String.IsNullOrEmpty(Trim(_PerPay.PhoneType)) Then
                PI.PhoneType = Nothing
            Else
                PI.PhoneType = _PerPay.PhoneType
            End If
            .HomePhone = PI
            .RestrictPhone = IIf(UCase(_PerPay.RestrictPhone) = "Y", True, False)

            PI = New PHONEINFO
            PI.Number = New PHONENUMBER With {.AreaCode = IIf(_PerPay.WorkAreaCode = 0, "", GetFixedLengthString(_PerPay.WorkAreaCode, 3, "0"c, True)), .Number = IIf(_PerPay.WorkPhoneNo = 0, "", GetFixedLengthString(_PerPay.WorkPhoneNo, 7, "0"c, True)), .Extension = _PerPay.WorkPhoneExt}
            PI.PhoneType = _PerPay.WorkPhoneType
            .WorkPhone = PI


            PI = New PHONEINFO
            ' The additional phone takes its type from the PPEx Rffu field, not from a phone-type
            ' field.
            PI.Number = New PHONENUMBER With {.AreaCode = IIf(_PPEX.AddtlAreaCode = 0, "", GetFixedLengthString(_PPEX.AddtlAreaCode, 3, "0"c, True)), .Number = IIf(_PPEX.AddtlPhoneNo = 0, "", GetFixedLengthString(_PPEX.AddtlPhoneNo, 7, "0"c, True))}
            PI.PhoneType = _PPEX.Rffu
            .OtherPhone = PI


            .StateMail = _PerPay.State
            .StateResi = _PPEX.State

            .HireDate = _PerPay.HireDate
            .RehireDate = _PerPay.RehireDate
            .OrigDate = _PerPay.OrigHireDate
            .DOB = _PerPay.BirthDate
            .LongBaseDate = _PerPay.LongBaseDate
            .AnnBaseDate = _PerPay.AnnBaseDate
            Dim iTb As Integer = -1
            Dim i As Integer
            ' This finds the first immunization code containing "TB", in any case. If none
            ' matches, iTb stays -1 and TBExDate is not set.
            For i = LBound(_PEmerData.ImmunizeCodes) To UBound(_PEmerData.ImmunizeCodes)
                If (_PEmerData.ImmunizeCodes(i) IsNot Nothing) AndAlso UCase(_PEmerData.ImmunizeCodes(i)).Contains("TB") Then
                    iTb = i
                    Exit For
                End If
            Next
            .TerminationReason = _PerPay.TrNo
            .TerminationDate = _PerPay.TermDate
            'New variables are specified
            .OKtoPay = _PerPay.OkToPay
            .ElligibleForRehire = _PerPay.EligibleForRehire
            .SEIDFlag = _PerPay.SeidFlag
            .SEID = _PerPay.Seid
            ' ImmuDates is read at the same index as the matching immunization code. When no code
            ' matched, TBExDate keeps the default from the new Employee.
            If iTb >= 0 Then
                .TBExDate = _PEmerData.ImmuDates(iTb)
            End If
            .EVDueDate = _PerPay.EvalDueDate
            .FingerPrintDate = _PerPay.FingerprintDate
            .FingerPrintFlag = _PerPay.FingerprintFlag


            .SeniorityDate = _PerPay.SenDate
            .PSeniorityDate = _PerPay.PrevSenDate
            .MiscDate = _PerPay.MiscDate


            .EmployeeType = _PerPay.EmpType
            .Group = _PerPay.Group
            .Gender = HPSexToGenderInfo(_PerPay.Sex)
            .I9_1 = _PerPay.I9BStat
            .I9_2 = _PerPay.I9CStat

            .BargainingUnit = _PerPay.BuNo

            .Ethnicity = _PerPay.Ethnic
            .RaceEthnic = _PerPay.RaceEthnic
            .Race = _PerPay.Race
            .HispanicLatino = HPYesNoToBoolean(_PerPay.HispanicLatino)

            .ReportCode = _PerPay.RcNo


            ' P PEx data
            .Lang_1 = _PPEX.LcLangCode(0)
            .Lang_2 = _PPEX.LcLangCode(1)
            .Lang_3 = _PPEX.LcLangCode(2)

            .Citizenship = _PPEX.CitCountry

            .Disabled = HPYesNoToBoolean(_PerPay.Handicapped)
            .Fringe = HPYesNoToBoolean(_PerPay.Fringe)
            .Veteran = HPYesNoToBoolean(_PerPay.Veteran)

            .NoOfDependants = SafeString2Integer(_PerPay.NoDependents)

            .Loyalty = HPYesNoToBoolean(_PerPay.LoyaltyOath)
            .HasNameHistory = HasNamehistory

            ' The raw records are kept on the employee alongside the mapped fields.
            .PPPerpayData = _PerPay
            .PPEXData = _PPEX
            .PEmerData = _PEmerData


        End With

        _mainForm.DisplayStatus("Completed processing. Returning to caller")
        If Not SuppressProgressForEmpData Then
        End If
        ' This releases GetEmployee's final wait loop, so it must come after every field has been
        ' set.
        _IsProcessing = False
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Employees match by SSN alone. Nothing or another type gives False.
        Dim other As Employee = TryCast(obj, Employee)
        ' Same test as the = operator below, which also compares SSN only.
        If other IsNot Nothing AndAlso other.SSN = Me.SSN Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Orders two people by a VB string comparison of their SSNs and returns -1, 0 or 1. For
    ''' example, with two 9-digit SSNs "100000000" and "099999999", the result is 1.
    ''' </summary>
    Public Function Compare(ByVal x As Person, ByVal y As Person) As Integer Implements System.Collections.Generic.IComparer(Of Person).Compare
        If CType(x, Person).SSN < CType(y, Person).SSN Then
            Return -1
        ElseIf CType(x, Person).SSN = CType(y, Person).SSN Then
            Return 0
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy, so fields of reference type still point to the same
    ''' objects as the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

    ''' <summary>
    ''' Nothing on either side gives False, so two Nothing operands are not equal. Otherwise the
    ''' result depends only on SSN.
    ''' </summary>
    Public Shared Operator =(ByVal emp1 As Employee, ByVal emp2 As Employee) As Boolean
        If emp1 Is Nothing Then
            Return False
        ElseIf emp2 Is Nothing Then
            Return False
        Else
            Return (emp1.SSN = emp2.SSN)
        End If
    End Operator

    ''' <summary>
    ''' Defined as the negation of =. As a result, Nothing &lt;&gt; Nothing is True, and so is any
    ''' comparison that has Nothing on one side.
    ''' </summary>
    Public Shared Operator <>(ByVal emp1 As Employee, ByVal emp2 As Employee) As Boolean
        Return (Not (emp1 = emp2))
    End Operator

#End Region


End Class

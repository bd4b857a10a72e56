' Resolves menu-node permissions and turns per-user security records, each fetched by key through
' ProcessRequestForUSERSEC, into small objects that answer "is this allowed" questions. Most
' structures follow one path: Initialize fetches and pads the record, FromString resets defaults
' and slices the fixed-width text, and query members read only the parsed fields, so FromString
' must run before any query. A blank record usually means no restriction or a built-in default
' list rather than a denial. USERSEC_PP02DE instead asks the server through a socket and a shared
' callback, waiting on shared flags.
Imports QSSSystem.QSSNetBase
Imports System.Text
Imports QSSSystem.QSSNetBase.CoreRoutines
Imports QSSSystem.ConstantsAndStructures.GlobalConstants
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports QSSSocketProxy = TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy

Partial Friend NotInheritable Class UserSecurityManager



    ''' <summary>
    ''' Walks the nodes in order, showing progress in the wait form, and sets Enabled and Writable
    ''' on each from the server security flags; a Nothing array does nothing.
    ''' </summary>
    Public Shared Sub ResolveLinkNodeSecurity(ByVal linkNodes() As LinkNode)
        If linkNodes Is Nothing Then Exit Sub
        Dim count As Integer = 0
        Dim length As Integer = linkNodes.Length
        Dim modOrTskName As String = Nothing
        For Each node As LinkNode In linkNodes
            count += 1
            modOrTskName = Trim(node.ModuleOrTaskName)
            Dim waitMessage As String = "Resolving security for module: " & modOrTskName
            waitMessage &= " (" & count.ToString & " of " & length.ToString & ")"
            ' The message is shown before the flags are fetched, and DoEvents lets the wait form
            ' repaint while each node's flags are fetched one after another.
            frmWait.WaitMessage = waitMessage
            Application.DoEvents()

            If node.IsModule Then
                ' Both flags are looked up under the "QPAYROLL" application with the node's
                ' trimmed module or task name.
                Dim eFlag As String = QSSXDSProxy.SecurityRetrieveEnabledFlag("QPAYROLL", modOrTskName, "", True)
                Dim wFlag As String = QSSXDSProxy.SecurityRetrieveAccessFlag("QPAYROLL", modOrTskName, "", True)
                ' These two modules are forced on; because Writable below needs "W", the forced
                ' "Y" access flag leaves them enabled but not writable.
                If node.ModuleOrTaskName.Trim = "ACAP01" OrElse node.ModuleOrTaskName.Trim = "ACAP02" Then
                    eFlag = "Y"
                    wFlag = "Y"
                End If

                waitMessage &= " - eFlag: " & eFlag & " - wFlag: " & wFlag

                node.Enabled = (eFlag = "Y")
                ' Write access needs all three: the node's flag is "W", __GlobalSecurityFlag is
                ' "W", and GlobalWriteAccess is True; any one missing makes the node read-only.
                node.Writable = (wFlag = "W" AndAlso __GlobalSecurityFlag = "W" AndAlso TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GlobalWriteAccess)
            ElseIf node.IsTask Then
                ' Tasks use the same lookup and rules as modules, without the forced override.
                Dim eFlag As String = QSSXDSProxy.SecurityRetrieveEnabledFlag("QPAYROLL", modOrTskName, "", True)
                Dim wFlag As String = QSSXDSProxy.SecurityRetrieveAccessFlag("QPAYROLL", modOrTskName, "", True)

                waitMessage &= " - eFlag: " & eFlag & " - wFlag: " & wFlag

                node.Enabled = (eFlag = "Y")
                node.Writable = (wFlag = "W" AndAlso __GlobalSecurityFlag = "W" AndAlso TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GlobalWriteAccess)
            Else
                waitMessage &= " - Group Node"
                ' Nodes that are neither module nor task are always enabled and never writable.
                node.Enabled = True
                node.Writable = False
            End If
        Next node
    End Sub


    ''' <summary>
    ''' Group-code filter: after FromString either every group is allowed (_allowAll) or only the
    ''' codes split from the first BUFFERSIZE characters of the trimmed record.
    ''' </summary>
    Friend Structure USERSEC_PPGRPDEF
        Public Shared ReadOnly BUFFERSIZE As Integer = 10
        Private _validGroupCodes() As String
        Private _allowAll As Boolean
        Public Sub FromString(ByVal theString As String)
            _validGroupCodes = Nothing
            ' Starting as allow-all means a null or all-blank record, including one that is only
            ' the padding added by Initialize and removed by Trim, leaves no restriction.
            _allowAll = True
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            theString = Trim(theString)
            If theString.Length = 0 Then Exit Sub
            ' Only the first 10 characters count; a 14-character trimmed value contributes just
            ' its first 10 to the split, which uses piece size 1.
            If theString.Length >= BUFFERSIZE Then
                _validGroupCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString.Substring(0, BUFFERSIZE), 1)
            Else
                _validGroupCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString, 1)
            End If
            ' If the split yields nothing the filter falls back to allow-all.
            _allowAll = (_validGroupCodes Is Nothing)
        End Sub
        ''' <summary>
        ''' FromString must have run first, since it sets both _allowAll and the list. Comparison is
        ''' exact and case-sensitive, and a code not in the list falls through to the function's
        ''' default value, False.
        ''' </summary>
        Friend Function IsValidGroup(ByVal theGroupCode As String) As Boolean
            If _allowAll = True Then
                IsValidGroup = True
            Else
                For Each strg As String In _validGroupCodes
                    If strg = theGroupCode Then
                        IsValidGroup = True
                        Return IsValidGroup
                    End If
                Next strg
            End If
        End Function
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PPGRPDEF", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub
        Public ReadOnly Property AllowAll() As Boolean
            Get
                Return _allowAll
            End Get
        End Property


    End Structure 'USERSEC_PPGRPDEF


    ''' <summary>
    ''' Same filter as USERSEC_PPGRPDEF, read from the PPGRPACC record, with one more allow-all case
    ''' below.
    ''' </summary>
    Friend Structure USERSEC_PPGRPACC
        Public Shared ReadOnly BUFFERSIZE As Integer = 10
        Private _validGroupCodes() As String
        Private _allowAll As Boolean
        Public Sub FromString(ByVal theString As String)
            _validGroupCodes = Nothing
            _allowAll = True
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            theString = Trim(theString)
            If theString.Length = 0 Then Exit Sub
            ' A trimmed value whose first character is Chr(64) also exits here with allow-all and
            ' no code list.
            If theString.Substring(0, 1) = Chr(64) Then Exit Sub
            If theString.Length >= BUFFERSIZE Then
                _validGroupCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString.Substring(0, BUFFERSIZE), 1)
            Else
                _validGroupCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString, 1)
            End If
            _allowAll = (_validGroupCodes Is Nothing)
        End Sub
        Friend Function IsValidGroup(ByVal theGroupCode As String) As Boolean
            If _allowAll = True Then
                IsValidGroup = True
            Else
                For Each strg As String In _validGroupCodes
                    If strg = theGroupCode Then
                        IsValidGroup = True
                        Return IsValidGroup
                    End If
                Next strg
            End If
        End Function
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PPGRPACC", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub
        Public ReadOnly Property AllowAll() As Boolean
            Get
                Return _allowAll
            End Get
        End Property


    End Structure 'USERSEC_PPGRPACC


    ''' <summary>
    ''' Code list that starts from the codes split out of DEFAULTVALUESTRING and is replaced
    ''' wholesale, not merged, by the record's first 50 characters when the record is not blank.
    ''' </summary>
    Friend Structure USERSEC_PP02MAAL
        Public Shared ReadOnly BUFFERSIZE As Integer = 50
        Public Shared ReadOnly DEFAULTVALUESTRING As String = "0123456789A"
        Private _validCodes() As String

        Public Sub FromString(ByVal theString As String)
            ' The default list is set before any exit, so a null or blank record keeps the default
            ' codes.
            _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(DEFAULTVALUESTRING, 1)
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            theString = Trim(theString)
            If theString.Length = 0 Then Exit Sub
            If theString.Length >= BUFFERSIZE Then
                _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString.Substring(0, BUFFERSIZE), 1)
            Else
                _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString, 1)
            End If
        End Sub
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PP02MAAL", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub
        ''' <summary>
        ''' Exact, case-sensitive match against the current list; no match returns False. FromString
        ''' must have run, since before that the list is Nothing.
        ''' </summary>
        Friend Function IsValidCode(ByVal theCode As String) As Boolean
            For Each strg As String In _validCodes
                If strg = theCode Then
                    IsValidCode = True
                    Return IsValidCode
                End If
            Next strg
        End Function

    End Structure 'USERSEC_PP02MAAL


    ''' <summary>
    ''' Same pattern as USERSEC_PP02MAAL, with its own default code string and the PP02MABL record.
    ''' </summary>
    Friend Structure USERSEC_PP02MABL
        Public Shared ReadOnly BUFFERSIZE As Integer = 50
        Public Shared ReadOnly DEFAULTVALUESTRING As String = "123456789ABC"
        Private _validCodes() As String

        Public Sub FromString(ByVal theString As String)
            _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(DEFAULTVALUESTRING, 1)
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            theString = Trim(theString)
            If theString.Length = 0 Then Exit Sub
            If theString.Length >= BUFFERSIZE Then
                _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString.Substring(0, BUFFERSIZE), 1)
            Else
                _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString, 1)
            End If
        End Sub
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PP02MABL", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub
        Friend Function IsValidCode(ByVal theCode As String) As Boolean
            For Each strg As String In _validCodes
                If strg = theCode Then
                    IsValidCode = True
                    Return IsValidCode
                End If
            Next strg
        End Function
    End Structure 'USERSEC_PP02MABL


    ''' <summary>
    ''' Same pattern again for PP02MACL, defaulting to the codes split from "1234567".
    ''' </summary>
    Friend Structure USERSEC_PP02MACL
        Public Shared ReadOnly BUFFERSIZE As Integer = 50
        Public Shared ReadOnly DEFAULTVALUESTRING As String = "1234567"
        Private _validCodes() As String

        Public Sub FromString(ByVal theString As String)
            _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(DEFAULTVALUESTRING, 1)
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            theString = Trim(theString)
            If theString.Length = 0 Then Exit Sub
            If theString.Length >= BUFFERSIZE Then
                _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString.Substring(0, BUFFERSIZE), 1)
            Else
                _validCodes = modGlobal.SplitStringIntoFixedSizeStringArray(theString, 1)
            End If
        End Sub
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PP02MACL", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub
        Friend Function IsValidCode(ByVal theCode As String) As Boolean
            For Each strg As String In _validCodes
                If strg = theCode Then
                    IsValidCode = True
                    Return IsValidCode
                End If
            Next strg
        End Function
    End Structure 'USERSEC_PP02MACL


    ''' <summary>
    ''' Holds one short text value: "Misc" unless the trimmed record is non-blank, in which case its
    ''' first six characters, trimmed again, replace it; for example "Sundry  Items" becomes
    ''' "Sundry".
    ''' </summary>
    Friend Structure USERSEC_PP02MAMD
        Public Shared ReadOnly BUFFERSIZE As Integer = 6
        Public Shared ReadOnly DEFAULTVALUESTRING As String = "Misc"
        Private _value As String

        Public Sub FromString(ByVal theString As String)
            _value = DEFAULTVALUESTRING
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            theString = Trim(theString)
            If theString.Length = 0 Then Exit Sub
            If theString.Length >= BUFFERSIZE Then
                _value = Trim(theString.Substring(0, BUFFERSIZE))
            Else
                _value = Trim(theString)
            End If
        End Sub
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PP02MAMD", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub
        Public ReadOnly Property Value() As String
            Get
                Return _value
            End Get
        End Property
    End Structure 'USERSEC_PP02MAMD

#Region " PP02MARC "
    ''' <summary>
    ''' One range entry: FROMCode takes characters 1-2 and TOCode characters 3-4; the fifth
    ''' character is not read.
    ''' </summary>
    Friend Structure USERSEC_PP02MARC_REC
        Public Shared ReadOnly BUFFERSIZE As Integer = 5
        Public FROMCode As String
        Public TOCode As String
        Private RFU As String
        Private Sub SetDefaults()
            FROMCode = Nothing
            TOCode = Nothing
            RFU = Nothing
        End Sub
        Public Sub FromString(ByVal theString As String)
            SetDefaults()
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            ' A piece shorter than 4 characters makes a Substring throw, which is swallowed, so
            ' FROMCode may be set while TOCode stays Nothing.
            Try
                FROMCode = theString.Substring(0, 2)
                TOCode = theString.Substring(2, 2)
            Catch ex As Exception
            End Try
        End Sub
    End Structure 'USERSEC_PP02MARC_REC

    ''' <summary>
    ''' Allowed-code ranges: the first 50 characters are cut with piece size
    ''' USERSEC_PP02MARC_REC.BUFFERSIZE and each non-blank piece becomes a record, in order; no
    ''' records means every valid code is allowed.
    ''' </summary>
    Friend Structure USERSEC_PP02MARC
        Public Shared ReadOnly BUFFERSIZE As Integer = 50
        Public Records() As USERSEC_PP02MARC_REC
        Private _isAllAllowed As Boolean
        Private Sub SetDefaults()
            Records = Nothing
            _isAllAllowed = True
        End Sub
        Public Sub FromString(ByVal theString As String)
            SetDefaults()
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            ' Longer input is cut to 50; Initialize pads to 50, so from that path the split always
            ' sees exactly 50 characters.
            If theString.Length > BUFFERSIZE Then theString = theString.Substring(0, BUFFERSIZE)
            Dim resultArray() As String = modGlobal.SplitStringIntoFixedSizeStringArray(theString, USERSEC_PP02MARC_REC.BUFFERSIZE)
            If resultArray Is Nothing Then Exit Sub
            Dim recIdx As Integer = 0
            Records = Nothing
            For Each strg As String In resultArray
                If String.IsNullOrEmpty(Trim(strg)) Then Continue For
                Dim newRec As New USERSEC_PP02MARC_REC
                newRec.FromString(strg)
                ReDim Preserve Records(recIdx)
                Records(recIdx) = newRec
                recIdx += 1
            Next

            ' No usable piece leaves Records Nothing, which means allow-all.
            _isAllAllowed = (Records Is Nothing)
        End Sub
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PP02MARC", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub
        Public ReadOnly Property IsAllAllowed() As Boolean
            Get
                Return _isAllAllowed
            End Get
        End Property
        ''' <summary>
        ''' Accepts only exactly two characters that IsNumeric accepts, then tests each range
        ''' inclusively; for example "07" against a record "0510" gives begCode 5 and endCode 10, so
        ''' 7 is inside and the result is True.
        ''' </summary>
        Public Function IsValidCode(ByVal theCode As String) As Boolean
            If String.IsNullOrEmpty(theCode) Then Return False
            If Trim(theCode).Length = 0 Then Return False
            If Not IsNumeric(theCode) Then Return False
            If theCode.Length <> 2 Then Return False
            If _isAllAllowed Then Return True
            ' Records is a public field that callers can replace after FromString, so a Nothing
            ' array is treated as allow-all here too.
            If Records Is Nothing Then Return True
            Dim theNumericCode As Integer = CInt(theCode)

            For Each rec As USERSEC_PP02MARC_REC In Records
                ' Bounds stay -1 when a code fails to convert; a record whose FROMCode converts
                ' but TOCode does not keeps endCode -1 and cannot match a non-negative code.
                Dim begCode As Integer = -1
                Dim endCode As Integer = -1
                Try
                    begCode = CInt(rec.FROMCode)
                    endCode = CInt(rec.TOCode)
                Catch ex As Exception
                End Try
                ' When no range matches, the loop ends and the function returns its default,
                ' False.
                If theNumericCode >= begCode AndAlso theNumericCode <= endCode Then
                    IsValidCode = True
                    Return IsValidCode
                End If
            Next rec
        End Function

    End Structure 'USERSEC_PP02MARC

#End Region

#Region " PP2MAPFH "
    ''' <summary>
    ''' One phone-type entry: the code is the first character, the second is skipped, and the
    ''' description is everything from the third character on.
    ''' </summary>
    Friend Structure USERSEC_PP2MAPFH_REC
        Public Shared ReadOnly BUFFERSIZE As Integer = 10
        Public PhoneTypeCode As String          '1 bytes
        Private RFU1 As String                         '1 byte
        Public PhoneTypeDescription As String   '9 bytes
        Private RFU2 As String

        Private Sub SetDefaults()
            PhoneTypeCode = Nothing
            RFU1 = Nothing
            PhoneTypeDescription = Nothing
            RFU2 = Nothing
        End Sub
        Public Sub FromString(ByVal theString As String)
            Call SetDefaults()
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            'do not trim this string as may have leading space
            Try
                PhoneTypeCode = theString.Substring(0, 1)
                ' With a 10-character piece the description is the remaining 8 characters; a
                ' one-character piece throws here and leaves the description Nothing.
                PhoneTypeDescription = theString.Substring(2)
            Catch ex As Exception
            End Try
        End Sub

    End Structure 'USERSEC_PP2MAPFH_REC

    ''' <summary>
    ''' Home-phone type list: the first 60 characters are cut with piece size
    ''' USERSEC_PP2MAPFH_REC.BUFFERSIZE and each non-blank piece becomes a record; no records means
    ''' every one-character code is allowed.
    ''' </summary>
    Friend Structure USERSEC_PP2MAPFH
        Public Shared ReadOnly BUFFERSIZE As Integer = 60
        Public Records() As USERSEC_PP2MAPFH_REC
        Private _isAllAllowed As Boolean

        Private Sub SetDefaults()
            Records = Nothing
            _isAllAllowed = True
        End Sub

        Public Sub FromString(ByVal theString As String)
            SetDefaults()
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            ' Longer input is cut to 60; Initialize only pads to 50, so a shorter record simply
            ' gives fewer pieces.
            If theString.Length > BUFFERSIZE Then theString = theString.Substring(0, BUFFERSIZE)
            Dim resultArray() As String = modGlobal.SplitStringIntoFixedSizeStringArray(theString, USERSEC_PP2MAPFH_REC.BUFFERSIZE)
            If resultArray Is Nothing Then Exit Sub
            Dim recIdx As Integer = 0
            Records = Nothing
            For Each strg As String In resultArray
                If String.IsNullOrEmpty(strg) = True OrElse Trim(strg).Length = 0 Then Continue For
                Dim newRec As New USERSEC_PP2MAPFH_REC
                newRec.FromString(strg)
                _isAllAllowed = False
                ReDim Preserve Records(recIdx)
                Records(recIdx) = newRec
                recIdx += 1
            Next

            _isAllAllowed = (Records Is Nothing)
        End Sub

        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PP2MAPFH", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub


        Public ReadOnly Property IsAllAllowed() As Boolean
            Get
                Return _isAllAllowed
            End Get
        End Property
        ''' <summary>
        ''' Only one-character, non-blank codes pass; matching ignores case, so "h" matches a record
        ''' code "H". Unmatched codes return False.
        ''' </summary>
        Public Function IsValidCode(ByVal theCode As String) As Boolean
            If String.IsNullOrEmpty(theCode) Then Return False
            If Trim(theCode).Length = 0 Then Return False
            If theCode.Length <> 1 Then Return False
            If _isAllAllowed Then Return True
            If Records Is Nothing Then Return True

            For Each rec As USERSEC_PP2MAPFH_REC In Records
                If rec.PhoneTypeCode IsNot Nothing AndAlso rec.PhoneTypeCode.ToUpper = theCode.ToUpper Then
                    IsValidCode = True
                    Return IsValidCode
                End If
            Next rec
        End Function

    End Structure 'USERSEC_PP2MAPFH
#End Region

#Region " PP2MAPFW "
    ''' <summary>
    ''' Work-phone counterpart of USERSEC_PP2MAPFH_REC with the same layout: code in the first
    ''' character, description from the third.
    ''' </summary>
    Friend Structure USERSEC_PP2MAPFW_REC
        Public Shared ReadOnly BUFFERSIZE As Integer = 10

        Public PhoneTypeCode As String          '1 bytes
        Private RFU1 As String                         '1 byte
        Public PhoneTypeDescription As String   '9 bytes
        Private RFU2 As String

        Private Sub SetDefaults()
            PhoneTypeCode = Nothing
            RFU1 = Nothing
            PhoneTypeDescription = Nothing
            RFU2 = Nothing
        End Sub
        Public Sub FromString(ByVal theString As String)
            Call SetDefaults()
            If String.IsNullOrEmpty(theString) = True Then Exit Sub

            Try
                PhoneTypeCode = theString.Substring(0, 1)
                PhoneTypeDescription = theString.Substring(2)
            Catch ex As Exception
            End Try
        End Sub

    End Structure 'USERSEC_PP2MAPFW_REC

    ''' <summary>
    ''' Same list logic as USERSEC_PP2MAPFH, fed from the PP2MAPFW record.
    ''' </summary>
    Friend Structure USERSEC_PP2MAPFW
        Public Shared ReadOnly BUFFERSIZE As Integer = 60
        Public Records() As USERSEC_PP2MAPFW_REC
        Private _isAllAllowed As Boolean

        Private Sub SetDefaults()
            Records = Nothing
            _isAllAllowed = True
        End Sub

        Public Sub FromString(ByVal theString As String)
            SetDefaults()
            If String.IsNullOrEmpty(theString) = True Then Exit Sub
            If theString.Length > BUFFERSIZE Then theString = theString.Substring(0, BUFFERSIZE)
            Dim resultArray() As String = modGlobal.SplitStringIntoFixedSizeStringArray(theString, USERSEC_PP2MAPFW_REC.BUFFERSIZE)
            If resultArray Is Nothing Then Exit Sub
            Dim recIdx As Integer = 0
            Records = Nothing
            For Each strg As String In resultArray
                If String.IsNullOrEmpty(strg) = True OrElse Trim(strg).Length = 0 Then Continue For
                Dim newRec As New USERSEC_PP2MAPFW_REC
                newRec.FromString(strg)
                _isAllAllowed = False
                ReDim Preserve Records(recIdx)
                Records(recIdx) = newRec
                recIdx += 1
            Next

            _isAllAllowed = (Records Is Nothing)
        End Sub

        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("PP2MAPFW", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub

        Public ReadOnly Property IsAllAllowed() As Boolean
            Get
                Return _isAllAllowed
            End Get
        End Property
        ''' <summary>
        ''' Same rules as the home-phone check: exactly one non-blank character, case-insensitive
        ''' match, False when unmatched.
        ''' </summary>
        Public Function IsValidCode(ByVal theCode As String) As Boolean
            If String.IsNullOrEmpty(theCode) Then Return False
            If Trim(theCode).Length = 0 Then Return False
            If theCode.Length <> 1 Then Return False
            If _isAllAllowed Then Return True
            If Records Is Nothing Then Return True

            For Each rec As USERSEC_PP2MAPFW_REC In Records
                If rec.PhoneTypeCode IsNot Nothing AndAlso rec.PhoneTypeCode.ToUpper = theCode.ToUpper Then
                    IsValidCode = True
                    Return IsValidCode
                End If
            Next rec
        End Function

    End Structure 'USERSEC_PP2MAPFW


#End Region

    ''' <summary>
    ''' One field-entry rule laid out as an 8-character field name, a 2-character entry option and a
    ''' 30-character preset value. AllowAll is True only for a record reset by SetDefaults and not
    ''' then filled from text.
    ''' </summary>
    Friend Structure USERSEC_MAFO_DI_NO_REC
        Public Shared ReadOnly BUFFERSIZE As Integer = 40
        Private _allowAll As Boolean                        'whether allow all access or not
        Public FieldName As String                          '8 bytes
        Public FieldEntryOption As String                   '2 bytes
        Public PresetValue As String                        '30 bytes

        Public Sub SetDefaults()
            FieldName = Nothing
            FieldEntryOption = Nothing
            PresetValue = Nothing
            _allowAll = True
        End Sub
        Public Sub FromString(ByVal theString As String)
            Call SetDefaults()
            If String.IsNullOrEmpty(theString) = True Then Exit Sub

            Try
                ' Cleared before slicing, so any non-empty input marks the rule as restrictive
                ' even when too short; a short string throws at the first slice that overruns,
                ' keeping the fields already set and leaving the rest Nothing.
                _allowAll = False
                FieldName = theString.Substring(0, 8)
                FieldEntryOption = theString.Substring(8, 2)
                PresetValue = theString.Substring(10, 30)
            Catch ex As Exception
            End Try
        End Sub
        Public ReadOnly Property AllowAll() As Boolean
            Get
                Return _allowAll
            End Get
        End Property

    End Structure 'USERSEC_MAFO_DI_NO_REC

    ''' <summary>
    ''' Per-district entry rules for the eleven names in ApplicableFields, each padded to 8
    ''' characters so it lines up with the record's field-name slice and serves as a dictionary key.
    ''' </summary>
    Friend Structure USERSEC_MAFO_DI_NN
        Public Shared ReadOnly ApplicableFields() As String = _
            {"STREET  ", "ADRXXX  ", "CITY    ", "STATE   ", "ZIP     ", "PHONEXXX", _
             "HIREDT  ", "BIRTHDT ", "EMPTYPE ", "SEX     ", "ETHNIC  "}
        Private _District As String
        Private _Records As Dictionary(Of String, USERSEC_MAFO_DI_NO_REC)

        ''' <summary>
        ''' Rebuilds _Records from scratch: reads MAFO plus district plus 01 upward until the first
        ''' blank record, then MAFO0001 upward the same way, and picks one rule per applicable
        ''' field. A null or non-two-character district clears _District and returns, leaving any
        ''' earlier _Records in place.
        ''' </summary>
        Public Sub InitializeForDistrict(ByVal theDistrict As String)
            If String.IsNullOrEmpty(theDistrict) Then _District = Nothing : Return
            If theDistrict.Length <> 2 Then _District = Nothing : Return
            _District = theDistrict
            _Records = New Generic.Dictionary(Of String, USERSEC_MAFO_DI_NO_REC)
            Dim DINOArray() As USERSEC_MAFO_DI_NO_REC = Nothing
            Dim DINNArray() As USERSEC_MAFO_DI_NO_REC = Nothing
            Dim recIdx As Integer = 0
            For Idx As Integer = 1 To 99
                Dim recNo As String = Format(Idx, "00")
                ' These records are not padded, so a short record yields a partly filled rule, as
                ' USERSEC_MAFO_DI_NO_REC.FromString describes.
                Dim usersecString As String = ProcessRequestForUSERSEC("MAFO" & theDistrict & recNo, 1, 70)
                If String.IsNullOrEmpty(usersecString) OrElse Trim(usersecString).Length = 0 Then
                    Exit For
                End If

                Dim newRec As New USERSEC_MAFO_DI_NO_REC
                newRec.FromString(usersecString)

                ReDim Preserve DINOArray(recIdx)
                DINOArray(recIdx) = newRec
                recIdx += 1
            Next

            ' The second pass loads the "00" rule set, which is searched only when the district
            ' has no records at all.
            recIdx = 0
            For Idx As Integer = 1 To 99
                Dim recNo As String = Format(Idx, "00")
                Dim usersecString As String = ProcessRequestForUSERSEC("MAFO" & "00" & recNo, 1, 70)
                If String.IsNullOrEmpty(usersecString) OrElse Trim(usersecString).Length = 0 Then
                    Exit For
                End If

                Dim newRec As New USERSEC_MAFO_DI_NO_REC
                newRec.FromString(usersecString)

                ReDim Preserve DINNArray(recIdx)
                DINNArray(recIdx) = newRec
                recIdx += 1
            Next

            ' Every applicable field gets an entry. A field with no matching rule gets a default
            ' record whose AllowAll is True.
            For Each strg As String In ApplicableFields
                Dim resultRec As New USERSEC_MAFO_DI_NO_REC
                resultRec.SetDefaults()

                ' When the district has any records, only they are searched; a field missing from
                ' them keeps the default allow-all record and the "00" set is not consulted.
                If DINOArray IsNot Nothing Then
                    For Idx As Integer = 0 To UBound(DINOArray)
                        If Not String.IsNullOrEmpty(DINOArray(Idx).FieldName) Then
                            ' Both strings are 8 characters, so Contains here amounts to an exact
                            ' match on the padded name, such as "ZIP     ".
                            If DINOArray(Idx).FieldName.Contains(strg) Then
                                resultRec = DINOArray(Idx)
                                Exit For
                            End If
                        End If
                    Next
                ElseIf DINNArray IsNot Nothing Then
                    For Idx As Integer = 0 To UBound(DINNArray)
                        If Not String.IsNullOrEmpty(resultRec.FieldName) Then
                            Exit For
                        End If
                        If Not String.IsNullOrEmpty(DINNArray(Idx).FieldName) Then
                            If DINNArray(Idx).FieldName.Contains(strg) Then
                                resultRec = DINNArray(Idx)
                                Exit For
                            End If
                        End If
                    Next
                End If
                _Records.Add(strg, resultRec)
            Next
        End Sub
        Public ReadOnly Property Records() As Dictionary(Of String, USERSEC_MAFO_DI_NO_REC)
            Get
                Return _Records
            End Get
        End Property
        Public ReadOnly Property District() As String
            Get
                Return _District
            End Get
        End Property
        ''' <summary>
        ''' Reloads the rules for theDistrict on every call, replacing this structure's _District
        ''' and _Records, then looks up the field. Invalid input returns a blank record whose
        ''' AllowAll is False, not the allow-all default.
        ''' </summary>
        Public Function GetForDistrictFieldName(ByVal theDistrict As String, ByVal theFieldName As String) As USERSEC_MAFO_DI_NO_REC
            Dim resultRec As New USERSEC_MAFO_DI_NO_REC

            If String.IsNullOrEmpty(theDistrict) Then Return resultRec
            If theDistrict.Length <> 2 Then Return resultRec
            If String.IsNullOrEmpty(theFieldName) Then Return resultRec
            If Trim(theFieldName).Length = 0 Then Return resultRec

            ' Names longer than 8 characters after trimming are cut to their first 8 characters;
            ' shorter ones go through GetFixedLengthString with a space and length 8 to meet the
            ' 8-character keys.
            If Trim(theFieldName).Length > 8 Then
                theFieldName = theFieldName.Substring(0, 8)
            Else
                theFieldName = GetFixedLengthString(theFieldName, 8, Space(1), True)
            End If
            Call InitializeForDistrict(theDistrict)

            If _Records IsNot Nothing Then
                If _Records.ContainsKey(theFieldName) = True Then
                    resultRec = _Records.Item(theFieldName)
                End If
            End If
            Return resultRec
        End Function

    End Structure 'USERSEC_MAFO_DI_NN

    ''' <summary>
    ''' Add-employee permission, reread from PPSECADD on every call so it reflects the server's
    ''' current value.
    ''' </summary>
    Friend Structure USERSEC_PPSECADD
        Private _value As String
        Private Sub Initialize()
            _value = ProcessRequestForUSERSEC("PPSECADD", 1, 70).PadRight(50, " "c)
        End Sub
        Public Function GetValue() As String
            Initialize()
            Return _value
        End Function
        ''' <summary>
        ''' A blank record allows adding; otherwise only "W" in any case allows it, so "R" gives
        ''' False. The padding added by Initialize is trimmed away before the test.
        ''' </summary>
        Public Function IsAddEmployeeAllowed() As Boolean
            Dim result As Boolean = True
            Initialize()
            Dim theString As String = Trim(_value)
            If String.IsNullOrEmpty(theString) = False AndAlso theString.ToUpper <> "W" Then result = False
            Return result
        End Function

    End Structure 'USERSEC_PPSECADD

    ''' <summary>
    ''' Data-form IDs a user may add: after Initialize, slot 0 holds "MA ", followed by 3-character
    ''' IDs split from the HREMADD record.
    ''' </summary>
    Friend Structure USERSEC_HREMADD
        Public Shared ReadOnly BUFFERSIZE As Integer = 60
        Private _DataFormIDs() As String

        Private Sub SetDefaults()
            ReDim _DataFormIDs(0)
            _DataFormIDs(0) = "MA "
        End Sub
        Private Sub FromString(ByVal theString As String)
            SetDefaults()
            theString = Trim(theString)
            If String.IsNullOrEmpty(theString) Then Exit Sub
            Dim theArray() As String = modGlobal.SplitStringIntoFixedSizeStringArray(theString, 3)
            If theArray Is Nothing Then Exit Sub
            If theArray.Length = 0 Then Exit Sub
            '_DataFormIDs(0) == "MA ", always grant

            For Idx As Integer = 1 To theArray.Length - 1
                ' The loop starts at 1, so the record's first 3-character piece is skipped and
                ' piece n is stored at slot n.
                ReDim Preserve _DataFormIDs(Idx)
                _DataFormIDs(Idx) = theArray(Idx)
            Next
        End Sub
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("HREMADD", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub

        ''' <summary>
        ''' Nothing until Initialize has run, since only SetDefaults creates the array.
        ''' </summary>
        Public ReadOnly Property DataFormIDs() As String()
            Get
                Return _DataFormIDs
            End Get
        End Property

    End Structure 'USERSEC_HREMADD

    ''' <summary>
    ''' District defaults for new employees, fetched from the server by GetForDistrict; the shared
    ''' flags and shared result allow only one request at a time across all instances.
    ''' </summary>
    Friend Structure USERSEC_PP02DE
        Private Shared _IsSearching As Boolean
        Private Shared _IsProcessing As Boolean
        Private Shared _getForDistrictResult As USERSEC_PP02DE

        Public Shared ReadOnly BUFFERSIZE As Integer = 50

        Public DefaultCity As String                    '18 bytes
        Public DefaultState As String                   '2 bytes
        Public DefaultZipCode As String                 '10 bytes
        Public DefaultAreaCode As String                '3 bytes
        Public DefaultEthnicCode As String              '2 bytes
        Public DefaultEmployeeTypeCode As String        '2 bytes
        Public DefaultRestrictAddressFlag As Boolean    '1 byte
        Public DefaultRestrictPhoneFlag As Boolean      '1 byte
        Public DefaultFringeFlag As Boolean             '1 byte
        Public DefaultHandicappedFlag As Boolean        '1 byte
        Public DefaultVeteranFlag As Boolean            '1 byte
        Public DefaultCitizenOfCountryFlag As String    '2 bytes
        Public DefaultLangaugeCodeFlag As String        '2 bytes
        Public DefaultLoyaltyOathFlag As Boolean        '1 byte
        Private RFU As String

        ''' <summary>
        ''' Only the state and five of the flags get defaults; the text fields stay Nothing when the
        ''' record is blank.
        ''' </summary>
        Private Sub SetDefaults()
            DefaultState = "CA"
            DefaultRestrictAddressFlag = False
            DefaultRestrictPhoneFlag = False
            DefaultFringeFlag = False
            DefaultHandicappedFlag = False
            DefaultVeteranFlag = False
        End Sub
        Private Sub FromString(ByVal theString As String)
            Call SetDefaults()
            If String.IsNullOrEmpty(Trim(theString)) = True Then Exit Sub
            ' The first 8 characters are skipped and the rest is read as a 50-character layout:
            ' city 18, state 2, zip 10, area code 3, ethnic 2, employee type 2, five flags,
            ' citizen 2, language 2, loyalty oath 1.
            If theString.Length < 9 Then Exit Sub
            theString = theString.Substring(8)
            If theString.Length > BUFFERSIZE Then theString = theString.Substring(0, BUFFERSIZE)
            ' A record too short for a slice throws, is swallowed, and keeps every field set
            ' before that point; a 9-character record leaves one character after the skip, so the
            ' city slice fails and only the defaults remain.
            Try
                DefaultCity = Trim(theString.Substring(0, 18))
                Dim state As String = Trim(theString.Substring(18, 2))
                ' The state keeps "CA" unless the record holds two non-blank characters there.
                If state <> Nothing AndAlso state.Length = 2 Then
                    DefaultState = state
                End If
                DefaultZipCode = theString.Substring(20, 10)
                DefaultAreaCode = theString.Substring(30, 3)
                DefaultEthnicCode = theString.Substring(33, 2)
                DefaultEmployeeTypeCode = theString.Substring(35, 2)
                ' Each flag is True only for "Y" or "y"; any other character, a space included,
                ' gives False.
                DefaultRestrictAddressFlag = IIf(theString.Substring(37, 1).ToUpper = "Y", True, False)
                DefaultRestrictPhoneFlag = IIf(theString.Substring(38, 1).ToUpper = "Y", True, False)
                DefaultFringeFlag = IIf(theString.Substring(39, 1).ToUpper = "Y", True, False)
                DefaultHandicappedFlag = IIf(theString.Substring(40, 1).ToUpper = "Y", True, False)
                DefaultVeteranFlag = IIf(theString.Substring(41, 1).ToUpper = "Y", True, False)
                DefaultCitizenOfCountryFlag = theString.Substring(42, 2)
                DefaultLangaugeCodeFlag = theString.Substring(44, 2)
                DefaultLoyaltyOathFlag = IIf(theString.Substring(46, 1).ToUpper = "Y", True, False)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Sends one read request for the key district plus "PP02DE" and waits, pumping DoEvents,
        ''' until ProcessGetForDistrict or HandleTimeout clears the flags. A call made while one is
        ''' pending shows a message and returns a blank structure; after a timeout the result is
        ''' also blank, since it is reset before sending.
        ''' </summary>
        Public Shared Function GetForDistrict(ByRef SearchSocket As QSSSocketProxy, ByVal theDistrict As String) As USERSEC_PP02DE
            If _IsSearching = True OrElse _IsProcessing = True Then
                MsgBox("A previous request is being resolved. Current function call will be discarded", _
                MsgBoxStyle.Critical, "Server Busy")
                Return Nothing
            End If
            Dim usEnt As New Text.StringBuilder(60)
            usEnt.Append(theDistrict)
            usEnt.Append("PP02DE")
            Dim theKey As String = usEnt.ToString
            ' Prepares the shared callback object to cache received records, which
            ' ProcessGetForDistrict reads back through EntryPoint._SCB.Records.
            EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            EntryPoint._SCB.ResetRecords()
            EntryPoint._SCB.SuppressStatus = True
            ' Handlers are added per request and removed by whichever callback fires first, so
            ' each request is answered once.
            AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetForDistrict
            AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            _IsSearching = True
            _getForDistrictResult = Nothing
            SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")

            SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "03", "01", "00", "N", theKey))
            ' Two loops are needed because the callback sets _IsProcessing before clearing
            ' _IsSearching; the second loop holds the return until FromString has filled the
            ' result.
            Do While _IsSearching = True
                Application.DoEvents()
            Loop

            Do While _IsProcessing = True
                Application.DoEvents()
            Loop
            Return _getForDistrictResult
        End Function

        ''' <summary>
        ''' Timeout path: removes both handlers, ignoring failures, and clears both flags so the
        ''' waiting loops end with the blank result.
        ''' </summary>
        Private Shared Sub HandleTimeout(ByVal sender As Object)
            Try : RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetForDistrict : Catch ex As Exception : End Try
            Try : RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
            _IsSearching = False
            _IsProcessing = False
        End Sub
        Private Shared Sub ProcessGetForDistrict(ByVal sender As Object, ByRef MH As QSSSocketProxy.MessageHeaderNET, _
        ByVal strInfo As String, ByVal ServerReqStatus As QSSSocketProxy.ServerRequestStatus)
            ' Handlers come off first so a later receive or timeout cannot run this again for the
            ' same request.
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetForDistrict
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            _IsProcessing = True
            _IsSearching = False
            Dim records() As String = EntryPoint._SCB.Records
            Dim resultString As String = Nothing
            ' Only the first cached record is parsed; if it is Nothing, FromString gets Nothing
            ' and the result holds only its defaults, such as state "CA".
            If records(LBound(records)) IsNot Nothing Then
                resultString = records(0)
            End If
            Application.DoEvents()
            _getForDistrictResult = Nothing
            _getForDistrictResult.FromString(resultString)
            _IsProcessing = False
            Return
        End Sub

    End Structure 'USERSEC_PP02DE

    ''' <summary>
    ''' SSN-change permission, reread from PPSECXSSN on every call.
    ''' </summary>
    Friend Structure USERSEC_PPSECXSSN
        Private _value As String
        Private Sub Initialize()
            _value = ProcessRequestForUSERSEC("PPSECXSSN", 1, 70).PadRight(50, " "c)
        End Sub
        Public Function GetValue() As String
            Initialize()
            Return _value
        End Function
        ''' <summary>
        ''' Unlike the add-employee check, a blank record denies: only "W" in any case allows a
        ''' change.
        ''' </summary>
        Public Function IsSSNChangeAllowed() As Boolean
            Dim result As Boolean = False
            Initialize()
            Dim theString As String = Trim(_value)
            If String.IsNullOrEmpty(theString) = False AndAlso theString.ToUpper = "W" Then result = True
            Return result
        End Function

    End Structure 'USERSEC_PPSECXSSN


    ''' <summary>
    ''' Restricted Gender Entries for Gender field (HRGENDER)
    ''' </summary>
    ''' <remarks>
    ''' Position 1 = N
    ''' Position 2 = X
    ''' Position 3 = GB
    ''' </remarks>
    Public Class USERSEC_HRGENDER
        ''' <summary>
        ''' Set by the shared constructor on first use of the class; the public setters can change
        ''' them later for every caller.
        ''' </summary>
        Private Shared _AllowN As Boolean
        Private Shared _AllowX As Boolean
        Private Shared _AllowGB As Boolean
        Shared Sub New()
            Parse(ProcessRequestForUSERSEC("HRGENDER", 1, 70))
        End Sub

        ''' <summary>
        ''' Reads the first three characters, each enabling its option when it is "Y" or "y"; "YNY"
        ''' gives AllowN True, AllowX False, AllowGB True. A null or empty record leaves all three
        ''' False.
        ''' </summary>
        Private Shared Sub Parse(p1 As String)
            On Error Resume Next
            If String.IsNullOrEmpty(p1) Then Exit Sub
            ' Padding to 3 lets a record shorter than three characters leave the missing options
            ' False instead of failing.
            p1 = p1.PadRight(3, " "c)
            AllowN = ("Yy").Contains(p1.Substring(0, 1))
            AllowX = ("Yy").Contains(p1.Substring(1, 1))
            AllowGB = ("Yy").Contains(p1.Substring(2, 1))
        End Sub

        ''' <summary>
        ''' Allow 'N' sex entry, in addition to M and F
        ''' </summary>
        Public Shared Property AllowN As Boolean
            Get
                Return _AllowN
            End Get
            Set(value As Boolean)
                _AllowN = value
            End Set
        End Property

        ''' <summary>
        ''' Allow 'X' sex entry, in addition to M and F
        ''' </summary>
        Public Shared Property AllowX As Boolean
            Get
                Return _AllowX
            End Get
            Set(value As Boolean)
                _AllowX = value
            End Set
        End Property

        ''' <summary>
        ''' If enabled, the allowed Gender entries are 'M', 'F', 'B' and 'G' only.
        ''' </summary>
        Public Shared Property AllowGB As Boolean
            Get
                Return _AllowGB
            End Get
            Set(value As Boolean)
                _AllowGB = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a list model of the valid Gender entries based on the security settings
        ''' </summary>
        Public Shared ReadOnly Property ValidEntries As List(Of String)
            Get
                ' Built new on each read in a fixed order, M and F first, then X, N, B and G as
                ' enabled; with "YNY" the list is M, F, N, B, G.
                Dim result As New List(Of String)({"M", "F"})
                With result
                    If AllowX Then .Add("X")
                    If AllowN Then .Add("N")
                    If AllowGB Then .AddRange(New List(Of String)({"B", "G"}))
                End With
                Return result
            End Get
        End Property
    End Class


#Region " USERSEC_APUPDT "

    ''' <summary>
    ''' Automatic-payment permissions parsed from a 6-character record, read either by key through
    ''' the constructor or from APUPDT through Initialize.
    ''' </summary>
    Friend Structure USERSEC_APUPDT
#Region " Declarations "
        Public CanAccessAPD As Boolean
        Public CanAccessCU As String
        Public CanSetupAPD As String
        Public CanChangeAPDABANumber As String
        Public CanChangeAPDAccountNumber As String
        Public CanChangeAPDHoldStatus As Boolean

        Public Shared ReadOnly BUFFERSIZE As Integer = 6
#End Region

#Region " Creator "
        ''' <summary>
        ''' Reads the record for the given key without padding; FromString then pads or cuts it to 6
        ''' characters.
        ''' </summary>
        Public Sub New(ByVal key As String)
            ' Me = New USERSEC_APUPDT  (VB cannot assign Me; a new structure already starts blank)
            Dim BufferString As String = ProcessRequestForUSERSEC(key, 1, 70)
            Me.FromString(BufferString)
        End Sub
#End Region

#Region " Methods "
        ''' <summary>
        ''' The padding to 50 is cut back to 6 characters in FromString.
        ''' </summary>
        Public Sub Initialize()
            Dim resultString As String = ProcessRequestForUSERSEC("APUPDT", 1, 70).PadRight(50, " "c)
            FromString(resultString)
        End Sub

        ''' <summary>
        ''' Resets the first three fields, uppercases, then reads one character per position: 1 "Y"
        ''' grants access, 2 is the CU code ("X" when blank), 3 a setup level 0-6, 4 and 5 are kept
        ''' as given, 6 "Y" sets hold status. "ya7nn " gives True, "A", "0", "N", "N", False.
        ''' </summary>
        Public Sub FromString(ByVal theString As String)
            Me.CanAccessAPD = False
            Me.CanSetupAPD = "0"
            Me.CanAccessCU = "X"
            theString = theString.ToUpper
            ' On an empty string the last three fields are not reset and keep whatever they held
            ' before.
            If String.IsNullOrEmpty(theString) = True OrElse theString.Length < 1 Then Return
            If theString.Length > BUFFERSIZE Then theString = theString.Substring(0, BUFFERSIZE)
            If theString.Length < BUFFERSIZE Then theString = theString.PadRight(BUFFERSIZE, " "c)
            Dim ChrA() As Char = theString.ToCharArray
            Try
                Me.CanAccessAPD = (CStr(ChrA(0)) = "Y")
                If CStr(ChrA(1)).Trim = "" Then
                    Me.CanAccessCU = "X"
                Else
                    Me.CanAccessCU = CStr(ChrA(1))
                End If
                Me.CanSetupAPD = CStr(ChrA(2))
                ' Any setup character outside 0-6, a blank included, falls back to "0".
                If "0123456".IndexOf(Me.CanSetupAPD) = -1 Then Me.CanSetupAPD = "0"
                Me.CanChangeAPDABANumber = CStr(ChrA(3))
                Me.CanChangeAPDAccountNumber = CStr(ChrA(4))
                Me.CanChangeAPDHoldStatus = (CStr(ChrA(5)) = "Y")

            Catch ex As Exception
            End Try
        End Sub
#End Region

    End Structure
#End Region


End Class

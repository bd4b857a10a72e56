Imports QSSSystem.QSSNetBase

Partial Friend Class UserSecurityManager

    ''' <summary>
    ''' EID (Enhanced ID) security definition (EIDDEFXX, 00-99)
    ''' </summary>
    ''' <remarks>
    ''' <para>
    ''' Pos 1-4, Identifier
    ''' </para>
    ''' <para>
    ''' Pos 5-6, Maximum Field Length (In Alpha)
    ''' </para>
    '''<para>
    ''' Pos 7-9, Owning District Number
    ''' </para>
    '''<para>
    ''' Pos 10-29, Description
    ''' </para>
    '''<para>
    ''' Pos 30 - Pos 60, Same as pos 1-30, 2nd 'slot' in EIDDEF record
    ''' </para>
    '''<para>
    ''' Enhanced ID, Ident field length is increased from 1 to 4 char to 
    ''' [0-9]{1}[A-Z]{3}, or the special EID codes.
    ''' </para>
    ''' </remarks>
    Public Class USERSEC_EIDEF_REC
        ''' <summary>
        ''' One 30-character slot of an EIDDEF record. Each 60-character record holds two slots.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 30
        Public Shared ReadOnly SpecialCodes() As String = {"I1", "I2", "I3", "I4", "I5", "I6", "I8", "I9"}
        Public ID As String                 '4 bytes
        Public MaxIDLen As Integer          '2 bytes
        Public OwningDistrict As String     '3 bytes
        Public Desc As String               '20 bytes
        Public Editable As Boolean          '1 byte

        ''' <summary>
        ''' An empty string leaves every field at its default, with ID Nothing.
        ''' </summary>
        Public Sub New(ByVal str As String)
            If String.IsNullOrEmpty(str) Then Exit Sub

            If str.Length < SIZE Then str.PadRight(SIZE, " "c)

            ' The ID keeps its 4-character width, trailing spaces included. Dictionary lookups
            ' must pass the same padded form.
            Me.ID = ProcessSpecialCode(str.Substring(0, 4))
            ' A non-numeric length leaves MaxIDLen at 0.
            Integer.TryParse(str.Substring(4, 2), Me.MaxIDLen)
            Me.OwningDistrict = str.Substring(6, 3)
            Me.Desc = str.Substring(9, 20)
            Me.Editable = HPYesNoToBoolean(str.Substring(29, 1))
        End Sub

        ''' <summary>
        ''' The special codes are lower-cased so that the same input always gives the same key
        ''' here and in USERSEC_EIDACCESS_SPEC. For example, "I1  " becomes "i1  " with its
        ''' spaces kept.
        ''' </summary>
        Public Shared Function ProcessSpecialCode(id As String) As String
            On Error Resume Next
            If String.IsNullOrEmpty(id) Then Return id
            ' The Trim applies only to the lookup. The returned ID keeps its padding.
            If Array.IndexOf(USERSEC_EIDEF_REC.SpecialCodes, Trim(id)) >= 0 Then
                id = id.ToLower
            End If
            Return id
        End Function

        ''' <summary>
        ''' Returns True if the EIDDEF ID is valid for the given districts
        ''' </summary>
        ''' <param name="dist">District to check</param>
        ''' <returns></returns>
        Public Function IsValidForDistrict(dist As String) As Boolean
            Try
                Dim _owning As Integer = 0
                Dim _given As Integer = 0
                Integer.TryParse(OwningDistrict, _owning)
                ' A blank, zero or non-numeric owning district makes the ID valid in every
                ' district.
                If _owning = 0 Then Return True

                ' The comparison is numeric, so owner "005" matches "05" or "5". A non-numeric
                ' district gives 0 and never matches a non-zero owner.
                Integer.TryParse(dist, _given)
                Return _owning = _given
            Catch ex As Exception
            End Try
            Return False
        End Function

    End Class 'USERSEC_EIDEF_REC


    ''' <summary>
    ''' Manages the User Security for EIDDEFXX ID definitions.
    ''' </summary>
    ''' <remarks>
    ''' References to a valid ID must only be taken from EIDDEFXX
    ''' </remarks>
    Public Class USERSEC_EIDEFXX
        ''' <summary>
        ''' Every defined EID, loaded once by the shared constructor and keyed by the padded,
        ''' case-sensitive ID.
        ''' </summary>
        Public Shared ReadOnly SpecialCodes() As String = {"I1", "I2", "I3", "I4", "I5", "I6", "I8", "I9"}
        Public Shared ItemDic As New Dictionary(Of String, USERSEC_EIDEF_REC)     ''Key is the ID/Identifier, Value is the record object

        Shared Sub New()
            Dim key As String = Nothing
            Dim resultString As String = Nothing

            Dim EidItem As USERSEC_EIDEF_REC = Nothing
            Dim IDX As Integer = 0
            ' Reads EIDDEF00 to EIDDEF99 and stops at the first blank record, so definitions
            ' after a gap are not loaded.
            Do
                key = "EIDDEF" & Format(IDX, "00")
                resultString = ProcessRequestForUSERSEC(key, 1, 70).PadRight(60, " "c)

                If String.IsNullOrEmpty(Trim(resultString)) Then Exit Do    ''First blank record ends section

                ' Both 30-character halves are parsed. The padding to 60 keeps the second
                ' Substring in range.
                EidItem = New USERSEC_EIDEF_REC(resultString.Substring(0, 30))
                ' The first definition of an ID wins. Slots with a blank ID and later
                ' duplicates are dropped.
                If EidItem IsNot Nothing AndAlso String.IsNullOrEmpty(Trim(EidItem.ID)) = False AndAlso ItemDic.ContainsKey(EidItem.ID) = False Then
                    ItemDic.Add(EidItem.ID, EidItem)    ''Add to dic
                End If

                EidItem = New USERSEC_EIDEF_REC(resultString.Substring(30, 30))
                If EidItem IsNot Nothing AndAlso String.IsNullOrEmpty(Trim(EidItem.ID)) = False AndAlso ItemDic.ContainsKey(EidItem.ID) = False Then
                    ItemDic.Add(EidItem.ID, EidItem)    ''Add to dic
                End If

                IDX += 1
            Loop Until IDX > 99
        End Sub

        ''' <summary>
        ''' Returns True if given string is a valid ID/Identifier defined in EIDDEF##
        ''' </summary>
        ''' <param name="id">ID to check</param>
        Public Shared Function IsIDValid(id As String) As Boolean
            ' The match is exact, including case and trailing spaces.
            If String.IsNullOrEmpty(Trim(id)) Then Return False
            If USERSEC_EIDEFXX.ItemDic.Count <= 0 Then Return False
            Return USERSEC_EIDEFXX.ItemDic.ContainsKey(id)
        End Function

        ''' <summary>
        ''' Retrieves the EID def record for the given ID. Returns nothing if the ID is invalid.
        ''' </summary>
        ''' <param name="id"></param>
        ''' <returns></returns>
        Public Shared ReadOnly Property Item(ByVal id As String) As USERSEC_EIDEF_REC
            Get
                If IsIDValid(id) = False Then Return Nothing
                Return USERSEC_EIDEFXX.ItemDic(id)
            End Get
        End Property

        ''' <summary>
        ''' Returns the total number of valid EID defined IDs
        ''' </summary>
        ''' <returns></returns>
        Public Shared ReadOnly Property Count As Integer
            Get
                Return USERSEC_EIDEFXX.ItemDic.Count
            End Get
        End Property

        ''' <summary>
        ''' Retrieves a 0 index-based array of the valid EID def record objects
        ''' </summary>
        ''' <returns></returns>
        Public Shared ReadOnly Property ItemsArray As USERSEC_EIDEF_REC()
            Get
                ' Returns Nothing, not an empty array, when no IDs are defined.
                If Count <= 0 Then Return Nothing
                Dim result(Count - 1) As USERSEC_EIDEF_REC
                ItemDic.Values.CopyTo(result, 0)
                Return result
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Encapsulates EIDXXXXXA/C/NDF access specification (5 bytes)
    ''' [0-9]{1}[A-Z]{3} 4 bytes, access spec is 1 byte
    ''' </summary>
    ''' <remarks>
    ''' Position 1 thru 4 ID.
    ''' Position 5 Access Specification of AccessToDefine field
    ''' - 0 No Access
    ''' - 1 All Access
    ''' - 2 Change Only
    ''' - 3 Comments Only
    ''' - 4 Assign and Comments Only
    ''' </remarks>
    Public Class USERSEC_EIDACCESS_SPEC
        ''' <summary>
        ''' One 5-character EIDCTL slot: a 4-character ID and 1 access digit.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 5
        Public Shared ReadOnly SpecialCodes() As String = {"I1", "I2", "I3", "I4", "I5", "I6", "I8", "I9"}
        Public ID As String                 '4 bytes
        Public Access As EIDAccess         '1 byte

        ''' <summary>
        ''' NoView is set before anything else, so a blank or unreadable slot denies access.
        ''' </summary>
        Public Sub New(ByVal str As String)
            Access = EIDAccess.NoView       ''The default E-ID description

            If String.IsNullOrEmpty(str) Then Exit Sub

            If str.Length < SIZE Then str.PadRight(SIZE, " "c)
            On Error Resume Next
            Me.ID = ProcessSpecialCode(str.Substring(0, 4))
            Dim tmp As Integer
            ' A non-digit leaves tmp at 0, which is NoView.
            Integer.TryParse(str.Substring(4, 1), tmp)
            ' Digits 5-9 are stored as they are and fall outside the named EIDAccess values.
            ' They still count as AssignOnly or higher in the editable check in
            ' USERSEC_EIDCTL.
            Me.Access = tmp
        End Sub

        Public Shared Function ProcessSpecialCode(id As String) As String
            On Error Resume Next
            If String.IsNullOrEmpty(id) Then Return id
            If Array.IndexOf(USERSEC_EIDACCESS_SPEC.SpecialCodes, Trim(id)) >= 0 Then
                id = id.ToLower
            End If
            Return id
        End Function

    End Class 'USERSEC_EIDACCESS_SPEC


    ''' <summary>
    ''' Manages the User Security EID security spec definition, EIDCTL. Related definitions, EIDXXXXXA/C/NDF
    ''' </summary>
    ''' <remarks>
    ''' EIDCTL definition is 48 bytes (Gap 5)
    ''' Pos [1]0 Char to mask SSN (HRPPMN only) using [a-z], see detailed typical settings below
    ''' Pos [2]
    ''' - Y - Allow full SSN to be displayed (HRPPMN only for now)
    ''' - N - Mask SSN to show last 4 numbers only (HRPPMN only for now)
    ''' Pos [3]0 Access to add/ edit/ delete in the security entries for External Reference
    ''' - 0 No Access
    ''' - 1 View Only
    ''' - 2 Ass'nt and Comments Only
    ''' Pos [4] thru [48] Spec access to each ID
    ''' </remarks>
    ''' <example>
    ''' EIDCTLXX chars to display for entry key screens:
    ''' (1) No mask for SSN - EIDCTL1NN
    ''' (2) Mask to the nth char - EIDCTL[n]nN, n can be any number
    ''' (3) Show last 5 number only for SSN - EIDCTLnNY
    ''' SSN full display in Employee Tax from TT->MT->TXDL screen
    ''' (a) For when employee accepts a ‘deemed’ form - EIDCTL9NY
    ''' (b) For when employee declines a ‘deemed’ form - EIDCTL2NY
    ''' </example>
    Public Class USERSEC_EIDCTL

        ''' <summary>
        ''' Defines the fixed length for the 1st fièld in EIDCTL. Also total number of chars to mask, for older style SSN control
        ''' </summary>
        ''' <remarks>
        ''' Last 4 missing from standard SSN of 11 chars
        ''' </remarks>
        Public Shared ReadOnly SIZE As Integer = 48
        ''' <summary>
        ''' 9 is kept unless character 1 of EIDCTL is a digit.
        ''' </summary>
        Public Shared CharsToMaskForSSN As Integer = 9      ''If SSN is to be masked, the j chars from beg to mask
        Public Shared AllowFullSSNDisplay As Boolean = False    ''If full SSN can be displayed or have to be masked


        Public Shared EXTREFAccess As EIDAccess = EIDAccess.NoView
        Public Shared EIDAccesSpecsDic As New Dictionary(Of String, USERSEC_EIDACCESS_SPEC)    ''Dictionary to hold the specific ID access setting from EIDCTL, 5 bytes each item

        ''' <summary>
        ''' Loaded once per process. All settings stay at their declared defaults except where
        ''' the record supplies a usable value.
        ''' </summary>
        Shared Sub New()
            Dim resultString As String = Nothing
            Dim tmpChar As String = Nothing

            ' Padding to 48 guarantees that every slot read below exists.
            resultString = TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("EIDCTL", 1, 70).PadRight(48, " "c)


            ''Parse c1 - manage SSN settings
            tmpChar = resultString.Substring(0, 1)
            If IsNumeric(tmpChar) Then Integer.TryParse(tmpChar, USERSEC_EIDCTL.CharsToMaskForSSN)

            ''Parse c2, mask SSN setting
            USERSEC_EIDCTL.AllowFullSSNDisplay = HPYesNoToBoolean(resultString.Substring(1, 1))

            ''Special handle restriction for SSN masks
            If USERSEC_EIDCTL.CharsToMaskForSSN = 0 Then USERSEC_EIDCTL.AllowFullSSNDisplay = False

            ''Parse c3, External Ref access
            Dim theRefAccess As Integer = 0
            tmpChar = resultString.Substring(2, 1)
            If IsNumeric(tmpChar) Then Integer.TryParse(tmpChar, theRefAccess)   ''If it fails, the 0 default can still take less effect
            ' Only 0-2 are accepted, which map to NoView, ViewOnly and AssignOnly. Any other
            ' digit keeps NoView.
            If theRefAccess >= 0 AndAlso theRefAccess <= 2 Then USERSEC_EIDCTL.EXTREFAccess = theRefAccess

            ''Parse c4-c48, Specific ID Access
            Dim IDXB As Integer = 3     ''Using 0 based index since substring is also 0 based
            ' Nine slots of 5 characters start at index 3, and 3 + 9 × 5 = 48 fills the record
            ' exactly. For example, slot 1 is characters 4-8 and slot 9 is characters 44-48.
            Dim IDXR As Integer = 1
            Dim tmpIDAccess As USERSEC_EIDACCESS_SPEC = Nothing
            ' IsIDValid triggers the USERSEC_EIDEFXX load, so EIDDEF is always read before any
            ' slot here is kept. An access entry for an ID missing from EIDDEF is dropped.
            Do
                tmpChar = resultString.Substring(IDXB, USERSEC_EIDACCESS_SPEC.SIZE)
                tmpIDAccess = New USERSEC_EIDACCESS_SPEC(tmpChar)

                ''Add item only if the ID is defined in the system, tmpChar is validated in EIDACCESS_SPEC
                If USERSEC_EIDEFXX.IsIDValid(tmpIDAccess.ID) AndAlso USERSEC_EIDCTL.EIDAccesSpecsDic.ContainsKey(tmpIDAccess.ID) = False Then
                    ''Manage special restriction of ViewOnly
                    If tmpIDAccess.Access >= EIDAccess.AssignOnly AndAlso USERSEC_EIDEFXX.Item(tmpIDAccess.ID).Editable = False Then
                        tmpIDAccess.Access = EIDAccess.ViewOnly
                    End If
                    ' When an ID appears more than once, the first slot wins.
                    USERSEC_EIDCTL.EIDAccesSpecsDic.Add(tmpIDAccess.ID, tmpIDAccess)
                End If

                IDXB += USERSEC_EIDACCESS_SPEC.SIZE
                IDXR += 1

            Loop Until IDXR > 9
        End Sub

        ''' <summary>
        ''' Returns True if given string is a valid ID/Identifier accessible from EIDCTL
        ''' </summary>
        ''' <param name="id"></param>
        ''' <returns></returns>
        Public Shared Function IsIDDefined(id As String) As Boolean
            If String.IsNullOrEmpty(Trim(id)) Then Return False
            If USERSEC_EIDCTL.EIDAccesSpecsDic.Count <= 0 Then Return False
            Return USERSEC_EIDCTL.EIDAccesSpecsDic.ContainsKey(id)
        End Function

        ''' <summary>
        ''' Retrieves the EID access spec for the given ID.
        ''' </summary>
        ''' <param name="id">Not found returns nothing</param>
        ''' <returns></returns>
        Public Shared ReadOnly Property Item(ByVal id As String) As USERSEC_EIDACCESS_SPEC
            Get
                If IsIDDefined(id) = False Then Return Nothing
                Return USERSEC_EIDCTL.EIDAccesSpecsDic(id)
            End Get
        End Property

        ''' <summary>
        ''' Returns the total number of valid item defined attributes
        ''' </summary>
        ''' <returns></returns>
        Public Shared ReadOnly Property Count As Integer
            Get
                Return USERSEC_EIDCTL.EIDAccesSpecsDic.Count
            End Get
        End Property

        ''' <summary>
        ''' Retrieve a 0 index-based array of the defined item attributes record object
        ''' </summary>
        ''' <returns></returns>
        Public Shared ReadOnly Property ItemsArray As USERSEC_EIDACCESS_SPEC()
            Get
                If Count <= 0 Then Return Nothing
                Dim result(Count - 1) As USERSEC_EIDACCESS_SPEC
                USERSEC_EIDCTL.EIDAccesSpecsDic.Values.CopyTo(result, 0)
                Return result
            End Get
        End Property


    End Class
#Region " RACENM "

    ''' <summary>
    ''' Race code names from the RACENM01 to RACENM99 records.
    ''' </summary>
    Friend Structure USERSEC_RACENM
        Private _haveRACENM As Boolean
        Private _NamesOfRaces() As RaceNames
        Private _RecCount As Integer

        ''' <summary>
        ''' SetDefaults runs only here. FromString on its own appends to the names already held.
        ''' </summary>
        Public Sub Initialize()
            SetDefaults()
            Dim usersecID As String = "RACENMXX"
            For i = 1 To 99
                ' This overwrites the last two characters, giving "RACENM01" through
                ' "RACENM99". Reading stops at the first blank record.
                Mid$(usersecID, 7, 2) = i.ToString.PadLeft(2, "0"c)
                Dim resultString As String = ProcessRequestForUSERSEC(usersecID, 1, 70).PadRight(60, " "c)
                If resultString.Trim = "" Then Exit For
                FromString(resultString)
            Next
        End Sub

        Private Sub SetDefaults()
            _haveRACENM = False
            _NamesOfRaces = Nothing
            _RecCount = 0
        End Sub

        Public Sub FromString(ByVal theString As String)
            If String.IsNullOrEmpty(theString) = True OrElse theString.Trim = "" Then Exit Sub

            Dim resultArray() As String = SplitStringIntoFixedSizeStringArray(theString, 12)
            If resultArray Is Nothing Then Exit Sub
            For Each strg As String In resultArray
                If String.IsNullOrEmpty(strg) = True OrElse Trim(strg).Length = 0 Then Continue For
                ' Each 12-character slot is a 3-character code in characters 1-3 and an
                ' 8-character name in characters 4-11. Character 12 is not read. A slot with a
                ' blank code is skipped.
                If Mid$(strg, 1, 3).Trim = "" Then Continue For
                ReDim Preserve _NamesOfRaces(_RecCount)
                _NamesOfRaces(_RecCount).Code = Mid$(strg, 1, 3)
                _NamesOfRaces(_RecCount).Name = Mid$(strg, 4, 8)
                _haveRACENM = True
                _RecCount += 1
            Next

        End Sub

        Public ReadOnly Property HaveRACENMUsersec() As Boolean
            Get
                Return _haveRACENM
            End Get
        End Property

        ''' <summary>
        ''' Returns "" when the code is blank, no names are loaded or nothing matches. The codes
        ''' are compared trimmed, and the first match wins.
        ''' </summary>
        Public Function RaceName(ByVal theCode As String) As String
            RaceName = ""
            If String.IsNullOrEmpty(theCode) Then Return RaceName
            If Trim(theCode).Length = 0 Then Return RaceName
            If _haveRACENM = False Then Return RaceName
            If _NamesOfRaces Is Nothing Then Return RaceName

            For Idx As Integer = 0 To UBound(_NamesOfRaces)
                If _NamesOfRaces(Idx).Code.Trim = theCode.Trim Then
                    RaceName = _NamesOfRaces(Idx).Name
                    Exit For
                End If
            Next

        End Function

        Public Structure RaceNames
            Dim Code As String
            Dim Name As String
        End Structure
    End Structure


#End Region

#Region " RACE "

    ''' <summary>
    ''' Allowed race code ranges from the RACE01 to RACE99 records. No ranges means the default
    ''' list in ValidRaceCodes.
    ''' </summary>
    Friend Structure USERSEC_RACE
        Private _RaceCodes() As RaceCodes
        Private _RecCount As Integer

        Public Sub Initialize()
            SetDefaults()
            Dim usersecID As String = "RACEXX"
            For i = 1 To 99
                ' This builds "RACE01" through "RACE99". Reading stops at the first blank
                ' record.
                Mid$(usersecID, 5, 2) = i.ToString.PadLeft(2, "0"c)
                Dim resultString As String = ProcessRequestForUSERSEC(usersecID, 1, 70).PadRight(60, " "c)
                If resultString.Trim = "" Then Exit For
                FromString(resultString)
            Next
        End Sub

        Private Sub SetDefaults()
            _RaceCodes = Nothing   ''Default as any race
            _RecCount = 0
        End Sub

        Public Sub FromString(ByVal theString As String)
            If String.IsNullOrEmpty(theString) = True OrElse theString.Trim = "" Then Exit Sub

            ' Each 8-character slot holds a begin code in characters 1-3 and an end code in
            ' characters 5-7. For example, "100-299 " gives the range 100 to 299.
            Dim resultArray() As String = SplitStringIntoFixedSizeStringArray(theString, 8)
            If resultArray Is Nothing Then Exit Sub
            For Each strg As String In resultArray
                If String.IsNullOrEmpty(strg) = True OrElse Trim(strg).Length = 0 Then Continue For

                Dim beg As Integer = 0
                Dim en As Integer = 0
                Try
                    ' A slot whose ends do not both convert to numbers is skipped.
                    beg = CInt(Mid$(strg, 1, 3))
                    en = CInt(Mid$(strg, 5, 3))
                Catch ex As Exception
                    Continue For
                End Try

                ' A range whose begin is greater than its end is skipped.
                If beg <= en AndAlso Mid$(strg, 1, 3).Trim <> "" Then
                    ReDim Preserve _RaceCodes(_RecCount)
                    _RaceCodes(_RecCount).BegCode = beg
                    _RaceCodes(_RecCount).EndCode = en
                    _RecCount += 1
                End If
            Next

        End Sub

        Public Function ValidRaceCodes() As String()
            Dim codes() As String = Nothing ' the list is built in a local: inside the function, ValidRaceCodes(n) would call it again
            ' With no stored ranges, this fixed list of 18 codes is allowed.
            If _RaceCodes Is Nothing Then
                codes = New String(17) {}
                codes(0) = "100"
                codes(1) = "201"
                codes(2) = "202"
                codes(3) = "203"
                codes(4) = "204"
                codes(5) = "205"
                codes(6) = "206"
                codes(7) = "207"
                codes(8) = "208"
                codes(9) = "299"
                codes(10) = "301"
                codes(11) = "302"
                codes(12) = "303"
                codes(13) = "304"
                codes(14) = "399"
                codes(15) = "400"
                codes(16) = "600"
                codes(17) = "700"
            Else
                Try
                    Dim cnt As Integer = 0
                    For Idx As Integer = 0 To UBound(_RaceCodes)
                        ' Every integer in a range is expanded, so 200-299 yields 100 codes,
                        ' not only the ones in the default list.
                        For Value As Integer = _RaceCodes(Idx).BegCode To _RaceCodes(Idx).EndCode
                            Dim FoundDup As Boolean = False
                            If codes IsNot Nothing Then
                                For IDX2 As Integer = 0 To UBound(codes)
                                    ' Overlapping ranges are merged. For example, 100-102 and
                                    ' 101-103 give 100, 101, 102 and 103 once each.
                                    If Value.ToString.PadLeft(3, "0"c) = codes(IDX2) Then
                                        FoundDup = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If FoundDup = False Then
                                ReDim Preserve codes(cnt)
                                codes(cnt) = Value.ToString.PadLeft(3, "0"c)
                                cnt += 1
                            End If
                        Next
                    Next
                    ' All values are zero-padded to 3 digits, so the string sort matches
                    ' numeric order.
                    System.Array.Sort(codes)
                Catch ex As Exception
                End Try
            End If
            Return codes
        End Function

        Public Structure RaceCodes
            Dim BegCode As Integer
            Dim EndCode As Integer
        End Structure

    End Structure


#End Region


    ''' <summary>
    ''' CHGDIS0 and CHGDIS1 by User
    ''' </summary>
    ''' <remarks></remarks>
    Public Class USERSEC_CHGDIS
        ' Prepare buffer at type level
        Const holdID0 As String = "CHGDIS0"
        ''' <summary>
        ''' District switching rights, one character per district from 1 to 99.
        ''' </summary>
        Const holdID1 As String = "CHGDIS1"
        Private Shared holdBuffer As String = Nothing
        Private Shared holdAccess As String = ""

        Private Sub New()
        End Sub
        ''' <summary>
        ''' Loaded once per process.
        ''' </summary>
        Shared Sub New()
            ' Starts as 99 blanks, so a district with no stored character is denied.
            holdAccess = holdAccess.PadRight(99, " "c)

            holdBuffer = ProcessRequestForUSERSEC(holdID0, 1, 70).PadRight(60, " "c)
            ' Districts 1-50 come from the first 50 characters of CHGDIS0.
            Mid(holdAccess, 1, 50) = Mid(holdBuffer, 1, 50)
            holdBuffer = ProcessRequestForUSERSEC(holdID1, 1, 70).PadRight(60, " "c)
            ' Districts 51-99 come from the first 49 characters of CHGDIS1. For example,
            ' district 57 is character 7 of CHGDIS1.
            Mid(holdAccess, 51, 49) = Mid(holdBuffer, 1, 49)

            ''Y for login district
            Try
                ' The login district is always allowed. If UserDiNo is out of range, the
                ' exception is swallowed and nothing is forced.
                Mid(holdAccess, UserDiNo, 1) = "Y"
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' After the shared constructor, this holds only the CHGDIS1 record.
        ''' </summary>
        Public Shared Property Buffer() As String
            Get
                Return holdBuffer
            End Get
            Private Set(value As String)
                holdBuffer = value
            End Set
        End Property

        Public Shared ReadOnly Property HasAccess(ByVal District As Integer) As Boolean
            Get
                Try
                    ' A district of 0 or below throws and returns False. A district above 99
                    ' reads past the end and also returns False.
                    If Mid(holdAccess, District, 1) = "Y" Then Return True Else Return False
                Catch ex As Exception
                End Try
                Return False
            End Get
        End Property
        ''' <summary>
        ''' Return whether the user can switch to the district
        ''' </summary>
        ''' <param name="District">2 digit district number, format 01-99</param><remarks></remarks>
        Public Shared ReadOnly Property HasAccess(ByVal District As String) As Boolean
            Get
                Try
                    ' A non-numeric district throws in CInt and returns False. "05" is the
                    ' same as 5.
                    If Mid$(holdAccess, CInt(District), 1) = "Y" Then Return True Else Return False
                Catch ex As Exception
                End Try
                Return False
            End Get
        End Property

    End Class


    ''' <summary>
    ''' AllAccess is True only when character 1 of ACAQSS is "Y" or "y". It is read once per
    ''' process.
    ''' </summary>
    Public Class USERSEC_ACAQSS
        Private Const _ID As String = "ACAQSS"
        Private Shared _Buffer As String = Nothing
        Private Shared _AllAccess As Boolean = False
        Private Sub New()
        End Sub
        Shared Sub New()
            _Buffer = ProcessRequestForUSERSEC(_ID, 1, 70).PadRight(60, " "c)
            FromString(_Buffer)
        End Sub
        Private Shared Sub FromString(str As String)
            If String.IsNullOrEmpty(Trim(str)) Then Exit Sub
            Try
                If Mid(str, 1, 1).ToUpper = "Y" Then _AllAccess = True
            Catch ex As Exception
            End Try
        End Sub
        Public Shared Property Buffer() As String
            Get
                Return _Buffer
            End Get
            Private Set(value As String)
                _Buffer = value
            End Set
        End Property
        Public Shared ReadOnly Property UsersecID As String
            Get
                Return _ID
            End Get
        End Property
        Public Shared ReadOnly Property AllAccess As Boolean
            Get
                Return _AllAccess
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Reporting years the user may view or update, from ACAYEAR1 to ACAYEAR9.
    ''' </summary>
    Public Class USERSEC_ACAYEAR
        Public Structure YearAccess
            Public Year As String
            Public Access As UpdateAccess
        End Structure
        Public Enum UpdateAccess
            View
            Update
            NoAccess

        End Enum

        Private Const _ID As String = "ACAYEAR"
        Private Shared _Buffer As String = Nothing
        Private Shared _Enabled As Boolean = False
        Private Shared _Years As YearAccess()
        Private Shared _YearDataTable As New DataTable("YearDataSet")
        Private Sub New()
        End Sub
        Shared Sub New()
            _Buffer = ""
            For Idx As Integer = 1 To 9
                ' Each record is right-trimmed and padded to 60, so the nine records join into
                ' 540 characters with their slots aligned. A short record cannot shift the
                ' records after it.
                _Buffer &= ProcessRequestForUSERSEC(_ID & Idx.ToString, 1, 70).TrimEnd.PadRight(60, " "c)
            Next
            FromString(_Buffer)
        End Sub
        Private Shared Sub FromString(str As String)
            If String.IsNullOrEmpty(Trim(str)) Then Exit Sub

            Try
                Dim First As Boolean = True
                Dim IdxA As Integer = 1
                Dim Idx2 As Integer = -1
                Dim idx As Integer = 0
                Do
                    ' Each 6-character slot is a 4-character year, 1 access character and 1
                    ' more character. An "X" in that 6th character drops the slot entirely.
                    If Mid(str, IdxA, 4).Trim <> "" AndAlso Mid(str, IdxA + 5, 1) <> "X" Then
                        Idx2 += 1
                        ReDim Preserve _Years(Idx2)
                        ' Enabled becomes True as soon as any year slot is kept.
                        If First = True Then _Enabled = True
                        First = False
                        _Years(Idx2).Year = Mid(str, IdxA, 4)
                        ' "W" means update and "X" means no access. Anything else, a blank
                        ' included, means view.
                        Select Case Mid(str, IdxA + 4, 1)
                            Case "W" : _Years(Idx2).Access = UpdateAccess.Update
                            Case "X" : _Years(Idx2).Access = UpdateAccess.NoAccess
                            Case Else : _Years(Idx2).Access = UpdateAccess.View
                        End Select
                    End If
                    ' The loop runs past the 90 real slots. Reading past the end returns "",
                    ' so the extra slots are skipped.
                    IdxA += 6
                    idx += 1
                Loop Until idx > 90
            Catch ex As Exception
            End Try
            ' build the data table
            Try
                Dim TheNewRow As DataRow
                Try
                    _YearDataTable.Clear()
                    _YearDataTable.Columns.Add("Value", Type.GetType("System.String"))
                    _YearDataTable.Columns.Add("Description", Type.GetType("System.String"))
                Catch ex As Exception
                End Try
                ' add in users security years
                If Enabled Then
                    ' A NoAccess year still counts in IsValidYear and FirstValidYear, but it
                    ' gets no row in the table.
                    Try
                        For Each Item As YearAccess In Years
                            Try
                                If Item.Year.Trim <> "" Then
                                    If Item.Access = UpdateAccess.NoAccess Then Continue For
                                    TheNewRow = _YearDataTable.NewRow()
                                    ' An update year gets two rows, "R" and "W", so it can be
                                    ' chosen in either mode. For example, 2024 with "W" gives
                                    ' "2024R" and "2024W".
                                    TheNewRow("Value") = Item.Year & "R"
                                    TheNewRow("Description") = Item.Year & " - View"
                                    _YearDataTable.Rows.Add(TheNewRow)
                                    If Item.Access = UpdateAccess.Update Then
                                        TheNewRow = _YearDataTable.NewRow()
                                        TheNewRow("Value") = Item.Year & "W"
                                        TheNewRow("Description") = Item.Year & " - Update"
                                        _YearDataTable.Rows.Add(TheNewRow)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    ' no years security, administration only (for creation of new year)
                    TheNewRow = _YearDataTable.NewRow()
                    ' With no year security, only the global year is offered, and only for
                    ' viewing.
                    TheNewRow("Value") = _GlobalYear & "R"
                    TheNewRow("Description") = _GlobalYear & " - View"
                    _YearDataTable.Rows.Add(TheNewRow)
                End If
            Catch ex As Exception
            End Try
        End Sub
        Public Shared Property Buffer() As String
            Get
                Return _Buffer
            End Get
            Private Set(value As String)
                _Buffer = value
            End Set
        End Property
        Public Shared ReadOnly Property UsersecID As String
            Get
                Return _ID
            End Get
        End Property
        Public Shared ReadOnly Property Enabled As Boolean
            Get
                Return _Enabled
            End Get
        End Property

        Public Shared ReadOnly Property Years() As YearAccess()
            Get
                Return _Years
            End Get
        End Property

        ''' <summary>
        ''' Only the 4-character year is matched. The access level is ignored, so NoAccess years
        ''' count as valid.
        ''' </summary>
        Public Shared ReadOnly Property IsValidYear(Year As String) As Boolean
            Get
                Try
                    If _Enabled = False Then Return False
                    For Each Item As YearAccess In _Years
                        If Item.Year = Year Then Return True
                    Next
                    Return False
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public Shared ReadOnly Property HasUpdateAccess(Year As String) As Boolean
            Get
                Try
                    If _Enabled = False Then Return False
                    For Each Item As YearAccess In _Years
                        If Item.Year = Year AndAlso Item.Access = UpdateAccess.Update Then Return True
                    Next
                    Return False
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Returns the first kept slot, even if its access is NoAccess. When disabled, it
        ''' returns the current calendar year.
        ''' </summary>
        Public Shared ReadOnly Property FirstValidYear As String
            Get
                If _Enabled Then Return _Years(0).Year
                Return Date.Now.Year.ToString
            End Get
        End Property
        Public Shared ReadOnly Property YearDataTable As DataTable
            Get
                Try
                    Return _YearDataTable
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property
        ''' <summary>
        ''' The descriptions are sorted and then reversed, so the newest year comes first and
        ''' "Update" comes before "View" within a year.
        ''' </summary>
        Public Shared ReadOnly Property DropDownListSorted As String()
            Get
                Try
                    Dim ReturnArry As String() = Nothing
                    Dim Idx As Integer = -1
                    For Each Row As DataRow In YearDataTable.Rows
                        Try
                            Idx += 1
                            ReDim Preserve ReturnArry(Idx)
                            ReturnArry(Idx) = Row("Description").ToString
                        Catch ex As Exception
                        End Try
                    Next
                    ' An empty table leaves ReturnArry as Nothing. The sort then throws, and
                    ' the property returns Nothing.
                    Array.Sort(ReturnArry)
                    Array.Reverse(ReturnArry)
                    Return ReturnArry
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Screen lock rules per reporting year and district, from ACASECL1 to ACASECL9.
    ''' </summary>
    Public Class USERSEC_ACASECL
        Public Enum ScreenType
            Employee
            Employer

        End Enum

        Private Const _ID As String = "ACASECL"
        Private Shared _Buffer As String = Nothing
        Private Shared _SecurityDataTable As New DataTable("SecurityDataTable")
        Private Shared _Enabled As Boolean = False
        Private Sub New()
        End Sub
        Shared Sub New()
            _Buffer = ""
            For Idx As Integer = 1 To 9
                ' As in ACAYEAR, each record is padded to 60, giving 540 characters, which is
                ' 36 entries of 15 characters.
                _Buffer &= ProcessRequestForUSERSEC(_ID & Idx.ToString, 1, 70).TrimEnd.PadRight(60, " "c)
            Next
            FromString(_Buffer)
        End Sub
        Private Shared Sub FromString(str As String)
            ' build the data table (even if no security, still be sure we have the data table)
            Try
                _SecurityDataTable.Clear()
                _SecurityDataTable.Columns.Add("Year", Type.GetType("System.String"))
                _SecurityDataTable.Columns.Add("District", Type.GetType("System.String"))
                _SecurityDataTable.Columns.Add("AccessType", Type.GetType("System.String"))
                _SecurityDataTable.Columns.Add("LockLevel", Type.GetType("System.String"))
            Catch ex As Exception
            End Try
            ' The table columns already exist by this point, so callers can filter the table
            ' even when there is no record.
            If String.IsNullOrEmpty(Trim(str)) Then Exit Sub

            Try
                Dim IdxA As Integer = 1
                Dim TheNewRow As DataRow
                Dim Idx As Integer = 0
                Do
                    ' An entry holds the year in characters 1-4, the begin district in 6-8,
                    ' the end district in 10-12, the access type in 13 and the lock level in
                    ' 14. For example, "2024 001 005BM " covers districts 01 to 05.
                    If Mid(str, IdxA, 15).Trim <> "" Then
                        Try
                            ' Any non-blank entry turns on lock checking, even one that ends
                            ' up adding no rows.
                            _Enabled = True
                            Dim DistrictBeg As Integer = 0
                            Dim DistrictEnd As Integer = 0
                            ' A blank or non-numeric begin district throws, and the inner
                            ' catch skips the entry. A begin of 0 also skips it.
                            DistrictBeg = CInt(Mid(str, IdxA + 5, 3))
                            If DistrictBeg = 0 Then
                                GoTo NextLoop
                            Else
                                Try
                                    DistrictEnd = CInt(Mid(str, IdxA + 9, 3))
                                Catch ex As Exception
                                    ' must be bad data? If so, default to just one district.
                                End Try
                                ' A blank or 0 end district limits the entry to its begin
                                ' district.
                                If DistrictEnd = 0 Then DistrictEnd = DistrictBeg
                                ' An end lower than the begin adds no rows.
                                For i = DistrictBeg To DistrictEnd
                                    TheNewRow = _SecurityDataTable.NewRow()
                                    TheNewRow("Year") = Mid(str, IdxA, 4)
                                    ' Districts are stored as 2 digits, so IsScreenLocked must
                                    ' compare in that form.
                                    TheNewRow("District") = i.ToString.PadLeft(2, "0"c)
                                    ' Access type "B" or "R" is kept. Anything else becomes
                                    ' "E".
                                    Select Case Mid(str, IdxA + 12, 1)
                                        Case "B" : TheNewRow("AccessType") = "B"
                                        Case "R" : TheNewRow("AccessType") = "R"
                                        Case Else : TheNewRow("AccessType") = "E"
                                    End Select
                                    ' Lock level "M" or a digit from 2 to 9 is kept. Anything
                                    ' else becomes "1".
                                    Select Case Mid(str, IdxA + 13, 1)
                                        Case "M" : TheNewRow("LockLevel") = "M"
                                        Case "9" : TheNewRow("LockLevel") = "9"
                                        Case "8" : TheNewRow("LockLevel") = "8"
                                        Case "7" : TheNewRow("LockLevel") = "7"
                                        Case "6" : TheNewRow("LockLevel") = "6"
                                        Case "5" : TheNewRow("LockLevel") = "5"
                                        Case "4" : TheNewRow("LockLevel") = "4"
                                        Case "3" : TheNewRow("LockLevel") = "3"
                                        Case "2" : TheNewRow("LockLevel") = "2"
                                        Case Else : TheNewRow("LockLevel") = "1"
                                    End Select
                                    _SecurityDataTable.Rows.Add(TheNewRow)
                                Next i
                            End If

                        Catch ex As Exception
                        End Try
                    End If
NextLoop:
                    IdxA += 15
                    Idx += 1
                Loop Until Idx > 35
            Catch ex As Exception
            End Try
        End Sub
        Public Shared Property Buffer() As String
            Get
                Return _Buffer
            End Get
            Private Set(value As String)
                _Buffer = value
            End Set
        End Property
        Public Shared ReadOnly Property UsersecID As String
            Get
                Return _ID
            End Get
        End Property
        ''' <summary>
        ''' True means the screen must open locked. When ACASECL holds no entries, a screen is
        ''' never locked.
        ''' </summary>
        Public Shared Function IsScreenLocked(District As String, Year As String, ScreenType As ScreenType) As Boolean
            Try
                ' check system screen lock security (default is false)
                If _Enabled = False Then Return False
                ' strip district preceeding 0s
                Dim theDistrict As String = District
                If theDistrict.Length = 3 Then
                    theDistrict = Mid(District, 2, 2)
                End If
                ' get this user and year and district access rights
                Dim Filter As String = "District= '" & Replace(theDistrict, "'", "''") & "' AND Year= '" & Replace(Year, "'", "''") & "'"
                ' Only the first matching row decides, because every path through the loop
                ' returns.
                Dim DataView As New DataView(_SecurityDataTable, Filter, "District", DataViewRowState.CurrentRows)
                For Each Row As DataRowView In DataView
                    ' if read only is allowed, only employer screen can be changes. Must see if an employer is active
                    ' to determine if user is allow to make changes or not
                    If Row("AccessType").ToString = "R" AndAlso ScreenType <> ScreenType.Employer Then Return True
                    ' user is allowed to change this screen. Check against the system lock status to determine
                    ' if the system is locked against change
                    If Row("AccessType").ToString = "E" AndAlso ScreenType <> ScreenType.Employee Then Return True
                    ' Reaching this point means access "B", access "R" on an employer screen,
                    ' or access "E" on an employee screen. These cases are settled by
                    ' comparing lock levels.
                    Dim Filter2 As String = "District= '" & Replace(theDistrict, "'", "''") & "' AND Year= '" & Replace(Year, "'", "''") & "'"
                    Dim ALErow() As DataRow = EntryPoint._mainForm.ALEDataTable.Select(Filter2)
                    ' The ALE table on the main form must hold the same 2-digit district and
                    ' year values for this lookup to find a row.
                    If ALErow.Length = 0 Then Return False          '' if the record is not found. don't treat it as locked
                    Dim TheRow As DataRow = ALErow(0)
                    ' Higher levels mean more privilege. For example, a user level of 5
                    ' unlocks a screen at ALE level 3 but not one at level 5. A non-numeric
                    ' ALE level throws and is treated as unlocked.
                    If Row("LockLevel").ToString = "M" Then
                        '  system is master locked. Set screen to usersec level
                        Return False
                    ElseIf CInt(Row("LockLevel")) > CInt(TheRow("LockLevel")) Then
                        '  system not locked. Set screen to usersec level
                        Return False
                    Else
                        '  system is locked, set screen in lock mode
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
                ' not found, must be ok to change
                Return False
            End Try
        End Function
    End Class
    ''' <summary>
    ''' These values equal the access digits stored in EIDCTL. The order matters, because the
    ''' code compares against AssignOnly with &gt;=.
    ''' </summary>
    Public Enum EIDAccess
        NoView = 0
        ViewOnly = 1
        AssignOnly = 2
        ChangeOnly = 3
        AssignAndChange = 4
    End Enum

End Class

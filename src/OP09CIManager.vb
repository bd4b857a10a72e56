' Fetches and saves per-employee coverage records by exchanging fixed-width text records with a
' server over a socket proxy, blocking the caller until the reply arrives. Each public call waits
' for the shared GlobalServerCalls._IsProcessing flag to clear, claims it, attaches a receive
' handler and HandleTimeout to EntryPoint._SCB, sends a command, then pumps Windows messages until
' a handler clears the flag. Replies land in shared result fields, so only one call can be in
' flight at a time. The nested classes build request strings and parse reply records by fixed
' character offsets.
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Public Class OP09CIManager

#Region "Load ACA1095C_CI_TABLE"
    ''' <summary>
    ''' Written by the receive handler and returned by GetACA1095C_CI_TABLEInfo; being Shared, it
    ''' only holds one call's result at a time, which the processing flag guarantees.
    ''' </summary>
    Private Shared _ACA1095C_CI_TABLEInfoResult As ACA1095C_CI_TABLEInfo
    ''' <summary>
    ''' Sends a read request (command codes 06/01) built from Spec and returns the parsed records.
    ''' On server status 04 the result carries the server text in ServerErrorInfo; on timeout or any
    ''' other status it is an empty Info (Count 0, ErrorOccurred False).
    ''' </summary>
    Public Shared Function GetACA1095C_CI_TABLEInfo(ByVal Spec As ACA1095C_CI_TABLEReqestParms) As ACA1095C_CI_TABLEInfo
        ' Waits for any other server call to finish first; DoEvents keeps the UI responsive, so
        ' re-entrant calls queue here instead of sharing the socket callback.
        Do While GlobalServerCalls._IsProcessing = True
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' Claimed before anything else touches _SCB, so no other call can reset its records or
        ' attach handlers mid-request.
        GlobalServerCalls._IsProcessing = True
        ' Reset before sending so a timeout or unrecognised status returns an empty result rather
        ' than the previous call's data.
        _ACA1095C_CI_TABLEInfoResult = New ACA1095C_CI_TABLEInfo()
        Dim strData As String = Spec.ToString()
        ' Records must be cached and cleared before sending, since the handler reads the whole
        ' reply from _SCB.Records.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True
        ' Handlers are attached per call and removed in the handler or in HandleTimeout; leaving
        ' one attached would run it again on the next reply.
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetACA1095C_CI_TABLEInfo
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim serverTaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRACA", "GENERAL")
        EntryPoint._MySocketProxy.SendCommand(serverTaskInfo, New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(serverTaskInfo,
                                                                    "06", "01", "00", "Y", strData))

        ' Blocks until ProcessGetACA1095C_CI_TABLEInfo or HandleTimeout clears the flag.
        Do While GlobalServerCalls._IsProcessing = True
            System.Windows.Forms.Application.DoEvents()
        Loop

        Return _ACA1095C_CI_TABLEInfoResult

    End Function
    ''' <summary>
    ''' Receive handler for the read request; fills the shared result and always clears the
    ''' processing flag, even when parsing throws, because the clear sits after the Try block.
    ''' </summary>
    Private Shared Sub ProcessGetACA1095C_CI_TABLEInfo(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Try
            ' Detaches itself and the timeout handler first, so a late timeout cannot clear the
            ' flag for a later call.
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetACA1095C_CI_TABLEInfo
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Dim strStatus As String = MH.strStatus
            Select Case strStatus
                ' Status 03 is treated as success with records; if the first cached record is
                ' Nothing, the result stays the empty Info set before sending.
                Case "03"
                    Dim strRecs = EntryPoint._SCB.Records
                    If strRecs(LBound(strRecs)) IsNot Nothing Then
                        Dim ACA1095C_CI_TABLEArray = ACA1095C_CI_TABLE.ParseMultiple(strRecs)
                        _ACA1095C_CI_TABLEInfoResult = New ACA1095C_CI_TABLEInfo(ACA1095C_CI_TABLEArray)
                    End If
                ' Status 04 is treated as a server error: Items is Nothing and the trimmed message
                ' becomes ServerErrorInfo, so ErrorOccurred is True unless the text is blank.
                Case "04"
                    _ACA1095C_CI_TABLEInfoResult = New ACA1095C_CI_TABLEInfo(Nothing, Trim(strInfo))
            End Select
        Catch ex As Exception

        End Try
        ' Releasing the flag here ends the wait loop in GetACA1095C_CI_TABLEInfo.
        GlobalServerCalls._IsProcessing = False
    End Sub
    ''' <summary>
    ''' Request record for the read call: district, ID type, employee SSN and tax year, followed by
    ''' 20 reserved spaces.
    ''' </summary>
    Public Class ACA1095C_CI_TABLEReqestParms
        Public Const SIZE As Integer = 39
        Private _DistNo As String
        Property DistNo() As String
            Get
                Return _DistNo
            End Get
            Set(ByVal value As String)
                _DistNo = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "EM" and the constructor does not set it, so callers must change it through
        ''' the property if another type is needed.
        ''' </summary>
        Private _IDType As String = "EM"
        Property IDType() As String
            Get
                Return _IDType
            End Get
            Set(ByVal value As String)
                _IDType = value
            End Set
        End Property
        Private _EmpSSN As String
        Property EmpSSN() As String
            Get
                Return _EmpSSN
            End Get
            Set(ByVal value As String)
                _EmpSSN = value
            End Set
        End Property
        Private _TaxYear As String
        Property TaxYear() As String
            Get
                Return _TaxYear
            End Get
            Set(ByVal value As String)
                _TaxYear = value
            End Set
        End Property
        Private RFU As String = Space(20)

        Public Sub New(ByVal dist As String, ByVal taxYr As String, ByVal ssn As String)
            DistNo = dist
            TaxYear = taxYr
            EmpSSN = ssn
        End Sub
        ''' <summary>
        ''' Builds the request as district (3, '0' fill), ID type (2), SSN (10), the year from
        ''' getFullYear, then RFU. SIZE is only the builder's starting capacity; the length comes
        ''' from the fields. Exceptions are swallowed, returning whatever was appended so far.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim strRec = New System.Text.StringBuilder(SIZE)
            Try
                With strRec
                    .Append(GetFixedLengthString(DistNo, 3, "0"c, False))
                    .Append(GetFixedLengthString(IDType, 2, " "c, True))
                    .Append(GetFixedLengthString(EmpSSN, 10, " "c, True))
                    .Append(getFullYear(TaxYear))
                    .Append(RFU)
                End With
            Catch ex As Exception

            End Try
            Return strRec.ToString()
        End Function

    End Class
    ''' <summary>
    ''' One fixed-width coverage record of SIZE characters; ToString and Parse use the same offsets,
    ''' so changing a field width means updating both and SIZE.
    ''' </summary>
    Public Class ACA1095C_CI_TABLE

        ''' <summary>
        ''' With a four-character year the layout sums to 271:
        ''' 3+2+10+4+8+8+8+1+19+36+36+36+20+10+8+12+50.
        ''' </summary>
        Public Const SIZE As Integer = 271

        Private _DistNo As String
        Property DistNo() As String
            Get
                Return _DistNo
            End Get
            Set(ByVal value As String)
                _DistNo = value
            End Set
        End Property
        Private _IDType As String = "EM"
        Property IDType() As String
            Get
                Return _IDType
            End Get
            Set(ByVal value As String)
                _IDType = value
            End Set
        End Property
        Private _EmpSSN As String
        Property EmpSSN() As String
            Get
                Return _EmpSSN
            End Get
            Set(ByVal value As String)
                _EmpSSN = value
            End Set
        End Property
        Private Property Filler() As String
        Private _TaxYear As String
        Property TaxYear() As String
            Get
                Return _TaxYear
            End Get
            Set(ByVal value As String)
                _TaxYear = value
            End Set
        End Property
        Private _AuditID As String
        Property AuditID() As String
            Get
                Return _AuditID
            End Get
            Set(ByVal value As String)
                _AuditID = value
            End Set
        End Property
        Private _AuditDate As Integer
        Property AuditDate() As Integer
            Get
                Return _AuditDate
            End Get
            Set(ByVal value As Integer)
                _AuditDate = value
            End Set
        End Property
        Private _AuditTime As Integer
        Property AuditTime() As Integer
            Get
                Return _AuditTime
            End Get
            Set(ByVal value As Integer)
                _AuditTime = value
            End Set
        End Property
        Private _UseFlag As String
        '  I - Invalid
        '      Not in table(filtered based upon report categories/selections)
        '  A - Active
        '      No corresponding delete record Is found
        '  D - Deleted
        '      Active record was deleted, and a DELETE History entry exists.
        Property UseFlag() As String
            Get
                Return _UseFlag
            End Get
            Set(ByVal value As String)
                _UseFlag = value
            End Set
        End Property
        ''' <summary>
        ''' Nineteen spaces occupying offsets 44 to 62; Parse skips this range and ToString always
        ''' writes spaces here.
        ''' </summary>
        Private Property RFU1() As String = Space(19)
        Private _LastName As String
        Property LastName() As String
            Get
                Return _LastName
            End Get
            Set(ByVal value As String)
                _LastName = value
            End Set
        End Property
        Private _FirstName As String
        Property FirstName() As String
            Get
                Return _FirstName
            End Get
            Set(ByVal value As String)
                _FirstName = value
            End Set
        End Property
        Private _MiddleName As String
        Property MiddleName() As String
            Get
                Return _MiddleName
            End Get
            Set(ByVal value As String)
                _MiddleName = value
            End Set
        End Property
        Private _Suffix As String
        Property Suffix() As String
            Get
                Return _Suffix
            End Get
            Set(ByVal value As String)
                _Suffix = value
            End Set
        End Property
        Private _ACA_SSN As String
        Property ACA_SSN() As String
            Get
                Return _ACA_SSN
            End Get
            Set(ByVal value As String)
                _ACA_SSN = value
            End Set
        End Property
        Private _ACA_DOB As Date
        Property ACA_DOB() As Date
            Get
                Return _ACA_DOB
            End Get
            Set(ByVal value As Date)
                _ACA_DOB = value
            End Set
        End Property
        ''' <summary>
        ''' Fifty trailing spaces (offsets 221 to 270) completing the record to SIZE.
        ''' </summary>
        Private Property RFU2() As String = Space(50)

        ''' <summary>
        ''' Not part of the record text; when True, ACA1095C_CI_TABLEInfo.ToString omits the item
        ''' and the save request does not count it.
        ''' </summary>
        Private _DeleteFlag As Boolean
        Property DeleteFlag() As Boolean
            Get
                Return _DeleteFlag
            End Get
            Set(ByVal value As Boolean)
                _DeleteFlag = value
            End Set
        End Property
        ''' <summary>
        ''' False only when UseFlag is exactly "I" (case-sensitive); Nothing, "A", "D" or lower-case
        ''' "i" all give True.
        ''' </summary>
        Public ReadOnly Property PrintRecord() As Boolean
            Get
                Try
                    If UseFlag = "I" Then
                        Return False
                    Else
                        Return True
                    End If
                Catch ex As Exception
                    Return True
                End Try

            End Get
        End Property
        ''' <summary>
        ''' Each month property reads one slot of _MonthFlags (Jan = 0 through Dec = 11) and is True
        ''' only for "y" or "Y". A Nothing slot or a too-short array throws inside the Try and gives
        ''' False, so a record that was never parsed reports every month False.
        ''' </summary>
        Public ReadOnly Property Jan() As Boolean
            Get
                Try
                    If _MonthFlags(0).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Feb() As Boolean
            Get
                Try
                    If _MonthFlags(1).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Mar() As Boolean
            Get
                Try
                    If _MonthFlags(2).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Apr() As Boolean
            Get
                Try
                    If _MonthFlags(3).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property May() As Boolean
            Get
                Try
                    If _MonthFlags(4).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Jun() As Boolean
            Get
                Try
                    If _MonthFlags(5).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Jul() As Boolean
            Get
                Try
                    If _MonthFlags(6).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Aug() As Boolean
            Get
                Try
                    If _MonthFlags(7).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Sep() As Boolean
            Get
                Try
                    If _MonthFlags(8).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Oct() As Boolean
            Get
                Try
                    If _MonthFlags(9).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Nov() As Boolean
            Get
                Try
                    If _MonthFlags(10).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public ReadOnly Property Dec() As Boolean
            Get
                Try
                    If _MonthFlags(11).ToUpper = "Y" Then
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Produces "Last, First Middle" with each part trimmed; the middle part and its space are
        ''' dropped when blank, and Suffix is never included. Example: LastName "DOE  ", FirstName
        ''' "JANE", MiddleName "" gives "DOE, JANE".
        ''' </summary>
        Public ReadOnly Property FormattedName() As String
            Get
                Dim strResult As New System.Text.StringBuilder()
                Try
                    strResult.Append(Trim(LastName))
                    strResult.Append(",")
                    strResult.Append(Space(1))
                    strResult.Append(Trim(FirstName))
                    If String.IsNullOrEmpty(Trim(MiddleName)) = False Then
                        strResult.Append(Space(1))
                        strResult.Append(Trim(MiddleName))
                    End If
                Catch ex As Exception
                End Try
                Return strResult.ToString()
            End Get
        End Property
        ''' <summary>
        ''' Returns an empty string for a date isZeroDate accepts, such as the default Date left
        ''' when no DOB was set; otherwise formats through GetDateInStandardTELTANORFomat.
        ''' </summary>
        Public ReadOnly Property FormattedDOB() As String
            Get
                If isZeroDate(ACA_DOB) Then
                    Return String.Empty
                Else
                    Return GetDateInStandardTELTANORFomat(ACA_DOB)
                End If
            End Get
        End Property
        ''' <summary>
        ''' Masks all but the characters from index 5 on. Example: ACA_SSN "012345678" gives
        ''' "***-**-5678". If ACA_SSN is Nothing or shorter than five characters, Substring throws
        ''' and an empty string is returned.
        ''' </summary>
        Public ReadOnly Property FormattedID() As String
            Get
                Dim strResult As String = String.Empty
                Try
                    strResult = "***-**-" & Trim(ACA_SSN.Substring(5))
                Catch ex As Exception

                End Try
                Return strResult
            End Get
        End Property
        ''' <summary>
        ''' Serializes the record with the same offsets Parse reads; a failure part-way returns the
        ''' partial string, which would then be shorter than SIZE.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim strRec As New System.Text.StringBuilder(SIZE)
            Try
                With strRec
                    .Append(GetFixedLengthString(DistNo, 3, "0"c, False))
                    .Append(GetFixedLengthString(IDType, 2, " "c, True))
                    .Append(GetFixedLengthString(EmpSSN, 10, " "c, True))
                    .Append(getFullYear(TaxYear))
                    .Append(GetFixedLengthString(AuditID, 8, " "c, True))
                    .Append(GetFixedLengthString(AuditDate, 8, "0"c, False))
                    .Append(GetFixedLengthString(AuditTime, 8, "0"c, False))
                    .Append(GetFixedLengthString(UseFlag, 1, " "c, True))
                    .Append(RFU1)
                    .Append(GetFixedLengthString(LastName, 36, " "c, True))
                    .Append(GetFixedLengthString(FirstName, 36, " "c, True))
                    .Append(GetFixedLengthString(MiddleName, 36, " "c, True))
                    .Append(GetFixedLengthString(Suffix, 20, " "c, True))
                    ' For the "QDBI" server data type the SSN is written with '0' fill and the
                    ' False flag; otherwise it uses space fill with the True flag.
                    If (EntryPoint._MySocketProxy.ServerDataType = "QDBI") Then
                        .Append(GetFixedLengthString(ACA_SSN, 10, "0"c, False))
                    Else
                        .Append(GetFixedLengthString(ACA_SSN, 10, " "c, True))
                    End If
                    .Append(GetFixedLengthString(getCCYYMMDDStringFromDate(ACA_DOB), 8, " "c, True))
                    ' Writes exactly twelve one-character month flags at offsets 209 to 220,
                    ' reading through the public MonthFlags array.
                    For cTrav As Integer = 0 To 11
                        .Append(GetFixedLengthString(MonthFlags(cTrav), 1, " "c, True))
                    Next
                    .Append(RFU2)
                End With
            Catch ex As Exception

            End Try
            Return strRec.ToString()
        End Function
        ''' <summary>
        ''' Builds a record from one fixed-width line. Parsing errors are swallowed, so the returned
        ''' object may be only partly filled, but it is never Nothing.
        ''' </summary>
        Public Shared Function Parse(ByVal str As String) As ACA1095C_CI_TABLE
            Dim mc As New ACA1095C_CI_TABLE
            With mc
                Try
                    ' Padding to SIZE first means a short line yields blank fields instead of
                    ' Substring throwing.
                    str = GetFixedLengthString(str, SIZE, " "c, True)
                    .DistNo = str.Substring(0, 3)
                    .IDType = str.Substring(3, 2)
                    .EmpSSN = str.Substring(5, 9)
                    .TaxYear = str.Substring(15, 4)
                    .AuditID = str.Substring(19, 8)
                    ' TryParse leaves 0 in the property when the eight characters are not a valid
                    ' integer, for example all spaces.
                    Int32.TryParse(str.Substring(27, 8), .AuditDate)
                    Int32.TryParse(str.Substring(35, 8), .AuditTime)
                    .UseFlag = str.Substring(43, 1)

                    ' Offsets 44 to 62 (the RFU1 area) are skipped.
                    .LastName = str.Substring(63, 36)
                    .FirstName = str.Substring(99, 36)
                    .MiddleName = str.Substring(135, 36)
                    .Suffix = str.Substring(171, 20)
                    ' The SSN goes through an integer to restore leading zeros. Example: "
                    ' 12345678" becomes 12345678 and then "012345678". Blank or non-numeric text
                    ' becomes "000000000", as does any value over Int32.MaxValue.
                    Dim ssnValue As Integer = 0
                    Int32.TryParse(Trim(str.Substring(191, 10)), ssnValue)
                    .ACA_SSN = ssnValue.ToString.PadLeft(9, "0"c)
                    .ACA_DOB = getDateFromCCYYMMDDString(str.Substring(201, 8))
                    ' Month flags follow the DOB; each pass copies one character into slots 0 to
                    ' 11.
                    Dim frmPos As Integer = 209
                    For monthIndex As Integer = 0 To 11
                        .MonthFlags(monthIndex) = str.Substring(frmPos, 1)
                        frmPos += 1
                    Next
                Catch ex As Exception

                End Try
            End With
            Return mc
        End Function
        ''' <summary>
        ''' Splits the cached reply into SIZE-length records with SplitRecords and parses each one.
        ''' Returns Nothing if SplitRecords returns Nothing or anything throws, which leaves the
        ''' Info's Items Nothing and Count 0.
        ''' </summary>
        Public Shared Function ParseMultiple(ByVal str() As String) As ACA1095C_CI_TABLE()
            Dim result() As ACA1095C_CI_TABLE = Nothing
            Try
                Dim tArray() As String
                tArray = SplitRecords(str, SIZE)
                If tArray IsNot Nothing Then
                    ReDim result(tArray.Length - 1)
                    For cTrav As Integer = 0 To tArray.Length - 1
                        result(cTrav) = Parse(tArray(cTrav))
                    Next
                End If
            Catch ex As Exception

            End Try
            Return result
        End Function
        ''' <summary>
        ''' Twelve slots (indices 0 to 11), all Nothing until Parse or a caller fills them.
        ''' </summary>
        Private _MonthFlags(11) As String
        Property MonthFlags() As String()
            Get
                Return _MonthFlags
            End Get
            Set(ByVal value As String())
                _MonthFlags = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Wraps a set of records together with any server error text; it is both the read result and
    ''' the payload of a save request.
    ''' </summary>
    Public Class ACA1095C_CI_TABLEInfo
        Private _Items() As ACA1095C_CI_TABLE
        Public Property Items() As ACA1095C_CI_TABLE()
            Get
                Return _Items
            End Get
            Set(ByVal value As ACA1095C_CI_TABLE())
                _Items = value
            End Set
        End Property
        ''' <summary>
        ''' Safe to call when Items is Nothing, returning 0, so callers can test Count before
        ''' indexing.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                If Items IsNot Nothing Then
                    Return Items.Length
                Else
                    Return 0
                End If
            End Get
        End Property
        Private _ServerErrorInfo As String
        Public Property ServerErrorInfo() As String
            Get
                Return _ServerErrorInfo
            End Get
            Set(ByVal value As String)
                _ServerErrorInfo = value
            End Set
        End Property
        ''' <summary>
        ''' True only when ServerErrorInfo has non-whitespace text; the default and single-argument
        ''' constructors leave it False.
        ''' </summary>
        Public ReadOnly Property ErrorOccurred() As Boolean
            Get
                Return String.IsNullOrWhiteSpace(ServerErrorInfo) = False
            End Get
        End Property
        ''' <summary>
        ''' Leaves Items and ServerErrorInfo Nothing; this is the result callers see after a
        ''' timeout.
        ''' </summary>
        Public Sub New()

        End Sub
        Public Sub New(ByVal tableItems() As ACA1095C_CI_TABLE)
            Me.New(tableItems, String.Empty)
        End Sub
        Public Sub New(ByVal tableItems() As ACA1095C_CI_TABLE, ByVal errorInfo As String)
            Me.Items = tableItems
            Me.ServerErrorInfo = errorInfo
        End Sub
        ''' <summary>
        ''' Concatenates ToString of every record not flagged for deletion. If any item is Nothing,
        ''' the exception discards the whole string and an empty string is returned.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim result As String = String.Empty
            Try
                If Me.Count > 0 Then
                    Dim strData As New System.Text.StringBuilder
                    For trav As Integer = 0 To Me.Count - 1
                        If Items(trav).DeleteFlag = False Then
                            strData.Append(Items(trav).ToString)
                        End If
                    Next
                    result = strData.ToString
                End If
            Catch ex As Exception

            End Try
            Return result
        End Function
    End Class
#End Region
#Region "AddChangeDeleteACA1095C_CI_TABLE"
    ''' <summary>
    ''' Shared result for AddChangeDeleteACA1095C_CI_TABLE, reset at the start of each call and
    ''' filled by its handler.
    ''' </summary>
    Private Shared _addChangeDeleteInfoResult As GlobalServerCalls.AddChangeDeleteInfo
    ''' <summary>
    ''' Sends a save request (command codes 06/02) and returns the outcome, using the same wait,
    ''' claim, send and wait sequence as the read call. After a timeout the freshly created
    ''' AddChangeDeleteInfo is returned untouched.
    ''' </summary>
    Public Shared Function AddChangeDeleteACA1095C_CI_TABLE(ByVal Spec As AddChangeDeleteACA1095C_CI_TABLERequestParm) As GlobalServerCalls.AddChangeDeleteInfo
        Do While GlobalServerCalls._IsProcessing = True
            System.Windows.Forms.Application.DoEvents()
        Loop
        GlobalServerCalls._IsProcessing = True
        _addChangeDeleteInfoResult = New GlobalServerCalls.AddChangeDeleteInfo
        Dim strData = Spec.ToString()
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddChangeDeleteACA1095C_CI_TABLE


        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim serverTaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRACA", "GENERAL")
        EntryPoint._MySocketProxy.SendCommand(serverTaskInfo, New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(serverTaskInfo,
                                                                    "06", "02", "00", "Y", strData))

        Do While GlobalServerCalls._IsProcessing = True
            System.Windows.Forms.Application.DoEvents()
        Loop

        Return _addChangeDeleteInfoResult

    End Function
    ''' <summary>
    ''' Receive handler for the save request; it mirrors the read handler and also clears the flag
    ''' after its Try block.
    ''' </summary>
    Private Shared Sub ProcessAddChangeDeleteACA1095C_CI_TABLE(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddChangeDeleteACA1095C_CI_TABLE
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Dim strStatus As String = MH.strStatus
            Select Case strStatus
                Case "03"
                    Dim strRecs = EntryPoint._SCB.Records
                    ' Succeeded is set only when a first record exists; otherwise the result keeps
                    ' its default values.
                    If strRecs(LBound(strRecs)) IsNot Nothing Then
                        With _addChangeDeleteInfoResult
                            .Succeeded = True
                            .ServerResponse = Trim(strRecs(0))
                        End With
                    End If
                ' Server error: the trimmed message is returned as ServerResponse with Succeeded
                ' False.
                Case "04"
                    With _addChangeDeleteInfoResult
                        .Succeeded = False
                        .ServerResponse = Trim(strInfo)
                    End With
            End Select
        Catch ex As Exception
        End Try
        GlobalServerCalls._IsProcessing = False
    End Sub
    ''' <summary>
    ''' Save request: a header for one employee and tax year, followed by the serialized non-deleted
    ''' records of Info.
    ''' </summary>
    Public Class AddChangeDeleteACA1095C_CI_TABLERequestParm
        Public Const SIZE As Integer = 6813
        Private _DistNo As String
        Property DistNo() As String
            Get
                Return _DistNo
            End Get
            Set(ByVal value As String)
                _DistNo = value
            End Set
        End Property

        Private _EmpSSN As String
        Property EmpSSN() As String
            Get
                Return _EmpSSN
            End Get
            Set(ByVal value As String)
                _EmpSSN = value
            End Set
        End Property
        Private _TaxYear As String
        Property TaxYear() As String
            Get
                Return _TaxYear
            End Get
            Set(ByVal value As String)
                _TaxYear = value
            End Set
        End Property
        Private _NoOfRecords As Integer
        Property NoOfRecords() As Integer
            Get
                Return _NoOfRecords
            End Get
            Set(ByVal value As Integer)
                _NoOfRecords = value
            End Set
        End Property
        Private RFU As String = Space(20)
        Private _Info As ACA1095C_CI_TABLEInfo
        Property Info() As ACA1095C_CI_TABLEInfo
            Get
                Return _Info
            End Get
            Set(ByVal value As ACA1095C_CI_TABLEInfo)
                _Info = value
            End Set
        End Property
        ''' <summary>
        ''' Header is district (3, '0' fill), SSN (9), year, two-digit record count and 20 spaces,
        ''' followed by the records; the record count in the header must match the number of records
        ''' appended.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim strRec = New System.Text.StringBuilder(SIZE)
            Try
                With strRec
                    .Append(GetFixedLengthString(DistNo, 3, "0"c, False))
                    .Append(GetFixedLengthString(EmpSSN, 9, " "c, True))
                    .Append(getFullYear(TaxYear))
                    ' Format "00" gives two digits for 0 to 99 (5 becomes "05"); 100 or more gives
                    ' three digits and shifts everything after it.
                    .Append(Format(NoOfRecords, "00"))
                    .Append(RFU)
                    ' Info.ToString skips deleted items, matching how NoOfRecords was counted.
                    If Me.Info IsNot Nothing Then
                        .Append(Me.Info.ToString())
                    End If

                End With
            Catch ex As Exception

            End Try
            Return strRec.ToString()
        End Function
        ''' <summary>
        ''' tableInfo must not be Nothing, because the record count is read from it straight away.
        ''' </summary>
        Public Sub New(ByVal DiNo As String, ByVal employeeSSN As String, ByVal taxYr As String, ByVal tableInfo As ACA1095C_CI_TABLEInfo)
            DistNo = DiNo
            TaxYear = taxYr
            EmpSSN = employeeSSN
            Me.Info = tableInfo
            NoOfRecords = GetNoOfRecordsTobeSaved(tableInfo)
        End Sub
        ''' <summary>
        ''' Counts the items whose DeleteFlag is False. Example: three items with one flagged for
        ''' deletion gives 2, and two records are serialized.
        ''' </summary>
        Private Function GetNoOfRecordsTobeSaved(ByVal tableInfo As ACA1095C_CI_TABLEInfo) As Integer
            Dim result As Integer = 0
            If tableInfo.Count > 0 Then
                For Each itm As ACA1095C_CI_TABLE In tableInfo.Items
                    If itm.DeleteFlag = False Then
                        result += 1
                    End If
                Next
            End If
            Return result
        End Function
    End Class
#End Region
    ''' <summary>
    ''' Called on a server timeout for either request; it removes both receive handlers, since it
    ''' cannot tell which one is attached, and releases the flag so the waiting call returns its
    ''' empty default result.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        ' Lets every RemoveHandler and the flag reset run even if one of them fails.
        On Error Resume Next
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetACA1095C_CI_TABLEInfo
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddChangeDeleteACA1095C_CI_TABLE
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        GlobalServerCalls._IsProcessing = False
    End Sub
End Class

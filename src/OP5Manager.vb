' Builds fixed-width request strings for three ACA benefit table server operations and parses the
' fixed-width replies into objects: listing the tables for a DistNo and year, reading one table in
' full, and adding, changing or deleting a table. Each public Shared method waits for the shared
' GlobalServerCalls._IsProcessing flag to clear, then claims it. It then resets its own Shared
' result field, hooks a receive handler and HandleTimeout onto the shared _SCB callback, sends the
' request through _MySocketProxy, and pumps messages until the flag clears again. The matching
' Process handler, or HandleTimeout, unhooks the handlers, fills the result according to the reply
' status and clears the flag, which lets the waiting method return that result. Because the
' results live in Shared fields and the flag is global, these calls run one at a time.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports System.Text

''' <summary>
''' Holds only Shared members and nested message classes, so nothing here needs an instance; each
''' public method overwrites its own Shared result field on every call.
''' </summary>
Public Class OP5Manager

#Region "Fields"

    ''' <summary>
    ''' Result of the last GetACABenTableSelectionInfo call: replaced with an empty object before
    ''' sending, then replaced again by ProcessGetACABenTableSelectionInfo when a "03" or "04" reply
    ''' arrives.
    ''' </summary>
    Private Shared _ACABenTableSelectionInfoResult As OP5Manager.ACABenTableSelectionInfo
    ''' <summary>
    ''' Result of the last GetACABenTableDetail call; it starts as an empty ACA_BEN_TABLE and
    ''' becomes the parsed record on a "03" reply or Nothing on a "04" reply.
    ''' </summary>
    Private Shared _ACABenTableDetailResult As OP5Manager.ACA_BEN_TABLE
    ''' <summary>
    ''' Result of the last AddChangeDeleteACABenTable call; one instance is created before sending
    ''' and then has Succeeded and ServerResponse set in place by the reply handler.
    ''' </summary>
    Private Shared _addChangeDeleteInfoResult As GlobalServerCalls.AddChangeDeleteInfo
#End Region

#Region "HP5-1"
#Region "Sub-Classes"
    ''' <summary>
    ''' Request body for the table selection list: DistNo, year and RFU laid out end to end by
    ''' ToString with no separators.
    ''' </summary>
    Public Class ACABenTableSelectionRequestParms
        ''' <summary>
        ''' 27 = 3 (DistNo) + 4 (year) + 20 (RFU); it is only used as the StringBuilder capacity, so
        ''' ToString does not enforce the length.
        ''' </summary>
        Public Const SIZE As Integer = 27

#Region "Local Variables"
        Private _DistNo As String ' FORMAT(3)
        Private _TaxYear As String 'FORMAT(4)
        ''' <summary>
        ''' Sent unchanged after the year; changing its length shifts the record, and SIZE would
        ''' then have to change with it.
        ''' </summary>
        Private RFU As String = Space(20)

#End Region

#Region "Properties"
#Region "Accessors"
        Public Property DistNo() As String
            Get
                Return _DistNo
            End Get
            Set(ByVal Value As String)
                _DistNo = Value
            End Set
        End Property


        Public Property TaxYear() As String
            Get
                Return _TaxYear
            End Get
            Set(ByVal Value As String)
                _TaxYear = Value
            End Set
        End Property

#End Region
#End Region

        ''' <summary>
        ''' Fields are appended in wire order. Any exception is swallowed and the text built so far
        ''' is returned, so a failure shows up as a short request string rather than as an error.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim SB As New StringBuilder(SIZE)
            Try
                With SB
                    ' DistNo is made 3 characters wide with '0' as the fill character, occupying
                    ' positions 0-2.
                    .Append(GetFixedLengthString(DistNo, 3, "0"c, False))
                    ' The year goes through getFullYear rather than being sent raw; the layout
                    ' reserves positions 3-6 for it.
                    .Append(getFullYear(TaxYear))
                    .Append(RFU)
                End With
            Catch ex As Exception
            End Try
            Return SB.ToString
        End Function
        ''' <summary>
        ''' Values are stored unformatted; padding and year conversion happen only in ToString, so
        ''' the properties can still be changed after construction.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal taxYr As String)
            MyBase.New()
            Me.DistNo = dist
            Me.TaxYear = taxYr
        End Sub
    End Class
    ''' <summary>
    ''' One row of the selection list reply; each 51-character record yields one instance through
    ''' Parse.
    ''' </summary>
    Public Class ACABenTableInfo
        ''' <summary>
        ''' 51 = 6 (TableID) + 12 (EEPays) + 12 (ProRateBase) + 1 (flag) + 20 reserved;
        ''' ParseMultiple passes it to SplitRecords to cut the cached reply into records.
        ''' </summary>
        Public Const SIZE As Integer = 51
#Region "Local Variables"
        Private _TableID As String
        Private _EEPays As String
        Private _ProRateBase As String
        Private _ProRateFlag As Boolean
        ''' <summary>
        ''' Not read by Parse; positions 31-50 of each record are skipped.
        ''' </summary>
        Private RFU As String = Space(20)
#End Region

#Region "Properties"
#Region "Accessors"
        Public Property TableID() As String
            Get
                Return _TableID
            End Get
            Set(ByVal Value As String)
                _TableID = Value
            End Set
        End Property


        Public Property EEPays() As String
            Get
                Return _EEPays
            End Get
            Set(ByVal Value As String)
                _EEPays = Value
            End Set
        End Property


        Public Property ProRateBase() As String
            Get
                Return _ProRateBase
            End Get
            Set(ByVal Value As String)
                _ProRateBase = Value
            End Set
        End Property

        Public Property ProRateFlag() As Boolean
            Get
                Return _ProRateFlag
            End Get
            Set(ByVal Value As Boolean)
                _ProRateFlag = Value
            End Set
        End Property
#End Region
#End Region

        ''' <summary>
        ''' Converts the cached reply records into one object per record, in reply order. Returns
        ''' Nothing when SplitRecords returns Nothing, or when an exception is raised before the
        ''' array is built.
        ''' </summary>
        Public Shared Function ParseMultiple(ByVal str() As String) As OP5Manager.ACABenTableInfo()
            Dim result() As OP5Manager.ACABenTableInfo = Nothing
            Try
                ' SplitRecords receives the record width, so the reply is cut into 51-character
                ' pieces before each one is parsed.
                Dim recs() As String = SplitRecords(str, SIZE)
                If recs IsNot Nothing Then
                    ReDim result(recs.Length - 1)
                    For i As Integer = 0 To recs.Length - 1
                        result(i) = ACABenTableInfo.Parse(recs(i))
                    Next
                End If
            Catch ex As Exception
            End Try
            Return result
        End Function
        ''' <summary>
        ''' Reads fixed positions from one record. A Nothing or empty string gives an instance with
        ''' Nothing strings and a False flag rather than Nothing, and an exception leaves only the
        ''' fields set so far.
        ''' </summary>
        Public Shared Function Parse(ByVal str As String) As OP5Manager.ACABenTableInfo
            Dim result As New OP5Manager.ACABenTableInfo
            Try
                If Not String.IsNullOrEmpty(str) Then
                    ' Padding to 51 keeps every Substring in range: a 20-character record becomes
                    ' 51 characters, so Substring(30, 1) reads a space instead of throwing.
                    str = str.PadRight(SIZE)
                    ' TableID is kept untrimmed at 6 characters while EEPays and ProRateBase are
                    ' trimmed, so a short ID keeps its trailing spaces.
                    result.TableID = str.Substring(0, 6)
                    result.EEPays = Trim(str.Substring(6, 12))
                    result.ProRateBase = Trim(str.Substring(18, 12))
                    ' Position 30 is a single character converted by HPYesNoToBoolean.
                    result.ProRateFlag = HPYesNoToBoolean(str.Substring(30, 1))
                End If
            Catch ex As Exception
            End Try
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Carries the selection list together with any server error text, so one return value holds
    ''' both outcomes.
    ''' </summary>
    Public Class ACABenTableSelectionInfo

#Region "Local Variables"
        Private _Items() As ACABenTableInfo
        Private _ServerErrorInfo As String
#End Region

#Region "Properties"
#Region "Accessors"
        Public Property Items() As OP5Manager.ACABenTableInfo()
            Get
                Return _Items
            End Get
            Set(ByVal Value As OP5Manager.ACABenTableInfo())
                _Items = Value
            End Set
        End Property


        Public Property ServerErrorInfo() As String
            Get
                Return _ServerErrorInfo
            End Get
            Set(ByVal Value As String)
                _ServerErrorInfo = Value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' 0 when Items is Nothing, which is what a "04" reply, a timeout or an empty first record
        ''' leaves.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                If Items IsNot Nothing Then Return Items.Length
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' True only when ServerErrorInfo holds non-whitespace text, which only the "04" reply path
        ''' supplies; a timeout therefore shows no error and a Count of 0.
        ''' </summary>
        Public ReadOnly Property ErrorOccurred() As Boolean
            Get
                Return Not String.IsNullOrWhiteSpace(ServerErrorInfo)
            End Get
        End Property
#End Region
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Passes String.Empty as the error text, so ErrorOccurred is False for a successful list.
        ''' </summary>
        Public Sub New(ByVal items() As OP5Manager.ACABenTableInfo)
            Me.New(items, String.Empty)
        End Sub
        Public Sub New(ByVal items() As OP5Manager.ACABenTableInfo, ByVal errorInfo As String)
            Me.Items = items
            Me.ServerErrorInfo = errorInfo
        End Sub

    End Class

    ''' <summary>
    ''' Request body for reading one table: DistNo, year and TableID followed by RFU.
    ''' </summary>
    Public Class ACABenTableDetailRequestParms
        ''' <summary>
        ''' 33 = 3 + 4 + 6 + 20, the widths that ToString appends.
        ''' </summary>
        Public Const SIZE As Integer = 33

#Region "Local Variables"
        Private _DistNo As String '   ATTR_FORMAT(3)
        Private _TaxYear As String '  ATTR_FORMAT(4)
        Private _TableID As String
        Private RFU As String = Space(20)

#End Region
#Region "Properties"
        Public Property DistNo() As String
            Get
                Return _DistNo
            End Get
            Set(ByVal Value As String)
                _DistNo = Value
            End Set
        End Property

        Public Property TaxYear() As String
            Get
                Return _TaxYear
            End Get
            Set(ByVal Value As String)
                _TaxYear = Value
            End Set
        End Property

        Public Property TableID() As String
            Get
                Return _TableID
            End Get
            Set(ByVal Value As String)
                _TableID = Value
            End Set
        End Property
#End Region

        Public Sub New(ByVal dist As String, ByVal taxYr As String, ByVal tableID As String)
            MyBase.New()
            Me.DistNo = dist
            Me.TaxYear = taxYr
            Me.TableID = tableID
        End Sub

        Public Overrides Function ToString() As String
            Dim SB As New StringBuilder(SIZE)
            Try
                With SB
                    .Append(GetFixedLengthString(Me.DistNo, 3, "0"c, False))
                    .Append(getFullYear(Me.TaxYear))
                    ' TableID uses the same space fill and True flag as in ACA_BEN_TABLE and
                    ' AddChangeDeleteACABenTableRequestParm, so the key is formatted identically
                    ' in every request.
                    .Append(GetFixedLengthString(Me.TableID, 6, " "c, True))
                    .Append(RFU)
                End With
            Catch ex As Exception
            End Try
            Return SB.ToString
        End Function

    End Class

    ''' <summary>
    ''' Full record of one table, used both as the detail reply (Parse) and as the body of
    ''' add/change/delete requests (ToString); the two methods must keep the same positions.
    ''' </summary>
    Public Class ACA_BEN_TABLE
        ''' <summary>
        ''' 525 = 40 header characters (3+4+6+8+8+8+1+1+1) + 17 RFU1 + 24 for the two amounts + 288
        ''' for three 8-entry amount arrays + 16 for two flag arrays + 90 for the six 6-entry arrays
        ''' (12+6+24+24+12+12) + 50 RFU2.
        ''' </summary>
        Public Const SIZE As Integer = 525

#Region "Local Variables"
        Private _DistNo As String  ' ATTR_FORMAT(3)
        Private _TaxYear As String  ' ATTR_FORMAT(4)
        Private _TableID As String
        Private _AuditID As String
        ''' <summary>
        ''' Stored as an Integer, so an 8-digit field such as 00012345 parses to 12345, and ToString
        ''' widens it back to 8 characters with '0' as the fill.
        ''' </summary>
        Private _AuditDate As Integer  ' ATTR_FORMAT(8)
        Private _AuditTime As Integer  ' ATTR_FORMAT(8)
        Private _ProrateFlag As Boolean
        Private _LockDataFlag As Boolean
        Private _UseFlag As String
        ''' <summary>
        ''' 17 spaces at positions 40-56; Parse skips them and ToString always writes this value.
        ''' </summary>
        Private _RFU1 As String = Space(17)
        Private _EEPays As String
        Private _ProRateBase As String
        ''' <summary>
        ''' Upper bound 7 gives 8 entries, matching the 0 To 7 loops in ToString; Parse replaces the
        ''' three amount arrays with whatever SplitStringIntoFixedSizeStringArray returns.
        ''' </summary>
        Private _FTELow(7) As String
        Private _FTEHigh(7) As String
        Private _FTEVal(7) As String
        ''' <summary>
        ''' FTEUseFlag and BTSelFlag are filled in place by Parse, so they keep their 8 entries; an
        ''' array assigned through the property needs at least 8 entries for ToString to complete.
        ''' </summary>
        Private _FTEUseFlag(7) As Boolean
        Private _BTSelFlag(7) As Boolean
        ''' <summary>
        ''' Upper bound 5 gives six entries each for BUSelVals through RCSelVals, matching the 0 To
        ''' 5 loops in ToString and Parse.
        ''' </summary>
        Private _BUSelVals(5) As String
        Private _ACAClassFlag(5) As String
        Private _ACAClassLow(5) As String
        Private _ACAClassHigh(5) As String
        Private _MTSelVals(5) As String
        Private _RCSelVals(5) As String
        ''' <summary>
        ''' 50 spaces at positions 475-524, closing the 525-character record.
        ''' </summary>
        Private _RFU2 As String = Space(50)
#End Region
#Region "Properties"

        Public Property DistNo() As String
            Get
                Return _DistNo
            End Get
            Set(value As String)
                _DistNo = value
            End Set
        End Property

        Public Property TaxYear() As String
            Get
                Return _TaxYear
            End Get
            Set(value As String)
                _TaxYear = value
            End Set
        End Property

        Public Property TableID() As String
            Get
                Return _TableID
            End Get
            Set(value As String)
                _TableID = value
            End Set
        End Property

        Public Property AuditID() As String
            Get
                Return _AuditID
            End Get
            Set(value As String)
                _AuditID = value
            End Set
        End Property

        Public Property AuditDate() As Integer
            Get
                Return _AuditDate
            End Get
            Set(value As Integer)
                _AuditDate = value
            End Set
        End Property

        Public Property AuditTime() As Integer
            Get
                Return _AuditTime
            End Get
            Set(value As Integer)
                _AuditTime = value
            End Set
        End Property

        Public Property ProrateFlag() As Boolean
            Get
                Return _ProrateFlag
            End Get
            Set(value As Boolean)
                _ProrateFlag = value
            End Set
        End Property

        Public Property LockDataFlag() As Boolean
            Get
                Return _LockDataFlag
            End Get
            Set(value As Boolean)
                _LockDataFlag = value
            End Set
        End Property

        Public Property UseFlag() As String
            Get
                Return _UseFlag
            End Get
            Set(value As String)
                _UseFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Private, so callers cannot alter the reserved filler that ToString sends.
        ''' </summary>
        Private Property RFU1() As String
            Get
                Return _RFU1
            End Get
            Set(value As String)
                _RFU1 = value
            End Set
        End Property

        Public Property EEPays() As String
            Get
                Return _EEPays
            End Get
            Set(value As String)
                _EEPays = value
            End Set
        End Property

        Public Property ProRateBase() As String
            Get
                Return _ProRateBase
            End Get
            Set(value As String)
                _ProRateBase = value
            End Set
        End Property

        Public Property FTELow() As String()
            Get
                Return _FTELow
            End Get
            Set(value As String())
                _FTELow = value
            End Set
        End Property

        Public Property FTEHigh() As String()
            Get
                Return _FTEHigh
            End Get
            Set(value As String())
                _FTEHigh = value
            End Set
        End Property

        Public Property FTEVal() As String()
            Get
                Return _FTEVal
            End Get
            Set(value As String())
                _FTEVal = value
            End Set
        End Property

        Public Property FTEUseFlag() As Boolean()
            Get
                Return _FTEUseFlag
            End Get
            Set(value As Boolean())
                _FTEUseFlag = value
            End Set
        End Property

        Public Property BTSelFlag() As Boolean()
            Get
                Return _BTSelFlag
            End Get
            Set(value As Boolean())
                _BTSelFlag = value
            End Set
        End Property

        Public Property BUSelVals() As String()
            Get
                Return _BUSelVals
            End Get
            Set(value As String())
                _BUSelVals = value
            End Set
        End Property

        Public Property ACAClassFlag() As String()
            Get
                Return _ACAClassFlag
            End Get
            Set(value As String())
                _ACAClassFlag = value
            End Set
        End Property

        Public Property ACAClassLow() As String()
            Get
                Return _ACAClassLow
            End Get
            Set(value As String())
                _ACAClassLow = value
            End Set
        End Property

        Public Property ACAClassHigh() As String()
            Get
                Return _ACAClassHigh
            End Get
            Set(value As String())
                _ACAClassHigh = value
            End Set
        End Property

        Public Property MTSelVals() As String()
            Get
                Return _MTSelVals
            End Get
            Set(value As String())
                _MTSelVals = value
            End Set
        End Property

        Public Property RCSelVals() As String()
            Get
                Return _RCSelVals
            End Get
            Set(value As String())
                _RCSelVals = value
            End Set
        End Property

        Private Property RFU2() As String
            Get
                Return _RFU2
            End Get
            Set(value As String)
                _RFU2 = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Builds the 525-character record field by field. An array property with fewer than 8 (or
        ''' 6) entries raises inside its loop; the exception is swallowed and the record is returned
        ''' cut off at that point.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim SB As New StringBuilder(SIZE)
            Try
                With SB
                    .Append(GetFixedLengthString(DistNo, 3, "0"c, False))
                    .Append(getFullYear(TaxYear))
                    .Append(GetFixedLengthString(TableID, 6, " "c, True))
                    .Append(GetFixedLengthString(AuditID, 8, " "c, True))
                    ' AuditDate and AuditTime are widened to 8 characters with '0' as the fill,
                    ' matching the 8-character slices that Parse reads at 21 and 29.
                    .Append(GetFixedLengthString(AuditDate, 8, "0"c, False))
                    .Append(GetFixedLengthString(AuditTime, 8, "0"c, False))
                    ' Each Boolean becomes one character through BooleanToHPYesNo and is read back
                    ' by HPYesNoToBoolean at positions 37 and 38.
                    .Append(BooleanToHPYesNo(ProrateFlag))
                    .Append(BooleanToHPYesNo(LockDataFlag))
                    .Append(GetFixedLengthString(UseFlag, 1, " "c, True))
                    .Append(RFU1)
                    ' EEPays and ProRateBase are sent as 12-character fields with '0' fill at
                    ' positions 57-80; Parse stores them untrimmed.
                    .Append(GetFixedLengthString(EEPays, 12, "0"c, False))
                    .Append(GetFixedLengthString(ProRateBase, 12, "0"c, False))
                    ' The three amount arrays follow back to back: FTELow at 81-176, FTEHigh at
                    ' 177-272, FTEVal at 273-368.
                    For cnt As Integer = 0 To 7
                        .Append(GetFixedLengthString(FTELow(cnt), 12, "0"c, False))
                    Next
                    For cnt As Integer = 0 To 7
                        .Append(GetFixedLengthString(FTEHigh(cnt), 12, "0"c, False))
                    Next
                    For cnt As Integer = 0 To 7
                        .Append(GetFixedLengthString(FTEVal(cnt), 12, "0"c, False))
                    Next
                    ' Sixteen one-character flags at 369-384: eight FTEUseFlag, then eight
                    ' BTSelFlag.
                    For cnt As Integer = 0 To 7
                        .Append(BooleanToHPYesNo(FTEUseFlag(cnt)))
                    Next
                    For cnt As Integer = 0 To 7
                        .Append(BooleanToHPYesNo(BTSelFlag(cnt)))
                    Next
                    ' The six-entry groups run from 385: BUSelVals 385-396, ACAClassFlag 397-402,
                    ' ACAClassLow 403-426, ACAClassHigh 427-450, MTSelVals 451-462, RCSelVals
                    ' 463-474.
                    For cnt As Integer = 0 To 5
                        .Append(GetFixedLengthString(BUSelVals(cnt), 2, "0"c, False))
                    Next
                    For cnt As Integer = 0 To 5
                        .Append(GetFixedLengthString(ACAClassFlag(cnt), 1, " "c, True))
                    Next
                    For cnt As Integer = 0 To 5
                        .Append(GetFixedLengthString(ACAClassLow(cnt), 4, " "c, True))
                    Next
                    For cnt As Integer = 0 To 5
                        .Append(GetFixedLengthString(ACAClassHigh(cnt), 4, " "c, True))
                    Next
                    For cnt As Integer = 0 To 5
                        .Append(GetFixedLengthString(MTSelVals(cnt), 2, "0"c, False))
                    Next
                    For cnt As Integer = 0 To 5
                        .Append(GetFixedLengthString(RCSelVals(cnt), 2, "0"c, False))
                    Next
                    .Append(RFU2)
                End With
            Catch ex As Exception
            End Try
            Return SB.ToString
        End Function

        ''' <summary>
        ''' Reads a 525-character detail record. Strings keep their padding (no Trim), unlike
        ''' ACABenTableInfo.Parse, and any exception is swallowed so the partly filled object is
        ''' returned.
        ''' </summary>
        Public Shared Function Parse(ByVal str As String) As ACA_BEN_TABLE
            Dim result As New ACA_BEN_TABLE
            With result
                Try
                    ' Forces the input to SIZE characters with a space fill, so the fixed offsets
                    ' below can be read from a shorter reply.
                    str = GetFixedLengthString(str, SIZE, " "c, True)
                    .DistNo = str.Substring(0, 3)
                    ' TaxYear is stored exactly as received; ToString passes it through
                    ' getFullYear before sending.
                    .TaxYear = str.Substring(3, 4)
                    .TableID = str.Substring(7, 6)
                    .AuditID = str.Substring(13, 8)
                    ' VB passes the property ByRef by copying the value back through its setter; a
                    ' non-numeric field leaves the 0 that TryParse writes on failure.
                    Integer.TryParse(str.Substring(21, 8), .AuditDate)
                    Integer.TryParse(str.Substring(29, 8), .AuditTime)
                    .ProrateFlag = HPYesNoToBoolean(str.Substring(37, 1))
                    .LockDataFlag = HPYesNoToBoolean(str.Substring(38, 1))
                    .UseFlag = str.Substring(39, 1)
                    ' Positions 40-56 (RFU1) are skipped here.
                    .EEPays = str.Substring(57, 12)
                    .ProRateBase = str.Substring(69, 12)
                    ' Each 96-character block is split into 12-character entries; FTEHigh starts
                    ' at 81 + 96 = 177 and FTEVal at 81 + 192 = 273.
                    .FTELow = SplitStringIntoFixedSizeStringArray(str.Substring(81, 8 * 12), 12)
                    .FTEHigh = SplitStringIntoFixedSizeStringArray(str.Substring(81 + (8 * 12), 8 * 12), 12)
                    .FTEVal = SplitStringIntoFixedSizeStringArray(str.Substring(81 + (16 * 12), 8 * 12), 12)
                    ' 447 - 78 = 369, which is 81 + 3 * 96, the first position after FTEVal; pos
                    ' then advances by each field's width through the remaining groups.
                    Dim pos As Integer = 447 - 78
                    For i As Integer = 0 To 7
                        .FTEUseFlag(i) = HPYesNoToBoolean(str.Substring(pos, 1))
                        pos = pos + 1
                    Next
                    For i As Integer = 0 To 7
                        .BTSelFlag(i) = HPYesNoToBoolean(str.Substring(pos, 1))
                        pos = pos + 1
                    Next
                    ' After the 16 flags pos is 385; the six-entry groups move it to 397, 403,
                    ' 427, 451 and 463, ending at 475, where RFU2 begins.
                    For i As Integer = 0 To 5
                        .BUSelVals(i) = str.Substring(pos, 2)
                        pos = pos + 2
                    Next
                    For i As Integer = 0 To 5
                        .ACAClassFlag(i) = str.Substring(pos, 1)
                        pos = pos + 1
                    Next
                    For i As Integer = 0 To 5
                        .ACAClassLow(i) = str.Substring(pos, 4)
                        pos = pos + 4
                    Next
                    For i As Integer = 0 To 5
                        .ACAClassHigh(i) = str.Substring(pos, 4)
                        pos = pos + 4
                    Next
                    For i As Integer = 0 To 5
                        .MTSelVals(i) = str.Substring(pos, 2)
                        pos = pos + 2
                    Next
                    For i As Integer = 0 To 5
                        .RCSelVals(i) = str.Substring(pos, 2)
                        pos = pos + 2
                    Next
                Catch ex As Exception
                End Try
            End With
            Return result
        End Function


    End Class

    ''' <summary>
    ''' Body of an add, change or delete request: a 34-character key header followed by the full
    ''' ACA_BEN_TABLE record.
    ''' </summary>
    Public Class AddChangeDeleteACABenTableRequestParm
        ''' <summary>
        ''' 559 = 3 + 4 + 6 + 1 + 20 header characters plus the 525-character ACA_BEN_TABLE.
        ''' </summary>
        Public Const SIZE As Integer = 559

#Region "Local Variables"
        Private _DistNo As String '  ATTR_FORMAT(3)
        Private _TaxYear As String '  ATTR_FORMAT(4)
        Private _TableID As String
        ''' <summary>
        ''' One character at position 13; the constructor does not set it, so it has to be assigned
        ''' before ToString.
        ''' </summary>
        Private _UpdateMode As String '  ATTR_FORMAT(1)
        Private RFU As String = Space(20)
        Private _Info As ACA_BEN_TABLE
#End Region

#Region "Properties"
#Region "Accessors"
        Public Property DistNo() As String
            Get
                Return _DistNo
            End Get
            Set(ByVal Value As String)
                _DistNo = Value
            End Set
        End Property


        Public Property TaxYear() As String
            Get
                Return _TaxYear
            End Get
            Set(ByVal Value As String)
                _TaxYear = Value
            End Set
        End Property
        Public Property TableID() As String
            Get
                Return _TableID
            End Get
            Set(value As String)
                _TableID = value
            End Set
        End Property

        Public Property UpdateMode() As String
            Get
                Return _UpdateMode
            End Get
            Set(ByVal Value As String)
                _UpdateMode = Value
            End Set
        End Property


        Public Property Info() As ACA_BEN_TABLE
            Get
                Return _Info
            End Get
            Set(ByVal Value As ACA_BEN_TABLE)
                _Info = Value
            End Set
        End Property

#End Region
#End Region

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder(SIZE)
            Try
                With sb
                    .Append(GetFixedLengthString(DistNo, 3, "0"c, False))
                    .Append(getFullYear(TaxYear))
                    .Append(GetFixedLengthString(TableID, 6, " "c, True))
                    ' UpdateMode is formatted with a space fill and the False flag, unlike
                    ' TableID, and takes exactly one character.
                    .Append(GetFixedLengthString(UpdateMode, 1, " "c, False))
                    .Append(RFU)
                    ' Without Info the request ends after the 34-character header.
                    If Info IsNot Nothing Then
                        .Append(Info.ToString)
                    End If
                End With
            Catch ex As Exception
            End Try
            Return sb.ToString
        End Function
        ''' <summary>
        ''' DistNo and TableID are copied from info, so the header key matches the record, while
        ''' TaxYear comes from the argument rather than info.TaxYear; info must not be Nothing or
        ''' the first line throws.
        ''' </summary>
        Public Sub New(ByVal taxYr As String, ByVal info As ACA_BEN_TABLE)
            Me.DistNo = info.DistNo
            Me.TaxYear = taxYr
            Me.TableID = info.TableID
            Me.Info = info
        End Sub

    End Class
#End Region
#Region "Methods"
#Region "Get ACA Ben Table Selection Information"
    '   ***********************************************************************
    '   *     FUNCTION - GetACABenTableSelectionInfo - HP5-1                  *
    '   *                                                                     *
    '   *     Purpose: Function to execute the necessary client server calls *
    '   *     to get the requested Table Selection List                          *
    '   *                                                                     *
    '   *     Outputs: ACABenTableSelectionInfo.items filled with ACABenTableInfo objects *
    '   *     ACABenTableSelectionInfo.ServerErrorInfo may contain a server *
    '   *     error string                                                    *
    '   ***********************************************************************
    Public Shared Function GetACABenTableSelectionInfo(ByVal Spec As ACABenTableSelectionRequestParms) As ACABenTableSelectionInfo
        ' Waits for any other server call holding the shared GlobalServerCalls._IsProcessing flag
        ' to finish; DoEvents keeps messages pumping so that call's reply can be handled.
        While GlobalServerCalls._IsProcessing
            Application.DoEvents()
        End While
        ' Claims the flag before touching the shared _SCB, so the other methods here wait instead
        ' of reconfiguring it mid-request.
        GlobalServerCalls._IsProcessing = True
        ' Resets the result, so a timeout or an unexpected status returns an empty list rather
        ' than the previous call's data.
        _ACABenTableSelectionInfoResult = New ACABenTableSelectionInfo
        Dim sendString As String = Spec.ToString
        ' The handler reads the reply from _SCB.Records; ResetRecords clears whatever an earlier
        ' call left there.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        ' Both handlers are attached per call, and whichever fires first removes both of them.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetACABenTableSelectionInfo
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim sti As New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        ' The second command code differs per operation: "03" here, "01" for the detail read and
        ' "02" for add/change/delete; the other arguments are the same in all three.
        _MySocketProxy.SendCommand(sti, New ServerCommandInfo(sti, "04", "03", "00", "Y", sendString))
        ' Blocks until ProcessGetACABenTableSelectionInfo or HandleTimeout clears the flag.
        While GlobalServerCalls._IsProcessing
            Application.DoEvents()
        End While
        Return _ACABenTableSelectionInfoResult
    End Function
    ''' <summary>
    ''' Reply handler: "03" carries data records and "04" carries error text in strInfo; any other
    ''' status leaves the empty result set by the caller.
    ''' </summary>
    Private Shared Sub ProcessGetACABenTableSelectionInfo(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        Try
            ' Unhooks first, so a later reply or timeout cannot run a handler for this finished
            ' request.
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetACABenTableSelectionInfo
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Select Case MH.strStatus
                Case "03"
                    Dim records() As String = _SCB.Records
                    ' Checks only the first cached record; if it is Nothing the result stays the
                    ' empty list, and the flag is still cleared below, so the caller returns with
                    ' Count 0.
                    If records(LBound(records)) Is Nothing Then
                        'Do Nothing - Try On Next Pass
                    Else
                        ' All cached records are parsed, one ACABenTableInfo per SplitRecords
                        ' piece.
                        Dim items() As ACABenTableInfo = ACABenTableInfo.ParseMultiple(records)
                        _ACABenTableSelectionInfoResult = New ACABenTableSelectionInfo(items)
                    End If
                Case "04"
                    ' Items Nothing with trimmed error text makes ErrorOccurred True and Count 0.
                    _ACABenTableSelectionInfoResult = New ACABenTableSelectionInfo(Nothing, Trim(strInfo))
            End Select
        Catch ex As Exception
        End Try
        ' Placed outside the Try, so the waiting caller is released even if parsing throws.
        GlobalServerCalls._IsProcessing = False
    End Sub
#End Region

#Region "Read a ACA Ben Table Detail Information"
    '  ***********************************************************************
    '  *     FUNCTION - GetACABenTableDetail  - HP5-1                        *
    '  *                                                                     *
    '  *     Purpose: Function to execute the necessary client server calls *
    '  *     to get the ACA Ben Table Detail information                            *
    '  *                                                                     *
    '  *     Inputs: Spec  - ACABenTableDetailRequestParms value object               *
    '  *                                                                     *
    '  *     Outputs: ACA_BEN_TABLE object filled with records from the server        *
    '  ***********************************************************************
    Public Shared Function GetACABenTableDetail(ByVal Spec As ACABenTableDetailRequestParms) As ACA_BEN_TABLE
        ' Same wait, claim, send and wait sequence as GetACABenTableSelectionInfo, sharing the
        ' flag and _SCB.
        While GlobalServerCalls._IsProcessing
            Application.DoEvents()
        End While
        GlobalServerCalls._IsProcessing = True
        ' A timeout or an empty first record returns this empty object, while a "04" reply returns
        ' Nothing, so callers see two different shapes of failure.
        _ACABenTableDetailResult = New ACA_BEN_TABLE
        Dim sendString As String = Spec.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetACABenTableDetail
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim sti As New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        _MySocketProxy.SendCommand(sti, New ServerCommandInfo(sti, "04", "01", "00", "Y", sendString))
        While GlobalServerCalls._IsProcessing
            Application.DoEvents()
        End While
        Return _ACABenTableDetailResult
    End Function
    ''' <summary>
    ''' Reply handler for the detail read; it unhooks itself and HandleTimeout before examining the
    ''' status.
    ''' </summary>
    Private Shared Sub ProcessGetACABenTableDetail(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetACABenTableDetail
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Select Case MH.strStatus
                Case "03"
                    Dim records() As String = _SCB.Records
                    If records(LBound(records)) Is Nothing Then
                        'Do Nothing - Try On Next Pass
                    Else
                        ' Only records(0) is parsed as the 525-character ACA_BEN_TABLE; any
                        ' further cached records are ignored.
                        _ACABenTableDetailResult = ACA_BEN_TABLE.Parse(records(0))
                    End If
                Case "04"
                    ' ACA_BEN_TABLE carries no error text, so a refused read returns Nothing.
                    _ACABenTableDetailResult = Nothing
            End Select
        Catch ex As Exception
        End Try
        ' Cleared after the Try, so GetACABenTableDetail stops waiting whatever happened above.
        GlobalServerCalls._IsProcessing = False
    End Sub

#End Region

#Region "Add/Change/Delete ACA Ben Table"
    '  ***********************************************************************
    '  *     FUNCTION - AddChangeDeleteACABenTable  - HP5-1                          *
    '  *                                                                     *
    '  *     Purpose: Function to execute the necessary client server calls *
    '  *     to add, change or delete the requested record                   *
    '  *                                                                     *
    '  *     Inputs: Spec - AddChangeDeleteACABenTableRequestParm value object *
    '  *                                                                     *
    '  *     Outputs: AddChangeDeleteInfo object filled with the Succeeded   *
    '  *     and ServerResponse properties                                   *
    '  ***********************************************************************
    Public Shared Function AddChangeDeleteACABenTable(ByVal Spec As AddChangeDeleteACABenTableRequestParm) As GlobalServerCalls.AddChangeDeleteInfo
        ' Same serialised wait on the shared flag as the other two calls.
        While GlobalServerCalls._IsProcessing
            Application.DoEvents()
        End While
        GlobalServerCalls._IsProcessing = True
        ' The handler updates this instance in place; on timeout it is returned exactly as
        ' constructed.
        _addChangeDeleteInfoResult = New GlobalServerCalls.AddChangeDeleteInfo
        ' Carries the full 559-character request, including the record when Info is set.
        Dim sendString As String = Spec.ToString
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessAddChangeDeleteACABenTable
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim sti As New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        _MySocketProxy.SendCommand(sti, New ServerCommandInfo(sti, "04", "02", "00", "Y", sendString))
        While GlobalServerCalls._IsProcessing
            Application.DoEvents()
        End While
        Return _addChangeDeleteInfoResult
    End Function
    ''' <summary>
    ''' Reply handler for the update: "03" marks the request as succeeded and "04" as not succeeded,
    ''' each with response text.
    ''' </summary>
    Private Shared Sub ProcessAddChangeDeleteACABenTable(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessAddChangeDeleteACABenTable
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Select Case MH.strStatus
                Case "03"
                    Dim records() As String = _SCB.Records
                    If records(LBound(records)) Is Nothing Then
                        'Do Nothing - Try On Next Pass
                    Else
                        ' On success, the first cached record, trimmed, becomes the response text.
                        With _addChangeDeleteInfoResult
                            .Succeeded = True
                            .ServerResponse = Trim(records(0))
                        End With
                    End If
                ' On refusal, the trimmed strInfo text becomes ServerResponse and Succeeded is
                ' False.
                Case "04"
                    With _addChangeDeleteInfoResult
                        .Succeeded = False
                        .ServerResponse = Trim(strInfo)
                    End With
            End Select
        Catch ex As Exception
        End Try
        ' Released outside the Try, so AddChangeDeleteACABenTable returns even after an exception.
        GlobalServerCalls._IsProcessing = False
    End Sub
#End Region

    ''' <summary>
    ''' Shared by all three calls: it removes every receive handler, since it cannot tell which
    ''' request timed out, then releases the waiting caller, which returns the empty result created
    ''' before sending.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        ' Keeps a failing RemoveHandler from skipping the remaining removals and the flag reset.
        On Error Resume Next
        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetACABenTableSelectionInfo
        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetACABenTableDetail
        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessAddChangeDeleteACABenTable
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Without this reset the waiting method and every later call would keep spinning in their
        ' DoEvents loops.
        GlobalServerCalls._IsProcessing = False
    End Sub

#End Region
#End Region

End Class

Imports TELTANORSystem.TELTANORNetBase

Public Class EmployeeSearchManager

    ''' <summary>
    ''' Re-read on every access, so a change in the security settings takes effect at once. The 18th
    ''' character of the "GETEMX" setting selects the level: "Y" in either case gives
    ''' PermanentFieldsOnly and "X" gives AllFields. A blank, any other character, or any exception
    ''' while reading leaves Disallowed.
    ''' </summary>
    Public Shared ReadOnly Property SearchConfigurationAccess As ConfigurationAccess
        Get
            Dim rVal As ConfigurationAccess = ConfigurationAccess.Disallowed
            Try
                ' Mid is 1-based, so this takes the single character at offset 17. A setting
                ' shorter than 18 characters gives an empty string, which falls through to
                ' Disallowed.
                Dim configAccessFlag As String = Trim(Mid(_SecuritySettings.Item("GETEMX"), 18, 1))
                If Not String.IsNullOrEmpty(configAccessFlag) Then
                    configAccessFlag = configAccessFlag.ToUpper
                    If configAccessFlag = "Y" Then
                        rVal = ConfigurationAccess.PermanentFieldsOnly
                    ElseIf configAccessFlag = "X" Then
                        rVal = ConfigurationAccess.AllFields
                    End If
                End If
            Catch ex As Exception
            End Try
            Return rVal
        End Get
    End Property

    ''' <summary>
    ''' True only at the "Y" level (PermanentFieldsOnly). At that level EnabledFieldDefs leaves
    ''' every additional field out of the enabled list.
    ''' </summary>
    Public Shared ReadOnly Property IsAdditionalFieldsDisplayOnly As Boolean
        Get
            Return SearchConfigurationAccess = ConfigurationAccess.PermanentFieldsOnly
        End Get
    End Property

    ''' <summary>
    ''' True only at the "X" level. EnabledFieldDefs, EnabledAdditionalFieldDefs and
    ''' UnusedAdditionalFieldDefs all test this switch before they treat any additional field as
    ''' enabled.
    ''' </summary>
    Public Shared ReadOnly Property IsAdditionalFieldsConfigurationEnabled As Boolean
        Get
            Return SearchConfigurationAccess = ConfigurationAccess.AllFields
        End Get
    End Property

    ''' <summary>
    ''' One searchable column: its record type, field ID, data type and length, whether it is shown,
    ''' and its position. IsAdditionalField, IsEnabled and IsDisplayed constrain one another through
    ''' their getters and setters. A field that is not additional is always enabled, and a field
    ''' that is not enabled never reports itself displayed. The same instances are shared by the
    ''' arrays, the dictionaries and the enabled list, so a change made through one shows in all of
    ''' them.
    ''' </summary>
    <Serializable>
    Public Class EmployeeSearchFieldDef
        Implements IComparable(Of EmployeeSearchFieldDef)
        Implements ICloneable

        ''' <summary>
        ''' Length of one packed record from the server. The string constructor parses 4 + 4 + 30 +
        ''' 20 + 1 + 4 characters, and RFU adds 37 reserved spaces, for a total of 100.
        ''' ParseServerResponse splits the reply at this size.
        ''' </summary>
        <NonSerialized()> Public Const SIZE As Integer = 100

        Public Property Selected As Boolean
        ''' <summary>
        ''' Sort key used by CompareTo. For enabled fields, ReorderItem treats it as the field's
        ''' position in the sorted EnabledFieldDefs array. A disabled additional field gets a
        ''' count-based index among the unused fields instead.
        ''' </summary>
        Public Property DisplayIdx As Integer

        Public Property RecordTypeCode As String
        Public Property FieldID As String
        Public Property FieldName As String

        Public Property DefaultColumnHeader As String
        Public Property FieldType As FieldDataType
        Public Property FieldLength As Integer
        ''' <summary>
        ''' Reserved padding that brings the packed layout up to SIZE. It holds 37 spaces and is
        ''' private, but as an auto-property its backing field is still written by binary
        ''' serialization.
        ''' </summary>
        Private Property RFU As String = Space(37)

        Private _customColumnHeader As String
        ''' <summary>
        ''' The getter trims the stored header and falls back to DefaultColumnHeader when it is
        ''' blank, so callers never see an empty header. The setter stores DefaultColumnHeader for
        ''' blank input. Comparing CustomColumnHeader with DefaultColumnHeader therefore shows
        ''' whether the column has been renamed.
        ''' </summary>
        Public Property CustomColumnHeader As String
            Get
                Dim str As String = Trim(_customColumnHeader)
                If String.IsNullOrEmpty(Trim(_customColumnHeader)) Then Return DefaultColumnHeader Else Return Trim(_customColumnHeader)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(Trim(value)) Then _customColumnHeader = DefaultColumnHeader Else _customColumnHeader = value
            End Set
        End Property

        Private _isAdditionalField As Boolean
        ''' <summary>
        ''' Clearing this flag forces IsEnabled back to True, because non-additional fields are
        ''' always enabled. Setting the flag does not change IsEnabled, so whatever _isEnabled
        ''' already holds becomes visible again.
        ''' </summary>
        Public Property IsAdditionalField As Boolean
            Get
                Return _isAdditionalField
            End Get
            Set(value As Boolean)
                _isAdditionalField = value
                If Not value Then IsEnabled = True 'Set IsEnabled to true if IsAdditionalField flag is false
            End Set
        End Property

        Private _isDisplayed As Boolean
        ''' <summary>
        ''' Both the getter and the setter defer to IsEnabled, so set IsEnabled first when changing
        ''' both. In the other order, a True value given to a disabled field is dropped and stored
        ''' as False.
        ''' </summary>
        Public Property IsDisplayed As Boolean
            Get
                If Not IsEnabled Then Return False 'If IsEnabled flag is false then IsDisplayed is always false
                Return _isDisplayed
            End Get
            Set(value As Boolean)
                If IsEnabled Then _isDisplayed = value Else _isDisplayed = False
            End Set
        End Property

        Private _isEnabled As Boolean
        ''' <summary>
        ''' For a non-additional field, the getter ignores _isEnabled and returns True, and the
        ''' setter stores True whatever it is given. Disabling an additional field also clears
        ''' IsDisplayed, which keeps a disabled field from ever being displayed.
        ''' </summary>
        Public Property IsEnabled As Boolean
            Get
                If Not IsAdditionalField Then Return True 'Enable all non-additional fields
                Return _isEnabled
            End Get
            Set(value As Boolean)
                If IsAdditionalField Then
                    _isEnabled = value
                    If Not value Then IsDisplayed = False 'If IsEnabled flag is false then IsDisplayed is always false
                Else
                    _isEnabled = True 'Always enable all non-additional fields
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text label per field: "Default" for non-additional fields, "Exclude" for enabled
        ''' additional fields and "Include" for disabled ones.
        ''' </summary>
        Public ReadOnly Property IncludeExclude As String
            Get
                If Not IsAdditionalField Then Return "Default"
                If IsEnabled Then Return "Exclude" Else Return "Include"
            End Get
        End Property

        'Default Constructor
        Public Sub New()

        End Sub

        'CTOR for FieldInfo packed string
        Public Sub New(str As String)
            ' Reads fixed offsets: characters 0-3 are the record type, 4-7 the field ID, 8-37 the
            ' name, 38-57 the default header, 58 the type code and 59-62 the length. A string
            ' shorter than 63 characters, or a non-numeric length, makes a call throw part way.
            ' The exception is swallowed and the remaining properties keep their defaults,
            ' including IsAdditionalField False, which makes the field always enabled.
            Try
                RecordTypeCode = str.Substring(0, 4)
                FieldID = str.Substring(4, 4)
                FieldName = Trim(str.Substring(8, 30))
                DefaultColumnHeader = Trim(str.Substring(38, 20))
                Dim left As String = str.Substring(58, 1)
                FieldType = FieldTypeStringToEnum(left)
                left = str.Substring(59, 4)
                FieldLength = CInt(left)
                ' Set last while _isEnabled is still False, so every parsed field starts as a
                ' disabled, undisplayed additional field. It stays that way until MergeSavedData
                ' or EnableDisableField turns it on.
                IsAdditionalField = True
            Catch ex As Exception

            End Try
        End Sub

        'CTOR for individual parameters
        Public Sub New(recTypeCode As String, fieldID As String, fieldName As String, defColHeader As String, fieldType As FieldDataType, fieldLen As Integer, isAdditionalField As Boolean, isDisplayed As Boolean)
            Me.RecordTypeCode = recTypeCode
            Me.FieldID = fieldID
            Me.FieldName = fieldName
            DefaultColumnHeader = defColHeader
            Me.FieldType = fieldType
            Me.FieldLength = fieldLen
            ' Must come before IsDisplayed, because the IsDisplayed setter consults IsEnabled,
            ' which depends on IsAdditionalField. With isAdditionalField True the field is not yet
            ' enabled, so isDisplayed True is stored as False. With isAdditionalField False the
            ' field is enabled and the value is kept.
            Me.IsAdditionalField = isAdditionalField
            Me.IsDisplayed = isDisplayed
        End Sub

        ''' <summary>
        ''' Maps the one-character type code by its position in {"A", "D", "N"}, which lines up with
        ''' FieldDataType's member order Alphabetic=0, DateCCYYMMDD=1, Numeric=2. For example, "N"
        ''' is at index 2 and becomes Numeric. An unlisted code gives index -1, and converting -1 to
        ''' the enum does not throw, so the result is -1 rather than the Alphabetic default.
        ''' </summary>
        Private Shared Function FieldTypeStringToEnum(str As String) As FieldDataType

            Dim rVal As FieldDataType = FieldDataType.Alphabetic
            ' Static keeps a single array across all calls instead of building it on each call.
            Static fieldTypeStrArr() As String = {"A", "D", "N"}

            Try
                rVal = CType(Array.IndexOf(fieldTypeStrArr, str), FieldDataType)
            Catch ex As Exception
            End Try

            Return rVal
        End Function

        Public Shared Function Parse(str As String) As EmployeeSearchFieldDef
            Return New EmployeeSearchFieldDef(str)
        End Function

        ''' <summary>
        ''' Formats a raw value by the field's type. For Numeric, text that Integer.TryParse rejects
        ''' becomes 0, so "abc" gives "0" and " 42 " gives "42"; with leftPadNumbers the number is
        ''' then fixed to FieldLength using '0' as filler. Alphabetic text is fixed to FieldLength
        ''' with spaces. A date is fixed to FieldLength, read as CCYYMMDD and rewritten as MMDDYYYY.
        ''' A type value outside the enum returns str unchanged, and an exception returns whatever
        ''' the last completed step produced.
        ''' </summary>
        Public Shared Function FormatValue(str As String, fieldDef As EmployeeSearchFieldDef, leftPadNumbers As Boolean) As String

            Dim rVal As String = str
            Try
                Select Case fieldDef.FieldType
                    Case FieldDataType.Numeric
                        Dim numVal As Integer = 0
                        Integer.TryParse(str, numVal)
                        rVal = numVal.ToString
                        If leftPadNumbers Then rVal = CoreRoutines.GetFixedLengthString(rVal, fieldDef.FieldLength, "0"c, False)
                    Case FieldDataType.Alphabetic
                        rVal = CoreRoutines.GetFixedLengthString(rVal, fieldDef.FieldLength, " "c, True) 'Always left justified
                    Case FieldDataType.DateCCYYMMDD
                        rVal = CoreRoutines.GetFixedLengthString(rVal, fieldDef.FieldLength, " "c, True) 'Always left justified
                        rVal = getMMDDYYYYDateFromDate(getDateFromCCYYMMDDString(rVal))
                End Select
            Catch ex As Exception
            End Try
            Return rVal
        End Function

        ''' <summary>
        ''' Concatenates FieldID, IsEnabled, IsDisplayed, DisplayIdx and whether the header is still
        ''' the default, with no separators. For example, field "0003", enabled, displayed, at
        ''' position 2 with its default header gives "0003TrueTrue2True".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim str As New System.Text.StringBuilder
            Try
                str.Append(FieldID & _
                    IsEnabled.ToString & _
                    IsDisplayed.ToString & _
                    DisplayIdx.ToString & _
                    (DefaultColumnHeader = CustomColumnHeader).ToString)
            Catch ex As Exception
            End Try

            Return str.ToString
        End Function

        ''' <summary>
        ''' Orders by DisplayIdx ascending, which Array.Sort in EnabledFieldDefs relies on. For
        ''' example, a field at 5 compared with one at 2 gives 3, so it sorts after. A Nothing
        ''' argument counts as smaller than any instance.
        ''' </summary>
        Public Function CompareTo(other As EmployeeSearchFieldDef) As Integer Implements System.IComparable(Of EmployeeSearchFieldDef).CompareTo

            If other Is Nothing Then
                Return 1
            Else
                Dim rVal As Integer = 0
                Try
                    rVal = DisplayIdx - other.DisplayIdx
                Catch ex As Exception
                End Try
                Return rVal
            End If

        End Function

        ''' <summary>
        ''' MemberwiseClone copies every field. All fields are value types or strings, so the copy
        ''' can be changed without touching the original.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
    End Class

    ''' <summary>
    ''' Holds the whole search-column configuration in one shared instance,
    ''' GlobalEmployeeSearchFieldsInfo: hard-coded permanent fields, additional fields fetched from
    ''' the server, the saved layout, refresh settings and a dirty flag. Nearly every instance
    ''' member reads or writes the global instance rather than Me, so calling them on any instance
    ''' acts on the global settings. Persistence goes through BinaryFormatter into a temporary local
    ''' file whose contents are stored on the server under "SEARCHFLD".
    ''' </summary>
    <Serializable>
    Public Class EmployeeSearchFieldsInfo
        Implements ICloneable

        ''' <summary>
        ''' Shared by Serialize and Deserialize. Once Deserialize installs SearchSettingsBinder on
        ''' it, the binder stays in place for every later call.
        ''' </summary>
        <NonSerialized()> Private Shared BFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ''' <summary>
        ''' Recomputed at the start of each method that uses it, so a change of the user data path
        ''' is picked up.
        ''' </summary>
        <NonSerialized()> Private Shared SerializationFolder As String = TELTANORPathDataQCCUser & "\Data\"
        <NonSerialized> Private Shared ReadOnly SaveName As String = "EmployeeSearchFieldsInfo"

        ''' <summary>
        ''' Raised on the instance whose method made the change, which is not necessarily the global
        ''' one. Listeners receive events only from the instance they subscribed to.
        ''' </summary>
        <NonSerialized> Public Event RefreshNeeded(ByVal sender As Object, ByVal e As EventArgs)
        <NonSerialized> Public Event DirtyFlagChanged(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' Copied by Initialize from the result of the server request. Marked NonSerialized, so it
        ''' is not persisted.
        ''' </summary>
        <NonSerialized> Public ErrorOccurred As Boolean
        <NonSerialized> Public ErrorDesc As String = String.Empty

        ''' <summary>
        ''' Not persisted. Initialize rebuilds this hard-coded list each time, and only position,
        ''' header and display state come back through SavedFieldDefs.
        ''' </summary>
        <NonSerialized> Public PermanentFieldDefs() As EmployeeSearchFieldDef
        ''' <summary>
        ''' Created when the type is first used, before the shared constructor runs Initialize, so
        ''' Initialize already has an instance to fill.
        ''' </summary>
        <NonSerialized> Private Shared _globalEmployeeSearchFieldsInfo As New EmployeeSearchFieldsInfo
        <NonSerialized> Private _clonedEmployeeSearchFieldsInfo As EmployeeSearchFieldsInfo

        ''' <summary>
        ''' Persisted together with its disabled entries, which lets MergeSavedData restore custom
        ''' headers even for fields that are not enabled.
        ''' </summary>
        Public Property AdditionalFieldDefs As EmployeeSearchFieldDef()

        ''' <summary>
        ''' Set by SaveEmployeeSearchFieldsInfo to the enabled fields at save time. Nothing means no
        ''' saved layout, in which case Initialize numbers the columns in declaration order.
        ''' </summary>
        Private Property SavedFieldDefs As EmployeeSearchFieldDef()

        ''' <summary>
        ''' Rebuilt on every access. It takes the permanent fields and, only at the AllFields level,
        ''' appends each enabled additional field one ReDim Preserve at a time, then sorts by
        ''' DisplayIdx. For example, 8 permanent fields plus 3 additional fields of which one is
        ''' enabled give 9 entries. The array is new, but its elements are the shared field objects,
        ''' so changing one's DisplayIdx changes the order seen on the next access.
        ''' </summary>
        ReadOnly Property EnabledFieldDefs As EmployeeSearchFieldDef()
            Get
                Dim rVal(GlobalEmployeeSearchFieldsInfo.PermanentFieldDefs.Length - 1) As EmployeeSearchFieldDef
                Array.Copy(GlobalEmployeeSearchFieldsInfo.PermanentFieldDefs, rVal, rVal.Length)
                If IsAdditionalFieldsConfigurationEnabled Then
                    Dim n As Integer = rVal.Length
                    If GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                        For Each fieldDef As EmployeeSearchFieldDef In GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs
                            If fieldDef.IsEnabled Then
                                ReDim Preserve rVal(n)
                                rVal(n) = fieldDef
                                n += 1
                            End If
                        Next
                    End If
                End If

                ' Array.Sort is not stable, so fields with equal DisplayIdx values can come out in
                ' either order.
                Array.Sort(rVal) 'Sort by display Order Value
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when there are no additional fields or none qualifies. At the AllFields
        ''' level the result is the disabled additional fields; at any other level every additional
        ''' field counts as unused, enabled or not.
        ''' </summary>
        ReadOnly Property UnusedAdditionalFieldDefs As EmployeeSearchFieldDef()
            Get
                Dim rVal() As EmployeeSearchFieldDef = Nothing
                If GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                    If IsAdditionalFieldsConfigurationEnabled Then
                        Dim n As Integer = 0
                        For Each fieldDef As EmployeeSearchFieldDef In GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs
                            If fieldDef.IsEnabled = False Then
                                ReDim Preserve rVal(n)
                                rVal(n) = fieldDef
                                n = n + 1
                            End If
                        Next
                    Else 'If Employee Search additional field configuration is not enabled (disallowed), then add all as unused
                        ReDim rVal(GlobalEmployeeSearchFieldsInfo.AdditionalFieldsCount - 1)
                        Array.Copy(GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs, rVal, rVal.Length)
                    End If
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Keyed by FieldID. Dictionary.Add throws on a repeated key, so IDs must be unique within
        ''' the list. The values are the shared field objects, not copies.
        ''' </summary>
        ReadOnly Property EnabledFieldDefsDic As Dictionary(Of String, EmployeeSearchFieldDef)
            Get
                Dim rVal As New Dictionary(Of String, EmployeeSearchFieldDef)
                If GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs IsNot Nothing Then
                    For Each fieldDef As EmployeeSearchFieldDef In GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs
                        rVal.Add(fieldDef.FieldID, fieldDef)
                    Next
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Covers every additional field, enabled or not, at any access level.
        ''' </summary>
        ReadOnly Property AdditionalFieldDefsDic As Dictionary(Of String, EmployeeSearchFieldDef)
            Get
                Dim rVal As New Dictionary(Of String, EmployeeSearchFieldDef)
                If GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                    For Each fieldDef As EmployeeSearchFieldDef In GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs
                        rVal.Add(fieldDef.FieldID, fieldDef)
                    Next
                End If
                Return rVal
            End Get
        End Property

        ReadOnly Property PermanentFieldDefsDic As Dictionary(Of String, EmployeeSearchFieldDef)
            Get
                Dim rVal As New Dictionary(Of String, EmployeeSearchFieldDef)
                If GlobalEmployeeSearchFieldsInfo.PermanentFieldDefs IsNot Nothing Then
                    For Each fieldDef As EmployeeSearchFieldDef In GlobalEmployeeSearchFieldsInfo.PermanentFieldDefs
                        rVal.Add(fieldDef.FieldID, fieldDef)
                    Next
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Empty unless the level is AllFields and at least one additional field is enabled.
        ''' </summary>
        ReadOnly Property EnabledAdditionalFieldDefsDic As Dictionary(Of String, EmployeeSearchFieldDef)
            Get
                Dim rVal As New Dictionary(Of String, EmployeeSearchFieldDef)
                If GlobalEmployeeSearchFieldsInfo.EnabledAdditionalFieldDefs IsNot Nothing Then
                    For Each fieldDef As EmployeeSearchFieldDef In GlobalEmployeeSearchFieldsInfo.EnabledAdditionalFieldDefs
                        rVal.Add(fieldDef.FieldID, fieldDef)
                    Next
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when no additional field is enabled. Each EnabledAdditionalFieldDefs(i)
        ''' read rebuilds the whole array, so the loop rebuilds it once per ID.
        ''' </summary>
        ReadOnly Property EnabledAdditionalFieldIDs As String()
            Get
                Dim rVal() As String = Nothing
                Dim n As Integer = EnabledAdditionalFieldsCount
                If n > 0 Then
                    ReDim rVal(n - 1)
                    For i As Integer = 0 To n - 1
                        rVal(i) = EnabledAdditionalFieldDefs(i).FieldID
                    Next
                Else
                    rVal = Nothing
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Counts the global instance's array and returns 0 when it is Nothing.
        ''' </summary>
        ReadOnly Property PermanentFieldsCount As Integer
            Get
                Dim rVal As Integer = 0
                If GlobalEmployeeSearchFieldsInfo.PermanentFieldDefs IsNot Nothing Then
                    rVal = GlobalEmployeeSearchFieldsInfo.PermanentFieldDefs.Length
                End If
                Return rVal
            End Get
        End Property

        ReadOnly Property AdditionalFieldsCount As Integer
            Get
                Dim rVal As Integer = 0
                If GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                    rVal = GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs.Length
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Nothing unless the level is AllFields, additional fields exist, and at least one of them
        ''' is enabled.
        ''' </summary>
        ReadOnly Property EnabledAdditionalFieldDefs As EmployeeSearchFieldDef()
            Get
                Dim rVal() As EmployeeSearchFieldDef = Nothing
                If IsAdditionalFieldsConfigurationEnabled AndAlso GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                    Dim n As Integer = 0
                    For Each fieldDef As EmployeeSearchFieldDef In GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs
                        If fieldDef.IsEnabled Then
                            ReDim Preserve rVal(n)
                            rVal(n) = fieldDef
                            n += 1
                        End If
                    Next
                End If
                Return rVal
            End Get
        End Property

        ReadOnly Property EnabledAdditionalFieldsCount As Integer
            Get
                Dim rVal As Integer = 0
                If GlobalEmployeeSearchFieldsInfo.EnabledAdditionalFieldDefs IsNot Nothing Then
                    rVal = GlobalEmployeeSearchFieldsInfo.EnabledAdditionalFieldDefs.Length
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds EnabledFieldDefs to count it. EnableDisableField reads this after changing a
        ''' field's flag, so the changed field is already included.
        ''' </summary>
        ReadOnly Property EnabledFieldsCount As Integer
            Get
                Dim rVal As Integer = 0
                If GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs IsNot Nothing Then
                    rVal = GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs.Length
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds UnusedAdditionalFieldDefs to count it. EnableDisableField reads this after
        ''' disabling a field, so that field is already counted.
        ''' </summary>
        ReadOnly Property UnusedFieldsCount As Integer
            Get
                Dim rVal As Integer = 0
                If GlobalEmployeeSearchFieldsInfo.UnusedAdditionalFieldDefs IsNot Nothing Then
                    rVal = GlobalEmployeeSearchFieldsInfo.UnusedAdditionalFieldDefs.Length
                End If
                Return rVal
            End Get
        End Property

        ''' <summary>
        ''' Only this class can replace the instance, as RestoreCurrentClone does. A reference taken
        ''' earlier keeps pointing at the old instance.
        ''' </summary>
        Public Shared Property GlobalEmployeeSearchFieldsInfo As EmployeeSearchFieldsInfo
            Get
                Return _globalEmployeeSearchFieldsInfo
            End Get
            Private Set(value As EmployeeSearchFieldsInfo)
                _globalEmployeeSearchFieldsInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Only the global instance's field is used. The setter raises DirtyFlagChanged on Me, and
        ''' only when the value actually changes.
        ''' </summary>
        Private _isDirty As Boolean
        Public Property IsDirty As Boolean
            Get
                Return GlobalEmployeeSearchFieldsInfo._isDirty
            End Get
            Private Set(value As Boolean)
                If GlobalEmployeeSearchFieldsInfo._isDirty = value Then Return
                GlobalEmployeeSearchFieldsInfo._isDirty = value
                RaiseEvent DirtyFlagChanged(Me, EventArgs.Empty) 'Raise DirtyFlagChanged event
            End Set
        End Property

        ''' <summary>
        ''' Reads the clone stored on the global instance, while CloneCurrentSettings stores it on
        ''' the instance it is called on. The two match when both are called on
        ''' GlobalEmployeeSearchFieldsInfo.
        ''' </summary>
        Public ReadOnly Property ClonedSearchSettings As EmployeeSearchFieldsInfo
            Get
                Return GlobalEmployeeSearchFieldsInfo._clonedEmployeeSearchFieldsInfo
            End Get
        End Property

        ''' <summary>
        ''' Replaced by the saved settings in MergeSavedData. Clone copies its two properties into a
        ''' new object.
        ''' </summary>
        Private _employeeSearchRefreshSettings As New SearchRefreshSettings
        Public Property EmployeeSearchRefreshSettings As SearchRefreshSettings
            Get
                Return _employeeSearchRefreshSettings
            End Get
            Set(value As SearchRefreshSettings)
                _employeeSearchRefreshSettings = value
            End Set
        End Property

        ''' <summary>
        ''' Persisted. When loaded settings have it False, MergeSavedData shows each permanent field
        ''' in the saved layout, then sets this True on the global instance.
        ''' </summary>
        Private _RanBefore As Boolean
        Public Property RanBefore As Boolean
            Get
                Return _RanBefore
            End Get
            Set(value As Boolean)
                _RanBefore = value
            End Set
        End Property

        ''' <summary>
        ''' Private, so instances are created only inside this class.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Runs once, on first use of the type. It performs the server request and the merge of
        ''' saved settings before any member returns.
        ''' </summary>
        Shared Sub New()
            Initialize(False)
        End Sub

#Region "Get/Process Server Response"

        ''' <summary>
        ''' Returns a new instance that carries only the error flag and description. On success, the
        ''' parsed records are written straight into the global instance's AdditionalFieldDefs, not
        ''' into the result. If no records arrive or parsing throws, AdditionalFieldDefs keeps its
        ''' previous array.
        ''' </summary>
        Private Shared Function ParseServerResponse(errOccurred As Boolean, errDesc As String, str() As String) As EmployeeSearchFieldsInfo
            Dim rVal As New EmployeeSearchFieldsInfo

            Try
                rVal.ErrorOccurred = errOccurred
                rVal.ErrorDesc = errDesc

                If rVal.ErrorOccurred Then
                    'Error occurred
                Else
                    'Parse out data from string array if server response is successful
                    Try
                        Dim recArr() As String = SplitRecords(str, EmployeeSearchFieldDef.SIZE)
                        If recArr IsNot Nothing Then
                            Dim cnt As Integer = recArr.Length
                            If cnt > 0 Then
                                ' Each record becomes a disabled additional field through the
                                ' packed-string constructor.
                                Dim fieldDefs((cnt - 1)) As EmployeeSearchFieldDef
                                For i As Integer = 0 To cnt - 1
                                    fieldDefs(i) = New EmployeeSearchFieldDef(recArr(i))
                                Next
                                GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs = fieldDefs
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try

            Return rVal
        End Function

#End Region

#Region "Serialization"

        ''' <summary>
        ''' Writes the global instance to SaveName.sfi.tmp first, then swaps it into place with
        ''' File.Replace or File.Move, so a failed write does not overwrite an existing .sfi file.
        ''' Any failure returns silently. File.Encrypt is attempted last, and its failure is
        ''' ignored.
        ''' </summary>
        Private Shared Sub Serialize()
            Dim fs As System.IO.FileStream = Nothing
            Dim savePath As String = Nothing
            Try
                SerializationFolder = TELTANORPathDataQCCUser & "\Data\"
                savePath = SerializationFolder & SaveName & ".sfi"
                System.IO.Directory.CreateDirectory(SerializationFolder)
                fs = System.IO.File.Create(savePath & ".tmp")
            Catch ex As Exception
                Return
            End Try

            Try
                BFormatter.Serialize(fs, GlobalEmployeeSearchFieldsInfo)
            Catch ex As Exception
                Return
            Finally
                ' The Finally also runs for the Return in the Catch, so the stream is closed
                ' before a failed serialization returns.
                fs.Close()
            End Try
            Try
                If System.IO.File.Exists(savePath) Then System.IO.File.Replace(savePath & ".tmp", savePath, Nothing) Else System.IO.File.Move(savePath & ".tmp", savePath)
                System.IO.File.Encrypt(savePath)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Returns Nothing when the file is missing or cannot be deserialized. When the file exists
        ''' but cannot be opened, it returns a new empty instance instead. Once opened, the stream
        ''' is closed on both success and failure.
        ''' </summary>
        Private Shared Function Deserialize() As EmployeeSearchFieldsInfo
            SerializationFolder = TELTANORPathDataQCCUser & "\Data\"

            Dim savePath = SerializationFolder & SaveName & ".sfi"
            Dim loadFilestream As System.IO.FileStream = Nothing
            Dim rVal As EmployeeSearchFieldsInfo = Nothing
            If (System.IO.File.Exists(savePath)) Then
                Try
                    loadFilestream = New System.IO.FileStream(savePath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                Catch ex As Exception
                    Return New EmployeeSearchFieldsInfo
                End Try

                Try
                    ' Set before Deserialize so that only the type kinds the binder allows can be
                    ' created from the file.
                    BFormatter.Binder = New SearchSettingsBinder()
                    rVal = CType(BFormatter.Deserialize(loadFilestream), EmployeeSearchFieldsInfo)
                Catch ex As Exception
                    rVal = Nothing
                Finally
                    loadFilestream.Close()
                End Try

            Else
                rVal = Nothing
            End If
            Return rVal

        End Function

        ''' <summary>
        ''' Resolves each type named in the stream. It throws a SerializationException unless the
        ''' type, after stripping any array levels, is a primitive, String, or a type declared
        ''' directly inside EmployeeSearchManager. For example, EmployeeSearchFieldDef() strips to
        ''' EmployeeSearchFieldDef, which is nested in EmployeeSearchManager, and is allowed. A name
        ''' that cannot be resolved gives Nothing and is rejected, and Deserialize turns the
        ''' exception into a Nothing result.
        ''' </summary>
        Private NotInheritable Class SearchSettingsBinder
            Inherits System.Runtime.Serialization.SerializationBinder

            Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
                Dim t As Type = Type.GetType(typeName & ", " & assemblyName, False)
                Dim baseType As Type = t
                While baseType IsNot Nothing AndAlso baseType.IsArray
                    baseType = baseType.GetElementType()
                End While
                If baseType Is Nothing OrElse Not (baseType.IsPrimitive OrElse baseType Is GetType(String) OrElse baseType.DeclaringType Is GetType(EmployeeSearchManager)) Then
                    Throw New System.Runtime.Serialization.SerializationException(typeName)
                End If
                Return t
            End Function
        End Class

#End Region

#Region "Initialize"

        ''' <summary>
        ''' Rebuilds the eight permanent fields and fetches the additional fields from the server.
        ''' It then either merges the saved settings (reset False), or numbers all columns in order
        ''' (reset True, or nothing saved). The server request runs on every call, including from
        ''' Reset and ResetToLastSaved.
        ''' </summary>
        Private Shared Sub Initialize(reset As Boolean)
            Try
                Dim permanentFields() As EmployeeSearchFieldDef = {New EmployeeSearchFieldDef("FLD ", "0001", "Gender", "G", FieldDataType.Alphabetic, 1, False, True),
                     New EmployeeSearchFieldDef("FLD ", "0002", "Employee Type", "Ty", FieldDataType.Alphabetic, 2, False, True),
                     New EmployeeSearchFieldDef("FLD ", "0003", "Site", "Site", FieldDataType.Numeric, 4, False, True),
                     New EmployeeSearchFieldDef("FLD ", "0004", "Bargaining Unit", "BU", FieldDataType.Numeric, 2, False, True),
                     New EmployeeSearchFieldDef("FLD ", "0005", "Report Code", "RC", FieldDataType.Numeric, 2, False, True),
                     New EmployeeSearchFieldDef("FLD ", "0006", "Leave Group", "LG", FieldDataType.Numeric, 2, False, True),
                     New EmployeeSearchFieldDef("FLD ", "0007", "Termination Date", "Terminated", FieldDataType.DateCCYYMMDD, 8, False, True),
                     New EmployeeSearchFieldDef("FLD ", "0008", "Work Phone", "Work Phone", FieldDataType.Alphabetic, 14, False, True)}

                ' Besides returning the error state, this call stores any parsed additional fields
                ' into the global instance through ParseServerResponse. The result is Nothing
                ' after a timeout.
                Dim additionalFieldsInfo As EmployeeSearchFieldsInfo = EmployeeSearchFieldsInfo.GetEmployeeSearchAdditionalFieldsInfo

                With EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo
                    If additionalFieldsInfo IsNot Nothing Then
                        .ErrorDesc = additionalFieldsInfo.ErrorDesc
                        .ErrorOccurred = additionalFieldsInfo.ErrorOccurred
                    End If
                    .PermanentFieldDefs = permanentFields
                    ' AdditionalFieldDefs already holds what ParseServerResponse stored; this
                    ' assignment leaves it as it is.
                    .AdditionalFieldDefs = EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs
                End With

                '*** Merge search settings saved in the database server with search settings saved locally.
                If Not reset Then
                    MergeSavedData()
                End If

                ' Numbers the columns 0, 1, 2 and so on, permanent fields first, then additional
                ' fields in server order. With 8 permanent and 3 additional fields they get 0-7
                ' and 8-10. The permanentFields array is the one just stored in the global
                ' instance, so the numbers land on the live objects.
                If EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.SavedFieldDefs Is Nothing OrElse reset Then
                    'Build DisplayOrderValue in order sequence from PermanentFieldDefs and AdditionalFieldDefs
                    Dim n As Integer = 0
                    For Each permanentFieldDef In permanentFields
                        permanentFieldDef.DisplayIdx = n
                        n += 1
                    Next
                    If EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                        For Each additionalFieldDef In EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs
                            additionalFieldDef.DisplayIdx = n
                            n += 1
                        Next
                    End If
                End If

                ' After a merge the in-memory settings match the saved ones, so they are marked
                ' clean. After a reset, the caller decides the flag.
                If Not reset Then EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.IsDirty = False 'Mark the settings as is (sync them with what's been saved with the server).

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Loads the settings last saved on the server and copies them onto the freshly built
        ''' fields, matching by FieldID. Saved fields whose ID is in neither current list are
        ''' dropped, and current fields missing from the saved data keep their defaults. Nothing
        ''' changes when no saved settings can be loaded.
        ''' </summary>
        Private Shared Sub MergeSavedData()
            Try
                Dim savedSearchFieldsInfo As EmployeeSearchFieldsInfo = EmployeeSearchFieldsInfo.GetSavedEmployeeSearchFieldsInfo
                If savedSearchFieldsInfo IsNot Nothing Then
                    ' Saved data with RanBefore False marks a first use. In that case each
                    ' permanent field found in the saved layout is shown, whatever its saved
                    ' display flag.
                    Dim justUsedSearchCenterForFirstTime As Boolean = Not savedSearchFieldsInfo.RanBefore
                    Dim permanentDic As Dictionary(Of String, EmployeeSearchFieldDef) = EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.PermanentFieldDefsDic
                    Dim additionalDic As Dictionary(Of String, EmployeeSearchFieldDef) = EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefsDic
                    Dim savedDefs() As EmployeeSearchFieldDef = savedSearchFieldsInfo.SavedFieldDefs
                    ' Keeping the saved layout non-Nothing stops Initialize from renumbering the
                    ' columns afterwards.
                    EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.SavedFieldDefs = savedSearchFieldsInfo.SavedFieldDefs

                    If savedDefs IsNot Nothing Then
                        'Merge Enabled PermanentFields and AdditionalFields
                        For Each savedFieldDef In savedDefs
                            Dim fldId As String = savedFieldDef.FieldID
                            If savedFieldDef.IsAdditionalField Then
                                If additionalDic.ContainsKey(fldId) Then MergeSearchFieldDefs(savedFieldDef, additionalDic(fldId))
                            Else
                                If permanentDic.ContainsKey(fldId) Then
                                    MergeSearchFieldDefs(savedFieldDef, permanentDic(fldId))
                                    If justUsedSearchCenterForFirstTime Then permanentDic(fldId).IsDisplayed = True
                                End If
                            End If
                        Next
                    End If

                    ' Saved AdditionalFieldDefs include disabled fields, so this second pass
                    ' restores custom headers that SavedFieldDefs, which holds only enabled
                    ' fields, does not carry.
                    savedDefs = savedSearchFieldsInfo.AdditionalFieldDefs
                    If savedDefs IsNot Nothing Then
                        'Merge AdditionalFields Custom Column Header
                        For Each savedFieldDef In savedDefs
                            Dim fldId As String = savedFieldDef.FieldID
                            If additionalDic.ContainsKey(fldId) Then
                                additionalDic(fldId).CustomColumnHeader = savedFieldDef.CustomColumnHeader
                            End If
                        Next
                    End If

                    'Merge RefreshSettings
                    If savedSearchFieldsInfo.EmployeeSearchRefreshSettings IsNot Nothing Then EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings = savedSearchFieldsInfo.EmployeeSearchRefreshSettings

                    EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.RanBefore = True
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' IsEnabled is copied before IsDisplayed because the IsDisplayed setter discards True on a
        ''' disabled field. For a permanent target, IsEnabled stays True whatever the saved value.
        ''' </summary>
        Private Shared Sub MergeSearchFieldDefs(fromObj As EmployeeSearchFieldDef, ByRef toObj As EmployeeSearchFieldDef)
            Try
                With toObj
                    .DisplayIdx = fromObj.DisplayIdx
                    .CustomColumnHeader = fromObj.CustomColumnHeader
                    .IsEnabled = fromObj.IsEnabled
                    .IsDisplayed = fromObj.IsDisplayed
                End With
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Fetches the stored settings string from the server and writes it into a local .sfi file,
        ''' one byte per character. It then runs Deserialize on that file and deletes it. Returns
        ''' Nothing when the server returns nothing or the file cannot be created. The expected byte
        ''' count comes from the setting written by SaveEmployeeSearchFieldsInfo.
        ''' </summary>
        Private Shared Function GetSavedEmployeeSearchFieldsInfo() As EmployeeSearchFieldsInfo
            Dim rVal As EmployeeSearchFieldsInfo = Nothing
            Dim loadFileStream As System.IO.FileStream
            Dim savedObject As String = New SerializedObjectSaver(_MySocketProxy).RetrieveSerializedObject("SEARCHFLD", CInt(SettingsEmployeeSearchFieldsInfoSavedBytesCount))

            If String.IsNullOrEmpty(savedObject) Then
                Return rVal
            Else
                SerializationFolder = TELTANORPathDataQCCUser & "\Data\"
                Dim savePath As String = SerializationFolder & SaveName & ".sfi"

                Try
                    ' FileMode.Create truncates any existing .sfi file, so the server copy
                    ' replaces whatever was there.
                    loadFileStream = New System.IO.FileStream(savePath, System.IO.FileMode.Create)
                Catch ex As Exception
                    Return rVal
                End Try

                Dim bytes() As Byte = savedObject.Select(Function(c) CByte(Asc(c))).ToArray() ' the reverse of ByteArrayToString (Chr per byte); Encoding.Default is UTF-8 under Mono

                Try
                    loadFileStream.Write(bytes, 0, bytes.Length)
                Catch ex As Exception
                End Try

                Try
                    ' File.Decrypt is tried while the stream is still open. Any failure is
                    ' ignored, and the stream is closed in the Finally.
                    System.IO.File.Decrypt(savePath)
                Catch ex As Exception
                Finally
                    loadFileStream.Close()
                End Try

                ' Reads the file just written. If that file cannot be opened, the result is an
                ' empty instance rather than Nothing.
                rVal = Deserialize()

                Try
                    System.IO.File.Delete(savePath)
                Catch ex As Exception
                End Try

                Return rVal
            End If

        End Function

#End Region

#Region "Methods"

        ' Process:
        ' Permanent Fields
        ' 1. Use hard code permanent fields
        ' 2. Merge with SavedFieldDefs
        ' Additional Fields
        ' 1. Call getAdditionalFieldsInformation (MS4) to get all additional fields information
        ' 2. Merge with SavedFieldDefs

#Region "User-invoked routines"

        ''' <summary>
        ''' Set while a server request is outstanding, polled by the wait loops, and cleared by the
        ''' reply handler or HandleTimeout.
        ''' </summary>
        Private Shared _IsProcessing As Boolean
        ''' <summary>
        ''' Filled by the reply handler. It stays Nothing after a timeout, a status "02" reply, or
        ''' an empty first record.
        ''' </summary>
        Private Shared _getEmployeeSearchAdditionalFieldsInfoResult As EmployeeSearchFieldsInfo

        ''' <summary>
        ''' Sends one request for the additional field definitions and blocks, pumping window
        ''' messages, until the reply handler or the timeout handler clears _IsProcessing. The first
        ''' loop waits for any request already running. Application.DoEvents lets other UI events
        ''' run during both waits, so code reached from those events can run before this returns.
        ''' </summary>
        Private Shared Function GetEmployeeSearchAdditionalFieldsInfo() As EmployeeSearchFieldsInfo

            While _IsProcessing
                Application.DoEvents()
            End While

            Dim args As String = String.Empty

            ' Records are cached on the callback object so the final reply can read them all from
            ' _SCB.Records. ResetRecords discards those left from an earlier request.
            _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            _SCB.ResetRecords()
            _SCB.SuppressStatus = True

            AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeSearchAdditionalFieldsInfo
            AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            _MySocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRELSX", "GENERAL")
            Dim sdRequest As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "02", "10", "00", "N", args)
            ' The flag and the cleared result are set before the command is sent, so the wait
            ' below depends only on this request's reply.
            _IsProcessing = True
            _getEmployeeSearchAdditionalFieldsInfoResult = Nothing
            With _MySocketProxy
                .CommandInfo = sdRequest
                .SendCommand(.TaskInfo, .CommandInfo)
            End With

            While _IsProcessing
                Application.DoEvents()
            End While

            Try
                ' Removing handlers that HandleTimeout already removed does not raise an error in
                ' Visual Basic.
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeSearchAdditionalFieldsInfo
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try

            Return _getEmployeeSearchAdditionalFieldsInfoResult
        End Function

        ''' <summary>
        ''' Handles only command "02", option "10" replies; anything else leaves _IsProcessing set
        ''' and the wait continues. Status "01" keeps waiting for more records. Status "03" parses
        ''' the cached records, and "04" builds an error result from strInfo. Status "02" or any
        ''' other value ends the wait with no result.
        ''' </summary>
        Private Shared Sub ProcessGetEmployeeSearchAdditionalFieldsInfo(sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
            Dim resultStr() As String = Nothing

            Select Case MH.strCmd
                Case "02"
                    Select Case MH.strOption
                        Case "10"
                            Select Case MH.strStatus
                                Case "01", "02"
                                    ' 01 Success, more data to get..or
                                    ' 02 Success, do not process more
                                    '***  From the server here comes a run of packed strings each same length.
                                    '*** Parse them into a EmployeeSearchFieldsInfo object
                                    If MH.strStatus = "01" Then Return
                                Case "03"

                                    resultStr = _SCB.Records
                                    'The first parameter (index 0) will either contain the total bytes, otherwise record count
                                    If resultStr(LBound(resultStr)) Is Nothing Then GoTo InvalidResponse
                                    _getEmployeeSearchAdditionalFieldsInfoResult = ParseServerResponse(False, String.Empty, resultStr)

                                Case "04"
                                    _getEmployeeSearchAdditionalFieldsInfoResult = ParseServerResponse(True, Trim(strInfo), resultStr)
                            End Select

' Every status except "01" reaches this point, which releases the wait loop.
InvalidResponse:
                            _IsProcessing = False
                    End Select
            End Select
        End Sub

        ''' <summary>
        ''' Ends the wait after a server timeout and leaves the result Nothing. The handlers are
        ''' removed first so a reply arriving later is not processed.
        ''' </summary>
        Private Shared Sub HandleTimeout(sender As Object)
            remDatabaseEventHandles()
            _IsProcessing = False
            Try
                CloseProgress()
            Catch ex As Exception
            End Try
        End Sub

        Private Shared Sub remDatabaseEventHandles()
            Try
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeSearchAdditionalFieldsInfo
            Catch ex As Exception
            End Try
            Try
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try
        End Sub


#End Region

        ''' <summary>
        ''' Looks up permanent fields first, then additional ones. Returns Nothing for an unknown ID
        ''' or on an exception.
        ''' </summary>
        Private Function GetSeachFieldDefFromFieldID(fieldID As String) As EmployeeSearchFieldDef
            Dim rVal As EmployeeSearchFieldDef = Nothing
            Try
                Dim permanentDic As Dictionary(Of String, EmployeeSearchFieldDef) = GlobalEmployeeSearchFieldsInfo.PermanentFieldDefsDic
                If permanentDic.ContainsKey(fieldID) Then
                    rVal = permanentDic(fieldID)
                Else
                    Dim additionalDic As Dictionary(Of String, EmployeeSearchFieldDef) = GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefsDic
                    If additionalDic.ContainsKey(fieldID) Then rVal = additionalDic(fieldID)
                End If
            Catch ex As Exception
            End Try
            Return rVal
        End Function

#Region "Enable/Disable"

        ''' <summary>
        ''' Single-ID form; it forwards a one-element array to the array overload.
        ''' </summary>
        Public Function EnableDisableField(fieldID As String, enable As Boolean) As Boolean
            Dim rvalBOOL As Boolean = False

            Try
                Dim fieldIDs() As String = {fieldID}
                rvalBOOL = EnableDisableField(fieldIDs, enable)
            Catch ex As Exception
            End Try

            Return rvalBOOL

        End Function

        ''' <summary>
        ''' Changes only additional fields whose state differs from enable; permanent and unknown
        ''' IDs are ignored. Returns True even when nothing changed, and False only for a Nothing
        ''' array or an exception. RefreshNeeded and the dirty flag fire once, after the loop, and
        ''' only if some field changed.
        ''' </summary>
        Public Function EnableDisableField(fieldIDs() As String, enable As Boolean) As Boolean
            Dim rvalBOOL As Boolean = False

            Try
                If fieldIDs Is Nothing Then Return rvalBOOL

                Dim isUserCustomizationMade As Boolean = False
                If GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                    Dim additionalDic As Dictionary(Of String, EmployeeSearchFieldDef) = GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefsDic
                    For Each fieldID In fieldIDs
                        If additionalDic.ContainsKey(fieldID) Then
                            Dim additionalFieldDef As EmployeeSearchFieldDef = additionalDic(fieldID)
                            If additionalFieldDef.IsEnabled <> enable Then
                                ' IsEnabled is set before IsDisplayed so that enabling can also
                                ' show the field.
                                additionalFieldDef.IsEnabled = enable 'Set enable/disable flag
                                additionalFieldDef.IsDisplayed = enable 'Add/remove from SelectedFields

                                'Set the displayOrder
                                If enable Then
                                    additionalFieldDef.DisplayIdx = GlobalEmployeeSearchFieldsInfo.EnabledFieldsCount - 1
                                Else
                                    additionalFieldDef.DisplayIdx = GlobalEmployeeSearchFieldsInfo.UnusedFieldsCount - 1
                                End If

                                isUserCustomizationMade = True
                                additionalFieldDef = Nothing
                            End If
                        End If
                    Next
                End If

                'Raise RefreshNeeded event
                If isUserCustomizationMade Then
                    ' Raised before IsDirty changes, so listeners still see the old dirty state.
                    RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                    IsDirty = True 'Set IsDirty flag to true
                End If

                rvalBOOL = True
            Catch ex As Exception
            End Try

            Return rvalBOOL
        End Function

        ''' <summary>
        ''' Works like the array overload, but over every additional field. Each field enabled in
        ''' this pass goes last at the moment it is processed.
        ''' </summary>
        Public Function EnableDisableAllFields(enable As Boolean) As Boolean
            Dim rvalBOOL As Boolean = False

            Try
                Dim isUserCustomizationMade As Boolean = False
                If GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                    Dim additionalDic As Dictionary(Of String, EmployeeSearchFieldDef) = GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefsDic
                    For Each keyValuePair In additionalDic
                        Dim additionalFieldDef As EmployeeSearchFieldDef = keyValuePair.Value
                        If additionalFieldDef.IsEnabled <> enable Then
                            additionalFieldDef.IsEnabled = enable
                            additionalFieldDef.IsDisplayed = enable

                            'Set the displayOrder
                            If enable Then
                                additionalFieldDef.DisplayIdx = GlobalEmployeeSearchFieldsInfo.EnabledFieldsCount - 1
                            Else
                                additionalFieldDef.DisplayIdx = GlobalEmployeeSearchFieldsInfo.UnusedFieldsCount - 1
                            End If

                            isUserCustomizationMade = True
                            additionalFieldDef = Nothing
                        End If
                    Next
                End If

                'Raise RefreshNeeded event
                If isUserCustomizationMade Then
                    RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                    IsDirty = True 'Set IsDirty flag to true
                End If

                rvalBOOL = True
            Catch ex As Exception
            End Try

            Return rvalBOOL
        End Function

#End Region

#Region "Reorder"

        ''' <summary>
        ''' Moves an enabled field within the sorted EnabledFieldDefs and returns its new position.
        ''' It returns -1 when the ID is empty or not enabled, when the field is already at that
        ''' end, or on an exception. Each case treats DisplayIdx as equal to the array position.
        ''' EnabledFieldDefs is rebuilt and re-sorted on each access, so each step reads the order
        ''' as it stands before this field's DisplayIdx changes.
        ''' </summary>
        Public Function ReorderItem(fieldID As String, direction As ReorderDirection) As Integer
            Dim rVal As Integer = -1

            If String.IsNullOrEmpty(fieldID) Then Return rVal

            Try
                Dim enabledFieldsDic As Dictionary(Of String, EmployeeSearchFieldDef) = GlobalEmployeeSearchFieldsInfo.EnabledFieldDefsDic
                If enabledFieldsDic.ContainsKey(fieldID) Then
                    Dim fieldInfo As EmployeeSearchFieldDef = enabledFieldsDic(fieldID)
                    ' Array.IndexOf compares references, which works because EnabledFieldDefs
                    ' holds the same objects as the dictionary.
                    Dim currIdx As Integer = Array.IndexOf(GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs, fieldInfo)
                    Dim idx As Integer = 0
                    Dim lowestIdx = 0
                    Dim highestIdx = GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs.Length - 1

                    Select Case direction
                        Case ReorderDirection.MoveTopOrFirst
                            'Move to top
                            idx = lowestIdx
                            If currIdx = idx Then Return -1

                            ' Shifts the currIdx fields above it down by one, then places this
                            ' field at 0. With A at 0, B at 1 and C at 2, moving C gives A 1, B 2
                            ' and C 0.
                            Dim tmpFields((currIdx - 1)) As EmployeeSearchFieldDef
                            Array.Copy(GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs, tmpFields, currIdx)
                            For Each inst In tmpFields
                                inst.DisplayIdx += 1
                            Next
                            fieldInfo.DisplayIdx = idx

                        Case ReorderDirection.MoveUpOrPrevious
                            'Move up
                            If currIdx <= lowestIdx Then Return -1
                            ' Swaps with the neighbour by writing positions: a field at 3 takes 2,
                            ' and the field at 2 takes 3.
                            idx = currIdx - 1
                            GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs(idx).DisplayIdx = currIdx
                            fieldInfo.DisplayIdx = idx

                        Case ReorderDirection.MoveDownOrNext
                            'Move down
                            If currIdx >= highestIdx Then Return -1
                            ' The field below takes currIdx and this field takes currIdx + 1. For
                            ' example, with the field at 2, the field at 3 becomes 2 and this one
                            ' becomes 3.
                            idx = currIdx + 1
                            GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs(idx).DisplayIdx = currIdx
                            fieldInfo.DisplayIdx = idx
                        Case ReorderDirection.MoveBottomOrLast
                            'Move to bottom
                            idx = (GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs.Length - 1)
                            If currIdx = idx Then Return -1

                            ' Takes the idx - currIdx fields below it, moves each up by one, and
                            ' places this field last. With 5 enabled fields and currIdx 1, the
                            ' fields at 2, 3 and 4 become 1, 2 and 3, and this one becomes 4.
                            Dim tmpFields((idx - (currIdx + 1))) As EmployeeSearchFieldDef
                            Array.Copy(GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs, currIdx + 1, tmpFields, 0, idx - currIdx)
                            For Each inst In tmpFields
                                inst.DisplayIdx -= 1
                            Next
                            fieldInfo.DisplayIdx = idx
                    End Select

                    RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                    IsDirty = True 'Set IsDirty flag to true
                    rVal = idx

                End If
            Catch ex As Exception
            End Try

            Return rVal
        End Function

#End Region

#Region "Reset"

        ''' <summary>
        ''' Single-ID form; it forwards a one-element array to the array overload.
        ''' </summary>
        Public Function ResetColumnHeader(fieldID As String) As Boolean
            Dim rValue As Boolean = False

            Try
                Dim fieldIDs() As String = {fieldID}
                rValue = ResetColumnHeader(fieldIDs)
            Catch ex As Exception
            End Try

            Return rValue
        End Function

        ''' <summary>
        ''' Restores the default header for each listed permanent or additional field whose header
        ''' differs. Nothing is done while AdditionalFieldDefs is Nothing, even for permanent IDs.
        ''' Returns True unless fieldIDs is Nothing or an exception occurs, and events fire only
        ''' when a header changed.
        ''' </summary>
        Public Function ResetColumnHeader(fieldIDs() As String) As Boolean
            Dim rvalFunc As Boolean = False
            Dim isCustomizationMade As Boolean = False

            Try
                If fieldIDs Is Nothing Then Return rvalFunc

                If GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefs IsNot Nothing Then
                    For Each fieldID In fieldIDs
                        Dim fieldDef As EmployeeSearchFieldDef = GetSeachFieldDefFromFieldID(fieldID)
                        If fieldDef IsNot Nothing Then
                            With fieldDef
                                ' The getter already returns DefaultColumnHeader for a blank
                                ' custom header, so such a field counts as unchanged.
                                If .CustomColumnHeader <> .DefaultColumnHeader Then
                                    .CustomColumnHeader = .DefaultColumnHeader
                                    isCustomizationMade = True
                                End If
                            End With
                        End If
                    Next
                End If

                'Raise RefreshNeeded event
                If isCustomizationMade Then
                    RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                    IsDirty = True 'Set IsDirty flag to true
                End If

                rvalFunc = True
            Catch ex As Exception
            End Try

            Return rvalFunc
        End Function

        ''' <summary>
        ''' EnabledFieldDefsDic includes the permanent fields, so their custom headers are reset
        ''' too. The dictionary is never Nothing, so the result is True unless an exception occurs.
        ''' </summary>
        Public Function ResetColumnHeadersForSelectedItems() As Boolean
            'Reset Only Selected AdditionalFields Columns

            Dim rvalBOOL As Boolean = False
            Dim isUserCustomizationMade As Boolean = False
            Try
                Dim enabledFieldsDic As Dictionary(Of String, EmployeeSearchFieldDef) = GlobalEmployeeSearchFieldsInfo.EnabledFieldDefsDic
                If enabledFieldsDic IsNot Nothing Then
                    For Each keyValuePair In enabledFieldsDic
                        Dim selectedFieldDef As EmployeeSearchFieldDef = keyValuePair.Value
                        With selectedFieldDef
                            If .CustomColumnHeader <> .DefaultColumnHeader Then
                                .CustomColumnHeader = .DefaultColumnHeader
                                isUserCustomizationMade = True
                            End If
                        End With
                    Next

                    If isUserCustomizationMade Then
                        RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                        IsDirty = True 'Set IsDirty flag to true
                    End If

                    rvalBOOL = True
                End If
            Catch ex As Exception
            End Try
            Return rvalBOOL
        End Function

        ''' <summary>
        ''' IsEnabled is False only for additional fields, so this touches only disabled additional
        ''' fields, at any access level.
        ''' </summary>
        Public Function ResetColumnHeadersForUnSelectedItems() As Boolean
            'Reset Only UnSelected AdditionalFields Columns

            Dim rvalBOOL As Boolean = False
            Dim isUserCustomizationMade As Boolean = False

            Try
                Dim additionalFieldsDic As Dictionary(Of String, EmployeeSearchFieldDef) = GlobalEmployeeSearchFieldsInfo.AdditionalFieldDefsDic
                If additionalFieldsDic IsNot Nothing Then

                    For Each keyValuePair In additionalFieldsDic
                        Dim unSelectedFieldDef As EmployeeSearchFieldDef = keyValuePair.Value
                        With unSelectedFieldDef
                            If .IsEnabled = False AndAlso .CustomColumnHeader <> .DefaultColumnHeader Then
                                .CustomColumnHeader = .DefaultColumnHeader
                                isUserCustomizationMade = True
                            End If
                        End With
                    Next

                    If isUserCustomizationMade Then
                        RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                        IsDirty = True 'Set IsDirty flag to true
                    End If

                    rvalBOOL = True
                End If
            Catch ex As Exception
            End Try

            Return rvalBOOL
        End Function

        ''' <summary>
        ''' Sets SavedFieldDefs to the enabled layout, serializes the global instance to the local
        ''' .sfi file, and reads the bytes back. It records their count in a setting, deletes the
        ''' file, and stores the bytes as a string on the server under "SEARCHFLD".
        ''' GetSavedEmployeeSearchFieldsInfo reverses these steps using the recorded count. Returns
        ''' silently if the serialized file cannot be opened, and leaves the dirty flag unchanged.
        ''' </summary>
        Public Shared Sub SaveEmployeeSearchFieldsInfo()
            Try
                With GlobalEmployeeSearchFieldsInfo
                    ' SavedFieldDefs holds the live field objects, so later edits show through it
                    ' as well; only the serialized bytes stay fixed.
                    .SavedFieldDefs = .EnabledFieldDefs
                    Serialize()

                    Dim fs As System.IO.FileStream
                    Dim savedObject As String = Nothing
                    SerializationFolder = TELTANORPathDataQCCUser & "\Data\"
                    Dim savePath As String = SerializationFolder & SaveName & ".sfi"
                    Try
                        fs = New System.IO.FileStream(savePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Catch ex As Exception
                        Return
                    End Try

                    Dim bytes(CInt(fs.Length - 1)) As Byte
                    fs.Read(bytes, 0, CInt(fs.Length))
                    ' GetSavedEmployeeSearchFieldsInfo passes this count back to the server when
                    ' it reads the object.
                    SettingsEmployeeSearchFieldsInfoSavedBytesCount = bytes.Length.ToString
                    savedObject = ByteArrayToString(bytes)

                    Try
                        fs.Close()
                        System.IO.File.Delete(savePath)
                    Catch ex As Exception
                    End Try

                    'Store search settings into the database server
                    Dim searchSettings As New SerializedObjectSaver(_MySocketProxy)
                    searchSettings.SaveSerializedObject("SEARCHFLD", savedObject)
                End With
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds the defaults without the saved settings, fetching the additional fields again,
        ''' then marks the settings dirty so the reset can be saved.
        ''' </summary>
        Public Sub Reset()
            Try
                Initialize(True)
                RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                IsDirty = True
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds from the server and the saved settings, discarding unsaved changes. Initialize
        ''' already clears the flag on the global instance, and this clears it again through Me.
        ''' </summary>
        Public Sub ResetToLastSaved()
            Try
                Initialize(False)
                RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
                IsDirty = False
            Catch ex As Exception
            End Try
        End Sub

        Public Sub SetDirtyFlag()
            Try
                IsDirty = True
            Catch ex As Exception
            End Try
        End Sub

        Public Sub ClearDirtyFlag()
            Try
                IsDirty = False
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Stores a deep copy of the global settings on this instance, for RestoreCurrentClone to
        ''' use.
        ''' </summary>
        Public Sub CloneCurrentSettings()
            Try
                _clonedEmployeeSearchFieldsInfo = CType(GlobalEmployeeSearchFieldsInfo.Clone, EmployeeSearchFieldsInfo)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Replaces the global instance with a copy of the stored clone, so the stored snapshot
        ''' stays intact for later restores. The new global instance starts with _isDirty False and
        ''' no stored clone of its own. Handlers attached to the previous global instance are not
        ''' attached to it. When no clone has been stored, the call fails inside the Try and nothing
        ''' changes.
        ''' </summary>
        Public Sub RestoreCurrentClone()
            Try
                GlobalEmployeeSearchFieldsInfo = CType(_clonedEmployeeSearchFieldsInfo.Clone, EmployeeSearchFieldsInfo)
                RaiseEvent RefreshNeeded(Me, EventArgs.Empty)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Concatenates each enabled field's ToString in display order. The result changes whenever
        ''' an enabled field's ID, flags, position or header-default state changes.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim str As New System.Text.StringBuilder
            Try
                For Each fieldDef In GlobalEmployeeSearchFieldsInfo.EnabledFieldDefs
                    str.Append(fieldDef.ToString)
                Next
            Catch ex As Exception
            End Try
            Return str.ToString
        End Function

        'Memberwise Deep Clone
        Private Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies each array element by element with EmployeeSearchFieldDef.Clone, so the copy
            ' shares no field objects with this instance. Error state, the dirty flag, the stored
            ' clone and event handlers are not copied. The permanent and additional counts come
            ' from the global instance's arrays. If a step throws, the partly filled copy is
            ' returned.
            Dim clonedInfo As New EmployeeSearchFieldsInfo
            Try

                Dim permanentFieldClone((PermanentFieldsCount - 1)) As EmployeeSearchFieldDef
                For i As Integer = 0 To PermanentFieldsCount - 1
                    permanentFieldClone(i) = CType(PermanentFieldDefs(i).Clone(), EmployeeSearchFieldDef)
                Next
                clonedInfo.PermanentFieldDefs = permanentFieldClone

                If AdditionalFieldDefs IsNot Nothing Then
                    Dim additionalFieldClone((AdditionalFieldsCount - 1)) As EmployeeSearchFieldDef
                    For i As Integer = 0 To AdditionalFieldsCount - 1
                        additionalFieldClone(i) = CType(AdditionalFieldDefs(i).Clone(), EmployeeSearchFieldDef)
                    Next
                    clonedInfo.AdditionalFieldDefs = additionalFieldClone
                End If


                If SavedFieldDefs IsNot Nothing Then
                    Dim savedFieldsClone(SavedFieldDefs.Length - 1) As EmployeeSearchFieldDef
                    For i As Integer = 0 To SavedFieldDefs.Length - 1
                        savedFieldsClone(i) = CType(SavedFieldDefs(i).Clone, EmployeeSearchFieldDef)
                    Next
                    clonedInfo.SavedFieldDefs = savedFieldsClone
                End If

                If EmployeeSearchRefreshSettings IsNot Nothing Then
                    ' Only RefreshBehavior and RefreshUpto are copied into the new object.
                    clonedInfo.EmployeeSearchRefreshSettings = New SearchRefreshSettings With {.RefreshBehavior = EmployeeSearchRefreshSettings.RefreshBehavior, .RefreshUpto = EmployeeSearchRefreshSettings.RefreshUpto}
                End If
                clonedInfo.RanBefore = RanBefore


            Catch ex As Exception
            End Try
            Return clonedInfo
        End Function

#End Region

#End Region

    End Class

    ''' <summary>
    ''' Member order matters: FieldTypeStringToEnum converts the index of "A", "D" or "N" directly
    ''' into this enum.
    ''' </summary>
    Public Enum FieldDataType
        Alphabetic
        DateCCYYMMDD
        Numeric
    End Enum

    Public Enum ReorderDirection
        MoveTopOrFirst
        MoveUpOrPrevious
        MoveDownOrNext
        MoveBottomOrLast
    End Enum

    Public Enum RefreshSetting

        ''' <summary>
        ''' Refresh search data without constraints
        ''' </summary>
        AlwaysRefresh

        ''' <summary>
        ''' Refresh search data only if constraints are altered
        ''' </summary>
        NeverRefresh

        ''' <summary>
        ''' Ask user whether to refresh data after constraints are altered
        ''' </summary>
        Ask

        ''' <summary>
        ''' Refresh search with constraints
        ''' </summary>
        RefreshWithConstraint
    End Enum

    ''' <summary>
    ''' Persisted with the settings and restored by MergeSavedData. Clone copies its two properties
    ''' by hand.
    ''' </summary>
    <Serializable()> _
    Public Class SearchRefreshSettings
        Public Property RefreshBehavior As RefreshSetting
        Public Property RefreshUpto As Integer
    End Class

#Region "Delegates/Enums"

    ''' <summary>
    ''' Chosen by SearchConfigurationAccess from the 18th character of the "GETEMX" setting, with
    ''' Disallowed as the fallback.
    ''' </summary>
    Public Enum ConfigurationAccess
        Disallowed
        PermanentFieldsOnly
        AllFields
    End Enum

#End Region

End Class

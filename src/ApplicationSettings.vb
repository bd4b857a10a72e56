Option Explicit On
Imports System
Imports System.IO
Imports TELTANORSystem.TELTANORNetBase
Imports Microsoft.VisualBasic

Imports System.IO.IsolatedStorage


''' <summary>
''' Holds one named set of user-interface and search preferences, keyed by a category and a sub
''' category, and stores it as one binary file per ID in a Data folder under the user's data path. A
''' round trip runs DeserializeApplicationSettings to read the file, then Load to copy its values
''' into the matching modGlobal fields; later, Save copies those fields back and
''' SerializeApplicationSettings writes them out. The category and sub category make up the ID,
''' which names the file and also decides equality and ordering. The access level and all the
''' settings fields travel inside the serialized data. The file methods report failure by returning
''' False or Nothing instead of throwing.
''' </summary>
<Serializable()> _
Friend NotInheritable Class ApplicationSettings
    Implements IComparer(Of ApplicationSettings), IComparable(Of ApplicationSettings)
    Implements System.ICloneable

    ''' <summary>
    ''' ID uses this enum's value through GetHashCode, so changing a member's number can change the
    ''' ID, and with it the name of the file that holds that member's settings.
    ''' </summary>
    Friend Enum ApplicationSettingsCategory
        GlobalSettings = 0
        DistrictSettings = 1
        PersonalSettings = 2
    End Enum
    ''' <summary>
    ''' Kept in _access and serialized with the instance, but not part of the ID, equality or
    ''' ordering, so two instances that differ only in access count as equal.
    ''' </summary>
    Friend Enum ApplicationSettingsAccess
        ReadWriteAccess = 0
        ReadOnlyAccess = 1
        NoAccess = 2
    End Enum

    ''' <summary>
    ''' The category and _subCategory together form the ID; changing either one through its property
    ''' makes later saves go to a different file.
    ''' </summary>
    Private _category As ApplicationSettingsCategory
    ''' <summary>
    ''' Stored exactly as given: the constructor trims only to test for blanks, so leading or
    ''' trailing spaces remain in the ID and the file name.
    ''' </summary>
    Private _subCategory As String
    ''' <summary>
    ''' Has the enum default ReadWriteAccess when the two-argument constructor is used.
    ''' </summary>
    Private _access As ApplicationSettingsAccess
    Private _ID As String

    ''' <summary>
    ''' A single shared BinaryFormatter serves every save and load. Shared fields are not written
    ''' into the stream, so only instance fields persist.
    ''' </summary>
    Private Shared _BFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
    ''' <summary>
    ''' Built once from TELTANORGlobal when the class is first used, and it ends with a backslash,
    ''' so file names are added directly after it.
    ''' </summary>
    Private Shared _SerializationFolder As String = TELTANORGlobal.TELTANORPathDataQCCUser & "\" & "Data\"

    ''' <summary>
    ''' These Friend fields and the ones below are all serialized with the instance; Load and Save
    ''' copy most of them one-for-one to and from modGlobal fields of the same name, and any parsing
    ''' of the string values happens in the code that reads modGlobal.
    ''' </summary>
    Friend SettingsMultiselect As Boolean
    Friend SettingsExpandedNodes As String
    Friend SettingsSelectedNodes As String
    Friend SettingsAddToGrid As Boolean
    Friend SettingsShowFavourites As Boolean
    Friend SettingsFavouriteNodes As String
    Friend SettingsMacroNodes As String
    Friend SettingsMacroMembers As String
    Friend SettingsMaxEmployeesLimit As String
    Friend SettingsMaxEmployees As String
    Friend SettingsHatchColors As String
    Friend SettingsHatch16Colors As String
    Friend SettingsHatchForeColors As String
    Friend SettingsHatch16ForeColors As String
    Friend SettingsSearchGridAlternatingColor As String
    Friend SettingsGridHighlightBackColor As String
    Friend SettingsGridHighlightForeColor As String
    Friend SettingsMainFormTreeHotKeys As String
    Friend SettingsPYHDATEStartDate As String
    Friend SettingsPYHDATEEndDate As String
    ''' <summary>
    ''' Each of the four dictionaries is a reference type, so Load and Save share the same
    ''' dictionary objects with modGlobal rather than copying their entries, and Clone shares them
    ''' too.
    ''' </summary>
    Friend SettingsQuikPeekColumnOrderDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekColumnWidthDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDimensionsDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDataFormMappingDictionary As New Dictionary(Of String, String)
    Friend SettingsEmployeeColorMode As String
    Friend SettingsAdvancedSearch1Name As String
    Friend SettingsAdvancedSearch1Value As String
    Friend SettingsAdvancedSearch2Name As String
    Friend SettingsAdvancedSearch2Value As String
    Friend SettingsAdvancedSearch3Name As String
    Friend SettingsAdvancedSearch3Value As String
    Friend SettingsAdvancedSearch4Name As String
    Friend SettingsAdvancedSearch4Value As String
    Friend SettingsAdvancedSearch5Name As String
    Friend SettingsAdvancedSearch5Value As String
    Friend SettingsAdvancedSearch6Name As String
    Friend SettingsAdvancedSearch6Value As String
    Friend SettingsAdvancedSearch7Name As String
    Friend SettingsAdvancedSearch7Value As String
    Friend SettingsAdvancedSearch8Name As String
    Friend SettingsAdvancedSearch8Value As String
    Friend SettingsAdvancedSearch9Name As String
    Friend SettingsAdvancedSearch9Value As String
    Friend SettingsAdvancedSearch10Name As String
    Friend SettingsAdvancedSearch10Value As String
    Friend SettingsAdvancedSearch1XName As String
    Friend SettingsAdvancedSearch1XValue As String
    Friend SettingsAdvancedSearch2XName As String
    Friend SettingsAdvancedSearch2XValue As String
    Friend SettingsAdvancedSearch3XName As String
    Friend SettingsAdvancedSearch3XValue As String
    Friend SettingsAdvancedSearch4XName As String
    Friend SettingsAdvancedSearch4XValue As String
    Friend SettingsAdvancedSearch5XName As String
    Friend SettingsAdvancedSearch5XValue As String
    Friend SettingsAdvancedSearch6XName As String
    Friend SettingsAdvancedSearch6XValue As String
    Friend SettingsAdvancedSearch7XName As String
    Friend SettingsAdvancedSearch7XValue As String
    Friend SettingsAdvancedSearch8XName As String
    Friend SettingsAdvancedSearch8XValue As String
    Friend SettingsAdvancedSearch9XName As String
    Friend SettingsAdvancedSearch9XValue As String
    Friend SettingsAdvancedSearch10XName As String
    Friend SettingsAdvancedSearch10XValue As String
    Friend SettingsMainFormLocSize As String
    Friend SettingsMainFormTreeWidth As String
    Friend SettingsMainFormGridColNameWidth As String
    Friend SettingsMainFormGridColIDWidth As String
    Friend SettingsMainFormGridColGWidth As String
    Friend SettingsMainFormGridColTYWidth As String
    Friend SettingsMainFormGridColSiteWidth As String
    Friend SettingsMainFormGridColBUWidth As String
    Friend SettingsMainFormGridColRCWidth As String
    Friend SettingsMainFormGridColLGWidth As String
    Friend SettingsMainFormGridColTerminatedWidth As String
    Friend SettingsMainFormGridColWorkPhoneWidth As String
    Friend SettingsAHFormLocationX As String
    Friend SettingsAHFormLocationY As String
    Friend SettingsAHFormWidth As String
    Friend SettingsAHFormHeight As String
    Friend SettingsAHFormGridColPAFWidth As String
    Friend SettingsAHFormGridColActionWidth As String
    Friend SettingsAHFormGridColEffectiveWidth As String
    Friend SettingsAHFormGridColBoardWidth As String
    Friend SettingsAHFormGridColPositionWidth As String
    Friend SettingsAHFormGridColBAWidth As String
    Friend SettingsAHFormGridColAFWidth As String
    Friend SettingsAHFormGridColEntryWidth As String
    Friend SettingsAHFormGridColOperIDWidth As String
    Friend SettingsAHFormGridColSRCWidth As String
    Friend SettingsAHFormGridColPAFIndex As String
    Friend SettingsAHFormGridColActionIndex As String
    Friend SettingsAHFormGridColEffectiveIndex As String
    Friend SettingsAHFormGridColBoardIndex As String
    Friend SettingsAHFormGridColPositionIndex As String
    Friend SettingsAHFormGridColBAIndex As String
    Friend SettingsAHFormGridColAFIndex As String
    Friend SettingsAHFormGridColEntryIndex As String
    Friend SettingsAHFormGridColOperIDIndex As String
    Friend SettingsAHFormGridColSRCIndex As String
    Friend SettingsActivateWindowOnMouseHover As Boolean
    Friend SettingsSortChronologically As Boolean
    Friend SettingsFocusOnSearchPanel As Boolean
    ''' <summary>
    ''' BinaryFormatter does not run field initializers when it rebuilds an object, so after a load
    ''' this holds the stored value, not this 0.
    ''' </summary>
    Friend SettingsEmployeeSearchDefaultTabIndex As Integer = 0

    ''' <summary>
    ''' Rejects a sub category that is empty or only spaces by throwing ApplicationException,
    ''' because the sub category is the varying part of the ID and so of the file name.
    ''' </summary>
    Public Sub New(ByVal theCategory As ApplicationSettingsCategory, ByVal theSubCategory As String)
        ' Trim turns Nothing into an empty string, so a Nothing argument also fails this test and
        ' throws.
        If String.IsNullOrEmpty(Trim(theSubCategory)) Then
            Throw New ApplicationException("Please specify a sub category for this setting")
        End If


        _category = theCategory
        _subCategory = theSubCategory
    End Sub
    ''' <summary>
    ''' Chains to the two-argument constructor first, so the sub category check runs before the
    ''' access level is set.
    ''' </summary>
    Public Sub New(ByVal theCategory As ApplicationSettingsCategory, ByVal theSubCategory As String, ByVal theAccess As ApplicationSettingsAccess)
        Me.New(theCategory, theSubCategory)
        Me._access = theAccess
    End Sub
    ''' <summary>
    ''' Writes the whole instance with the shared formatter to a temporary file next to the target,
    ''' then swaps that file into place. If any step fails, the previous .aps file is left as it
    ''' was. For an ID "A.Main" the target is the folder followed by "A.Main.aps", and the temporary
    ''' file is "A.Main.aps.tmp". Returns True only when the swap completes. Callers must run Save
    ''' first if the current modGlobal values should be part of what is written.
    ''' </summary>
    Public Shared Function SerializeApplicationSettings(ByVal oneAppSetting As ApplicationSettings) As Boolean

        If oneAppSetting Is Nothing Then
            Return False
        End If
        If oneAppSetting.ID Is Nothing Then
            Return False
        End If
        Dim _FileStream As System.IO.FileStream = Nothing
        Dim _FullName As String = _SerializationFolder & oneAppSetting.ID & ".aps"
        ' Writing to a separate file first means an error part-way through serializing cannot
        ' leave a truncated .aps file behind.
        Dim _TempName As String = _FullName & ".tmp"

        ' Fails when the folder is missing or not writable; File.Create overwrites any .tmp file
        ' left by an earlier attempt.
        Try
            _FileStream = System.IO.File.Create(_TempName)
        Catch ex As Exception
            Return False
        End Try

        ' Serializes every instance field, including the four dictionaries and their entries.
        Try
            _BFormatter.Serialize(_FileStream, oneAppSetting)
        Catch ex As Exception
            Return False
        Finally
            ' Runs on both success and failure, so the stream is closed before the temp file is
            ' renamed or replaced.
            _FileStream.Close()
        End Try
        Try
            ' File.Replace needs an existing destination and File.Move needs an absent one, so the
            ' branch picks whichever call fits; passing Nothing as the backup name keeps no copy
            ' of the old file.
            If File.Exists(_FullName) Then
                File.Replace(_TempName, _FullName, Nothing)
            Else
                File.Move(_TempName, _FullName)
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Looks for the file named from the given ID and returns the instance read from it. It returns
    ''' Nothing when the file is absent, cannot be opened, or does not hold an ApplicationSettings,
    ''' so callers treat Nothing as "no saved settings" and normally build a new instance. A
    ''' successful result has not yet touched modGlobal until Load is called on it.
    ''' </summary>
    Public Shared Function DeserializeApplicationSettings(ByVal AppSettingsID As String) As ApplicationSettings

        Dim FullName As String = _SerializationFolder & AppSettingsID & ".aps"

        Dim _fileStream As System.IO.FileStream = Nothing
        Dim ReturnedSettings As ApplicationSettings = Nothing

        ' A missing file is normal, for example on first use, and is reported as Nothing rather
        ' than as an error.
        If File.Exists(FullName) Then
            Try
                ' Opens read-only and allows other readers, so two loads of the same ID at once do
                ' not block each other.
                _fileStream = New FileStream(FullName, FileMode.Open, FileAccess.Read, FileShare.Read)
            Catch ex As Exception
                Return Nothing
            End Try
            Try
                ' Both a corrupt stream and an object of another type end up in the Catch, because
                ' CType throws when the cast fails, and both return Nothing.
                ReturnedSettings = CType(_BFormatter.Deserialize(_fileStream), ApplicationSettings)
            Catch ex As Exception
                ReturnedSettings = Nothing
            Finally
                ' Runs only after the open succeeded, so _fileStream is never Nothing here.
                _fileStream.Close()
            End Try


        Else
            ReturnedSettings = Nothing
        End If

        Return ReturnedSettings
    End Function

    ''' <summary>
    ''' Publishes this instance's values to the global modGlobal fields that the rest of the program
    ''' reads. Plain values are copied, so later changes on either side stay separate. The
    ''' dictionaries are assigned by reference, so after this call modGlobal and this instance hold
    ''' the same dictionary objects.
    ''' </summary>
    Friend Sub Load()
        modGlobal.SettingsMultiselect = SettingsMultiselect
        modGlobal.SettingsExpandedNodes = SettingsExpandedNodes
        modGlobal.SettingsSelectedNodes = SettingsSelectedNodes
        modGlobal.SettingsAddToGrid = SettingsAddToGrid
        modGlobal.SettingsShowFavourites = SettingsShowFavourites
        modGlobal.SettingsFavouriteNodes = SettingsFavouriteNodes
        modGlobal.SettingsMacroNodes = SettingsMacroNodes
        modGlobal.SettingsMacroMembers = SettingsMacroMembers
        modGlobal.SettingsMaxEmployeesLimit = SettingsMaxEmployeesLimit
        modGlobal.SettingsMaxEmployees = SettingsMaxEmployees
        modGlobal.SettingsHatchColors = SettingsHatchColors
        modGlobal.SettingsHatch16Colors = SettingsHatch16Colors
        modGlobal.SettingsHatchForeColors = SettingsHatchForeColors
        modGlobal.SettingsHatch16ForeColors = SettingsHatch16ForeColors
        modGlobal.SettingsSearchGridAlternatingColor = SettingsSearchGridAlternatingColor
        modGlobal.SettingsGridHighlightBackColor = SettingsGridHighlightBackColor
        modGlobal.SettingsGridHighlightForeColor = SettingsGridHighlightForeColor
        modGlobal.SettingsMainFormTreeHotKeys = SettingsMainFormTreeHotKeys
        modGlobal.SettingsPYHDATEStartDate = SettingsPYHDATEStartDate
        modGlobal.SettingsPYHDATEEndDate = SettingsPYHDATEEndDate
        ' From here on modGlobal points at this instance's own dictionaries, so entries added
        ' through modGlobal also appear here without a Save.
        modGlobal.SettingsQuikPeekColumnOrderDictionary = SettingsQuikPeekColumnOrderDictionary
        modGlobal.SettingsQuikPeekDimensionsDictionary = SettingsQuikPeekDimensionsDictionary
        modGlobal.SettingsQuikPeekColumnWidthDictionary = SettingsQuikPeekColumnWidthDictionary
        modGlobal.SettingsQuikPeekDataFormMappingDictionary = SettingsQuikPeekDataFormMappingDictionary
        modGlobal.SettingsEmployeeColorMode = SettingsEmployeeColorMode
        modGlobal.SettingsAdvancedSearch1Name = SettingsAdvancedSearch1Name
        modGlobal.SettingsAdvancedSearch1Value = SettingsAdvancedSearch1Value
        modGlobal.SettingsAdvancedSearch2Name = SettingsAdvancedSearch2Name
        modGlobal.SettingsAdvancedSearch2Value = SettingsAdvancedSearch2Value
        modGlobal.SettingsAdvancedSearch3Name = SettingsAdvancedSearch3Name
        modGlobal.SettingsAdvancedSearch3Value = SettingsAdvancedSearch3Value
        modGlobal.SettingsAdvancedSearch4Name = SettingsAdvancedSearch4Name
        modGlobal.SettingsAdvancedSearch4Value = SettingsAdvancedSearch4Value
        modGlobal.SettingsAdvancedSearch5Name = SettingsAdvancedSearch5Name
        modGlobal.SettingsAdvancedSearch5Value = SettingsAdvancedSearch5Value
        modGlobal.SettingsAdvancedSearch6Name = SettingsAdvancedSearch6Name
        modGlobal.SettingsAdvancedSearch6Value = SettingsAdvancedSearch6Value
        modGlobal.SettingsAdvancedSearch7Name = SettingsAdvancedSearch7Name
        modGlobal.SettingsAdvancedSearch7Value = SettingsAdvancedSearch7Value
        modGlobal.SettingsAdvancedSearch8Name = SettingsAdvancedSearch8Name
        modGlobal.SettingsAdvancedSearch8Value = SettingsAdvancedSearch8Value
        modGlobal.SettingsAdvancedSearch9Name = SettingsAdvancedSearch9Name
        modGlobal.SettingsAdvancedSearch9Value = SettingsAdvancedSearch9Value
        modGlobal.SettingsAdvancedSearch10Name = SettingsAdvancedSearch10Name
        modGlobal.SettingsAdvancedSearch10Value = SettingsAdvancedSearch10Value
        modGlobal.SettingsAdvancedSearch1XName = SettingsAdvancedSearch1XName
        modGlobal.SettingsAdvancedSearch1XValue = SettingsAdvancedSearch1XValue
        modGlobal.SettingsAdvancedSearch2XName = SettingsAdvancedSearch2XName
        modGlobal.SettingsAdvancedSearch2XValue = SettingsAdvancedSearch2XValue
        modGlobal.SettingsAdvancedSearch3XName = SettingsAdvancedSearch3XName
        modGlobal.SettingsAdvancedSearch3XValue = SettingsAdvancedSearch3XValue
        modGlobal.SettingsAdvancedSearch4XName = SettingsAdvancedSearch4XName
        modGlobal.SettingsAdvancedSearch4XValue = SettingsAdvancedSearch4XValue
        modGlobal.SettingsAdvancedSearch5XName = SettingsAdvancedSearch5XName
        modGlobal.SettingsAdvancedSearch5XValue = SettingsAdvancedSearch5XValue
        modGlobal.SettingsAdvancedSearch6XName = SettingsAdvancedSearch6XName
        modGlobal.SettingsAdvancedSearch6XValue = SettingsAdvancedSearch6XValue
        modGlobal.SettingsAdvancedSearch7XName = SettingsAdvancedSearch7XName
        modGlobal.SettingsAdvancedSearch7XValue = SettingsAdvancedSearch7XValue
        modGlobal.SettingsAdvancedSearch8XName = SettingsAdvancedSearch8XName
        modGlobal.SettingsAdvancedSearch8XValue = SettingsAdvancedSearch8XValue
        modGlobal.SettingsAdvancedSearch9XName = SettingsAdvancedSearch9XName
        modGlobal.SettingsAdvancedSearch9XValue = SettingsAdvancedSearch9XValue
        modGlobal.SettingsAdvancedSearch10XName = SettingsAdvancedSearch10XName
        modGlobal.SettingsAdvancedSearch10XValue = SettingsAdvancedSearch10XValue
        modGlobal.SettingsMainFormLocSize = SettingsMainFormLocSize
        modGlobal.SettingsMainFormTreeWidth = SettingsMainFormTreeWidth
        modGlobal.SettingsMainFormGridColNameWidth = SettingsMainFormGridColNameWidth
        modGlobal.SettingsMainFormGridColIDWidth = SettingsMainFormGridColIDWidth
        modGlobal.SettingsMainFormGridColGWidth = SettingsMainFormGridColGWidth
        modGlobal.SettingsMainFormGridColTYWidth = SettingsMainFormGridColTYWidth
        modGlobal.SettingsMainFormGridColSiteWidth = SettingsMainFormGridColSiteWidth
        modGlobal.SettingsMainFormGridColBUWidth = SettingsMainFormGridColBUWidth
        modGlobal.SettingsMainFormGridColRCWidth = SettingsMainFormGridColRCWidth
        modGlobal.SettingsMainFormGridColLGWidth = SettingsMainFormGridColLGWidth
        modGlobal.SettingsMainFormGridColTerminatedWidth = SettingsMainFormGridColTerminatedWidth
        modGlobal.SettingsMainFormGridColWorkPhoneWidth = SettingsMainFormGridColWorkPhoneWidth
        modGlobal.SettingsActivateWindowOnMouseHover = SettingsActivateWindowOnMouseHover
        modGlobal.SettingsSortChronologically = SettingsSortChronologically
        modGlobal.SettingsFocusOnSearchPanel = SettingsFocusOnSearchPanel
        modGlobal.SettingsEmployeeSearchDefaultTabIndex = SettingsEmployeeSearchDefaultTabIndex
    End Sub
    ''' <summary>
    ''' The reverse of Load: it pulls the current modGlobal values into this instance so that a
    ''' following SerializeApplicationSettings writes what the user has now. The same fields are
    ''' copied in the same pairs, so a field added to one method has to be added to the other, or it
    ''' will not survive a save and reload.
    ''' </summary>
    Friend Sub Save()
        SettingsMultiselect = modGlobal.SettingsMultiselect
        SettingsExpandedNodes = modGlobal.SettingsExpandedNodes
        SettingsSelectedNodes = modGlobal.SettingsSelectedNodes
        SettingsAddToGrid = modGlobal.SettingsAddToGrid
        SettingsShowFavourites = modGlobal.SettingsShowFavourites
        SettingsFavouriteNodes = modGlobal.SettingsFavouriteNodes
        SettingsMacroNodes = modGlobal.SettingsMacroNodes
        SettingsMacroMembers = modGlobal.SettingsMacroMembers
        SettingsMaxEmployeesLimit = modGlobal.SettingsMaxEmployeesLimit
        SettingsMaxEmployees = modGlobal.SettingsMaxEmployees
        SettingsHatchColors = modGlobal.SettingsHatchColors
        SettingsHatch16Colors = modGlobal.SettingsHatch16Colors
        SettingsHatchForeColors = modGlobal.SettingsHatchForeColors
        SettingsHatch16ForeColors = modGlobal.SettingsHatch16ForeColors
        SettingsSearchGridAlternatingColor = modGlobal.SettingsSearchGridAlternatingColor
        SettingsGridHighlightBackColor = modGlobal.SettingsGridHighlightBackColor
        SettingsGridHighlightForeColor = modGlobal.SettingsGridHighlightForeColor
        SettingsMainFormTreeHotKeys = modGlobal.SettingsMainFormTreeHotKeys
        SettingsPYHDATEStartDate = modGlobal.SettingsPYHDATEStartDate
        SettingsPYHDATEEndDate = modGlobal.SettingsPYHDATEEndDate
        ' Takes modGlobal's dictionary objects by reference, so changes made to them after this
        ' point still reach this instance before it is serialized.
        SettingsQuikPeekColumnOrderDictionary = modGlobal.SettingsQuikPeekColumnOrderDictionary
        SettingsQuikPeekDimensionsDictionary = modGlobal.SettingsQuikPeekDimensionsDictionary
        SettingsQuikPeekColumnWidthDictionary = modGlobal.SettingsQuikPeekColumnWidthDictionary
        SettingsQuikPeekDataFormMappingDictionary = modGlobal.SettingsQuikPeekDataFormMappingDictionary
        SettingsEmployeeColorMode = modGlobal.SettingsEmployeeColorMode
        SettingsAdvancedSearch1Name = modGlobal.SettingsAdvancedSearch1Name
        SettingsAdvancedSearch1Value = modGlobal.SettingsAdvancedSearch1Value
        SettingsAdvancedSearch2Name = modGlobal.SettingsAdvancedSearch2Name
        SettingsAdvancedSearch2Value = modGlobal.SettingsAdvancedSearch2Value
        SettingsAdvancedSearch3Name = modGlobal.SettingsAdvancedSearch3Name
        SettingsAdvancedSearch3Value = modGlobal.SettingsAdvancedSearch3Value
        SettingsAdvancedSearch4Name = modGlobal.SettingsAdvancedSearch4Name
        SettingsAdvancedSearch4Value = modGlobal.SettingsAdvancedSearch4Value
        SettingsAdvancedSearch5Name = modGlobal.SettingsAdvancedSearch5Name
        SettingsAdvancedSearch5Value = modGlobal.SettingsAdvancedSearch5Value
        SettingsAdvancedSearch6Name = modGlobal.SettingsAdvancedSearch6Name
        SettingsAdvancedSearch6Value = modGlobal.SettingsAdvancedSearch6Value
        SettingsAdvancedSearch7Name = modGlobal.SettingsAdvancedSearch7Name
        SettingsAdvancedSearch7Value = modGlobal.SettingsAdvancedSearch7Value
        SettingsAdvancedSearch8Name = modGlobal.SettingsAdvancedSearch8Name
        SettingsAdvancedSearch8Value = modGlobal.SettingsAdvancedSearch8Value
        SettingsAdvancedSearch9Name = modGlobal.SettingsAdvancedSearch9Name
        SettingsAdvancedSearch9Value = modGlobal.SettingsAdvancedSearch9Value
        SettingsAdvancedSearch10Name = modGlobal.SettingsAdvancedSearch10Name
        SettingsAdvancedSearch10Value = modGlobal.SettingsAdvancedSearch10Value
        SettingsAdvancedSearch1XName = modGlobal.SettingsAdvancedSearch1XName
        SettingsAdvancedSearch1XValue = modGlobal.SettingsAdvancedSearch1XValue
        SettingsAdvancedSearch2XName = modGlobal.SettingsAdvancedSearch2XName
        SettingsAdvancedSearch2XValue = modGlobal.SettingsAdvancedSearch2XValue
        SettingsAdvancedSearch3XName = modGlobal.SettingsAdvancedSearch3XName
        SettingsAdvancedSearch3XValue = modGlobal.SettingsAdvancedSearch3XValue
        SettingsAdvancedSearch4XName = modGlobal.SettingsAdvancedSearch4XName
        SettingsAdvancedSearch4XValue = modGlobal.SettingsAdvancedSearch4XValue
        SettingsAdvancedSearch5XName = modGlobal.SettingsAdvancedSearch5XName
        SettingsAdvancedSearch5XValue = modGlobal.SettingsAdvancedSearch5XValue
        SettingsAdvancedSearch6XName = modGlobal.SettingsAdvancedSearch6XName
        SettingsAdvancedSearch6XValue = modGlobal.SettingsAdvancedSearch6XValue
        SettingsAdvancedSearch7XName = modGlobal.SettingsAdvancedSearch7XName
        SettingsAdvancedSearch7XValue = modGlobal.SettingsAdvancedSearch7XValue
        SettingsAdvancedSearch8XName = modGlobal.SettingsAdvancedSearch8XName
        SettingsAdvancedSearch8XValue = modGlobal.SettingsAdvancedSearch8XValue
        SettingsAdvancedSearch9XName = modGlobal.SettingsAdvancedSearch9XName
        SettingsAdvancedSearch9XValue = modGlobal.SettingsAdvancedSearch9XValue
        SettingsAdvancedSearch10XName = modGlobal.SettingsAdvancedSearch10XName
        SettingsAdvancedSearch10XValue = modGlobal.SettingsAdvancedSearch10XValue
        SettingsMainFormLocSize = modGlobal.SettingsMainFormLocSize
        SettingsMainFormTreeWidth = modGlobal.SettingsMainFormTreeWidth
        SettingsMainFormGridColNameWidth = modGlobal.SettingsMainFormGridColNameWidth
        SettingsMainFormGridColIDWidth = modGlobal.SettingsMainFormGridColIDWidth
        SettingsMainFormGridColGWidth = modGlobal.SettingsMainFormGridColGWidth
        SettingsMainFormGridColTYWidth = modGlobal.SettingsMainFormGridColTYWidth
        SettingsMainFormGridColSiteWidth = modGlobal.SettingsMainFormGridColSiteWidth
        SettingsMainFormGridColBUWidth = modGlobal.SettingsMainFormGridColBUWidth
        SettingsMainFormGridColRCWidth = modGlobal.SettingsMainFormGridColRCWidth
        SettingsMainFormGridColLGWidth = modGlobal.SettingsMainFormGridColLGWidth
        SettingsMainFormGridColTerminatedWidth = modGlobal.SettingsMainFormGridColTerminatedWidth
        SettingsMainFormGridColWorkPhoneWidth = modGlobal.SettingsMainFormGridColWorkPhoneWidth
        SettingsActivateWindowOnMouseHover = modGlobal.SettingsActivateWindowOnMouseHover
        SettingsSortChronologically = modGlobal.SettingsSortChronologically
        SettingsFocusOnSearchPanel = modGlobal.SettingsFocusOnSearchPanel
        SettingsEmployeeSearchDefaultTabIndex = modGlobal.SettingsEmployeeSearchDefaultTabIndex
    End Sub


    ''' <summary>
    ''' Built from the category's hash code text, a dot, and the sub category; for the sub category
    ''' "Main" it reads as that hash text followed by ".Main". It is also the base of the .aps file
    ''' name.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return _category.GetHashCode.ToString & "." & _subCategory

        End Get
    End Property

    ''' <summary>
    ''' Not used in the ID, in Compare or in equality, so changing it leaves the file name and the
    ''' sort position unchanged.
    ''' </summary>
    Public Property Access() As ApplicationSettingsAccess
        Get
            Return _access
        End Get
        Set(ByVal value As ApplicationSettingsAccess)
            _access = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this changes ID, so the next save goes to a different file, and the file under the
    ''' old ID stays on disk.
    ''' </summary>
    Public Property Category() As ApplicationSettingsCategory
        Get
            Return _category
        End Get
        Set(ByVal theCategory As ApplicationSettingsCategory)
            _category = theCategory

        End Set
    End Property
    ''' <summary>
    ''' Setting this changes ID in the same way as Category does.
    ''' </summary>
    Public Property SubCategory() As String
        Get
            Return _subCategory
        End Get
        Set(ByVal theSubCategory As String)
            _subCategory = theSubCategory
        End Set
    End Property

    ''' <summary>
    ''' Orders by category first, then by sub category. Within one category, String.Compare orders
    ''' sub categories by the current culture and is case-sensitive. Across categories it compares
    ''' the hash codes as text, not as numbers, so values whose text is "10" and "2" would put "10"
    ''' first.
    ''' </summary>
    Public Function Compare(ByVal x As ApplicationSettings, ByVal y As ApplicationSettings) As Integer Implements IComparer(Of ApplicationSettings).Compare
        If x._category = y._category Then
            Return String.Compare(x._subCategory, y._subCategory)
        Else
            Return String.Compare(x._category.GetHashCode.ToString, y._category.GetHashCode.ToString)
        End If
    End Function

    ''' <summary>
    ''' Uses this instance as the first argument of Compare, so a.CompareTo(b) gives the same result
    ''' as Compare(a, b).
    ''' </summary>
    Public Function CompareTo(ByVal other As ApplicationSettings) As Integer Implements IComparable(Of ApplicationSettings).CompareTo
        Return Me.Compare(Me, other)
    End Function
    ''' <summary>
    ''' Equal when category and sub category match, which is the same as having the same ID. Access
    ''' and all settings fields are ignored. When the condition fails the function falls through and
    ''' returns the Boolean default, False.
    ''' </summary>
    Public Shared Operator =(ByVal oneAS As ApplicationSettings, ByVal otherAS As ApplicationSettings) As Boolean
        If oneAS._category = otherAS._category AndAlso oneAS._subCategory = otherAS._subCategory Then
            Return True
        End If
    End Operator
    ''' <summary>
    ''' Defined through = so the two operators always give opposite answers.
    ''' </summary>
    Public Shared Operator <>(ByVal oneAS As ApplicationSettings, ByVal otherAS As ApplicationSettings) As Boolean
        Return Not (oneAS = otherAS)
    End Operator

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy, so the clone and the original share the four
    ''' dictionary objects, while strings, Booleans and enum values are copied field by field.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function
End Class

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports QSSSystem.QSSNetBase

''' <summary>
''' Holds every saved ApplicationSettings by ID and tracks the current template, the working copy
''' and the last settings. It persists them as three separate binary files: global, district and
''' user. Serialize splits the dictionary by category before writing. Deserialize reads the three
''' files back and rejoins them through the private constructor.
''' </summary>
<Serializable()> _
Friend NotInheritable Class ApplicationSettingsManager

    ''' <summary>
    ''' One shared formatter serves every Serialize and Deserialize call on any instance.
    ''' </summary>
    Private Shared _BFormatter As New BinaryFormatter
    ''' <summary>
    ''' Every file is read and written in this folder, which is the user data path plus a Data
    ''' subfolder.
    ''' </summary>
    Private Shared _SerializationFolder As String = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
    Private Shared ReadOnly _SaveName As String = "ApplicationSettingsManager"
    ''' <summary>
    ''' These base names get ".asm" for the live file and ".asm.tmp" while a new copy is being
    ''' written.
    ''' </summary>
    Private Shared ReadOnly _SaveNameG As String = "ApplicationSettingsManagerG"
    Private Shared ReadOnly _SaveNameD As String = "ApplicationSettingsManagerD"
    Private Shared ReadOnly _SaveNameU As String = "ApplicationSettingsManagerU"

    ''' <summary>
    ''' These three holders are rebuilt by SplitSettings on each Serialize and are written as files
    ''' of their own, so they are kept out of any serialization of the manager object itself.
    ''' </summary>
    <NonSerialized()> _
    Private UserSettings As New UserSettingsDic()
    <NonSerialized()> _
    Private DistrictSettings As New DistrictSettingsDic()
    <NonSerialized()> _
    Private GlobalSettings As New GlobalSettingsDic()

    Public Shared ReadOnly Property SerializationFolder() As String
        Get
            Return _SerializationFolder
        End Get
    End Property

    ''' <summary>
    ''' Every stored settings object, keyed by its ID, across all three categories; this is the only
    ''' collection the public methods edit.
    ''' </summary>
    Private _innerDic As New Dictionary(Of String, ApplicationSettings)
    Public ReadOnly Property SettingsDictionary() As Dictionary(Of String, ApplicationSettings)
        Get
            Return _innerDic
        End Get
    End Property

    ''' <summary>
    ''' CurrTemplate is the stored instance last saved or loaded, while CurrSettings is the clone
    ''' actually loaded from it.
    ''' </summary>
    Private _currTemplate As ApplicationSettings
    Public Property CurrTemplate() As ApplicationSettings
        Get
            Return _currTemplate
        End Get
        Set(ByVal value As ApplicationSettings)
            _currTemplate = value
        End Set
    End Property

    Private _currSettings As ApplicationSettings
    Public Property CurrSettings() As ApplicationSettings
        Get
            Return _currSettings
        End Get
        Set(ByVal value As ApplicationSettings)
            _currSettings = value
        End Set
    End Property

    Private _lastSettings As ApplicationSettings
    Public Property LastSettings() As ApplicationSettings
        Get
            Return _lastSettings
        End Get
        Set(ByVal value As ApplicationSettings)
            _lastSettings = value
        End Set
    End Property

    Public Sub New()
        ' Build default settings managers
    End Sub
    ''' <summary>
    ''' Used only by Deserialize; any of the three parts may be Nothing when its file held
    ''' unreadable data.
    ''' </summary>
    Private Sub New(ByVal globalSet As GlobalSettingsDic, ByVal districtSet As DistrictSettingsDic, ByVal userSet As UserSettingsDic)

        Me.GlobalSettings = globalSet
        Me.DistrictSettings = districtSet
        Me.UserSettings = userSet
        Me._innerDic = JoinSettings(globalSet, districtSet, userSet)
        ' Current and last settings travel only inside the user part, so without it both stay
        ' Nothing.
        If userSet IsNot Nothing Then
            Me._currSettings = userSet.CurrSettings
            Me._lastSettings = userSet.LastSettings
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the three holders from the manager's dictionary and writes them back through the
    ''' ByRef parameters; Serialize passes the manager's own fields, so they are replaced in place.
    ''' </summary>
    Private Shared Sub SplitSettings(ByVal appSettingsMgr As ApplicationSettingsManager, ByRef opGlobal As GlobalSettingsDic, ByRef opDistrict As DistrictSettingsDic, ByRef opUser As UserSettingsDic)

        If (appSettingsMgr Is Nothing) Then Exit Sub
        Dim innerDic = appSettingsMgr._innerDic
        If (innerDic Is Nothing) Then Exit Sub

        Dim globalDic As New Dictionary(Of String, ApplicationSettings)
        Dim districtDic As New Dictionary(Of String, ApplicationSettings)
        Dim userDic As New Dictionary(Of String, ApplicationSettings)
        For Each kvp As KeyValuePair(Of String, ApplicationSettings) In innerDic
            Dim id = kvp.Key
            Dim appSettings = kvp.Value
            ' Any category other than global or district falls into the user group, so a settings
            ' object is never dropped here.
            If (appSettings.Category = ApplicationSettings.ApplicationSettingsCategory.GlobalSettings) Then
                'global
                globalDic.Add(id, appSettings)
            ElseIf (appSettings.Category = ApplicationSettings.ApplicationSettingsCategory.DistrictSettings) Then
                districtDic.Add(id, appSettings)
            Else
                'user
                userDic.Add(id, appSettings)
            End If
        Next
        opGlobal = New GlobalSettingsDic(globalDic)
        opDistrict = New DistrictSettingsDic(districtDic)
        ' Current and last settings are stored with the user part, so they reach disk in the user
        ' file.
        opUser = New UserSettingsDic(userDic, appSettingsMgr.CurrSettings, appSettingsMgr.LastSettings)
    End Sub
    ''' <summary>
    ''' Merges the three parts in order global, district, user; an ID that appears in two parts
    ''' makes Dictionary.Add throw an ArgumentException, so IDs must be unique across all
    ''' categories.
    ''' </summary>
    Private Shared Function JoinSettings(ByVal globalS As GlobalSettingsDic, ByVal districtS As DistrictSettingsDic, ByVal userSet As UserSettingsDic) As Dictionary(Of String, ApplicationSettings)

        Dim innerDic As New Dictionary(Of String, ApplicationSettings)

        ' A Nothing part is skipped, which lets a partly failed Deserialize still produce a
        ' manager.
        If (globalS IsNot Nothing) Then
            'global
            For Each kvp As KeyValuePair(Of String, ApplicationSettings) In globalS.GlobalSettings
                innerDic.Add(kvp.Key, kvp.Value)
            Next
        End If

        If (districtS IsNot Nothing) Then
            'district
            For Each kvp As KeyValuePair(Of String, ApplicationSettings) In districtS.DistrictSettings
                innerDic.Add(kvp.Key, kvp.Value)
            Next
        End If

        If (userSet IsNot Nothing) Then
            'user
            For Each kvp As KeyValuePair(Of String, ApplicationSettings) In userSet.UserSettings
                innerDic.Add(kvp.Key, kvp.Value)
            Next
        End If

        Return innerDic
    End Function

    ''' <summary>
    ''' Removes only by ID, so CurrTemplate and CurrSettings may still refer to the removed object
    ''' afterwards.
    ''' </summary>
    Public Sub DeleteSettings(ByVal theAS As ApplicationSettings)
        If (Me._innerDic.ContainsKey(theAS.ID)) Then
            Me._innerDic.Remove(theAS.ID)
        End If

    End Sub

    Public Function SaveCurrentAs(ByVal cat As ApplicationSettings.ApplicationSettingsCategory, ByVal subCat As String) As ApplicationSettings
        ' The ID comes from the category and subcategory, so saving under the same pair again
        ' reuses an existing key.
        Dim newAppSettings As New ApplicationSettings(cat, subCat)
        Dim theAS As ApplicationSettings

        newAppSettings.Save()
        ' An existing ID is overwritten rather than added, so re-saving under the same category
        ' and subcategory replaces the old entry. For example, saving the same pair twice leaves a
        ' single entry holding the second object.
        If (Me._innerDic.ContainsKey(newAppSettings.ID)) Then
            Me._innerDic(newAppSettings.ID) = newAppSettings
            theAS = Me._innerDic(newAppSettings.ID)
        Else
            Me._innerDic.Add(newAppSettings.ID, newAppSettings)
            theAS = newAppSettings
        End If

        ' The template points at the stored instance, and the caller gets the result of Clone
        ' instead, so the two are separate objects.
        CurrTemplate = theAS
        Return CType(theAS.Clone(), ApplicationSettings)

    End Function

    ''' <summary>
    ''' Loads a clone of the given settings, so Load acts on the clone and the stored template
    ''' object is not the one loaded.
    ''' </summary>
    Public Sub LoadSettings(ByVal theAS As ApplicationSettings)

        Try
            If theAS Is Nothing Then Exit Sub

            ' If Clone returns something that is not an ApplicationSettings, TryCast yields
            ' Nothing, Load is skipped and CurrSettings becomes Nothing.
            Dim newSettings = TryCast(theAS.Clone(), ApplicationSettings)
            If newSettings IsNot Nothing Then
                newSettings.Load()
            End If
            CurrTemplate = theAS
            CurrSettings = newSettings
        Catch ex As Exception
            ' Rethrows the original exception unchanged, so callers see it as if there were no
            ' handler.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns False on the first failure at any step; True means all three live files were
    ''' replaced or created.
    ''' </summary>
    Public Shared Function Serialize(ByVal theAppSettingsManager As ApplicationSettingsManager) As Boolean

        ' Must run first so the three holder fields reflect the current dictionary before they are
        ' written.
        SplitSettings(theAppSettingsManager, theAppSettingsManager.GlobalSettings, theAppSettingsManager.DistrictSettings, theAppSettingsManager.UserSettings)

        Dim fs As FileStream = Nothing
        Try
            ' File.Create truncates any leftover temp file from an earlier failed run.
            fs = System.IO.File.Create(_SerializationFolder & _SaveNameG & ".asm.tmp")
        Catch ex As Exception
            Return False
        End Try

        Try
            ' A failure here returns False, but the Finally block still closes the stream before
            ' the method exits.
            _BFormatter.Serialize(fs, theAppSettingsManager.GlobalSettings)
        Catch ex As Exception
            Return False
        Finally
            Try
                ' Errors on close are swallowed so they cannot hide the result of the write.
                fs.Close()
            Catch ex As Exception

            End Try
        End Try

        Try
            fs = System.IO.File.Create(_SerializationFolder & _SaveNameD & ".asm.tmp")
        Catch ex As Exception
            Return False
        End Try

        Try
            _BFormatter.Serialize(fs, theAppSettingsManager.DistrictSettings)
        Catch ex As Exception
            Return False
        Finally
            Try
                fs.Close()
            Catch ex As Exception

            End Try
        End Try

        Try
            fs = System.IO.File.Create(_SerializationFolder & _SaveNameU & ".asm.tmp")
        Catch ex As Exception
            Return False
        End Try

        Try
            _BFormatter.Serialize(fs, theAppSettingsManager.UserSettings)
        Catch ex As Exception
            Return False
        Finally
            Try
                fs.Close()
            Catch ex As Exception

            End Try
        End Try

        ' The files are replaced only once all three are written, so a failed write keeps the old ones.
        For Each theName As String In {_SaveNameG, _SaveNameD, _SaveNameU}
            Try
                Dim theFile As String = _SerializationFolder & theName & ".asm"
                ' File.Replace needs an existing destination, so a first save moves the temp file
                ' into place instead.
                If File.Exists(theFile) Then File.Replace(theFile & ".tmp", theFile, Nothing) Else File.Move(theFile & ".tmp", theFile)
            Catch ex As Exception
                Return False
            End Try
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing if any of the three files is missing or cannot be opened. A file that opens
    ''' but fails to deserialize only leaves that part Nothing, and a manager is still built from
    ''' the rest.
    ''' </summary>
    Public Shared Function Deserialize() As ApplicationSettingsManager
        Dim strFile = _SerializationFolder & _SaveNameG & ".asm"
        Dim fs As FileStream = Nothing
        Dim GS As GlobalSettingsDic = Nothing
        Dim DS As DistrictSettingsDic = Nothing
        Dim US As UserSettingsDic = Nothing

        If System.IO.File.Exists(strFile) Then
            Try
                fs = New FileStream(strFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            Catch ex As Exception
                Return Nothing
            End Try

            Try
                ' A file written for another holder type fails this cast and is treated like
                ' unreadable data.
                GS = CType(_BFormatter.Deserialize(fs), GlobalSettingsDic)
            Catch ex As Exception
                GS = Nothing
            Finally
                fs.Close()
            End Try
        Else
            ' The global file must exist before the district and user files are even checked.
            Return Nothing
        End If

        strFile = _SerializationFolder & _SaveNameD & ".asm"
        fs = Nothing
        If System.IO.File.Exists(strFile) Then
            Try
                fs = New FileStream(strFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            Catch ex As Exception
                Return Nothing
            End Try

            Try
                DS = CType(_BFormatter.Deserialize(fs), DistrictSettingsDic)
            Catch ex As Exception
                DS = Nothing
            Finally
                fs.Close()
            End Try
        Else
            Return Nothing
        End If

        strFile = _SerializationFolder & _SaveNameU & ".asm"
        fs = Nothing
        If System.IO.File.Exists(strFile) Then
            Try
                fs = New FileStream(strFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            Catch ex As Exception
                Return Nothing
            End Try

            Try
                US = CType(_BFormatter.Deserialize(fs), UserSettingsDic)
            Catch ex As Exception
                US = Nothing
            Finally
                fs.Close()
            End Try
        Else
            Return Nothing
        End If

        ' JoinSettings skips Nothing parts, so a corrupt user file yields a manager with no
        ' current or last settings.
        Return New ApplicationSettingsManager(GS, DS, US)
    End Function

    ''Comments: Use dictionaries to seperate the settings, then use custom serialize dictionary instead 
    ''          of serializing the manager or settings in the BindingLists. Should be easy to read/maintain
    <Serializable()> _
    Private Class UserSettingsDic
        ''' <summary>
        ''' The field initializer is overridden by both constructors, so this starts as Nothing or
        ''' as the caller's dictionary.
        ''' </summary>
        Private _userSettings As New Dictionary(Of String, ApplicationSettings)
        Private _currSettings As ApplicationSettings
        Private _lastSettings As ApplicationSettings

        ''' <summary>
        ''' The parameterless constructor leaves the dictionary Nothing rather than empty.
        ''' </summary>
        Public Sub New()
            Me._userSettings = Nothing
        End Sub
        ''' <summary>
        ''' Keeps the given dictionary itself, not a copy, together with the current and last
        ''' settings for the user file.
        ''' </summary>
        Public Sub New(ByVal AppSettings As Dictionary(Of String, ApplicationSettings), ByVal curr As ApplicationSettings, ByVal last As ApplicationSettings)
            Me._userSettings = AppSettings
            Me._currSettings = curr
            Me._lastSettings = last
        End Sub
        Public ReadOnly Property CurrSettings() As ApplicationSettings
            Get
                Return Me._currSettings
            End Get
        End Property
        Public ReadOnly Property LastSettings() As ApplicationSettings
            Get
                Return Me._lastSettings
            End Get
        End Property
        Public ReadOnly Property UserSettings() As Dictionary(Of String, ApplicationSettings)
            Get
                Return Me._userSettings
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Serializable holder for district-category settings, written to the file named by the "D"
    ''' save name.
    ''' </summary>
    <Serializable()> _
    Private Class DistrictSettingsDic
        Private _districtSettings As New Dictionary(Of String, ApplicationSettings)

        Public Sub New()
            ' Leaves the dictionary Nothing, as in the other two holders.
            Me._districtSettings = Nothing
        End Sub
        Public Sub New(ByVal AppSettings As Dictionary(Of String, ApplicationSettings))
            Me._districtSettings = AppSettings
        End Sub
        Public ReadOnly Property DistrictSettings() As Dictionary(Of String, ApplicationSettings)
            Get
                Return Me._districtSettings
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Serializable holder for global-category settings, written to the file named by the "G" save
    ''' name and read first on load.
    ''' </summary>
    <Serializable()> _
    Private Class GlobalSettingsDic
        Private _globalSettings As New Dictionary(Of String, ApplicationSettings)

        Public Sub New()
            ' Leaves the dictionary Nothing, as in the other two holders.
            Me._globalSettings = Nothing
        End Sub
        Public Sub New(ByVal AppSettings As Dictionary(Of String, ApplicationSettings))
            Me._globalSettings = AppSettings
        End Sub
        Public ReadOnly Property GlobalSettings() As Dictionary(Of String, ApplicationSettings)
            Get
                Return Me._globalSettings
            End Get
        End Property
    End Class


End Class

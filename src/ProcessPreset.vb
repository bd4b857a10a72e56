Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' A screen's saved choices (a preset): tag/value pairs kept per system, form, district and slot.
''' AddBulkTagValue gathers the pairs (True on the first one starts a new set), SaveBulkTags keeps
''' them in the user's settings (section PRESET), GetBulkTags reads a set back and BulkTagsValue
''' gives one value of it.
''' </summary>
Public Class ProcessPreset

    Private Const PRESET_SECTION As String = "PRESET"
    Private Shared ReadOnly PAIR_SEPARATOR As String = ChrW(30)

    Private _BulkTags As New Dictionary(Of String, String)
    Public ReadOnly Property BulkTags() As Dictionary(Of String, String)
        Get
            Return _BulkTags
        End Get
    End Property

    Public Sub AddBulkTagValue(ByVal tag As String, ByVal value As String, ByVal startNewSet As Boolean)
        If startNewSet Then _BulkTags.Clear()
        _BulkTags(tag) = If(value, "")
    End Sub

    Public Function BulkTagsValue(ByVal tag As String, ByVal defaultValue As String) As String
        If _BulkTags.ContainsKey(tag) Then Return _BulkTags(tag)
        Return defaultValue
    End Function

    Public Function SaveBulkTags(ByVal system As String, ByVal form As String, ByVal district As String, Optional ByVal slot As String = "0001") As Boolean
        Try
            Dim pairs As New List(Of String)
            For Each kv As KeyValuePair(Of String, String) In _BulkTags
                pairs.Add(kv.Key & "=" & kv.Value)
            Next
            QSSXDSProxy.AddSettingsUpdate(PRESET_SECTION, PresetKey(system, form, district, slot), Join(pairs.ToArray, PAIR_SEPARATOR), "Preset", False)
            QSSXDSProxy.UpdateSettings()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the pairs with the saved set; False (and no pairs) when none was saved.
    ''' </summary>
    Public Function GetBulkTags(ByVal system As String, ByVal form As String, ByVal district As String, Optional ByVal slot As String = "0001") As Boolean
        _BulkTags.Clear()
        Dim saved As String = QSSXDSProxy.SettingValue(PRESET_SECTION, PresetKey(system, form, district, slot), Nothing)
        If String.IsNullOrEmpty(saved) Then Return False
        For Each pair As String In Split(saved, PAIR_SEPARATOR)
            Dim i As Integer = pair.IndexOf("="c)
            If i > 0 Then _BulkTags(pair.Substring(0, i)) = pair.Substring(i + 1)
        Next
        Return _BulkTags.Count > 0
    End Function

    Private Shared Function PresetKey(ByVal system As String, ByVal form As String, ByVal district As String, ByVal slot As String) As String
        Return Trim(system) & "." & Trim(form) & "." & Trim(district) & "." & Trim(slot)
    End Function

End Class

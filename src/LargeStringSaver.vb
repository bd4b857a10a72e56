Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Keeps a setting value longer than one settings entry holds. The value is cut into pieces of
''' CHUNK_SIZE characters: the first is stored under the key itself, the others under KEY#2, KEY#3...,
''' and KEY#N holds the number of pieces. A value saved as one piece reads back like a plain setting.
''' </summary>
Public Class LargeStringSaver

    Private Const CHUNK_SIZE As Integer = 200
    Private _App As String
    Private _Module As String

    Public Sub New(ByVal app As String, ByVal [module] As String)
        _App = app
        _Module = [module]
    End Sub

    Public Function RetrieveLargeStringSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim theValue As String = QSSXDSProxy.SettingValue(section, key, Nothing)
        If theValue Is Nothing Then Return defaultValue
        Dim pieces As Integer = 1
        Integer.TryParse(QSSXDSProxy.SettingValue(section, key & "#N", "1"), pieces)
        Dim sb As New System.Text.StringBuilder(theValue)
        For i As Integer = 2 To pieces
            sb.Append(QSSXDSProxy.SettingValue(section, key & "#" & i.ToString, ""))
        Next
        Return sb.ToString
    End Function

    Public Sub SaveLargeStringSetting(ByVal section As String, ByVal key As String, ByVal theValue As String)
        If theValue Is Nothing Then theValue = ""
        Dim pieces As Integer = Math.Max(1, CInt(Math.Ceiling(theValue.Length / CHUNK_SIZE)))
        For i As Integer = 1 To pieces
            Dim theKey As String = If(i = 1, key, key & "#" & i.ToString)
            Dim thePiece As String = Mid(theValue, (i - 1) * CHUNK_SIZE + 1, CHUNK_SIZE)
            QSSXDSProxy.AddSettingsUpdate(section, theKey, thePiece, _App & "." & _Module & " " & key, False)
        Next
        QSSXDSProxy.AddSettingsUpdate(section, key & "#N", pieces.ToString, _App & "." & _Module & " " & key, False)
        QSSXDSProxy.UpdateSettings()
    End Sub

End Class

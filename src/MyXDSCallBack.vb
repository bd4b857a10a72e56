Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Turns the XDS proxy's notifications into the two events the forms handle. Only the instance
''' registered last with RegisterXDSCallBack receives them.
''' </summary>
Public Class MyXDSCallBack
    Implements IXDSCallBack

    Public Event DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
    Public Event DoneGettingMF(ByVal sender As Object)

    Public Sub OnDoneGettingSettings(ByVal sender As Object, ByVal entries() As QSSXDSProxy.SettingsEntryNET) Implements IXDSCallBack.OnDoneGettingSettings
        RaiseEvent DoneGettingSettings(sender, entries)
    End Sub

    Public Sub OnDoneGettingMF(ByVal sender As Object) Implements IXDSCallBack.OnDoneGettingMF
        RaiseEvent DoneGettingMF(sender)
    End Sub

End Class

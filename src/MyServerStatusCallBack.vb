Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Registered with the framework for the client/server status; the program needs no notice from it.
''' </summary>
Public Class MyServerStatusCallBack
    Implements IClientServerStatusCallBack
End Class

Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Registered with the framework for the server timer; the program needs no notice from it.
''' </summary>
Public Class MyServerTimerCallBack
    Implements IServerTimerCallBack
End Class

''' <summary>
''' A user-made tree entry that runs several modules in turn (settings MacroNodes). Text is its
''' caption. It can be a hot key's Tag, so it is serializable.
''' </summary>
<Serializable()> _
Public Class MacroNode

    Public Property Text As String = ""

End Class
